''' <summary>
''' Builds SQL text for movement queries by string concatenation. Most builders run one subquery
''' twice with the tp1 and tp2 columns swapped and join the two with UNION, so a movement counts
''' whichever side the selected partner is on. GetFilterfelderSQL and the GetFilterDatum functions
''' return fragments that each start with AND. Callers pass these fragments into the other builders,
''' which append them straight after their own WHERE conditions. The Saldo builders read the system
''' setting SaldoCalc, which can flip the sign of every balance.
''' </summary>
Module mdlSQL

    ''' <summary>
    ''' A key of 0 and blank or whitespace-only texts add no condition, so with no filters set the
    ''' result is an empty string. Each text is passed through SQLConform and used as a LIKE
    ''' pattern, so any wildcards the caller typed take effect.
    ''' </summary>
    Public Function GetFilterfelderSQL(ByVal kopf_key As Long, ByVal belegnr As String, ByVal comment As String, ByVal text As String, _
                                       ByVal userfield1 As String, ByVal userfield2 As String, ByVal userfield3 As String) As String
        Return "" & _
            IIf(kopf_key <> 0, " AND bewegungen_kopf.key = " & kopf_key, "") & _
            IIf(Not Trim(belegnr) = "", " AND bewegungen_kopf.belegnr LIKE '" & SQLConform(belegnr) & "'", "") & _
            IIf(Not Trim(comment) = "", " AND bewegungen.bemerkung LIKE '" & SQLConform(comment) & "'", "") & _
            IIf(Not Trim(text) = "", " AND bewegungen_kopf.text LIKE '" & SQLConform(text) & "'", "") & _
            IIf(Not Trim(userfield1) = "", " AND bewegungen_kopf.userfield1 LIKE '" & SQLConform(userfield1) & "'", "") & _
            IIf(Not Trim(userfield2) = "", " AND bewegungen_kopf.userfield2 LIKE '" & SQLConform(userfield2) & "'", "") & _
            IIf(Not Trim(userfield3) = "", " AND bewegungen_kopf.userfield3 LIKE '" & SQLConform(userfield3) & "'", "")
    End Function

    ''' <summary>
    ''' Returns a query that lists the partners (azwd_tp_key) whose balance with tp_key is nonzero
    ''' in the chosen direction for at least one lt_key. GetAllPositiveSaldos picks Saldo &gt; 0,
    ''' otherwise Saldo &lt; 0. A balance of exactly 0 is never returned. The function has no return
    ''' type.
    ''' </summary>
    Public Function GetTPKeyOfNegPosSaldo(ByVal GetAllPositiveSaldos As Boolean, _
                                           ByVal tp_key As String, _
                                           ByVal lt_keys As String, _
                                           ByVal filterfelder As String, Optional ByVal filterdatumbis As String = "")
        'Saldenberechnung von Sonderfunktion bereinigen
        Dim SaldoCalc As Integer = IIf(Database.SystemGetString("SaldoCalc") = "1", -1, 1)
        ' The filter is applied to Saldo after the SaldoCalc sign is applied. With the setting
        ' "1", a partner with Eingang 10 and Ausgang 4 has Saldo -6, so that partner is returned
        ' for the negative case.
        Dim [Operator] As String = IIf(GetAllPositiveSaldos, ">", "<")
        Dim SubQ As String = ""
        '2 SubQueries mit unterschiedlicher Richtung
        For i As Integer = 1 To 2 Step 1
            Dim row1, row2 As String
            ' On pass 1, tp_key is matched in tp1 and its lt column is Eingang. On pass 2, the
            ' roles swap, so awd_tp_key always holds tp_key and azwd_tp_key holds the other side.
            row1 = IIf(i = 1, "1", "2")
            row2 = IIf(i = 1, "2", "1")
            'SubQuery formulieren
            SubQ &= String.Format("Select bewegungen.key As key,tp{0}_key As awd_tp_key, tp{1}_key As azwd_tp_key, bewegungen.lt_key As lt_key, tp{0}_lt As Eingang, tp{1}_lt As Ausgang, (tp{0}_lt * tp{0}_lt_multi) As vEingang, (tp{1}_lt * tp{1}_lt_multi) As vAusgang FROM bewegungen INNER JOIN bewegungen_kopf On bewegungen_kopf.key = bewegungen.bewegungen_kopf_key WHERE tp{0}_key = " & tp_key & " AND lt_key In (" & lt_keys & ")" & filterdatumbis & filterfelder, row1, row2)
            ' UNION is placed only after the first pass, so the text ends without a dangling
            ' operator. bewegungen.key is part of each row, which keeps separate movements from
            ' being merged as duplicates.
            SubQ &= IIf(i = 1, " UNION ", "")
        Next
        'Formulierte tp_keys zurückgeben
        Return "SELECT DISTINCT azwd_tp_key as key FROM (" & _
                "Select awd_tp_key, azwd_tp_key, " & _
                    "sum(Eingang) As Eingang, " & _
                    "sum(Ausgang) As Ausgang, " & _
                    "((sum(eingang)-sum(ausgang)) * " & SaldoCalc & ") As Saldo, " & _
                    "sum(vEingang) As vEingang, " & _
                    "sum(vAusgang) As vAusgang, " & _
                    "((sum(veingang)-sum(vausgang)) * " & SaldoCalc & ") As vSaldo " & _
                "FROM (" & SubQ & ") AS sum " & _
                "GROUP BY awd_tp_key, azwd_tp_key, lt_key) AS saldofilter " & _
             "WHERE Saldo " & [Operator] & " 0 "
    End Function

    ''' <summary>
    ''' Sums Eingang, Ausgang and their multiplier-weighted values per lt over movements between
    ''' mainkeys and tp_keys. SaldoCalc = -1 negates Saldo and vSaldo. For example, Eingang 10 and
    ''' Ausgang 4 give Saldo 6, or -6 when the setting is "1".
    ''' </summary>
    Public Function GetKontoSaldoSQL(ByVal mainkeys As String, _
                                     ByVal tp_keys As String, _
                                     ByVal lt_keys As String, _
                                     ByVal filterfelder As String, _
                                     Optional ByVal filterdatumab As String = "", _
                                     Optional ByVal filterdatumbis As String = "", _
                                     Optional ByVal WithBestand As Boolean = False)
        'Saldenberechnung von Sonderfunktion bereinigen
        Dim SaldoCalc As Integer = IIf(Database.SystemGetString("SaldoCalc") = "1", -1, 1)
        Dim q, SubQ As String
        q = "" : SubQ = ""
        '2 SubQueries mit unterschiedlicher Richtung
        For i As Integer = 1 To 2 Step 1
            Dim row1, row2 As String
            row1 = IIf(i = 1, "1", "2")
            row2 = IIf(i = 1, "2", "1")
            'SubQuery formulieren
            SubQ &= String.Format("Select bewegungen.key As key, bewegungen_kopf_key As kopf_key, ladungstraeger.kurzbez As lt_kurzbez, bewegungen.lt_key As lt_key, tp{0}_lt As Eingang, tp{1}_lt As Ausgang, (tp{0}_lt * tp{0}_lt_multi) As vEingang, (tp{1}_lt * tp{1}_lt_multi) As vAusgang FROM bewegungen INNER JOIN ladungstraeger On ladungstraeger.key = bewegungen.lt_key INNER JOIN bewegungen_kopf On bewegungen_kopf.key = bewegungen.bewegungen_kopf_key WHERE bewegungen_kopf.tp{0}_key In (" & mainkeys & ") And bewegungen_kopf.tp{1}_key In (" & tp_keys & ") And bewegungen.lt_key In (" & lt_keys & ")" & filterdatumab & filterdatumbis & filterfelder, row1, row2)
            SubQ &= IIf(i = 1, " UNION ", "")
        Next
        ' The aliases are double-quoted identifiers, which keep their exact case. The WithBestand
        ' wrapper must therefore refer to them in quotes as well.
        q = "Select lt_kurzbez, lt_key, " & _
                    "sum(Eingang) As ""Eingang"", " & _
                    "sum(Ausgang) As ""Ausgang"", " & _
                    "((sum(eingang)-sum(ausgang)) * " & SaldoCalc & ") As ""Saldo"", " & _
                    "sum(vEingang) As ""vEingang"", " & _
                    "sum(vAusgang) As ""vAusgang"", " & _
                    "((sum(veingang)-sum(vausgang)) * " & SaldoCalc & ") As ""vSaldo"" " & _
            "FROM (" & SubQ & ") As sum " & _
            "GROUP BY lt_kurzbez, lt_key"

        ' Adds the stock from bestand, summed per lt_key over mainkeys, through a LEFT JOIN.
        ' Bestand = sumvalue + Eingang - Ausgang, without the SaldoCalc sign. If an lt has no
        ' bestand row, sumvalue is NULL, and so is Bestand.
        If WithBestand Then
            Dim minvalue As String = ""
            ' minvalue is added together to the inner select, its GROUP BY and the outer select,
            ' because a non-grouped column cannot be selected. When it is present, the stock rows
            ' are grouped per lt_key and minvalue pair.
            If IsAuswertungGegenEinenTP(mainkeys) Then
                minvalue = ", minvalue "
            End If
            q = "Select lt_kurzbez, lt_key, ""Eingang"", ""Ausgang"", ""Saldo"", ""vEingang"", ""vAusgang"", ""vSaldo"", " & _
                "((sumvalue+""Eingang"")-""Ausgang"") As ""Bestand"" " & minvalue & _
                "FROM (" & _
                "Select * " & _
                "FROM (" & q & ") As mainsum " & _
                "LEFT JOIN " & _
                "(Select lt_key As ltk, sum(value) As sumvalue " & minvalue & _
                "FROM bestand " & _
                "WHERE tp_key In (" & mainkeys & ") " & _
                "GROUP BY lt_key" & minvalue & ") As bestand " & _
                "On bestand.ltk = mainsum.lt_key" & _
                ") As final"
        End If
        Return q
    End Function

    ''' <summary>
    ''' Lists the individual movement lines with partner, lt and validation details. The partner
    ''' columns come from the opposite side (tp{1}_key), so they always describe the counterpart of
    ''' mainkeys. The LEFT JOIN on validated keeps movements that have no valid_key.
    ''' </summary>
    Public Function GetKontoSQL(ByVal mainkeys As String, _
                                ByVal tp_keys As String, _
                                ByVal lt_keys As String, _
                                ByVal filterdatumab As String, _
                                ByVal filterdatumbis As String, _
                                ByVal filterfelder As String)
        Dim q As String = ""
        '2 SubQueries mit unterschiedlicher Richtung
        For i As Integer = 1 To 2 Step 1
            Dim row1, row2 As String
            row1 = IIf(i = 1, "1", "2")
            row2 = IIf(i = 1, "2", "1")
            'SubQuery formulieren
            q &= String.Format("Select bewegungen_kopf.lock As lock, bewegungen.key As key, bewegungen_kopf_key As kopf_key, bewegungen_kopf.zeit As zeit, tp{0}_lt As ""Eingang"", tp{0}_lt_multi As ""Eingang_multifaktor"", tp{1}_lt As ""Ausgang"", tp{1}_lt_multi As ""Ausgang_multifaktor"", ladungstraeger.kurzbez As lt_kurzbez, ladungstraeger.bez1 As lt_bez1, ladungstraeger.bez2 As lt_bez2, tauschpartner.kurzbez As tp_kurzbez, tauschpartner.bez1 As tp_bez1, tauschpartner.bez2 As tp_bez2, tauschpartner.strasse As tp_strasse, tauschpartner.land As tp_land, tauschpartner.plz As tp_plz, tauschpartner.ort As tp_ort, valid_key, validated.create_user As validated_create_user, validated.create_time As validated_create_time, validated.bemerkung As validated_bemerkung, bewegungen_kopf.text As text, bewegungen_kopf.belegnr As belegnr, bewegungen.bemerkung As bemerkung, bewegungen_kopf.create_user As create_user, bewegungen_kopf.create_time As create_time, bewegungen_kopf.edit_user As edit_user, bewegungen_kopf.edit_time As edit_time, bewegungen_kopf.userfield1 As userfield1, bewegungen_kopf.userfield2 As userfield2, bewegungen_kopf.userfield3 As userfield3 FROM bewegungen INNER JOIN bewegungen_kopf On bewegungen_kopf.key = bewegungen.bewegungen_kopf_key INNER JOIN tauschpartner On tauschpartner.key = bewegungen_kopf.tp{1}_key INNER JOIN ladungstraeger On ladungstraeger.key = bewegungen.lt_key LEFT JOIN validated On validated.key = bewegungen.valid_key WHERE bewegungen_kopf.tp{0}_key In (" & mainkeys & ") And bewegungen_kopf.tp{1}_key In (" & tp_keys & ") And bewegungen.lt_key In (" & lt_keys & ")" & filterdatumab & filterdatumbis & filterfelder, row1, row2)
            q &= IIf(i = 1, " UNION ", "")
        Next
        Return q
    End Function

    ''' <summary>
    ''' Returns the raw movement rows for an evaluation, with both plain and multiplier-weighted
    ''' quantities. main_tp_key and selected_tp_key show which side was matched on each pass. Only
    ''' an upper date bound is applied here, so all history up to filterdatumbis is included.
    ''' </summary>
    Public Function GetAuswertungSQL(ByVal mainkeys As String, _
                                     ByVal tp_keys As String, _
                                     ByVal lt_keys As String, _
                                     ByVal filterdatumbis As String, _
                                     ByVal FilterString As String)
        Dim q As String
        q = ""
        '2 SubQueries mit unterschiedlicher Richtung
        For i As Integer = 1 To 2 Step 1
            Dim row1, row2 As String
            row1 = IIf(i = 1, "1", "2")
            row2 = IIf(i = 1, "2", "1")
            'SubQuery formulieren
            q &= String.Format("Select bewegungen.key As key, bewegungen_kopf_key As kopf_key,  bewegungen_kopf.zeit As zeit, tp{0}_lt As Eingang, tp{0}_lt_multi As Eingang_multifaktor, (tp{0}_lt * tp{0}_lt_multi) As VEingang, tp{1}_lt As Ausgang, tp{1}_lt_multi As Ausgang_multifaktor, (tp{1}_lt * tp{1}_lt_multi) As VAusgang, bewegungen_kopf.tp{0}_key As main_tp_key, bewegungen_kopf.tp{1}_key As selected_tp_key, bewegungen.lt_key As lt_key, bewegungen_kopf.text As text, bewegungen_kopf.belegnr As belegnr, bewegungen.bemerkung As bemerkung, bewegungen_kopf.userfield1 As userfield1, bewegungen_kopf.userfield2 As userfield2, bewegungen_kopf.userfield3 As userfield3, bewegungen_kopf.create_user As create_user, bewegungen_kopf.create_time As create_time, bewegungen_kopf.edit_user As edit_user, bewegungen_kopf.edit_time As edit_time FROM bewegungen INNER JOIN bewegungen_kopf On bewegungen_kopf.key = bewegungen.bewegungen_kopf_key WHERE bewegungen_kopf.tp{0}_key In ( " & mainkeys & ") And bewegungen_kopf.tp{1}_key In (" & tp_keys & ") And bewegungen.lt_key In (" & lt_keys & ")" & FilterString & filterdatumbis, row1, row2)
            q &= IIf(i = 1, " UNION ", "")
        Next
        Return q
    End Function


    ''' <summary>
    ''' Finds stock entries at or below their minimum. For every bestand row with minvalue &gt; 0,
    ''' it computes value + incoming - outgoing over movements against partners with killed = 0 and
    ''' inaktiv = 0.
    ''' </summary>
    Public Function GetMeldebestandSQL(Optional ByVal filterdatumbis As String = "")
        Dim q As String
        q = ""
        '2 SubQueries mit unterschiedlicher Richtung
        For i As Integer = 1 To 2 Step 1
            Dim row1, row2 As String
            row1 = IIf(i = 1, "1", "2")
            row2 = IIf(i = 1, "2", "1")
            'SubQuery formulieren
            q &= String.Format("Select bewegungen_kopf.tp{0}_key As tp_key, bewegungen.lt_key As lt_key, Sum(tp{0}_lt) As subSumEingang, Sum(tp{1}_lt) As subSumAusgang FROM bewegungen INNER JOIN bewegungen_kopf On bewegungen_kopf.key = bewegungen.bewegungen_kopf_key WHERE bewegungen_kopf.tp{0}_key In (Select tp_key FROM bestand WHERE minvalue > 0) And bewegungen_kopf.tp{1}_key In (Select key FROM tauschpartner WHERE killed = 0 And inaktiv = 0) And bewegungen.lt_key In (Select lt_key FROM bestand WHERE minvalue > 0) " & filterdatumbis & "GROUP BY tp_key, lt_key ", row1, row2)
            q &= IIf(i = 1, " UNION ", "")
        Next
        'Finale SQL-Query formulieren
        q = "Select * " & _
            "FROM (" & _
             "Select Sums.tp_key, Sums.lt_key, bestand.value + Sum(subSumEingang) - Sum(subSumAusgang) As value, bestand.minvalue As minvalue " & _
             "FROM (" & q & ") As Sums " & _
             "INNER JOIN bestand On bestand.lt_key = Sums.lt_key And bestand.tp_key = Sums.tp_key And bestand.minvalue > 0 " & _
             "GROUP by Sums.lt_key, Sums.tp_key, bestand.value, bestand.minvalue" & _
            ") As Final WHERE value-minvalue < 1"
        Return q
    End Function


    'Filter Datumbehandlung
    Public Function GetFilterDatumAb() As String
        ' DateValue strips the time, so the bound is the start of the chosen day, and that whole
        ' day is included. An unchecked box returns an empty fragment.
        Return If(frmMain.cb_abdatum.Checked, " And bewegungen_kopf.zeit >= '" & GetTimestamp(DateValue(frmMain.dtpabdatum.Value)) & "'", "")
    End Function
    Public Function GetFilterDatumBis() As String
        ' The bound is the start of the day after the chosen date, with an exclusive <, so every
        ' time on the bis day itself is still included.
        Return If(frmMain.cb_bisdatum.Checked, " AND bewegungen_kopf.zeit < '" & GetTimestamp(DateValue(frmMain.dtpbisdatum.Value.AddDays(1))) & "'", "")
    End Function
    ''' <summary>
    ''' Uses the ab date, not the bis date, with an exclusive bound. It selects only movements
    ''' strictly before the start of the period, the complement of GetFilterDatumAb.
    ''' </summary>
    Public Function GetFilterDatumBefore() As String
        Return If(frmMain.cb_abdatum.Checked, " AND bewegungen_kopf.zeit < '" & GetTimestamp(DateValue(frmMain.dtpabdatum.Value)) & "'", "")
    End Function

End Module
