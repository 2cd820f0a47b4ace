''' <summary>
''' Import of the bookings the mobile app writes into mobil_bewegungen_kopf and mobil_bewegungen,
''' and the log of that import.
''' </summary>
Module mdlMobile

    Public Const MobilLogName As String = "Palettenkonto_MobileLog"

    ''' <summary>
    ''' Each mobile head with its lines becomes a booking. A head whose partners or carriers don't
    ''' exist (or are killed), or that holds no movement, stays in the mobile tables and is named in
    ''' the log; then the result is False. count gets the number of bookings imported.
    ''' </summary>
    Public Function ImportMobileBuchungen(ByRef count As Long) As Boolean
        Dim AllImported As Boolean = True
        Dim dtKopf As DataTable
        Dim dtPos As DataTable
        Dim sql As String

        count = 0
        WriteMobilLog(ml.getML("mobilelog001"))

        sql = "SELECT * FROM mobil_bewegungen_kopf ORDER BY zeit, key"
        dtKopf = Database.DBSpecial.GetDataset(sql).Tables("table")

        For Each kopf As DataRow In dtKopf.Rows
            Dim buchung As New clsBuchungMobile(kopf("create_user").ToString, GetDateFromTimestamp(CLng(kopf("create_time"))))
            Dim Fehler As String = ""

            buchung.mobile_key = CLng(kopf("key"))
            buchung.mobile_session_id = kopf("session_id").ToString
            buchung.belegnr = kopf("belegnr").ToString
            buchung.text = kopf("text").ToString
            buchung.zeit = GetDateFromTimestamp(CLng(kopf("zeit")))
            buchung.userfield1 = kopf("userfield1").ToString
            buchung.userfield2 = kopf("userfield2").ToString
            buchung.userfield3 = kopf("userfield3").ToString

            ' Partners must exist and not be killed, as in the partner choice of a booking.
            For Each tp_key As Integer In {CInt(kopf("tp1_key")), CInt(kopf("tp2_key"))}
                If Not Database.CheckIfTPkeyExists(tp_key) Then Fehler &= " " & ml.getML("mobilelog004", tp_key)
            Next
            ' Nor may a partner be booked against itself.
            If IsDoubleInArray({CInt(kopf("tp1_key")), CInt(kopf("tp2_key"))}) Then Fehler &= " " & ml.getML("mobilelog009")
            buchung.tp1.Load(CInt(kopf("tp1_key")))
            buchung.tp2.Load(CInt(kopf("tp2_key")))

            sql = "SELECT * FROM mobil_bewegungen WHERE bewegungen_kopf_key = @kopf_key AND session_id = @session_id"
            dtPos = Database.DBSpecial.GetDataset(sql, New Dictionary(Of String, Object) From {{"@kopf_key", buchung.mobile_key}, {"@session_id", buchung.mobile_session_id}}).Tables("table")
            For Each pos As DataRow In dtPos.Rows
                ' Carriers likewise: only those a booking can choose (killed = 0).
                sql = "SELECT key FROM ladungstraeger WHERE killed = 0 AND key = @lt_key"
                If Database.DBSpecial.GetDataset(sql, New Dictionary(Of String, Object) From {{"@lt_key", CInt(pos("lt_key"))}}).Tables("table").Rows.Count = 0 Then Fehler &= " " & ml.getML("mobilelog005", pos("lt_key").ToString)
                buchung.AddBewegung(0, CInt(pos("lt_key")), CInt(pos("tp1_lt")), CInt(pos("tp1_lt_multi")), CInt(pos("tp2_lt")), CInt(pos("tp2_lt_multi")), pos("bemerkung").ToString)
            Next
            If Fehler = "" And Not buchung.IsThereAnyBewegung Then Fehler = " " & ml.getML("mobilelog006")

            If Fehler = "" Then
                ' Booking and removal of the mobile rows in one transaction, as UpdateComplete
                ' does it; a failed step drops the new booking again.
                Database.Transaction(True)
                If buchung.UpdateKopf(True) AndAlso buchung.UpdateBewegungen(True) AndAlso buchung.KillBuchungMobile(True) Then
                    Database.Transaction(False)
                    count += 1
                    WriteMobilLog(ml.getML("mobilelog002", buchung.mobile_key, buchung.mobile_session_id, buchung.belegnr, buchung.kopf_key))
                    Continue For
                End If
                Call buchung.DeleteBuchung(True)
                Database.Transaction(False)
                Fehler = " " & ml.getML("mobilelog007")
            End If

            AllImported = False
            WriteMobilLog(ml.getML("mobilelog003", buchung.mobile_key, buchung.mobile_session_id, buchung.belegnr) & Fehler)
        Next

        WriteMobilLog(ml.getML("mobilelog008", count, dtKopf.Rows.Count - count))
        Return AllImported
    End Function

    Private Sub WriteMobilLog(ByVal Text As String)
        WriteLog(MobilLogName, Format(Now, "yyyy-MM-dd HH:mm:ss") & " - " & Text & vbCrLf)
    End Sub

    ''' <summary>
    ''' Opens the mobile log with the program the system has for it. Without a viewer nothing
    ''' happens.
    ''' </summary>
    Public Sub OpenMobilLogFile()
        ' With no text WriteLog only hands back the path, creating the file if there is none yet.
        Dim LogFile As String = WriteLog(MobilLogName, "")
        If LogFile = "" Then Exit Sub
        Try
            OpenWithSystem(LogFile)
        Catch ex As Exception
        End Try
    End Sub

End Module
