Imports FastReport
Imports FastReport.Data

Module mdlAuswertung

    ''' <summary>
    ''' Erzeuge Auswertung
    ''' </summary>
    ''' <param name="tp_keys">0=keine Beschränkung sonst z.B. 2,3,4</param>
    ''' <param name="lt_keys">0=keine Beschränkung sonst z.B. 1,2,4 | oder SQL-Satement</param>
    Public Sub MakeAuswertung(mainkeys As String,
                              tp_keys As String,
                              lt_keys As String,
                              Optional abdatum As Long = 0,
                              Optional bisdatum As Long = 0,
                              Optional filteractive As Boolean = False,
                              Optional belegnr As String = "",
                              Optional comment As String = "",
                              Optional text As String = "",
                              Optional userfield1 As String = "",
                              Optional userfield2 As String = "",
                              Optional userfield3 As String = "",
                              Optional bewegungen_kopf_key As Long = 0,
                              Optional Editmode As Boolean = False,
                              Optional ReportFile As String = "",
                              Optional WithPreview As Boolean = True,
                              Optional Benutzer As clsBenutzer = Nothing)

        ' A missing user is replaced by an empty one, so the benutzer_* parameters set later can
        ' be read without a null check.
        If IsNothing(Benutzer) Then
            Benutzer = New clsBenutzer(0, "", "", Nothing, "", "", "", "", "")
        End If


        'wegen Licence
        If Editmode And Not Licence.Valid Then
            ' Opening the designer needs a valid licence; without one only this message is shown
            ' and nothing else runs.
            MessageBox.Show(Init.ml.getML("message056"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' An empty tp_keys or lt_keys skips the whole body, so neither a dialog nor a report
        ' appears.
        If Not (tp_keys = "" Or lt_keys = "") Then

            'systemfelder einlesen
            Dim userfield1_name As String = Database.SystemGetString("userfield1_name")
            Dim userfield2_name As String = Database.SystemGetString("userfield2_name")
            Dim userfield3_name As String = Database.SystemGetString("userfield3_name")
            Dim userfield1_active As String = Database.SystemGetString("userfield1_active")
            Dim userfield2_active As String = Database.SystemGetString("userfield2_active")
            Dim userfield3_active As String = Database.SystemGetString("userfield3_active")
            ' Any active flag other than exactly "1", including an empty setting, reaches the
            ' report as "0".
            If userfield1_active <> "1" Then
                userfield1_active = "0"
            End If
            If userfield2_active <> "1" Then
                userfield2_active = "0"
            End If
            If userfield3_active <> "1" Then
                userfield3_active = "0"
            End If


            Dim zusatzfilter_buchstpl_bis As String = ""
            ' bisdatum is taken as seconds, and adding 86400 (one day) makes the end day
            ' inclusive. For example, bisdatum 1000 gives the clause zeit < '87400'; zero or less
            ' adds no clause.
            zusatzfilter_buchstpl_bis = CType(IIf(bisdatum > 0, " AND bewegungen_kopf.zeit < '" & bisdatum + 86400 & "'", ""), String)

            Dim zusatzfilter_buchstpl As String = ""
            If filteractive = True Then
                'UNIONS
                zusatzfilter_buchstpl = GetFilterfelderSQL(bewegungen_kopf_key, belegnr, comment, text, userfield1, userfield2, userfield3)
            Else
                ' Without an active filter the filter values are blanked, so the report parameters
                ' set later carry no leftover filter text.
                belegnr = ""
                comment = ""
                text = ""
                userfield1 = ""
                userfield2 = ""
                userfield3 = ""
                bewegungen_kopf_key = 0
            End If


            Using myReport As New FastReport.Report
                ' Only an empty ReportFile opens the file dialog. "<<NEW>>" skips both the dialog
                ' and the load, which leaves an empty report for the designer.
                If ReportFile = "" And ReportFile <> "<<NEW>>" Then
                    frmMain.dlgRPRTopen.FileName = ""

                    'dialog init
                    If My.Settings.analyspath <> "" AndAlso IO.Directory.Exists(My.Settings.analyspath) Then
                        frmMain.dlgRPRTopen.InitialDirectory = My.Settings.analyspath
                    End If
                    frmMain.dlgRPRTopen.Filter = "Report files (*.frx)|*.frx"

                    frmMain.dlgRPRTopen.ShowDialog()
                    ReportFile = frmMain.dlgRPRTopen.FileName

                    ' Cancelling the dialog leaves FileName empty and ends the call; leaving the
                    ' Using block disposes the report.
                    If ReportFile = "" Then
                        Exit Sub
                    End If

                End If

                If ReportFile <> "" And ReportFile <> "<<NEW>>" Then
                    If IO.File.Exists(ReportFile) Then
                        myReport.Load(ReportFile)
                    Else
                        MessageBox.Show(Init.ml.getML("message016", ReportFile), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If

                Dim strsql As String
                Dim bewegungen_ds As New DataSet


                ' GetAuswertungSQL combines the keys with both filter clauses into the query for
                ' the main table bewegungen. It is the only fill here called with True.
                strsql = CStr(GetAuswertungSQL(mainkeys, tp_keys, lt_keys, zusatzfilter_buchstpl_bis, zusatzfilter_buchstpl))


                Database.DBSpecial.FillDatasetWithDataAdapter(strsql, bewegungen_ds, "bewegungen", True)

                'TP einlesen
                If Not mainkeys = "-1" Then
                    ' With mainkeys "-1", tp_keys and lt_keys are placed directly into WHERE key =
                    ' ..., so each must then be a single key. Otherwise every partner and every
                    ' carrier is loaded.
                    strsql = "SELECT * FROM tauschpartner"
                Else
                    strsql = "SELECT * FROM tauschpartner WHERE key = " & tp_keys
                End If
                Database.DBSpecial.FillDatasetWithDataAdapter(strsql, bewegungen_ds, "tauschpartner", False)

                'LT einlesen
                If Not mainkeys = "-1" Then
                    strsql = "SELECT * FROM ladungstraeger"
                Else
                    strsql = "SELECT * FROM ladungstraeger WHERE key = " & lt_keys
                End If
                Database.DBSpecial.FillDatasetWithDataAdapter(strsql, bewegungen_ds, "ladungstraeger", False)

                'bestand
                strsql = "SELECT * FROM bestand WHERE tp_key = -1 AND lt_key = -1" 'eigentlich nur bei DB Access copy

                'wenn gegen alle TP ausgewerte wird und kein Filter gesetzt ist
                'dann wird auch der gesamte bestand eingelesen
                If IsAuswertungGegenAlleTP(tp_keys) AndAlso zusatzfilter_buchstpl = "" AndAlso Not mainkeys = "-1" Then
                    ' Full stock is read only when evaluating against all partners (see
                    ' IsAuswertungGegenAlleTP), with no filter clause and mainkeys not "-1".
                    ' Otherwise the query restricted to tp_key = -1 and lt_key = -1 is used.
                    strsql = "SELECT * FROM bestand"
                End If

                Database.DBSpecial.FillDatasetWithDataAdapter(strsql, bewegungen_ds, "bestand", False)

                ' Registration creates report data sources named after the DataSet tables. They
                ' are enabled so the layout can use them, and they must exist before the relations
                ' below look them up by alias.
                myReport.RegisterData(bewegungen_ds)
                myReport.GetDataSource("bewegungen").Enabled = True
                myReport.GetDataSource("tauschpartner").Enabled = True
                myReport.GetDataSource("ladungstraeger").Enabled = True
                myReport.GetDataSource("bestand").Enabled = True


                'Relationen aufbauen
                Dim ds As DataSourceBase

                'LT
                ds = myReport.Dictionary.DataSources.FindByAlias("bewegungen")
                ' Relations of the same name may already be stored in the loaded .frx file.
                ' Deleting them first avoids a duplicate name and binds the new relation to the
                ' freshly registered sources.
                If Not IsNothing(myReport.Dictionary.Relations.FindByName("ladungstraeger")) Then
                    myReport.Dictionary.Relations.FindByName("ladungstraeger").Delete()
                End If
                ' Each relation has the lookup table as parent and bewegungen as child; here
                ' ladungstraeger.key matches bewegungen.lt_key.
                Dim newRelaytionLT As DataSourceBase = myReport.Dictionary.DataSources.FindByAlias("ladungstraeger")
                Dim rel1LT As New FastReport.Data.Relation
                rel1LT.Name = "ladungstraeger"
                rel1LT.ParentDataSource = newRelaytionLT
                rel1LT.ChildDataSource = ds
                rel1LT.ParentColumns = New String() {"key"}
                rel1LT.ChildColumns = New String() {"lt_key"}
                myReport.Dictionary.Relations.Add(rel1LT)

                'TP1
                If Not IsNothing(myReport.Dictionary.Relations.FindByName("tauschpartner_bewegungen1")) Then
                    myReport.Dictionary.Relations.FindByName("tauschpartner_bewegungen1").Delete()
                End If
                ' bewegungen carries two partner columns, so tauschpartner gets two relations:
                ' this one on selected_tp_key, the next one on main_tp_key.
                Dim newRelaytionTP1 As DataSourceBase = myReport.Dictionary.DataSources.FindByAlias("tauschpartner")
                Dim rel2TP1 As New FastReport.Data.Relation
                rel2TP1.Name = "tauschpartner_bewegungen1"
                rel2TP1.ParentDataSource = newRelaytionTP1
                rel2TP1.ChildDataSource = ds
                rel2TP1.ParentColumns = New String() {"key"}
                rel2TP1.ChildColumns = New String() {"selected_tp_key"}
                myReport.Dictionary.Relations.Add(rel2TP1)

                'TP
                If Not IsNothing(myReport.Dictionary.Relations.FindByName("tauschpartner_bewegungen")) Then
                    myReport.Dictionary.Relations.FindByName("tauschpartner_bewegungen").Delete()
                End If
                Dim newRelaytionTP As DataSourceBase = myReport.Dictionary.DataSources.FindByAlias("tauschpartner")
                Dim rel2TP As New FastReport.Data.Relation
                rel2TP.Name = "tauschpartner_bewegungen"
                rel2TP.ParentDataSource = newRelaytionTP
                rel2TP.ChildDataSource = ds
                rel2TP.ParentColumns = New String() {"key"}
                rel2TP.ChildColumns = New String() {"main_tp_key"}
                myReport.Dictionary.Relations.Add(rel2TP)

                'Bestand
                If Not IsNothing(myReport.Dictionary.Relations.FindByName("bestaende")) Then
                    myReport.Dictionary.Relations.FindByName("bestaende").Delete()
                End If
                Dim newRelaytionBEST As DataSourceBase = myReport.Dictionary.DataSources.FindByAlias("bestand")
                Dim rel2BEST As New FastReport.Data.Relation
                rel2BEST.Name = "bestaende"
                rel2BEST.ParentDataSource = newRelaytionBEST
                rel2BEST.ChildDataSource = ds
                ' Stock is matched on the pair of partner and carrier. For example, a movement
                ' with main_tp_key 5 and lt_key 2 finds the bestand row with tp_key 5 and lt_key
                ' 2.
                rel2BEST.ParentColumns = New String() {"tp_key", "lt_key"}
                rel2BEST.ChildColumns = New String() {"main_tp_key", "lt_key"}
                myReport.Dictionary.Relations.Add(rel2BEST)

                ' The dates are passed as given, without the extra day that was added to the SQL
                ' clause.
                myReport.SetParameterValue("datum_ab", abdatum)
                myReport.SetParameterValue("datum_bis", bisdatum)
                myReport.SetParameterValue("filteractive", filteractive)
                'filteranei
                myReport.SetParameterValue("buchungnr", bewegungen_kopf_key)
                myReport.SetParameterValue("belegnr", belegnr)
                myReport.SetParameterValue("comment", comment)
                myReport.SetParameterValue("text", text)
                myReport.SetParameterValue("userfield1", userfield1)
                myReport.SetParameterValue("userfield2", userfield2)
                myReport.SetParameterValue("userfield3", userfield3)

                myReport.SetParameterValue("userfield1_name", userfield1_name)
                myReport.SetParameterValue("userfield2_name", userfield2_name)
                myReport.SetParameterValue("userfield3_name", userfield3_name)
                myReport.SetParameterValue("userfield1_active", userfield1_active)
                myReport.SetParameterValue("userfield2_active", userfield2_active)
                myReport.SetParameterValue("userfield3_active", userfield3_active)

                'User
                myReport.SetParameterValue("benutzer_Vorname", Benutzer.Vorname)
                myReport.SetParameterValue("benutzer_Nachname", Benutzer.Nachname)
                myReport.SetParameterValue("benutzer_Fax", Benutzer.Fax)
                myReport.SetParameterValue("benutzer_Email", Benutzer.Email)
                myReport.SetParameterValue("benutzer_Tel", Benutzer.Tel)

                'SaldoClac
                Dim boolSaldoCalc As Boolean = CType(IIf(Database.SystemGetString("SaldoCalc") = "1", True, False), Boolean)
                ' The report receives a sign factor: -1 when the system setting SaldoCalc is "1",
                ' otherwise 1.
                myReport.SetParameterValue("SaldoCalc", IIf(boolSaldoCalc, -1, 1))


                'Emails aus tauschpartner holen
                If IsAuswertungGegenEinenTP(tp_keys) Then
                    ' A single numeric partner key loads that partner and splits its email field
                    ' at commas and semicolons, trimming each entry. For example, "first,
                    ' second;third" gives three recipients; for key lists or SQL the email
                    ' settings are cleared instead.
                    Dim tp As New clsTauschpartner
                    tp.Load(CType(tp_keys, Integer))
                    Dim toList As String() = tp.email.Trim.Split(New Char() {","c, ";"c})
                    For i As Integer = 0 To toList.Length - 1
                        toList(i) = toList(i).Trim
                    Next i
                    myReport.EmailSettings.Recipients = toList
                Else
                    myReport.EmailSettings.Clear()
                End If

                'für unregisty Version ein Wasserzeichen einblenden
                If ReportFile <> "" And ReportFile <> "<<NEW>>" Then
                    ' The watermark applies only to reports loaded from a file; with an invalid
                    ' licence, the first report page gets the DEMO text.
                    If Not Licence.Valid Then
                        Dim w As FastReport.Watermark = New FastReport.Watermark()
                        w.Enabled = True
                        w.Text = "DEMO DEMO DEMO DEMO"
                        Dim page As ReportPage
                        page = myReport.Pages.OfType(Of ReportPage)().First()
                        page.Watermark = w
                    End If
                End If

                If Not Editmode Then

                    'für Systemexport und Report per EMAil kein Preview

                    Dim Button As FastReport.PreviewButtons = New FastReport.PreviewButtons()

                    ' The full button set requires a valid licence and the analysis edit/create
                    ' right; everyone else gets only the buttons listed here.
                    Button = CType(IIf(Licence.Valid And CheckRight(rightGroups.rightGroupAnalysis, rights.rightEditCreate, False, ""), FastReport.PreviewButtons.All, FastReport.PreviewButtons.Print Or FastReport.PreviewButtons.Open Or FastReport.PreviewButtons.Save Or FastReport.PreviewButtons.Email Or FastReport.PreviewButtons.Find Or FastReport.PreviewButtons.Zoom Or FastReport.PreviewButtons.Outline Or FastReport.PreviewButtons.PageSetup Or FastReport.PreviewButtons.Navigator Or FastReport.PreviewButtons.Close), FastReport.PreviewButtons)


                    Dim setting As FastReport.EnvironmentSettings = New FastReport.EnvironmentSettings()
                    setting.PreviewSettings.Buttons = Button

                    ' When WithPreview is false the report is printed directly instead of being
                    ' shown.
                    If WithPreview Then
                        myReport.Show()
                    Else
                        myReport.Print()
                    End If
                Else
                    ' In edit mode the designer opens with the data, relations and parameters
                    ' already attached.
                    myReport.Design()
                End If

                'speicher freigeben
                bewegungen_ds = Nothing

            End Using
        End If

    End Sub

    ''' <summary>
    ''' Returns True only for an SQL text containing "SELECT" that mentions none of kurzbez,
    ''' grouprelations or saldofilter; the check is case-sensitive. For example, "2,3" gives False.
    ''' </summary>
    Function IsAuswertungGegenAlleTP(tp_keys As String) As Boolean
        If tp_keys.Contains("SELECT") AndAlso
            Not tp_keys.Contains("kurzbez") AndAlso
            Not tp_keys.Contains("grouprelations") AndAlso
            Not tp_keys.Contains("saldofilter") Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns True for a single numeric key such as "5". The comma check rejects lists such as
    ''' "2,3", which IsNumeric can accept depending on the culture.
    ''' </summary>
    Function IsAuswertungGegenEinenTP(tp_keys As String) As Boolean
        If IsNumeric(tp_keys) AndAlso Not tp_keys.Contains(",") Then
            Return True
        End If
        Return False
    End Function

End Module
