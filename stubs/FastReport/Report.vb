' Stand-in for the FastReport report engine, which isn't available here. It renders nothing of
' its own: it keeps what the program hands over and shows it as plain text in a modal window.
Imports System.Xml.Linq

Namespace FastReport

    Public Class Report
        Implements IDisposable

        ' Set False by tests so that Show/Design/Print open no modal window.
        Public Shared ShowWindows As Boolean = True
        ' The report on which Show, Design or Print was called last.
        Public Shared LastShown As Report

        Public Property FileName As String = ""
        Public ReadOnly Property Parameters As New System.Collections.Generic.Dictionary(Of String, Object)
        Public Property RegisteredData As DataSet
        ' "Preview", "Design" or "Print" once shown, else Nothing.
        Public Property LastMode As String

        Public ReadOnly Property Dictionary As New Data.Dictionary
        Public ReadOnly Property EmailSettings As New EmailSettings
        Public ReadOnly Property Pages As New List(Of ReportPage)

        Private window As Form

        ' Reads the .frx file: one page per <ReportPage>, and the names of the relations it holds.
        Public Sub Load(fileName As String)
            Dim doc As XDocument = XDocument.Load(fileName)
            Me.FileName = fileName
            Dictionary.DataSources.Items.Clear()
            Dictionary.Relations.Items.Clear()
            Pages.Clear()
            For Each p As XElement In doc.Root.Elements("ReportPage")
                Pages.Add(New ReportPage)
            Next
            For Each r As XElement In doc.Root.Elements("Dictionary").Elements("Relation")
                ' Each relation read from the file keeps only its name here, with no parent or
                ' child source and no columns, so Describe prints it as ?() -> ?(); the real
                ' engine loads the whole relation from the report file.
                Dictionary.Relations.Add(New Data.Relation With {.Name = CStr(r.Attribute("Name"))})
            Next
        End Sub

        Public Sub RegisterData(ds As DataSet)
            RegisteredData = ds
            For Each t As DataTable In ds.Tables
                Dictionary.DataSources.Add(New Data.DataSourceBase(t))
            Next
        End Sub

        Public Function GetDataSource([alias] As String) As Data.DataSourceBase
            Return Dictionary.DataSources.FindByAlias([alias])
        End Function

        Public Sub SetParameterValue(name As String, value As Object)
            Parameters(name) = value
        End Sub

        Public Sub Show()
            ShowAs("Preview")
        End Sub

        Public Sub Design()
            ' The real engine opens its report designer here; this stub shows the same read-only
            ' text window as Show, with only the mode changed to Design.
            ShowAs("Design")
        End Sub

        ' No printer here: shows the same window in mode Print.
        Public Sub Print()
            ShowAs("Print")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If window IsNot Nothing Then
                window.Dispose()
                window = Nothing
            End If
        End Sub

        Private Sub ShowAs(mode As String)
            LastMode = mode
            LastShown = Me
            If Not ShowWindows Then Return
            If window IsNot Nothing Then window.Dispose()
            window = New Form With {.Text = "Report (" & mode & ") - " & FileName, .Width = 900, .Height = 600,
                                    .StartPosition = FormStartPosition.CenterScreen}
            window.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False,
                                                  .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill,
                                                  .Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 9),
                                                  .Text = Describe(mode)})
            window.ShowDialog()
        End Sub

        Private Function Describe(mode As String) As String
            Dim sb As New System.Text.StringBuilder
            sb.AppendLine("Report: " & FileName)
            sb.AppendLine("Mode: " & mode)
            For Each src As Data.DataSourceBase In Dictionary.DataSources.Items
                sb.AppendLine()
                sb.AppendLine("Table " & src.Alias & If(src.Enabled, "", " (disabled)") & ", " & src.Table.Rows.Count & " rows")
                sb.AppendLine(String.Join(" | ", src.Table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName)))
                For Each row As DataRow In src.Table.Rows
                    sb.AppendLine(String.Join(" | ", row.ItemArray.Select(Function(v) Convert.ToString(v))))
                Next
            Next
            sb.AppendLine()
            sb.AppendLine("Relations:")
            For Each rel As Data.Relation In Dictionary.Relations.Items
                sb.AppendLine("  " & rel.Name & ": " & SourceText(rel.ParentDataSource, rel.ParentColumns) &
                              " -> " & SourceText(rel.ChildDataSource, rel.ChildColumns))
            Next
            sb.AppendLine()
            sb.AppendLine("Parameters:")
            For Each p In Parameters
                sb.AppendLine("  " & p.Key & " = " & Convert.ToString(p.Value))
            Next
            sb.AppendLine()
            If EmailSettings.Recipients IsNot Nothing Then
                sb.AppendLine("E-mail recipients: " & String.Join("; ", EmailSettings.Recipients))
            End If
            For Each page As ReportPage In Pages
                If page.Watermark IsNot Nothing AndAlso page.Watermark.Enabled Then
                    sb.AppendLine("Watermark: " & page.Watermark.Text)
                End If
            Next
            Dim buttons As New List(Of String)
            For Each b As PreviewButtons In [Enum].GetValues(GetType(PreviewButtons))
                If b <> PreviewButtons.None AndAlso b <> PreviewButtons.All AndAlso
                   (PreviewSettings.SharedButtons And b) = b Then buttons.Add(b.ToString())
            Next
            sb.AppendLine("Preview buttons: " & String.Join(", ", buttons))
            Return sb.ToString()
        End Function

        Private Shared Function SourceText(src As Data.DataSourceBase, columns As String()) As String
            Return If(src Is Nothing, "?", src.Alias) & "(" & If(columns Is Nothing, "", String.Join(", ", columns)) & ")"
        End Function

    End Class

    Public Class ReportPage
        Public Property Watermark As New Watermark
    End Class

    Public Class Watermark
        Public Property Enabled As Boolean
        Public Property Text As String = ""
    End Class

    Public Class EmailSettings
        Public Property Recipients As String()

        Public Sub Clear()
            Recipients = New String() {}
        End Sub
    End Class

    <Flags>
    Public Enum PreviewButtons
        None = 0
        Print = 1
        Open = 2
        Save = 4
        Email = 8
        Find = 16
        Zoom = 32
        Outline = 64
        PageSetup = 128
        Navigator = 256
        Close = 512
        Edit = 1024
        Watermark = 2048
        Design = 4096
        All = Print Or Open Or Save Or Email Or Find Or Zoom Or Outline Or PageSetup Or Navigator Or Close Or Edit Or Watermark Or Design
    End Enum

    ' As the real engine's global configuration: every EnvironmentSettings shares one PreviewSettings.Buttons.
    Public Class EnvironmentSettings
        Public ReadOnly Property PreviewSettings As New PreviewSettings
    End Class

    Public Class PreviewSettings
        Friend Shared SharedButtons As PreviewButtons = PreviewButtons.All

        Public Property Buttons As PreviewButtons
            Get
                Return SharedButtons
            End Get
            Set(value As PreviewButtons)
                SharedButtons = value
            End Set
        End Property
    End Class

End Namespace
