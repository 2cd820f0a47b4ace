''' <summary>
''' Shared helpers used by the forms and classes of the program.
''' </summary>
Module Allgemein

    ''' <summary>
    ''' The names are written into groups.type and grouprelations.type.
    ''' </summary>
    Public Enum Elementtypes
        tp
        lt
    End Enum

    Public Licence As New clsLicence

    Private ReadOnly UnixStart As New Date(1970, 1, 1)

#Region "Zeit"
    ''' <summary>
    ''' Seconds since 1970-01-01, without a time zone shift.
    ''' </summary>
    Public Function GetTimestamp(ByVal Datum As Date) As Long
        Return CLng(Math.Floor((Datum - UnixStart).TotalSeconds))
    End Function

    Public Function GetDateFromTimestamp(ByVal Timestamp As Long) As Date
        Return UnixStart.AddSeconds(Timestamp)
    End Function

    ''' <summary>
    ''' The date text exchanged with the mobile devices.
    ''' </summary>
    Public Function GetDateStringFromDate(ByVal Datum As Date) As String
        Return Datum.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function GetDateFromTimestring(ByVal Timestring As String) As Date
        Return Date.ParseExact(Timestring, "yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' After a part of the date was typed, the cursor moves on to the next part.
    ''' </summary>
    Public Sub DatePartJump(ByVal dtp As DateTimePicker)
        If dtp.Focused Then SendKeys.Send("{RIGHT}")
    End Sub
#End Region

#Region "Grids"
    ''' <summary>
    ''' Keys of all selected rows, in the order of the selection.
    ''' </summary>
    Public Function GetSelectedKeys(ByVal grd As DataGridView, ByVal KeyColumn As String) As List(Of Integer)
        Dim Keys As New List(Of Integer)
        For i As Integer = grd.SelectedRows.Count - 1 To 0 Step -1
            Keys.Add(CInt(grd.SelectedRows(i).Cells(KeyColumn).Value))
        Next
        Return Keys
    End Function

    ''' <summary>
    ''' Key of the current row, 0 without one.
    ''' </summary>
    Public Function GetSelectedKeys(ByVal grd As DataGridView, ByVal CurrentRow As Boolean, ByVal KeyColumn As String) As Integer
        If IsNothing(grd.CurrentRow) Then Return 0
        Return CInt(grd.CurrentRow.Cells(KeyColumn).Value)
    End Function

    ''' <summary>
    ''' Opens the column menu of frmMain for any grid: one entry per column shows or hides it.
    ''' </summary>
    Public Sub cmnu_grid_Open(ByVal grd As DataGridView, ByVal X As Integer, ByVal Y As Integer)
        frmMain.cmnu_grid.Tag = grd
        frmMain.mnucolumns.DropDownItems.Clear()
        For Each col As DataGridViewColumn In grd.Columns
            If Not "no_col_menu".Equals(col.Tag) Then
                Dim item As New ToolStripMenuItem(col.HeaderText)
                item.Checked = col.Visible
                item.Tag = col
                AddHandler item.Click, AddressOf mnucolumn_Click
                frmMain.mnucolumns.DropDownItems.Add(item)
            End If
        Next
        frmMain.cmnu_grid.Show(grd, X, Y)
    End Sub

    Private Sub mnucolumn_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim col As DataGridViewColumn = sender.Tag
        col.Visible = Not col.Visible
    End Sub

    ''' <summary>
    ''' The layout of a grid as "column:visible:width:displayindex;" per column.
    ''' </summary>
    Public Function grd_GetColumnState(ByVal grd As DataGridView) As String
        Dim State As String = ""
        For Each col As DataGridViewColumn In grd.Columns
            State &= col.Name & ":" & IIf(col.Visible, "1", "0") & ":" & col.Width & ":" & col.DisplayIndex & ";"
        Next
        Return State
    End Function

    ''' <summary>
    ''' Applies the layout the user saved for the grid, else the default of grd_default_values.
    ''' Columns marked "no_col_menu" keep their state.
    ''' </summary>
    Public Sub grd_SetColumnState(ByVal grd As DataGridView)
        Dim State As String = Database.SystemGetString(grd.Name & "|benutzerkey_" & DBBenutzer.key)
        If State = "" Then
            For Each Line As String In Split(My.Resources.grd_default_values, vbLf)
                If Line.StartsWith(grd.Name.ToLower & "|") Then State = Line.Substring(Line.IndexOf("|") + 1).Trim
            Next
        End If
        For Each col As DataGridViewColumn In grd.Columns
            If Not "no_col_menu".Equals(col.Tag) Then col.Visible = True
        Next
        For Each Entry As String In State.Split(";"c)
            Dim Parts() As String = Entry.Split(":"c)
            If Parts.Length < 2 OrElse Not grd.Columns.Contains(Parts(0)) Then Continue For
            Dim col As DataGridViewColumn = grd.Columns(Parts(0))
            If "no_col_menu".Equals(col.Tag) Then Continue For
            col.Visible = (Parts(1) = "1")
            If Parts.Length > 2 AndAlso IsNumeric(Parts(2)) Then col.Width = CInt(Parts(2))
            If Parts.Length > 3 AndAlso IsNumeric(Parts(3)) AndAlso CInt(Parts(3)) < grd.Columns.Count Then col.DisplayIndex = CInt(Parts(3))
        Next
    End Sub

    ''' <summary>
    ''' Fills a group filter box with "all" (key 0) and the groups, keeping the chosen group.
    ''' The handler is detached meanwhile, since it refreshes the lists that call this again.
    ''' </summary>
    Friend Sub Fill_GroupCombo(ByVal cb As ComboBox, ByVal Groups As clsGruppeWithGroups, ByVal Handler As EventHandler)
        RemoveHandler cb.SelectedIndexChanged, Handler
        Dim OldKey As Long = 0
        If Not IsNothing(cb.SelectedItem) Then OldKey = cb.SelectedItem.Key
        cb.Items.Clear()
        cb.DisplayMember = "name"
        Dim All As New clsGruppenelement
        All.name = ml.getML("allgroups")
        cb.Items.Add(All)
        cb.SelectedIndex = 0
        For Each g As clsGruppenelement In Groups.Groupelements
            cb.Items.Add(g)
            If g.Key = OldKey Then cb.SelectedItem = g
        Next
        AddHandler cb.SelectedIndexChanged, Handler
    End Sub

    ''' <summary>
    ''' Fills the list of a user field by its fill type: earlier values of the field (of the two
    ''' partners, or of all), or the user list. The typed text stays.
    ''' </summary>
    Public Sub Fill_Userfield(ByVal UserfieldNo As Integer, ByVal ES As clsEinstellungenDB, ByVal cb As ComboBox, ByVal tp1_key As Integer, ByVal tp2_key As Integer)
        Dim strSQL As String = ""
        Dim Parameters As New Dictionary(Of String, Object)
        Select Case ES.Userfield_FillType(UserfieldNo)
            Case clsEinstellungenDB.UserfieldFillTypes.AutoFill
                strSQL = "SELECT DISTINCT userfield" & UserfieldNo & " AS value FROM bewegungen_kopf WHERE userfield" & UserfieldNo & " <> ''"
                If ES.Userfield_AutofillType(UserfieldNo) = clsEinstellungenDB.UserfieldAutoFillTypes.FillFromTP AndAlso (tp1_key <> 0 Or tp2_key <> 0) Then
                    strSQL &= " AND (tp1_key IN (@tp1_key, @tp2_key) OR tp2_key IN (@tp1_key, @tp2_key))"
                    Parameters.Add("@tp1_key", tp1_key)
                    Parameters.Add("@tp2_key", tp2_key)
                End If
                strSQL &= " ORDER BY value"
            Case clsEinstellungenDB.UserfieldFillTypes.Userlist
                strSQL = "SELECT value FROM userlist WHERE userfield_number = @userfield_number ORDER BY value"
                Parameters.Add("@userfield_number", UserfieldNo)
        End Select
        Dim Text As String = cb.Text
        cb.DataSource = Nothing
        cb.Items.Clear()
        If strSQL <> "" Then
            cb.DisplayMember = "value"
            cb.DataSource = Database.DBSpecial.GetDataset(strSQL, Parameters).Tables("table")
        End If
        cb.DropDownStyle = IIf(ES.Userfield_FillFromSelection(UserfieldNo), ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
        cb.SelectedIndex = -1
        cb.Text = Text
    End Sub
#End Region

#Region "Eingaben"
    ''' <summary>
    ''' True rejects the key: only digits and control keys pass.
    ''' </summary>
    Public Function IsInputNumber(ByVal KeyChar As Char) As Boolean
        Return Not (Char.IsDigit(KeyChar) OrElse Char.IsControl(KeyChar))
    End Function

    Public Function IsDoubleInArray(ByVal Values As Integer()) As Boolean
        Return Values.Distinct.Count <> Values.Length
    End Function

    Public Function GetNullable(ByVal Value As Object, ByVal DefaultValue As Object) As Object
        If IsNothing(Value) OrElse IsDBNull(Value) Then Return DefaultValue
        Return Value
    End Function

    ''' <summary>
    ''' True when version a is smaller than version b, part by part. Texts that are no version
    ''' count as 0.
    ''' </summary>
    Public Function IsVersionSmaller(ByVal a As String, ByVal b As String) As Boolean
        Dim pa() As String = a.Split("."c), pb() As String = b.Split("."c)
        For i As Integer = 0 To Math.Max(pa.Length, pb.Length) - 1
            Dim va As Integer = 0, vb As Integer = 0
            If i < pa.Length Then Integer.TryParse(pa(i), va)
            If i < pb.Length Then Integer.TryParse(pb(i), vb)
            If va <> vb Then Return va < vb
        Next
        Return False
    End Function

    ''' <summary>
    ''' Collapses repeated backslashes of a path; a leading "\\" of a network path stays.
    ''' </summary>
    Public Function RemoveMultipleSlashes(ByVal Path As String) As String
        Dim Prefix As String = IIf(Path.StartsWith("\\"), "\", "")
        Do While Path.Contains("\\")
            Path = Path.Replace("\\", "\")
        Loop
        Return Prefix & Path
    End Function

    Public Function ResizeImage(ByVal Img As Image, ByVal MaxSize As Size, ByVal KeepAspect As Boolean) As Image
        Dim NewSize As Size = MaxSize
        If KeepAspect Then
            Dim Factor As Double = Math.Min(MaxSize.Width / Img.Width, MaxSize.Height / Img.Height)
            NewSize = New Size(Math.Max(1, CInt(Img.Width * Factor)), Math.Max(1, CInt(Img.Height * Factor)))
        End If
        Dim Result As New Bitmap(NewSize.Width, NewSize.Height)
        Using g As Graphics = Graphics.FromImage(Result)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(Img, 0, 0, NewSize.Width, NewSize.Height)
        End Using
        Return Result
    End Function

    ''' <summary>
    ''' True when the user agrees to discard the changes.
    ''' </summary>
    Public Function RealyLooseChanges() As Boolean
        Return MessageBox.Show(ml.getML("message011"), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function
#End Region

#Region "Logs"
    ''' <summary>
    ''' Appends the text to the log file named LogName in the temp folder and returns its path,
    ''' "" when it can't be written.
    ''' </summary>
    Public Function WriteLog(ByVal LogName As String, ByVal Text As String) As String
        Try
            Dim LogFile As String = IO.Path.Combine(IO.Path.GetTempPath, LogName & ".log")
            IO.File.AppendAllText(LogFile, Text)
            Return LogFile
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Opens a file or folder with the program the system has for it. Mono's shell start throws
    ''' instead of passing it on to xdg-open, so there it goes to xdg-open directly, as a path of
    ''' the system.
    ''' </summary>
    Public Sub OpenWithSystem(ByVal Target As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", """" & Target.Replace("\", "/") & """")
        Else
            Process.Start(Target)
        End If
    End Sub

    ''' <summary>
    ''' Shows and logs the errors of a database create or refresh; nothing when there are none.
    ''' </summary>
    Public Sub ShowLogText(ByVal LogText As String, ByVal DBName As String, ByVal DBType As String)
        If LogText = "" Then Exit Sub
        Dim Text As String = Format(Now, "yyyy-MM-dd HH:mm:ss") & " - " & DBName & " (" & DBType & ")" & vbCrLf & LogText & vbCrLf
        WriteLog("Palettenkonto_DBLog", Text)
        MessageBox.Show(Text, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub
#End Region

#Region "Codierung"
    Private Const CodeKey As String = "Palettenkonto_v3"
    Private Const CodeKeyMobile As String = "PKT3mobil"

    ''' <summary>
    ''' Reversible encoding of stored passwords (Internal) and of the mobile QR text. Failed is set
    ''' when a text can't be decoded; "" stays "".
    ''' </summary>
    Public Function CodeString(ByVal Text As String, ByVal Encode As Boolean, Optional ByRef Failed As Boolean = False, Optional ByVal Internal As Boolean = False) As String
        Failed = False
        If Text = "" Then Return ""
        Dim Key() As Byte = System.Text.Encoding.UTF8.GetBytes(IIf(Internal, CodeKey, CodeKeyMobile))
        Dim Data() As Byte
        Try
            Data = If(Encode, System.Text.Encoding.UTF8.GetBytes(Text), Convert.FromBase64String(Text))
        Catch ex As FormatException
            Failed = True
            Return ""
        End Try
        For i As Integer = 0 To Data.Length - 1
            Data(i) = Data(i) Xor Key(i Mod Key.Length)
        Next
        If Encode Then Return Convert.ToBase64String(Data)
        Return System.Text.Encoding.UTF8.GetString(Data)
    End Function

    ''' <summary>
    ''' A random text of letters and digits.
    ''' </summary>
    Public Function GetUniqueKey(ByVal Length As Integer) As String
        Const Chars As String = "ABCDEFGHJKLMNPQRSTUVWXYZabcdefghijkmnopqrstuvwxyz23456789"
        Dim Bytes(Length - 1) As Byte
        Using rng As New Security.Cryptography.RNGCryptoServiceProvider
            rng.GetBytes(Bytes)
        End Using
        Dim Result As New Text.StringBuilder
        For Each b As Byte In Bytes
            Result.Append(Chars(b Mod Chars.Length))
        Next
        Return Result.ToString
    End Function

    Public Function BuildUrlparams(ByVal Params As Dictionary(Of String, String)) As String
        Return String.Join("&", Params.Select(Function(p) Uri.EscapeDataString(p.Key) & "=" & Uri.EscapeDataString(If(p.Value, ""))))
    End Function

    Public Function GetQRCode(ByVal Text As String) As Bitmap
        Dim Writer As New ZXing.BarcodeWriter
        Writer.Format = ZXing.BarcodeFormat.QR_CODE
        Writer.Options = New ZXing.Common.EncodingOptions With {.Width = 300, .Height = 300, .Margin = 1}
        Return Writer.Write(Text)
    End Function
#End Region

#Region "Lizenz"
    Public Function GetLicenceInfo(ByVal l As clsLicence) As String
        If Not l.Valid Then Return ml.getML("licenceinvalid")
        Return ml.getML("licenceinfo", l.LicenceNo, IIf(l.EndDate = Nothing, "-", l.EndDate.ToShortDateString))
    End Function

    ''' <summary>
    ''' The extended functions (PostgreSQL, autosort) need a valid licence.
    ''' </summary>
    Public Function ExtendedFunctionsAvaliable() As Boolean
        Return Licence.Valid
    End Function
#End Region

End Module
