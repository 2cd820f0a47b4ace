Imports System.Reflection

''' <summary>
''' Bookings: new, chain, edit, delete and validate, run from frmMain and frmBuchung; the balances
''' are read back through clsBuchung.Load and the account SQL.
''' </summary>
Public Class BookingTests
    ''' <summary>
    ''' The project's default instance of frmMain, shown by Open and closed by Done.
    ''' </summary>
    Private Main As frmMain
    ''' <summary>
    ''' Keys of the three partners TP0 to TP2, filled by AddPartnersAndCarriers; the array bound 2
    ''' gives three slots.
    ''' </summary>
    Private TP(2) As Integer
    ''' <summary>
    ''' Keys of the two carriers LT0 and LT1.
    ''' </summary>
    Private LT(1) As Integer
    ''' <summary>
    ''' The first exception thrown inside a form handler. xUnit makes a new instance for each fact,
    ''' so it starts as Nothing in every test.
    ''' </summary>
    Private Failure As Exception

    ''' <summary>
    ''' Shows frmMain on a new SQLite database with three partners and two carriers.
    ''' </summary>
    Private Sub Open()
        TestEnv.Init()
        ' The tip window is closed as soon as it comes up, so it can't hold up the rest of the
        ' test.
        FormHandlers("frmTip") = Sub(t) t.Close()
        Main = Palettenkonto_v3.My.MyProject.Forms.frmMain
        Main.Show()
        Application.DoEvents()
        ' The database is set up only after the form has shown and processed its pending messages;
        ' SetDbStatus then lets the form know a database is ready.
        NewSQLiteDB()
        AddPartnersAndCarriers()
        Main.SetDbStatus(True)
        Application.DoEvents()
    End Sub

    Private Sub AddPartnersAndCarriers()
        For i As Integer = 0 To 2
            Dim p As New clsTauschpartner With {.kurzbez = "TP" & i, .bez1 = "Partner " & i}
            Assert.True(p.Update())
            TP(i) = CInt(p.key)
        Next
        For i As Integer = 0 To 1
            Dim l As New clsLadungstraeger With {.kurzbez = "LT" & i, .bez1 = "Carrier " & i}
            Assert.True(l.Update())
            LT(i) = CInt(l.key)
        Next
    End Sub

    Private Sub Done()
        Main.Close()
        Application.DoEvents()
        ' The handler's exception becomes the inner exception, so the real cause shows in the test
        ' output after the main form has been closed.
        If Not IsNothing(Failure) Then Throw New Exception("in a form handler", Failure)
    End Sub

    ''' <summary>
    ''' Sets the handler of a modal form; a failure in it closes the form and fails the test.
    ''' </summary>
    Private WriteOnly Property Handle(name As String) As Action(Of Form)
        Set(body As Action(Of Form))
            ' Closing the form in the Catch ends ShowDialog, so the calling test gets control back
            ' instead of hanging; Done or the test itself rethrows Failure afterwards.
            FormHandlers(name) = Sub(f)
                                     Try
                                         body(f)
                                     Catch ex As Exception
                                         Failure = ex
                                         f.Close()
                                     End Try
                                 End Sub
        End Set
    End Property

    ''' <summary>
    ''' Selects the rows of the keys in a grid of frmMain, the last one as current row.
    ''' </summary>
    Private Sub SelectRows(grd As DataGridView, column As String, ParamArray keys As Integer())
        ' Rows are matched on the cell value in column; a key with no row is skipped, and if no
        ' key matches, rows.Last throws.
        Dim rows = grd.Rows.Cast(Of DataGridViewRow).Where(Function(r) keys.Contains(CInt(r.Cells(column).Value))).ToList
        ' DataGridView refuses to make a hidden cell current, hence the first visible cell.
        ' Setting CurrentCell changes the selection, so it comes before ClearSelection and the row
        ' selection.
        grd.CurrentCell = rows.Last.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        grd.ClearSelection()
        rows.ForEach(Sub(r) r.Selected = True)
    End Sub

    ''' <summary>
    ''' A double click of the mouse on a cell of a grid.
    ''' </summary>
    Private Sub DoubleClickCell(grd As DataGridView, column As String, row As Integer)
        ' The display rectangle is empty for a cell scrolled out of view, so the row must be
        ' visible; 5 pixels in lands inside the cell.
        Dim r As Rectangle = grd.GetCellDisplayRectangle(grd.Columns(column).Index, row, False)
        ' OnMouseDoubleClick is protected, so it is called through reflection with a left button
        ' and two clicks, and the grid handles it as a real double click at that point.
        GetType(Control).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grd, {New MouseEventArgs(MouseButtons.Left, 2, r.X + 5, r.Y + 5, 0)})
    End Sub

    ''' <summary>
    ''' Picks a carrier in the "add carrier" list of the booking dialog.
    ''' </summary>
    Private Sub AddCarrier(b As frmBuchung, lt As Integer)
        ' FindIndex gives -1 for a key not in the list, which clears the selection. Choosing an
        ' item is what makes the dialog add that carrier, as the row counts in the tests show.
        b.cbnewlt.SelectedIndex = b.cbnewlt.Items.Cast(Of DataRowView).ToList.FindIndex(Function(r) CInt(r("key")) = lt)
    End Sub

    ''' <summary>
    ''' Stores a booking between two partners with one line per carrier: {lt, tp1_lt, tp2_lt}.
    ''' </summary>
    Private Function Book(tp1 As Integer, tp2 As Integer, ParamArray lines As Integer()()) As Integer
        Dim b As New clsBuchung(tp1, tp2, Now)
        For Each l In lines
            ' Both multipliers are 1 and the remark is empty; the counts come from each line's
            ' three numbers.
            b.AddBewegung(0, l(0), l(1), 1, l(2), 1, "", 0)
        Next
        Assert.True(b.UpdateComplete())
        Return b.kopf_key
    End Function

    Private Function Loaded(kopf_key As Integer) As clsBuchung
        ' An empty booking whose fields all come from Load; Load must succeed for the test to go
        ' on.
        Dim b As New clsBuchung("", Nothing)
        Assert.True(b.Load(kopf_key))
        Return b
    End Function

    ''' <summary>
    ''' The balance of a carrier on the account of main against partner, from the account SQL.
    ''' </summary>
    Private Function Saldo(main As Integer, partner As Integer, lt As Integer) As Integer
        Dim dt As DataTable = Database.DBSpecial.GetDataset(GetKontoSaldoSQL(main, partner, lt, ""), False).Tables("table")
        ' No row means no movement of that carrier between the two partners, so the balance is 0.
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)("Saldo"))
    End Function

    Private Function Count(sql As String) As Integer
        ' Reads the single value of a COUNT or MAX query from the first column of the first row.
        Return CInt(Database.DBSpecial.GetDataset(sql, False).Tables("table").Rows(0)(0))
    End Function

    <Fact>
    Public Sub NewBookingKeepsAllInputAndShowsOnBothAccounts()
        Open()
        Try
            ' User field 1 must be active for cbuserfield1 to take part in the dialog.
            Database.SystemSet("userfield1_active", "1", Nothing)
            Dim zeit As New Date(2024, 3, 5, 14, 30, 0)
            SelectRows(Main.grdTauschpartner, "key", TP(0), TP(1))
            SelectRows(Main.grdLadungstraeger, "key", LT(0), LT(1))
            Dim rows As New List(Of Integer), shown As New List(Of Boolean)
            Handle("frmBuchung") = Sub(f)
                Dim b As frmBuchung = f
                ' The fields and buttons lie inside the dialog.
                For Each c As Control In {b.tbbelegnr, b.cbuserfield1, b.grdBuchung, b.btnok, b.btnexit}
                    ' Each control's bounds go to screen coordinates through its parent and back
                    ' into the dialog's client area; True means the whole control lies inside the
                    ' visible dialog.
                    shown.Add(b.ClientRectangle.Contains(b.RectangleToClient(c.Parent.RectangleToScreen(c.Bounds))))
                Next
                ' The carrier LT1 is taken out and added again, from the top of the list.
                Dim r As Integer = b.grdBuchung.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells("lt_key").Value = LT(1)).Index
                ' The double click on the carrier cell drops the line, so rows records 1, and
                ' adding LT1 again gives 2.
                DoubleClickCell(b.grdBuchung, "palett", r)
                rows.Add(b.grdBuchung.RowCount)
                AddCarrier(b, LT(1))
                rows.Add(b.grdBuchung.RowCount)
                With b.grdBuchung.Rows(0)
                    .Cells("tp1lt").Value = 10
                    ' The multiplier is stored, yet it doesn't enter the balance: 10 - 4 gives 6
                    ' below, not 20 - 4.
                    .Cells("tp1ltmulti").Value = 2
                    .Cells("tp2lt").Value = 4
                    .Cells("comment").Value = "damaged"
                End With
                b.grdBuchung.Rows(1).Cells("tp2lt").Value = 3
                b.tbbelegnr.Text = "B-1"
                b.tbtext.Text = "Text 1"
                b.cbuserfield1.Text = "U1"
                ' the date picked first, then the time in the time field, which keeps its own date
                b.dtpdatum.Value = zeit.Date
                b.dtpzeit.Value = b.dtpzeit.Value.Date.Add(zeit.TimeOfDay)
                b.btnok.PerformClick()
            End Sub
            ' The handler runs inside the dialog's ShowDialog; the asserts after this line run
            ' once the dialog has closed.
            Main.btntransact.PerformClick()
            Assert.Empty(Messages)
            Assert.Equal({1, 2}, rows)
            Assert.Equal({True, True, True, True, True}, shown)

            Dim bu As clsBuchung = Loaded(Count("SELECT MAX(key) FROM bewegungen_kopf"))
            Assert.Equal({"B-1", "Text 1", "U1"}, {bu.belegnr, bu.text, bu.userfield1})
            Assert.Equal(zeit, bu.zeit)
            Assert.Equal({TP(0), TP(1)}, {CInt(bu.tp1.key), CInt(bu.tp2.key)})
            Dim l0 As clsBewegung = bu.bewegungen.Single(Function(x) x.lt_key = LT(0))
            Assert.Equal({10, 2, 4, 1}, {l0.tp1_lt, l0.tp1_lt_multi, l0.tp2_lt, l0.tp2_lt_multi})
            Assert.Equal("damaged", l0.bemerkung)
            Assert.Equal(3, bu.bewegungen.Single(Function(x) x.lt_key = LT(1)).tp2_lt)
            ' Each balance is tp1 minus tp2 seen from the first account and mirrored on the other:
            ' LT0 10 - 4 = 6 and -6, LT1 0 - 3 = -3 and 3.
            Assert.Equal({6, -6, -3, 3}, {Saldo(TP(0), TP(1), LT(0)), Saldo(TP(1), TP(0), LT(0)), Saldo(TP(0), TP(1), LT(1)), Saldo(TP(1), TP(0), LT(1))})
            Assert.Equal(4, Main.grdKonto.RowCount)

            ' One partner, or the same partner on both sides, is refused.
            SelectRows(Main.grdTauschpartner, "key", TP(1))
            ' Only one partner is selected, so no booking can be made.
            Main.btntransact.PerformClick()
            Assert.Equal(ml.getML("message001"), LastMessage())
            ' TP1 becomes the main partner; selecting it again puts the same partner on both
            ' sides, which is refused with the same message.
            Main.btnmakemain.PerformClick()
            SelectRows(Main.grdTauschpartner, "key", TP(1))
            Main.btntransact.PerformClick()
            ' Both refusals were counted, and the single booking from before is still the only one
            ' stored.
            Assert.Equal(2, Messages.Count)
            Assert.Equal(ml.getML("message001"), LastMessage())
            Assert.Equal(1, Count("SELECT COUNT(*) FROM bewegungen_kopf"))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub ChainBookingSavesBothPagesMirrored()
        Open()
        Try
            ' text goes along the chain, belegnr stays each page's own
            Database.SystemSet("DiscreteTransactionFields", "text|", Nothing)
            SelectRows(Main.grdTauschpartner, "key", TP(0))
            ' TP0 becomes the main partner and TP1 is added to the chain; ChainKey keeps TP1 until
            ' the chain is booked.
            Main.btnmakemain.PerformClick()
            SelectRows(Main.grdTauschpartner, "key", TP(1))
            Main.mnuchainadd.PerformClick()
            Assert.Equal(TP(1), Database.ChainKey)
            SelectRows(Main.grdTauschpartner, "key", TP(2))
            SelectRows(Main.grdLadungstraeger, "key", LT(0))
            Dim pages As New List(Of String)
            Handle("frmBuchung") = Sub(f)
                Dim b As frmBuchung = f
                ' Each entry is "tp1-tp2:OK visible". The first page hides OK, so the chain can
                ' only be finished from its last page.
                pages.Add(b.lblTP1.Text.Split(vbCr)(0) & "-" & b.lblTP2.Text.Split(vbCr)(0) & ":" & b.btnok.Visible)
                ' TP1 gives 8 on page 0 (TP0-TP1); the next page is the mirror on TP0-TP2, where
                ' TP0 gives those 8, as the 8 and 0 checked right after show.
                b.grdBuchung.Rows(0).Cells("tp2lt").Value = 8
                b.tbbelegnr.Text = "K-7"
                b.tbtext.Text = "page 0"
                b.btnchainforward.PerformClick()
                pages.Add(b.lblTP1.Text.Split(vbCr)(0) & "-" & b.lblTP2.Text.Split(vbCr)(0) & ":" & b.btnok.Visible)
                Assert.Equal({8, 0}, {b.buchung(1).bewegungen(0).tp1_lt, b.buchung(1).bewegungen(0).tp2_lt})
                ' belegnr isn't among the fields that go along the chain, so the new page starts
                ' empty, while text is copied.
                Assert.Equal("", b.tbbelegnr.Text)
                Assert.Equal("page 0", b.tbtext.Text)
                b.tbtext.Text = "page 1"
                b.btnok.PerformClick()
            End Sub
            Main.btntransact.PerformClick()
            Assert.Equal({"TP0-TP1:False", "TP0-TP2:True"}, pages)
            Assert.Equal(1, Count("SELECT COUNT(*) FROM bewegungen_kopf WHERE belegnr = 'K-7' AND text = 'page 0'"))
            Assert.Equal(1, Count("SELECT COUNT(*) FROM bewegungen_kopf WHERE belegnr = '' AND text = 'page 1'"))
            ' TP0 gave 8 to TP1 and got them back from TP2.
            Assert.Equal({-8, 8, -8}, {Saldo(TP(0), TP(1), LT(0)), Saldo(TP(0), TP(2), LT(0)), Saldo(TP(2), TP(0), LT(0))})
            ' Booking the chain ends it, so ChainKey is back to 0.
            Assert.Equal(0, Database.ChainKey)
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub EditReplacingAllStoredLinesKeepsOnlyTheNewOnes()
        Open()
        Try
            Dim k As Integer = Book(TP(0), TP(1), {LT(0), 10, 4})
            Main.RefreshAll()
            SelectRows(Main.grdKonto, "kopf_key", k)
            Handle("frmBuchung") = Sub(f)
                Dim b As frmBuchung = f
                ' LT1 is appended first; the double click then drops the stored LT0 line, so row 0
                ' becomes LT1, which gets 7.
                AddCarrier(b, LT(1))
                DoubleClickCell(b.grdBuchung, "palett", 0)
                b.grdBuchung.Rows(0).Cells("tp1lt").Value = 7
                b.tbtext.Text = "edited"
                b.btnok.PerformClick()
            End Sub
            ' A double click on the account opens the booking.
            GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main.grdKonto, {New DataGridViewCellEventArgs(1, Main.grdKonto.CurrentCell.RowIndex)})
            Dim bu As clsBuchung = Loaded(k)
            Assert.Equal("edited", bu.text)
            Assert.Equal({LT(1)}, bu.bewegungen.Select(Function(x) x.lt_key))
            ' Only the new line counts: LT0 falls from 6 to 0 and LT1 stands at 7 - 0.
            Assert.Equal({0, 7}, {Saldo(TP(0), TP(1), LT(0)), Saldo(TP(0), TP(1), LT(1))})
            ' Closing the dialog released the lock it took on the booking.
            Assert.False(bu.lock)
            ' A stored line saved with no counts, then given counts again, is stored again.
            bu.AddBewegung(0, LT(0), 3, 1, 0, 1, "", 0)
            Assert.True(bu.UpdateComplete())
            ' bewegungen(0) is the stored LT1 line, set to 7 by the dialog; it is stored with no
            ' counts and then with 5, and the second UpdateComplete in a row must not add it
            ' twice: LT1 ends at 5, not 10, and the new LT0 line at 3.
            bu.bewegungen(0).tp1_lt = 0
            Assert.True(bu.UpdateComplete())
            bu.bewegungen(0).tp1_lt = 5
            Assert.True(bu.UpdateComplete())
            Assert.True(bu.UpdateComplete())
            Assert.Equal({3, 5}, {Saldo(TP(0), TP(1), LT(0)), Saldo(TP(0), TP(1), LT(1))})
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub EditOfLockedOrVanishedBookingIsRefusedAndEmptiedBookingIsDeleted()
        Open()
        Try
            Dim k As Integer = Book(TP(0), TP(1), {LT(0), 10, 4})
            Main.RefreshAll()
            SelectRows(Main.grdKonto, "kopf_key", k)
            Dim shown As Integer = 0
            Handle("frmBuchung") = Sub(f)
                shown += 1
                Dim b As frmBuchung = f
                b.grdBuchung.Rows(0).Cells("tp1lt").Value = 0
                b.grdBuchung.Rows(0).Cells("tp2lt").Value = 0
                b.btnok.PerformClick()
            End Sub
            ' Locked by another client.
            Dim other As clsBuchung = Loaded(k)
            ' A second instance holds the lock, as another client would, so the edit is refused
            ' before the dialog opens.
            Assert.True(other.Locking(True))
            Main.mnubewedit.PerformClick()
            Assert.Equal(ml.getML("message017"), LastMessage())
            Assert.True(other.Locking(False))
            Assert.False(other.lock)
            ' Emptied and confirmed: deleted.
            Answers.Enqueue(DialogResult.Yes)
            Main.mnubewedit.PerformClick()
            ' Only the second edit reached the dialog; the locked attempt never showed it.
            Assert.Equal(1, shown)
            Assert.Equal(ml.getML("message019"), LastMessage())
            Assert.Equal(0, Count("SELECT COUNT(*) FROM bewegungen_kopf"))
            Assert.Equal(0, Count("SELECT COUNT(*) FROM bewegungen"))
            Assert.Equal(0, Saldo(TP(0), TP(1), LT(0)))
            ' Deleted elsewhere while still in the grid: it can't be locked.
            k = Book(TP(0), TP(1), {LT(0), 10, 4})
            Main.RefreshAll()
            SelectRows(Main.grdKonto, "kopf_key", k)
            ' The head rows go behind the grid's back, so the selected row points at a booking
            ' that no longer exists.
            Database.DBSpecial.ExecuteNonQuery("DELETE FROM bewegungen_kopf")
            Main.mnubewedit.PerformClick()
            Assert.Equal(ml.getML("message018"), LastMessage())
            ' The vanished booking was refused without opening the dialog.
            Assert.Equal(1, shown)
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub DoubleCheckWarnsAndAutonumFillsNewBooking()
        Open()
        Try
            Book(TP(0), TP(1), {LT(0), 1, 0})
            Database.SystemSet("DoubleCheckFields", "text|", Nothing)
            Database.SystemSet("AutonumField", "belegnr", Nothing)
            ' Each # stands for a digit, and the number is padded with zeros: 42 gives LS-0042,
            ' and storing moves the next number to 43.
            Database.SystemSet("AutonumMask", "LS-####", Nothing)
            Database.SystemSet("AutonumNextNum", "42", Nothing)
            ' The stored booking gets the text the dialog enters next, so the double check has a
            ' match to warn about.
            Database.DBSpecial.ExecuteNonQuery("UPDATE bewegungen_kopf SET text = 'twice'")
            SelectRows(Main.grdTauschpartner, "key", TP(0), TP(1))
            SelectRows(Main.grdLadungstraeger, "key", LT(0))
            Dim belegnr As String = "", enabled As Boolean = True
            Handle("frmBuchung") = Sub(f)
                Dim b As frmBuchung = f
                belegnr = b.tbbelegnr.Text
                enabled = b.tbbelegnr.Enabled
                b.grdBuchung.Rows(0).Cells("tp1lt").Value = 2
                b.tbtext.Focus()
                b.tbtext.Text = "twice"
                ' Moving the focus from the text box to the grid lets the text box validate, which
                ' raises the double-check notice before OK.
                b.grdBuchung.Focus()
                b.btnok.PerformClick()
            End Sub
            Main.btntransact.PerformClick()
            ' Mono validates the fields once more when the dialog closes, so the notice may come twice.
            Assert.NotEmpty(Messages)
            Assert.All(Messages, Sub(m) Assert.Equal(ml.getML("message033"), m))
            Assert.Equal("LS-0042", belegnr)
            Assert.False(enabled)
            ' The notice only warns: the booking is still stored with the filled number and the
            ' repeated text.
            Assert.Equal(1, Count("SELECT COUNT(*) FROM bewegungen_kopf WHERE belegnr = 'LS-0042' AND text = 'twice'"))
            Assert.Equal("43", Database.SystemGetString("AutonumNextNum"))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub ValidationLocksLinesShowsRemarkAndCanBeRemoved()
        Open()
        Try
            Dim k As Integer = Book(TP(0), TP(1), {LT(0), 10, 4})
            Main.RefreshAll()
            SelectRows(Main.grdKonto, "kopf_key", k)
            Handle("frmValidate") = Sub(f)
                CType(f, frmValidate).tbbemerkung.Text = "checked"
                CType(f, frmValidate).btnok.PerformClick()
            End Sub
            Main.mnubewvalidateadd.PerformClick()
            Assert.Equal(1, Count("SELECT COUNT(*) FROM bewegungen WHERE valid_key IN (SELECT key FROM validated WHERE bemerkung = 'checked')"))
            ' Validation marks the line and leaves the balance at 10 - 4.
            Assert.Equal(6, Saldo(TP(0), TP(1), LT(0)))

            ' Hovering a validated line shows the remark.
            Dim row As Integer = Main.grdKonto.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("kopf_key").Value = k).Index
            ' The private handler is called through reflection with a cell of the validated row,
            ' as the mouse entering it would.
            GetType(frmMain).GetMethod("grdKonto_CellMouseEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, {Main.grdKonto, New DataGridViewCellEventArgs(0, row)})
            Assert.Contains("checked", Main.Controls("grdToolTip").Text)

            ' In the booking the validated line can't be changed nor removed.
            SelectRows(Main.grdKonto, "kopf_key", k)
            Dim enabled As Boolean = True, rows As Integer = 0
            Handle("frmBuchung") = Sub(f)
                Dim b As frmBuchung = f
                enabled = b.tbbelegnr.Enabled
                AddCarrier(b, LT(1))
                ' The validated line stays after the double click, so the grid ends with the line
                ' and the added carrier, 2 rows.
                DoubleClickCell(b.grdBuchung, "palett", 0)
                rows = b.grdBuchung.RowCount
                ' Leaving with btnexit stores none of these changes.
                b.btnexit.PerformClick()
            End Sub
            Main.mnubewedit.PerformClick()
            Assert.False(enabled)
            Assert.Equal(2, rows)

            SelectRows(Main.grdKonto, "kopf_key", k)
            Main.mnubewvalidateremove.PerformClick()
            ' Removing the validation clears valid_key on the lines and deletes the validated row
            ' itself.
            Assert.Equal(0, Count("SELECT COUNT(*) FROM bewegungen WHERE valid_key <> 0"))
            Assert.Equal(0, Count("SELECT COUNT(*) FROM validated"))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub DemoNoticeAfterHundredBookingsThenBookingGoesAhead()
        Open()
        Try
            ' 101 heads inserted straight into the table go past the demo's limit of bookings,
            ' without movements of their own.
            For i As Integer = 1 To 101
                Database.DBSpecial.ExecuteNonQuery("INSERT INTO bewegungen_kopf (tp1_key, tp2_key) VALUES (" & TP(0) & ", " & TP(1) & ")")
            Next
            SelectRows(Main.grdTauschpartner, "key", TP(0), TP(1))
            SelectRows(Main.grdLadungstraeger, "key", LT(0))
            Dim notice As String = ""
            Handle("frmDEMOHinweis") = Sub(f)
                Dim d As frmDEMOHinweis = f
                notice = d.lblDEMOHinweis.Text
                ' The click is tied to EnabledChanged, so it happens only once the notice enables
                ' its OK button.
                AddHandler d.btnok.EnabledChanged, Sub() d.btnok.PerformClick()
            End Sub
            Handle("frmBuchung") = Sub(f)
                CType(f, frmBuchung).grdBuchung.Rows(0).Cells("tp1lt").Value = 1
                CType(f, frmBuchung).btnok.PerformClick()
            End Sub
            Main.btntransact.PerformClick()
            Assert.Equal(ml.getML("lblDEMOHinweis", "101"), notice)
            ' The 101 inserted heads plus the booking made after the notice.
            Assert.Equal(102, Count("SELECT COUNT(*) FROM bewegungen_kopf"))
            Assert.Equal(1, Saldo(TP(0), TP(1), LT(0)))
        Finally
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub SlipAndDocumentBrowserAfterOk()
        Open()
        ' The slip setting is saved here and put back in Finally, so later tests keep their own
        ' report.
        Dim slip As String = Palettenkonto_v3.My.MySettings.Default.standardtbeleg
        Try
            Palettenkonto_v3.My.MySettings.Default.standardtbeleg = Path.Combine(OutDir, "Reports", "Tauschbeleg.frx")
            ' A fresh folder for each run, so an older document folder can't make the
            ' Directory.Exists check pass.
            Dim docs As String = Path.Combine(Path.GetTempPath, "pkt3docs_" & Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(docs)
            Database.SystemSet("DocPath", docs, Nothing)
            ' Cleared so that the asserts see only the report this booking shows.
            FastReport.Report.LastShown = Nothing
            SelectRows(Main.grdTauschpartner, "key", TP(0), TP(1))
            SelectRows(Main.grdLadungstraeger, "key", LT(0))
            Handle("frmBuchung") = Sub(f)
                Dim b As frmBuchung = f
                b.grdBuchung.Rows(0).Cells("tp1lt").Value = 5
                b.cbtbeleg.Checked = True
                b.cbpreviewtbeleg.Checked = True
                b.cbopentransactdocuments.Checked = True
                b.btnok.PerformClick()
            End Sub
            ' Browsers already open are noted, so Except finds the one opened by this booking.
            Dim before As List(Of frmDocBrowser) = Application.OpenForms.OfType(Of frmDocBrowser).ToList
            Main.btntransact.PerformClick()
            Dim k As Integer = Count("SELECT MAX(key) FROM bewegungen_kopf")
            Assert.NotNull(FastReport.Report.LastShown)
            Assert.Equal("Preview", FastReport.Report.LastShown.LastMode)
            ' The slip gets the key of the new booking as parameter buchungnr.
            Assert.Equal(k.ToString, FastReport.Report.LastShown.Parameters("buchungnr").ToString)
            Dim browser As frmDocBrowser = Application.OpenForms.OfType(Of frmDocBrowser).Except(before).Single
            Assert.Equal(k, browser.DocKey)
            ' The document folder of a booking is DocPath/transaction/key, created when the
            ' browser opens.
            Assert.True(Directory.Exists(Path.Combine(docs, "transaction", k.ToString)))
            browser.Close()
        Finally
            Palettenkonto_v3.My.MySettings.Default.standardtbeleg = slip
            Done()
        End Try
    End Sub

    <Fact>
    Public Sub NewBookingWithoutCarrierOnPostgreSQL()
        ' No frmMain here: the dialog is shown directly on a fresh PostgreSQL database.
        TestEnv.NewPostgreSQLDB()
        AddPartnersAndCarriers()
        ' As Buchung_New hands over a booking when no carrier is selected.
        Dim dlg As frmBuchung = Palettenkonto_v3.My.MyProject.Forms.frmBuchung
        ' The booking holds no lines, so the dialog starts with an empty grid, as rows shows.
        dlg.buchung(0) = New clsBuchung(TP(0), TP(1), Now)
        Dim rows As Integer = -1
        Handle("frmBuchung") = Sub(f)
            Dim b As frmBuchung = f
            rows = b.grdBuchung.RowCount
            AddCarrier(b, LT(1))
            b.grdBuchung.Rows(0).Cells("tp1lt").Value = 5
            b.btnok.PerformClick()
        End Sub
        dlg.ShowDialog()
        ' Dropping the default instance makes the next use of frmBuchung create a new form.
        Palettenkonto_v3.My.MyProject.Forms.frmBuchung = Nothing
        ' Done isn't used here, so a failure inside the handler is rethrown directly.
        If Not IsNothing(Failure) Then Throw New Exception("in a form handler", Failure)
        Assert.Equal(0, rows)
        ' Only the added carrier is stored: LT0 has no movement and LT1 stands at 5.
        Assert.Equal({0, 5}, {Saldo(TP(0), TP(1), LT(0)), Saldo(TP(0), TP(1), LT(1))})
    End Sub
End Class
