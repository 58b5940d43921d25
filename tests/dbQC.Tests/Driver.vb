Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the program's modal forms, message boxes and file dialogs from a Windows Forms timer,
''' step by step, while the test's click waits in their ShowDialog. Unexpected message boxes are
''' answered OK; every message box text is kept in Messages.
''' </summary>
Friend Class Driver
    Implements IDisposable

    ''' <summary>
    ''' Only the head step is ever tried, so steps run strictly in queue order. A head whose test
    ''' fails on the top form waits for a later tick.
    ''' </summary>
    Private ReadOnly steps As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    ''' <summary>
    ''' Holds the text of each message box closed by Close, expected or not, and of any exception a
    ''' step throws, in the order they happen.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, so it keeps firing inside the modal loop of
    ''' any ShowDialog that the test's click starts.
    ''' </summary>
    Private WithEvents timer As New Timer With {.Interval = 50}

    Public Sub New()
        ' Polling begins at construction, so a Driver must exist before the click that opens the
        ' first dialog.
        timer.Start()
    End Sub

    ''' <summary>Acts on the next top form of type T.</summary>
    Public Function [On](Of T As Form)(ByVal act As Action(Of T)) As Driver
        steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T))))
        Return Me
    End Function

    ''' <summary>Answers the next message box.</summary>
    Public Function Answer(ByVal result As DialogResult) As Driver
        steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(AddressOf IsMessage, Sub(f) Close(f, result)))
        Return Me
    End Function

    ''' <summary>Chooses a path in the next file or folder dialog, or cancels it with "Cancel".</summary>
    Public Function Choose(ByVal path As String) As Driver
        steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(AddressOf IsFileDialog, Sub(f) Pick(f, path)))
        Return Me
    End Function

    ''' <summary>
    ''' Tests assert this after the click returns: a step left over means its form never came on
    ''' top.
    ''' </summary>
    Public ReadOnly Property Done As Boolean
        Get
            Return steps.Count = 0
        End Get
    End Property

    Private Shared Function IsMessage(ByVal f As Form) As Boolean
        ' Forms are recognised by the internal class names that the Windows Forms implementation
        ' gives its message box and file dialog forms.
        Return f.GetType.Name = "MessageBoxForm"
    End Function

    Private Shared Function IsFileDialog(ByVal f As Form) As Boolean
        Return f.GetType.Name = "DialogForm"
    End Function

    Private Sub Close(ByVal f As Form, ByVal result As DialogResult)
        ' The text is read from a private field by reflection. Setting DialogResult on a modal
        ' form ends its ShowDialog with that result.
        Messages.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
        f.DialogResult = result
    End Sub

    Private Shared Function Field(ByVal o As Object, ByVal name As String) As Object
        Dim t As Type = o.GetType
        ' Searches up the base types for the private field. For a name that no type declares, t
        ' ends as Nothing and the lookup throws.
        While t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance) Is Nothing
            t = t.BaseType
        End While
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    Private Shared Sub Pick(ByVal f As Form, ByVal path As String)
        ' The form shown wraps the dialog. Its private owner field holds the FileDialog or
        ' FolderBrowserDialog whose buttons are clicked.
        Dim dialog As Object = Field(f, "owner")
        ' "Cancel" is also what FileAccessClass.FileString returns for a cancelled dialog, so
        ' Choose("Cancel") drives the program down that path.
        If path = "Cancel" Then
            CType(Field(dialog, "cancelButton"), Button).PerformClick()
        ElseIf TypeOf dialog Is FolderBrowserDialog Then
            CType(dialog, FolderBrowserDialog).SelectedPath = path
            CType(Field(dialog, "okButton"), Button).PerformClick()
        Else
            CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = path
            CType(Field(dialog, "openSaveButton"), Button).PerformClick()
        End If
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        Dim forms As New List(Of Form)
        ' OpenForms lists forms in opening order, so the last visible one is taken as the modal
        ' form on top.
        For Each f As Form In Application.OpenForms
            If f.Visible Then forms.Add(f)
        Next
        If forms.Count = 0 Then Exit Sub
        Dim top As Form = forms(forms.Count - 1)
        If steps.Count > 0 AndAlso steps.Peek.Key.Invoke(top) Then
            ' Posted, so that a dialog the step opens runs its loop outside this tick.
            Dim act As Action(Of Form) = steps.Dequeue().Value
            top.BeginInvoke(New MethodInvoker(Sub()
                                                  Try
                                                      act(top)
                                                  Catch ex As Exception
                                                      Messages.Add(ex.ToString)
                                                      ' A throwing step closes its form so the waiting
                                                      ' ShowDialog returns, and its exception text goes to
                                                      ' Messages.
                                                      top.Close()
                                                  End Try
                                              End Sub))
        ElseIf IsMessage(top) Then
            ' A message box that no step expects is answered OK, so an unplanned message cannot
            ' block the test. Its text still lands in Messages.
            Close(top, DialogResult.OK)
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
    End Sub
End Class

''' <summary>
''' A database file made from the shipped schema, with helpers to read it back.
''' </summary>
Friend Class Db
    Public ReadOnly Path As String

    Public Sub New()
        ' Each instance gets its own file in the temp folder, so tests never share data. The
        ' content is an SQLite database despite the .mdb name.
        Path = IO.Path.Combine(IO.Path.GetTempPath(), "dbqc-" & Guid.NewGuid.ToString("N") & ".mdb")
        ' Exec's first open creates the file, so the schema script both makes the database and
        ' fills it.
        Exec(File.ReadAllText(IO.Path.Combine(Root, "src", "dbQC.sql")))
    End Sub

    Public Shared ReadOnly Property Root As String
        Get
            Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            ' Climbs from the test binary folder to the first folder holding src/dbQC.sql. If none
            ' does, d becomes Nothing and the loop throws.
            While Not File.Exists(IO.Path.Combine(d.FullName, "src", "dbQC.sql"))
                d = d.Parent
            End While
            Return d.FullName
        End Get
    End Property

    Public Sub Exec(ByVal sql As String)
        Using c As New SqliteConnection("Data Source=" & Path)
            c.Open()
            Using com As New SqliteCommand(sql, c)
                com.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Function Rows(ByVal sql As String) As DataTable
        Dim t As New DataTable
        Using c As New SqliteConnection("Data Source=" & Path)
            c.Open()
            Using a As New SqliteDataAdapter(sql, c)
                a.Fill(t)
            End Using
        End Using
        Return t
    End Function

    Public Function Value(ByVal sql As String) As Object
        Dim t As DataTable = Rows(sql)
        If t.Rows.Count = 0 Then Return Nothing
        Return t.Rows(0)(0)
    End Function

    ''' <summary>Opens StartWindow on this database, as the program starts with it chosen.</summary>
    Public Function Start() As dbQC.StartWindow
        Global.dbQC.My.MySettings.Default("dbQCConnectionString") = Path
        Dim w As New dbQC.StartWindow
        ' Show returns at once, but a Driver runs meanwhile, so any message box raised while the
        ' window loads is answered OK.
        Using New Driver()
            w.Show()
        End Using
        Return w
    End Function

    ''' <summary>Logs the seeded administrator on.</summary>
    Public Shared Sub Login(ByVal w As dbQC.StartWindow, Optional ByVal name As String = "admin", Optional ByVal password As String = "admin")
        ' miLogin shows the login form modally, so the step is queued first and the click returns
        ' only once the form closes.
        Using d As New Driver()
            d.On(Of dbQC.LoginForm1)(Sub(f)
                                          f.txtUsername.Text = name
                                          f.txtPassword.Text = password
                                          f.OK.PerformClick()
                                      End Sub)
            w.miLogin.PerformClick()
        End Using
    End Sub
End Class

''' <summary>
''' Writes *.phd.1 files: the DNA block holds one "base score position" line per score.
''' </summary>
Friend Module Phd
    Public Function Folder() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "phd-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    Public Sub Write(ByVal dir As String, ByVal name As String, ByVal ParamArray scores() As Integer)
        Directory.CreateDirectory(dir)
        ' Positions step by 10: Same(2, 50) gives the lines "a 50 0" and "a 50 10".
        Dim s As New Text.StringBuilder("BEGIN_SEQUENCE " & name & vbLf & "BEGIN_DNA" & vbLf)
        For i As Integer = 0 To scores.Length - 1
            s.Append("a " & scores(i) & " " & (i * 10) & vbLf)
        Next
        s.Append("END_DNA" & vbLf & "END_SEQUENCE" & vbLf)
        File.WriteAllText(Path.Combine(dir, name), s.ToString)
    End Sub

    ''' <summary>n scores of the same value.</summary>
    Public Function Same(ByVal n As Integer, ByVal score As Integer) As Integer()
        Return Enumerable.Repeat(score, n).ToArray
    End Function
End Module
