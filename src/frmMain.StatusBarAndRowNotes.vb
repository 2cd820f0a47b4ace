' Keeps the main form's status strip in step with the database connection, the logged-in user,
' licence usage, pending mobile bookings and the Caps/Num lock state. It also shows a hover label
' listing row-state notes for the partner and carrier grids. RefreshStatusBar decides whether the
' mobile-bookings item is visible, and BlinkMobileBuchung animates that item only while it is
' visible. Hovering a row header calls InitRowstate, which adds a hidden label named "grdToolTip".
' The mouse-move handler then positions and shows that label, and the mouse-leave handler disposes
' it, so the three handlers share the label only through that name in the form's Controls.
Imports System.Threading
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "--- Deklarationen ---"

    'Required by the Windows Form Designer

#End Region

#Region "--- MDI Controls ---"

    ''' <summary>
    ''' Blink a funny little mobile updown-arrow if there are 1 or more mobile bookings to import
    ''' </summary>
    Private Sub BlinkMobileBuchung()
        ' Does nothing unless RefreshStatusBar has made the item visible, which it does only when
        ' at least one mobile booking is counted.
        If ss_mobilebuchungen.Visible Then
            ' Static keeps the counter between calls. While bookings are pending it steps 1, 2, 3,
            ' 4, 5, then wraps to 0. It resets to 0 when there are no bookings or no database.
            Static cnt As Integer = 0
            If Not IsNothing(Database) Then
                If Database.CountMobileBuchungen > 0 Then
                    cnt += 1
                    If cnt > 5 Then
                        cnt = 0
                    End If
                Else
                    cnt = 0
                End If
            Else
                cnt = 0
            End If

            Dim img As Bitmap
            ' Each count picks one image, so six calls make one cycle that brightens and then dims
            ' again: 0 plain, then lamp33, lamp66, lamp100, lamp66, lamp33. Because the counter
            ' stays within 0 to 5, img is always assigned.
            Select Case cnt
                Case 0
                    img = My.Resources.mobile_phone__arrow
                Case 1, 5
                    img = My.Resources.mobile_phone__arrow_lamp33
                Case 2, 4
                    img = My.Resources.mobile_phone__arrow_lamp66
                Case 3
                    img = My.Resources.mobile_phone__arrow_lamp100
            End Select

            ss_mobilebuchungen.BackgroundImage = img
        End If
    End Sub

    Private Sub RefreshStatusBar()
        ss_palkto.ShowItemToolTips = True
        ss_palkto.CanOverflow = False

        ss_register.BackgroundImage = My.Resources.license_key

        If Not IsNothing(Database) Then
            ss_connectioninfo.BackgroundImage = My.Resources.database_share
            If Database.DBType = Palettenkonto_v3.clsDatenbank.DBTypes.SQLite Then
                ' Shows only the file name after the last backslash, so "C:\data\pk.db" gives
                ' "pk.db". With no backslash, LastIndexOfAny returns -1, and adding 1 keeps the
                ' whole string.
                ss_connectioninfo.Text = Database.DBName.Substring(Database.DBName.LastIndexOfAny("\") + 1)
                ss_connectioninfo.ToolTipText = [Enum].GetName(Database.DBType.GetType, Database.DBType) + vbNewLine + Database.DBName
            ElseIf Database.DBType = Palettenkonto_v3.clsDatenbank.DBTypes.PostgreSQL Then
                ' PostgreSQL shows name@server, and the tooltip also adds the port. Other database
                ' types leave the text and tooltip unchanged.
                ss_connectioninfo.Text = Database.DBName + "@" + Database.DBServer
                ss_connectioninfo.ToolTipText = [Enum].GetName(Database.DBType.GetType, Database.DBType) + vbNewLine + Database.DBName + "@" + Database.DBServer + ":" + Database.DBport
            End If
            ss_dbuser.BackgroundImage = My.Resources.user
            If Not IsNothing(DBBenutzer) Then
                ss_dbuser.Text = DBBenutzer.benutzername
            Else
                ss_dbuser.Text = ""
            End If
        Else
            ss_connectioninfo.BackgroundImage = My.Resources.database
            ss_connectioninfo.Text = ""
            ss_connectioninfo.ToolTipText = ""
            ss_dbuser.BackgroundImage = My.Resources.user_silhouette_question
            ss_dbuser.Text = ""
        End If

        ' The user tooltip is set in both branches, even when no database is open.
        ss_dbuser.ToolTipText = ml.getML("loggeduser")

        ' The usage counter appears only when a licence number above zero exists. It shows
        ' used/total: 3 desktop plus 1 mobile connection with licence 5 gives "4/5".
        If Licence.LicenceNo > 0 Then
            ss_LicenceNo.Visible = True
            ss_LicenceNo.Width = 70
            ss_LicenceNo.BackgroundImage = My.Resources.users
            Dim cnt As Integer = 0
            Dim mobileConnections As Integer = 0
            If Not IsNothing(Database) Then
                cnt = Database.CountConnections
                mobileConnections = Database.CountMobileConnections
            End If
            ' In VB, + binds tighter than &, so the two counts are added before being joined into
            ' the string.
            Dim licstr As String = cnt + mobileConnections & "/" & Licence.LicenceNo
            ss_LicenceNo.Text = licstr
        Else
            ss_LicenceNo.Visible = False
        End If

        Dim MobileCount As Integer = 0
        If IsNothing(Database) Then
            MobileCount = 0
        Else
            MobileCount = Database.CountMobileBuchungen
        End If

        ' The visibility set here is the switch that BlinkMobileBuchung checks.
        If MobileCount > 0 Then
            ss_mobilebuchungen.ToolTipText = ml.getML("mobilebuchungentoimport", CStr(MobileCount))
            ss_mobilebuchungen.Visible = True
        Else
            ss_mobilebuchungen.ToolTipText = ""
            ss_mobilebuchungen.Visible = False
        End If

        ' CAPS and NUM stay visible at all times; black means the lock is on and dim gray means it
        ' is off.
        If My.Computer.Keyboard.CapsLock = True Then
            ss_capsLock.ForeColor = Color.Black
        Else
            ss_capsLock.ForeColor = Color.DimGray
        End If
        ss_capsLock.BackgroundImage = My.Resources.keyboard
        ss_capsLock.Text = "CAPS"

        If My.Computer.Keyboard.NumLock = True Then
            ss_numLock.ForeColor = Color.Black
        Else
            ss_numLock.ForeColor = Color.DimGray
        End If
        ss_numLock.BackgroundImage = My.Resources.keyboard_command
        ss_numLock.Text = "NUM"

    End Sub

#End Region

#Region "--- grdLT_TP ---"

    ''' <summary>
    ''' Builds a multi-line note for the hovered row and places it in a hidden label for
    ''' grdCellMouseMove to show. The lock note applies to every grid routed here. The chain, main
    ''' and standard-main key notes apply only to grdTauschpartner. The stock note applies to every
    ''' grid except grdKonto.
    ''' </summary>
    Private Sub InitRowstate(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If Not IsNothing(Database) Then
            Dim grd As DataGridView = CType(sender, DataGridView)
            ' Reacts only to the row-header cell (column -1) of a real row. Column-header cells
            ' have row index -1 and are skipped.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex = -1 Then
                Dim text As String = ""
                If grd.Rows(e.RowIndex).Cells("lock").Value = 1 Then
                    text = text & ml.getML("rowstatelock") & vbNewLine
                End If
                If grd.Name = "grdTauschpartner" Then
                    If grd.Rows(e.RowIndex).Cells("key").Value = Database.ChainKey Then
                        text = text & ml.getML("rowstatechaintransaction") & vbNewLine
                    End If
                    If grd.Rows(e.RowIndex).Cells("key").Value = Database.mainkey Then
                        text = text & ml.getML("rowstatemainkey") & vbNewLine
                    End If
                    If grd.Rows(e.RowIndex).Cells("key").Value = Database.standardmainkey Then
                        text = text & ml.getML("rowstatestandardmainkey") & vbNewLine
                    End If
                End If
                ' For grdLadungstraeger, the carrier key comes from the hovered row and the
                ' partner key from the main key. For grdTauschpartner, the partner key comes from
                ' the hovered row and the carrier key stays 0.
                If grd.Name <> "grdKonto" Then
                    Dim int_tpkey As Integer = 0
                    Dim int_ltkey As Integer = 0
                    If grd.Name = "grdLadungstraeger" Then
                        ' When no main key is set, this falls back to the partner selected in
                        ' grdTauschpartner. That needs exactly one selected row; otherwise the
                        ' partner key stays 0.
                        If Database.mainkey <> Nothing Then
                            int_tpkey = Database.mainkey
                        Else
                            If grdTauschpartner.SelectedRows.Count = 1 Then
                                int_tpkey = CInt(grdTauschpartner.SelectedRows(0).Cells("key").Value)
                            End If
                        End If
                        int_ltkey = CInt(grd.Rows(e.RowIndex).Cells("key").Value)
                    Else
                        int_tpkey = CInt(grd.Rows(e.RowIndex).Cells("key").Value)
                    End If
                    If IsMeldebestandUnterschritten(int_tpkey, int_ltkey) Then
                        text = text & ml.getML("rowstatemeldebestand") & vbNewLine
                    End If
                End If
                ' A label is created only when there is at least one note. With no notes, the move
                ' handler finds nothing to show.
                If text <> "" Then
                    Dim lbl As New Label
                    lbl.AutoSize = True
                    lbl.BorderStyle = BorderStyle.FixedSingle
                    lbl.Text = text
                    lbl.Name = "grdToolTip"
                    lbl.Visible = False
                    ' The name "grdToolTip" is how the move and leave handlers find this label. It
                    ' stays hidden until the pointer first moves.
                    lbl.Parent = Me
                    Me.Controls.Add(lbl)
                End If
            End If
        End If
    End Sub
    Private Sub grdTP_LT_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdLadungstraeger.CellMouseEnter, grdTauschpartner.CellMouseEnter
        InitRowstate(sender, e)
    End Sub
    Private Sub grdCellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdLadungstraeger.CellMouseLeave, grdTauschpartner.CellMouseLeave, grdKonto.CellMouseLeave
        ' Disposing the label also removes it from the form's Controls, so the next hover starts
        ' fresh.
        If Not IsNothing(Controls("grdToolTip")) Then Controls("grdToolTip").Dispose()
    End Sub

    Private Sub grdCellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdLadungstraeger.CellMouseMove, grdTauschpartner.CellMouseMove, grdKonto.CellMouseMove
        If Not IsNothing(Controls("grdToolTip")) Then
            Controls("grdToolTip").BringToFront()
            ' Cursor.Position is in screen coordinates, so PointToClient converts it to a
            ' position relative to the form's client area. For example, a client cursor Y of
            ' 400 gives top 390 (10 px above the pointer).
            Dim top As Integer = Me.PointToClient(Cursor.Position).Y - 10
            ' Keeps the label's bottom 20 px above the status strip. For example, with form height
            ' 600, strip 22 and label 60, any top above 498 is set to 498.
            If (top + Controls("grdToolTip").Height) > Me.Height - ss_palkto.Height - 20 Then
                top = Me.Height - ss_palkto.Height - 20 - Controls("grdToolTip").Height
            End If
            Dim left As Integer = Me.PointToClient(Cursor.Position).X + 10
            ' Likewise keeps the right edge 20 px inside the form. With width 800 and label width
            ' 150, left is capped at 630.
            If (left + Controls("grdToolTip").Width) > Me.Width - 20 Then
                left = Me.Width - 20 - Controls("grdToolTip").Width
            End If
            Controls("grdToolTip").Top = top
            Controls("grdToolTip").Left = left
            Controls("grdToolTip").Visible = True
        End If
    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
