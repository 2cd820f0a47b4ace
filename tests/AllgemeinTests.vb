''' <summary>
''' Checks helpers that the forms share: conversions that must turn back into their input,
''' comparisons fed with odd input, the rights and licence checks, and a user-field list built from
''' a database. Facts that read settings or language texts start from TestEnv.Init, while the
''' user-field fact builds its own PostgreSQL database with partners, a carrier and bookings. The
''' rights fact swaps the global DBBenutzer and restores it in Finally, so facts that run after it
''' keep the user they had.
''' </summary>
Public Class AllgemeinTests
    <Fact>
    Public Sub TimestampsBothWays()
        Assert.Equal(0L, GetTimestamp(New Date(1970, 1, 1)))
        Assert.Equal(New Date(1970, 1, 1), GetDateFromTimestamp(0))
        Dim d As New Date(2024, 2, 29, 13, 45, 7)
        ' Seconds since the epoch with no time-zone shift: midnight of that day is 1709164800, and
        ' 13*3600 + 45*60 + 7 = 49507 more gives 1709214307.
        Assert.Equal(1709214307L, GetTimestamp(d))
        Assert.Equal(d, GetDateFromTimestamp(GetTimestamp(d)))
        Assert.Equal("2024-02-29 13:45:07", GetDateStringFromDate(d))
        Assert.Equal(d, GetDateFromTimestring(GetDateStringFromDate(d)))
    End Sub

    <Fact>
    Public Sub IsVersionSmallerComparesPartByPart()
        Assert.True(IsVersionSmaller("3.0.5.9", "3.0.6.0"))
        Assert.False(IsVersionSmaller("3.0.6.0", "3.0.6.0"))
        ' Parts are compared as numbers, not as text: 10 beats 9 in the third part, so the fourth
        ' part is never looked at.
        Assert.False(IsVersionSmaller("3.0.10", "3.0.9.9"))
        ' 3 parts against 4: the missing part counts as 0
        Assert.True(IsVersionSmaller("3.0.6", "3.0.6.1"))
        Assert.False(IsVersionSmaller("3.0.6", "3.0.6.0"))
        ' An empty version counts as smaller than any real one, and a real one is never smaller
        ' than an empty one.
        Assert.True(IsVersionSmaller("", "3.0.6.0"))
        Assert.False(IsVersionSmaller("3.0.6.0", ""))
        ' A version that isn't made of numbers behaves like the empty one: smaller on the left,
        ' never smaller on the right.
        Assert.True(IsVersionSmaller("%%VERSION%%", "3.0.6.0"))
        Assert.False(IsVersionSmaller("3.0.6.0", "%%VERSION%%"))
    End Sub

    <Fact>
    Public Sub CodeStringRoundTrip()
        For Each Internal As Boolean In {True, False}
            Dim coded As String = CodeString("Kennwort äö 123", True, False, Internal)
            Assert.NotEqual("Kennwort äö 123", coded)
            ' The flag starts True so that the next assert proves a successful decode sets it back
            ' to False.
            Dim failed As Boolean = True
            Assert.Equal("Kennwort äö 123", CodeString(coded, False, failed, Internal))
            Assert.False(failed)
            Assert.Equal("", CodeString("", True, False, Internal))
            Assert.Equal("", CodeString("", False, False, Internal))
        Next
        Dim bad As Boolean = False
        ' Text that isn't valid Base64 can't be decoded, which sets the flag.
        CodeString("no base64 !", False, bad, True)
        Assert.True(bad)
    End Sub

    <Fact>
    Public Sub CheckRightForAdminAndUsersThroughTheStoredRightsString()
        TestEnv.Init()
        Dim saved As clsBenutzer = DBBenutzer
        Try
            ' The admin (key 0) passes every pair, even with no right set
            DBBenutzer = New clsBenutzer(0, "admin")
            Assert.True(CheckRight(rightGroups.rightGroupTransaction, rights.rightEditKill, False))

            Dim u As New clsBenutzer(7, "user")
            u.Rechtgruppe.rightGroupTransaction.rightEditKill = True
            ' The rights pass through their stored string form, so this checks GenerateRightString
            ' and GetRightsFromString against each other as well as CheckRight.
            Dim stored As String = GenerateRightString(u)
            DBBenutzer = New clsBenutzer(7, "user", "", GetRightsFromString(stored))
            Assert.True(CheckRight(rightGroups.rightGroupTransaction, rights.rightEditKill, False))

            Dim text As String = ""
            ' A right that isn't set fails; with False as third argument nothing lands in
            ' Messages, and the reason comes back only through text.
            Assert.False(CheckRight(rightGroups.rightGroupTransaction, rights.rightCreate, False, text))
            Assert.Equal(ml.getML("message013", ml.getML("rightGroupTransaction"), ml.getML("rightCreate")), text)
            Assert.DoesNotContain("Text not found", text)
            Assert.Empty(Messages)
        Finally
            DBBenutzer = saved
        End Try
    End Sub

    ''' <summary>
    ''' The list of a user field on PostgreSQL (the booking dialog's tests run on SQLite): earlier
    ''' values of bookings with either partner, or its user list.
    ''' </summary>
    <Fact>
    Public Sub UserfieldListFromThePartnersBookingsOrTheUserListOnPostgreSQL()
        NewPostgreSQLDB()
        ' VB bounds are inclusive, so this holds four keys, 0 to 3.
        Dim tp(3) As Integer
        For i As Integer = 0 To 3
            Dim p As New clsTauschpartner With {.kurzbez = "TP" & i, .bez1 = "TP" & i}
            Assert.True(p.Update())
            tp(i) = CInt(p.key)
        Next
        Dim lt As New clsLadungstraeger With {.kurzbez = "LT", .bez1 = "LT"}
        Assert.True(lt.Update())
        ' Only the first two bookings involve TP0 or TP1; the third, TP2 with TP3, must stay out
        ' of the list.
        For Each b As clsBuchung In {New clsBuchung(tp(0), tp(1), Now) With {.userfield1 = "KST 1"}, New clsBuchung(tp(2), tp(0), Now) With {.userfield1 = "KST 2"}, New clsBuchung(tp(2), tp(3), Now) With {.userfield1 = "KST 3"}}
            b.AddBewegung(0, CInt(lt.key), 1, 1, 0, 1, "")
            Assert.True(b.UpdateComplete())
        Next
        Database.DBSpecial.ExecuteNonQuery("INSERT INTO userlist (userfield_number, value) VALUES (2, 'Fahrer A')")
        ' A user-list entry for field 1 that must not show, because field 1 is set to fill from
        ' the partners' bookings.
        Database.DBSpecial.ExecuteNonQuery("INSERT INTO userlist (userfield_number, value) VALUES (1, 'Feld 1')")
        Dim es As New clsEinstellungenDB
        es.Userfield_FillType(1) = clsEinstellungenDB.UserfieldFillTypes.AutoFill
        es.Userfield_AutofillType(1) = clsEinstellungenDB.UserfieldAutoFillTypes.FillFromTP
        es.Userfield_FillType(2) = clsEinstellungenDB.UserfieldFillTypes.Userlist
        ' The combo box sits on a form so that it has a binding context; without one, bound items
        ' wouldn't appear in Items.
        Using f As New Form
            Dim cb As New ComboBox
            f.Controls.Add(cb)
            Fill_Userfield(1, es, cb, tp(0), tp(1))
            Assert.Equal({"KST 1", "KST 2"}, cb.Items.Cast(Of DataRowView).Select(Function(r) r("value").ToString))
            Fill_Userfield(2, es, cb, tp(0), tp(1))
            Assert.Equal({"Fahrer A"}, cb.Items.Cast(Of DataRowView).Select(Function(r) r("value").ToString))
        End Using
    End Sub

    <Fact>
    Public Sub LicenceTextIsRefused()
        TestEnv.Init()
        Dim l As New clsLicence
        ' An arbitrary coded text is kept as given, yet it yields no valid licence: number 0 and
        ' no end date.
        l.CodedString = "QUJDREVGR0hJSktMTU5PUA=="
        Assert.Equal("QUJDREVGR0hJSktMTU5PUA==", l.CodedString)
        Assert.False(l.Valid)
        Assert.Equal(0, l.LicenceNo)
        Assert.Equal(Nothing, l.EndDate)
        Assert.Equal(ml.getML("licenceinvalid"), GetLicenceInfo(l))
        ' Clean empties the coded text as well.
        l.Clean()
        Assert.Equal("", l.CodedString)
    End Sub
End Class
