Imports System.Reflection
Imports System.Text.RegularExpressions

Public Class LanguageTests
    ''' <summary>
    ''' Every form whose code calls ml.Language_Set, created and translated in each language,
    ''' shows no "Text not found" or "ErrorN" text in its controls, menus, context menus, tab
    ''' pages and tooltips.
    ''' </summary>
    <Fact>
    Public Sub EveryFormIsTranslatedInBothLanguages()
        ' frmBuchung and frmUserlist read the database's settings when created
        TestEnv.NewSQLiteDB()
        Dim asm As Assembly = GetType(MultiLanguage).Assembly
        Dim token As Integer = GetType(MultiLanguage).GetMethod("Language_Set").MetadataToken
        Dim forms As List(Of Type) = asm.GetTypes.Where(Function(t) t.IsSubclassOf(GetType(Form)) AndAlso CallsMethod(t, token)).ToList
        Assert.Contains(forms, Function(t) t.Name = "frmMain")
        Assert.Contains(forms, Function(t) t.Name = "frmEinstellungenClient")
        Dim bad As New List(Of String)
        Try
            For Each lang As String In {"Deutsch", "English"}
                ml.setLang(lang)
                For Each t As Type In forms
                    Dim f As Form
                    Try
                        ' frmMain translates the context menus of its default instance
                        f = If(t.Name = "frmMain", Palettenkonto_v3.My.MyProject.Forms.frmMain, Activator.CreateInstance(t))
                    Catch ex As Exception
                        bad.Add(lang & " " & t.Name & ": not created: " & ex.GetBaseException.Message)
                        Continue For
                    End Try
                    ml.Language_Set(f)
                    For Each s As String In Walk(f)
                        If Regex.IsMatch(s, "^(Text not found|Error\d?$)") Then bad.Add(lang & " " & t.Name & ": " & s)
                    Next
                    ' a new frmMain for the next language: tab pages are translated only once
                    If t.Name = "frmMain" Then DropMain() Else f.Dispose()
                Next
            Next
        Finally
            ml.setFile(ml.gLangFile, True)
            Database = Nothing
            DBBenutzer = Nothing
        End Try
        Assert.True(bad.Count = 0, String.Join(vbLf, bad))
    End Sub

    ''' <summary>True when a method of the type calls the method with this token.</summary>
    Private Function CallsMethod(t As Type, token As Integer) As Boolean
        Dim b() As Byte = BitConverter.GetBytes(token)
        For Each m As MethodInfo In t.GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            Dim body As MethodBody = m.GetMethodBody
            If IsNothing(body) Then Continue For
            Dim il() As Byte = body.GetILAsByteArray
            For i As Integer = 0 To il.Length - 5
                If (il(i) = &H28 OrElse il(i) = &H6F) AndAlso il(i + 1) = b(0) AndAlso il(i + 2) = b(1) AndAlso il(i + 3) = b(2) AndAlso il(i + 4) = b(3) Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' The texts of a form: title, controls, tab pages, items of menus and context menus, and the
    ''' tooltips that Language_Set gives to btnX/cbX/rbX (its text is getML of the name's rest).
    ''' </summary>
    Private Function Walk(f As Form) As List(Of String)
        Dim texts As New List(Of String) From {f.Text}
        Dim strips As New List(Of ToolStrip)
        For Each fi As FieldInfo In f.GetType.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            If GetType(ContextMenuStrip).IsAssignableFrom(fi.FieldType) AndAlso Not IsNothing(fi.GetValue(f)) Then strips.Add(fi.GetValue(f))
        Next
        Dim todo As New Stack(Of Control)
        todo.Push(f)
        Do While todo.Count > 0
            Dim c As Control = todo.Pop
            texts.Add(c.Text)
            If TypeOf c Is ToolStrip Then strips.Add(c)
            Dim n As String = c.Name
            Dim rest As String = ""
            Select Case c.GetType.Name
                Case "Button" : If n.StartsWith("btn") AndAlso Not n.Contains("_") Then rest = n.Substring(3)
                Case "CheckBox" : If n.StartsWith("cb") AndAlso Not n.Contains("_") Then rest = n.Substring(2)
                Case "RadioButton" : If n.StartsWith("rb") AndAlso Not n.Contains("_") Then rest = n.Substring(2)
            End Select
            If rest <> "" Then texts.Add(ml.getML(rest))
            For Each child As Control In c.Controls
                todo.Push(child)
            Next
        Loop
        For Each s As ToolStrip In strips
            Dim items As New Stack(Of ToolStripItem)(s.Items.Cast(Of ToolStripItem))
            Do While items.Count > 0
                Dim item As ToolStripItem = items.Pop
                texts.Add(item.Text)
                texts.Add(item.ToolTipText)
                If TypeOf item Is ToolStripDropDownItem Then
                    For Each subitem As ToolStripItem In CType(item, ToolStripDropDownItem).DropDownItems
                        items.Push(subitem)
                    Next
                End If
            Loop
        Next
        Return texts.Where(Function(s) Not IsNothing(s)).ToList
    End Function
End Class
