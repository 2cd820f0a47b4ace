Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: the language file, a new SQLite database connected as the program does it,
''' and answers for the modal windows the program opens.
''' </summary>
Public Module TestEnv
    ''' <summary>Answers for the next message boxes, in order; without one a box gets No.</summary>
    Public Answers As New Queue(Of DialogResult)
    ''' <summary>Texts of the message boxes shown.</summary>
    Public Messages As New List(Of String)
    ''' <summary>What to do with a modal form of the program, by its type name.</summary>
    Public FormHandlers As New Dictionary(Of String, Action(Of Form))

    Private Watcher As Thread
    Private Handled As New HashSet(Of Form)

    Public ReadOnly Property OutDir As String
        Get
            Return Path.GetDirectoryName(GetType(TestEnv).Assembly.Location)
        End Get
    End Property

    Public Sub Init()
        ml.setFile(Path.Combine(OutDir, "Language.txt"), True)
        FastReport.Report.ShowWindows = False
        Answers.Clear()
        Messages.Clear()
        FormHandlers.Clear()
        If IsNothing(Watcher) Then
            Watcher = New Thread(AddressOf Watch) With {.IsBackground = True}
            Watcher.Start()
        End If
    End Sub

    Private Sub Watch()
        Do
            Thread.Sleep(30)
            Try
                Dim forms As Form() = Application.OpenForms.Cast(Of Form).ToArray
                ' A default instance shown again is a new dialog.
                Handled.RemoveWhere(Function(h) Not h.Visible)
                For Each f As Form In forms
                    If Not f.Visible OrElse Handled.Contains(f) Then Continue For
                    Dim name As String = f.GetType.Name
                    If name = "MessageBoxForm" Then
                        Handled.Add(f)
                        Dim text As String = MessageText(f)
                        SyncLock Messages
                            Messages.Add(text)
                        End SyncLock
                        Dim answer As DialogResult = DialogResult.No
                        SyncLock Answers
                            If Answers.Count > 0 Then answer = Answers.Dequeue
                        End SyncLock
                        f.BeginInvoke(New Action(Sub() f.DialogResult = answer))
                    ElseIf f.Modal AndAlso FormHandlers.ContainsKey(name) Then
                        Handled.Add(f)
                        Dim handler As Action(Of Form) = FormHandlers(name)
                        f.BeginInvoke(New Action(Sub() handler(f)))
                    End If
                Next
            Catch ex As Exception
            End Try
        Loop
    End Sub

    Private Function MessageText(f As Form) As String
        For Each fi In f.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If fi.FieldType Is GetType(String) AndAlso fi.Name.ToLower.Contains("text") Then Return CStr(fi.GetValue(f))
        Next
        Return f.Text
    End Function

    ''' <summary>
    ''' The text of a message key as the program shows it.
    ''' </summary>
    Public Function LastMessage() As String
        SyncLock Messages
            Return If(Messages.Count = 0, "", Messages(Messages.Count - 1))
        End SyncLock
    End Function

    ''' <summary>
    ''' Drops the default main window; its selections are cleared first, since disposing a grid
    ''' with a selection raises SelectionChanged on the half-disposed window.
    ''' </summary>
    Public Sub DropMain()
        Dim old As frmMain = Palettenkonto_v3.My.MyProject.Forms.m_frmMain
        If old IsNot Nothing AndAlso Not old.IsDisposed Then
            old.grdTauschpartner.ClearSelection()
            old.grdLadungstraeger.ClearSelection()
        End If
        Palettenkonto_v3.My.MyProject.Forms.frmMain = Nothing
    End Sub

    ''' <summary>
    ''' Creates a new SQLite database with the program's own script and connects to it as admin.
    ''' </summary>
    Public Function NewSQLiteDB() As String
        Init()
        Dim file As String = Path.Combine(Path.GetTempPath, "pkt3test_" & Guid.NewGuid.ToString("N") & ".db")
        Dim db As New clsDBSQLite(file)
        Assert.Equal("", db.DBCreate)
        Assert.True(ConnectToDatabase(clsDatenbank.DBTypes.SQLite, file))
        Return file
    End Function

    ''' <summary>
    ''' The same on PostgreSQL: a new database on the test server (127.0.0.1, port PKT3_PGPORT).
    ''' </summary>
    Public Function NewPostgreSQLDB() As String
        Init()
        Dim name As String = "pkt3test_" & Guid.NewGuid.ToString("N")
        Dim port As String = If(Environment.GetEnvironmentVariable("PKT3_PGPORT"), "55433")
        Assert.Equal("", New clsDBPostgreSQL(name, "127.0.0.1", port, "postgres", "").DBCreate)
        Assert.True(ConnectToDatabase(clsDatenbank.DBTypes.PostgreSQL, name, "127.0.0.1", port, "postgres", ""))
        Return name
    End Function
End Module
