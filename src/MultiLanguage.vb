' Translates interface text using a plain-text language file. The file's first line holds the
' saved language name. Each language block opens with a line starting ";[" plus the language name
' and closes at a line ending "];", with "key = text" entries inside. getML reads the file on
' every call, finds the block for gLang and returns the entry's text with "%var" placeholders
' filled and "%n" turned into line breaks, or an error string. Language_Set walks a form's
' controls and fills their Text or tooltips from keys taken from control names. formLangSelect and
' its OK handler let the user rewrite the saved first line and restart.
Imports System.Text
Public Class MultiLanguage

    Public gLangFile As String = "" 'Name of the Language-File
    Public gLang As String = "" 'Current Language
    Private boolFormControlsWritten As Boolean = False 'Did the Form already included the Form-Controls?
    Private form As New System.Windows.Forms.Form 'Every Form-Control will be writen to this Form-Object
    ''' <summary>
    ''' Shared by formLangSelect, which fills it, and button_Click, which reads the choice.
    ''' </summary>
    Private combo As New System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The file from the latest formLangSelect call, kept so button_Click rewrites the same file
    ''' that was listed.
    ''' </summary>
    Private tempLangFile As String = ""

    Public Function getSavedLang(Optional ByVal sFile As String = "") As String
        Dim gLines() As String
        If sFile = "" Then
            gLines = IO.File.ReadAllLines(gLangFile, Encoding.UTF8)
        Else
            gLines = IO.File.ReadAllLines(sFile, Encoding.UTF8)
        End If
        Return gLines(0)
    End Function


    ''' <summary>
    ''' A name is the text after ";[" up to any "//", so ";[English // note" yields "English " with
    ''' its trailing space. getLangCount returns -1 only for an empty file and at least 1 otherwise.
    ''' So the "Error" entry appears only for an empty file, while a non-empty file without blocks
    ''' gives an empty list.
    ''' </summary>
    Public Function getLangs(ByVal sFile As String) As List(Of String) ' Save all Languages in One List(of string) and return it
        Dim lstLangs As New List(Of String) 'Contains all Languages which are loaded
        If getLangCount(sFile) > 0 Then 'If there are defined languages in the File.
            Dim allLines() As String
            allLines = IO.File.ReadAllLines(sFile, Encoding.UTF8) 'Read the Langfile
            For i As Integer = 0 To UBound(allLines)
                If allLines(i).StartsWith(";[") Then
                    allLines(i) = allLines(i).Substring(2).ToString
                    Dim SplitAt As Integer = allLines(i).IndexOf("//")
                    If SplitAt <> -1 Then
                        allLines(i) = allLines(i).Substring(0, SplitAt)
                    End If
                    lstLangs.Add(allLines(i))
                End If
            Next
            Return lstLangs
        Else
            lstLangs.Add("Error") 'No Language found
            Return lstLangs
        End If
    End Function

    Public Function setLang(ByVal sLang As String)
        gLang = sLang
        Return 1
    End Function
    ''' <summary>
    ''' Stores the path, and with bSetSavedLang the file's first line becomes gLang. Like setLang,
    ''' it always returns 1.
    ''' </summary>
    Public Function setFile(ByVal sFile As String, Optional ByVal bSetSavedLang As Boolean = False) ' bSetSavedLang -> use the saved Lang of the File
        gLangFile = sFile
        If bSetSavedLang Then
            gLang = getSavedLang(sFile)
        End If
        Return 1
    End Function


    ''' <summary>
    ''' gLang and gLangFile must both be set first, via setLang/setFile or LanguageSwitch, or an
    ''' error string comes back instead of text.
    ''' </summary>
    Public Function getML(ByVal sExpression As String, ByVal ParamArray sVariables() As String) As String
        If sExpression = "" Then Return "" 'If the Expression is empty, return empty
        Try
            If gLang = "" Then Return "Error1" ' If no language was chosen by the user, return Error
            If gLangFile = "" Then Return "Error2" ' If no language file was set, return Error
            Dim gLines() As String = IO.File.ReadAllLines(gLangFile) ' Read All Lines
            Dim start As Integer = -1
            ' The loop does not stop at a match, so the last block whose header starts with ";[" &
            ' gLang wins. StartsWith also lets gLang "En" match ";[English".
            For i As Integer = 1 To UBound(gLines) ' Start at Line 1 (because the first Line isn;t important)
                If gLines(i).StartsWith(";[" & gLang) Then 'If a line starts with the Langindicator of the choosed Language
                    start = i
                End If
            Next
            If start = -1 Then Return "Error3" ' If the Lang wasn't found -> Return Error
            For i As Integer = (start + 1) To UBound(gLines) ' Start at the start Position
                ' The end check runs before the key check, so any line ending in "];" stops the
                ' search, even an entry.
                If gLines(i).EndsWith("];") Then Return "Text not found '" & sExpression & "'" ' If there was any '];' Line the End of the Block was reached. Return Error
                If Not gLines(i).StartsWith("//") Then ' If the Line is uncommended 
                    ' Only the first two parts are used: "a = x=y" yields " x". A matching line
                    ' with no "=" has no part 1, throws and ends in "Error6".
                    Dim LineSplitted() As String = Split(gLines(i), "=") 'Split the Line by "="
                    ' Keys are compared trimmed but case-sensitively.
                    If Trim(LineSplitted(0)) = Trim(sExpression) Then ' The first part is the Indicator for the wanted Expression
                        Dim SplitAt As Integer = LineSplitted(1).IndexOf("//") 'Check if there is a comment ('//')
                        If SplitAt <> -1 Then
                            LineSplitted(1) = LineSplitted(1).Substring(0, SplitAt) 'Remove the comment
                        End If
                        ' replaceParameters runs only when values were passed. On a count mismatch
                        ' its "Error" becomes the returned text.
                        If UBound(sVariables) >= 0 Then LineSplitted(1) = replaceParameters(sVariables, LineSplitted(1))
                        ' Runs after parameter filling, so "%n" inside a passed value also becomes
                        ' a line break.
                        LineSplitted(1) = LineSplitted(1).Replace("%n", vbCrLf) 'Replace the Placeholder with a Breakline
                        Return Trim(LineSplitted(1)) ' Return the translated Result
                    End If
                End If
            Next
            ' Reached when the file ends without a "];" line after the block.
            Return "Error5" 'Neither the Expression was not translated nor no end was reached -> ERROR
        Catch ex As Exception
            ' Any exception, such as a missing file, ends here.
            Return "Error6" 'Beyond contorl
        End Try
    End Function

    ''' <summary>
    ''' Counts ";[" occurrences, not blocks. The search starts at index 1, so one at index 0 is
    ''' missed. The result adds 1: a file with two ";[" headers returns 3. An empty file returns -1,
    ''' and the loop stops after 1000 hits.
    ''' </summary>
    Public Function getLangCount(Optional ByVal sFile As String = "") As Integer ' Counts the known Languages
        Dim content As String = ""
        If sFile = "" Then
            content = IO.File.ReadAllText(gLangFile)
        Else
            content = IO.File.ReadAllText(sFile)
        End If
        If content.ToString = "" Then Return -1

        Dim iLangCount As Integer = 0
        Dim iCurrentPos As Integer = 0
        Dim saveme As Integer = 0
        Do
            iCurrentPos = content.IndexOf(";[", iCurrentPos + 1)
            If iCurrentPos = -1 Then Exit Do
            iLangCount += 1
            saveme += 1
            If saveme > 1000 Then Exit Do
        Loop
        Return iLangCount + 1
    End Function

    ''' <summary>
    ''' The search starts at index 1, so a "%var" at index 0 is never counted; replaceParameters
    ''' pads a space to get round this. " Hi %var and %var" counts 2.
    ''' </summary>
    Public Function getVarCount(ByVal data As String) As Integer
        Dim varCount As Integer = 0
        Dim pos As Integer = 0
        For i As Integer = 0 To Len(data)
            pos = data.IndexOf("%var", pos + 1)
            If pos = -1 Then Exit For
            varCount += 1
        Next
        Return varCount
    End Function

    ''' <summary>
    ''' Fills placeholders left to right: " Hi %var and %var" with ("A", "B") becomes "Hi A and B".
    ''' If the number of values differs from the number of placeholders, "Error" is returned
    ''' instead.
    ''' </summary>
    Private Function replaceParameters(ByVal parameters As Array, ByVal data As String) As String
        Dim par() As String = parameters
        ' A separate instance does the counting; getVarCount reads no instance state.
        Dim mL As New MultiLanguage
        data = data.Insert(0, " ")
        If (UBound(par) + 1) = mL.getVarCount(data) Then
            Dim pos As Integer
            ' The bound is computed once, before the first pass, as VB For loops do.
            For i As Integer = 0 To (mL.getVarCount(data) - 1)
                pos = data.IndexOf("%var")
                data = data.Remove(pos, 4)
                data = data.Insert(pos, par(i))
            Next
            ' Drops the padding space added above.
            data = data.Remove(0, 1)
            Return data
        End If
        Return "Error"
    End Function


    ''' <summary>
    ''' An empty path shows nothing. The dialog's controls are built only on the first call; later
    ''' calls reuse the same form and only refill the list.
    ''' </summary>
    Public Sub formLangSelect(ByVal sFile As String)
        If sFile = "" Then Exit Sub
        If Not boolFormControlsWritten Then 'If not, Write them!
            With form
                .Text = "Select Your Language"
                .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
                .Size = New System.Drawing.Size(230, 115)
                .StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            End With
            Dim lLang As New System.Windows.Forms.Label
            Dim bOK As New System.Windows.Forms.Button
            With combo
                .Location = New System.Drawing.Point(70, 20)
                .Width = .Width + 10
            End With
            With lLang
                .Text = "Language"
                .Location = New System.Drawing.Point(8, 20)
            End With
            With bOK
                .Text = "OK"
                .Location = New System.Drawing.Point(combo.Location.X + combo.Width - .Width, 50)
            End With
            form.Controls.Add(combo)
            form.Controls.Add(lLang)
            form.Controls.Add(bOK)
            boolFormControlsWritten = True
            ' Added inside the guard, so repeated calls never attach the handler twice.
            AddHandler bOK.Click, AddressOf button_Click 'Handle Event
        End If
        tempLangFile = sFile
        combo.Items.Clear()
        Dim lstLangs As New List(Of String)
        ' For an empty file this list holds the single entry "Error", which is then offered as a
        ' choice.
        lstLangs = getLangs(sFile)
        combo.Text = "Select your Language"
        For i As Integer = 0 To (lstLangs.Count - 1)
            combo.Items.Add(lstLangs(i))
        Next
        ' Modal: returns only after button_Click closes the form or the user dismisses it.
        form.ShowDialog()
    End Sub

    Private Sub button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If combo.SelectedIndex <> -1 Then
                ' A form shown with ShowDialog is hidden, not disposed, on Close, so
                ' formLangSelect can show it again.
                form.Close()
                ' Compares with the file's current first line. A name from getLangs that keeps a
                ' trailing space will not equal a trimmed saved line.
                If combo.Items(combo.SelectedIndex) = getSavedLang(tempLangFile) Then
                    MessageBox.Show("You already have this Language saved!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim fstr As New IO.StreamReader(tempLangFile)
                Dim lstCache As New List(Of String)
                Do Until fstr.EndOfStream
                    lstCache.Add(fstr.ReadLine)
                Loop
                fstr.Close()
                lstCache(0) = combo.Items(combo.SelectedIndex)
                Dim fstw As New IO.StreamWriter(tempLangFile)
                For Each row As String In lstCache
                    fstw.WriteLine(row)
                Next
                fstw.Flush()
                fstw.Close()
                If MessageBox.Show("Restart Application to change the Language to " & combo.Items(combo.SelectedIndex) & "?", "Restart", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Application.Restart()
                End If
            Else
                MessageBox.Show("You must select a Language", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            MessageBox.Show("Unknown Error. Try it again, please.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Public Sub SetLanguageinLangFile(ByVal LanguageName As String)
        Dim fstr As New IO.StreamReader(gLangFile)
        Dim lstCache As New List(Of String)
        Do Until fstr.EndOfStream
            lstCache.Add(fstr.ReadLine)
        Loop
        fstr.Close()
        lstCache(0) = LanguageName
        Dim fstw As New IO.StreamWriter(gLangFile)
        For Each row As String In lstCache
            fstw.WriteLine(row)
        Next
        fstw.Flush()
        fstw.Close()
    End Sub
    ''' <summary>
    ''' Switches lookups at once but does not save. The enum member's name must match a block header
    ''' in the file.
    ''' </summary>
    Public Sub LanguageSwitch(ByVal Language As Languages.lang)
        setLang(Language.ToString)
        Languages.current = Language
    End Sub
    Public Sub LanguageSave(ByVal Language As Languages.lang)
        SetLanguageinLangFile(Language.ToString)
    End Sub

    ''' <summary>
    ''' thing is late-bound, so .Name and .controls are resolved at run time. The form named
    ''' "frmMain" translates only its listed context-menu items, each looked up by its full Name;
    ''' any other form gets its Text from its own name.
    ''' </summary>
    Public Sub Language_Set(ByVal thing As Object)
        If TypeOf thing Is Windows.Forms.Form Then
            If thing.Name = "frmMain" Then

                Dim cmnus As New List(Of ContextMenuStrip)
                Dim MenuItems As New List(Of ToolStripItem)
                'Every contextmenu of frmmain has to be declared with its name and added to cnums  (frmMain.ContextMenuStrip1 with cmnus.add(frmmain.contextmenustrip1))
                cmnus.Add(frmMain.cmnu_grid)
                cmnus.Add(frmMain.cmnu_grid2)

                For Each cmnu As ContextMenuStrip In cmnus
                    For Each subitem As ToolStripItem In cmnu.Items
                        GetMenues(subitem, MenuItems)
                    Next
                    For Each item As ToolStripItem In MenuItems
                        item.Text = Init.ml.getML(item.Name.ToString)
                    Next
                Next
            Else
                thing.Text = Init.ml.getML(thing.name.ToString)
            End If
        End If
        ' Only direct children are visited. Nested controls are reached through the recursive
        ' calls below. Type tests match the exact type name, so controls of derived types are
        ' skipped.
        For Each Element As Windows.Forms.Control In thing.controls

            If Element.GetType.Name = "Label" Then
                ' Contains, not StartsWith. The key is the part between the first and second "_":
                ' "lbl_Name_2" uses "Name".
                If Element.Name.ToString.Contains("lbl_") Then
                    Dim content() As String = Element.Name.ToString.Split("_")
                    Element.Text = Init.ml.getML(content(1))
                End If
            End If

            If Element.GetType.Name = "Button" Then
                ' "btn_Save" sets Text from key "Save". A name like "btnSave" instead clears Text
                ' and shows the key "Save" (after the first three characters) as a tooltip.
                If Element.Name.ToString.Contains("btn") Then
                    If Element.Name.ToString.Contains("btn_") Then
                        Dim content() As String = Element.Name.ToString.Split("_")
                        Element.Text = Init.ml.getML(content(1))
                    Else
                        Element.Text = ""
                        Dim content() As String = Element.Name.ToString.Split("_")
                        Dim lang As String = Init.ml.getML(content(0).Substring(3))
                        ' A key that is not found gives an empty tooltip rather than the not-found
                        ' message.
                        lang = IIf(lang = "Error4" OrElse lang = "Text not found '" & content(0).Substring(3) & "'", "", lang)
                        Dim tip As New ToolTip
                        tip.SetToolTip(Element, lang)
                    End If
                End If
            End If

            If Element.GetType.Name = "CheckBox" Then
                ' As for buttons: "cbAuto" clears Text and uses key "Auto" for the tooltip.
                If Element.Name.ToString.Contains("cb") Then
                    If Element.Name.ToString.Contains("cb_") Then
                        Dim content() As String = Element.Name.ToString.Split("_")
                        Element.Text = Init.ml.getML(content(1))
                    Else
                        Element.Text = ""
                        Dim lang As String = Init.ml.getML(Element.Name.ToString.Substring(2))
                        lang = IIf(lang = "Error4" OrElse lang = "Text not found '" & Element.Name.ToString.Substring(2) & "'", "", lang)
                        Dim tip As New ToolTip
                        tip.SetToolTip(Element, lang)
                    End If
                End If
            End If
            If Element.GetType.Name = "RadioButton" Then
                If Element.Name.ToString.Contains("rb") Then
                    If Element.Name.ToString.Contains("rb_") Then
                        Dim content() As String = Element.Name.ToString.Split("_")
                        Element.Text = Init.ml.getML(content(1))
                    Else
                        Element.Text = ""
                        Dim lang As String = Init.ml.getML(Element.Name.ToString.Substring(2))
                        lang = IIf(lang = "Error4" OrElse lang = "Text not found '" & Element.Name.ToString.Substring(2) & "'", "", lang)
                        Dim tip As New ToolTip
                        tip.SetToolTip(Element, lang)
                    End If
                End If
            End If
            ' The group box's own text needs "gb_", but its children are always translated.
            If Element.GetType.Name = "GroupBox" Then
                If Element.Name.ToString.Contains("gb_") Then
                    Dim content() As String = Element.Name.ToString.Split("_")
                    Element.Text = Init.ml.getML(content(1))
                End If
                Language_Set(Element)
            End If
            If Element.GetType.Name = "TabControl" Then
                Dim elm As TabControl = Element
                For i As Integer = 0 To elm.TabCount - 1
                    ' Only pages whose Text starts with "_" are translated and recursed into:
                    ' "_General" uses key "General". After one pass the text no longer starts with
                    ' "_", so a later call skips these pages and their controls.
                    If elm.TabPages(i).Text.ToString.StartsWith("_") Then
                        Dim content() As String = elm.TabPages(i).Text.ToString.Split("_")
                        elm.TabPages(i).Text = Init.ml.getML(content(1))
                        Language_Set(elm.TabPages(i))
                    End If
                Next
            End If

            If Element.GetType.Name = "FlowLayoutPanel" Then
                Dim elm As FlowLayoutPanel = Element
                Language_Set(elm)
            End If
            If Element.GetType.Name = "Panel" Then
                Dim elm As Panel = Element
                Language_Set(elm)
            End If
            ' The two panels are walked separately, since the container's own Controls holds only
            ' those panels.
            If Element.GetType.Name = "SplitContainer" Then
                Dim elm As SplitContainer = DirectCast(Element, SplitContainer)
                Language_Set(elm.Panel1)
                Language_Set(elm.Panel2)
            End If
            If Element.GetType.Name = "MenuStrip" Then
                Dim elm As MenuStrip = DirectCast(Element, MenuStrip)
                Dim MenuItems As New List(Of ToolStripItem)
                For Each Item As ToolStripItem In elm.Items
                    GetMenues(Item, MenuItems)
                Next
                For Each Item As ToolStripItem In MenuItems
                    ' The key is the lowercased Name up to "ToolStripMenuItem":
                    ' "OpenToolStripMenuItem1" becomes "open".
                    Dim content() As String = Split(Item.Name.Replace("ToolStripMenuItem", ",").ToLower, ",")
                    Item.Text = Init.ml.getML(content(0))
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Adds items depth-first, each parent before its children. Only ToolStripMenuItem drop-downs
    ''' are followed.
    ''' </summary>
    Private Sub GetMenues(ByVal Current As ToolStripItem, ByRef menues As List(Of ToolStripItem))
        menues.Add(Current)
        If TypeOf Current Is ToolStripMenuItem Then
            For Each subitem As ToolStripItem In CType(Current, ToolStripMenuItem).DropDownItems
                GetMenues(subitem, menues)
            Next
        End If
    End Sub
End Class
