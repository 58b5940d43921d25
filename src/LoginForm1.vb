Imports System.Data.OleDb

''' <summary>
''' Admin > Login. OK looks the name and password up in Person; a match is handed back through
''' LoggedOn with DialogResult OK.
''' </summary>
Public Class LoginForm1
    ''' <summary>
    ''' The connection belongs to the caller. OK_Click opens it only if it is not already open, and
    ''' closes it whatever the outcome.
    ''' </summary>
    Private con As OleDbConnection
    Private objP As Person

    Public ReadOnly Property LoggedOn() As Person
        Get
            Return objP
        End Get
    End Property

    Public Sub New(ByVal Connect As OleDbConnection)
        InitializeComponent()
        con = Connect
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' OLE DB fills the @UN and @PW placeholders by position, so the two parameters must be
        ' added in this order.
        Dim com As New OleDbCommand("Select PersonName, PersonStatus, Admin, IDPerson from Person where PersonName = @UN and PersonPsswd = @PW", con)
        com.Parameters.AddWithValue("@UN", txtUsername.Text.Trim)
        ' The name is trimmed, but the password is compared exactly as typed.
        com.Parameters.AddWithValue("@PW", txtPassword.Text)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
            Dim dr As OleDbDataReader = com.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                ' Columns are read by position, so the SELECT list and the Person constructor's
                ' arguments must stay in the same order: name, status, admin flag, ID.
                objP = New Person(dr.GetString(0), dr.GetInt32(1), dr.GetBoolean(2), dr.GetInt32(3))
            End If
            dr.Close()
        Catch ex As Exception
            ' On a database error the form stays open without the credentials message, and Finally
            ' still closes the connection.
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
            Exit Sub
        Finally
            Try
                con.Close()
            Catch ex As Exception
            End Try
        End Try
        ' With no matching row objP stays Nothing, so the form stays open and the user can try
        ' again or cancel.
        If objP Is Nothing Then
            MsgBox("The user name or password is not correct.", MsgBoxStyle.Information, "Login failed")
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
