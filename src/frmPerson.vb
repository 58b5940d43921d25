Imports System.Data.OleDb
''' <summary>
''' Edits user rows of the Person table through a caller-supplied connection that each database step
''' opens only when needed and closes again in a Finally block.
''' </summary>
Public Class frmPerson
    Dim con As OleDbConnection
    ''' <summary>
    ''' True while the form is adding a user, so btnSubmit_Click checks for a duplicate name and
    ''' inserts rather than updating row ID.
    ''' </summary>
    Dim bnew As Boolean
    ''' <summary>
    ''' Key of the row being edited, set by NewEdituser and used in the update's WHERE clause; -1
    ''' while adding.
    ''' </summary>
    Dim ID As Integer
    ''' <summary>
    ''' Admin flag as last read from the database, not the checkbox, so btnSubmit_Click can tell
    ''' that an admin is being unticked.
    ''' </summary>
    Dim IsAdmin As Boolean
    ''' <summary>
    ''' Stays False until the list is first bound, so selection events raised while BindPerson sets
    ''' the DataSource do not load a row early.
    ''' </summary>
    Dim IsLoaded As Boolean

    Public Sub New(ByVal Connect As OleDbConnection)
        InitializeComponent()
        ' The caller owns this connection; the form only opens and closes it around each step.
        con = Connect
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Switches to add mode by clearing and enabling the inputs; chkOperator is cleared but its
        ' Enabled state is left as it was.
        bnew = True
        txtPssWd.Text = ""
        txtUsername.Text = ""
        chkAdmin.Checked = False
        chkStatus.Checked = False
        chkOperator.Checked = False
        txtPssWd.Enabled = True
        txtUsername.Enabled = True
        chkAdmin.Enabled = True
        chkStatus.Enabled = True
        ' -1 marks that no existing row is selected; the insert does not use ID.
        ID = -1
        GroupBox2.Text = "Adding a new User"
    End Sub

    Private Sub cboUsers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUsers.SelectedIndexChanged
        ' Skips selection changes raised during the first binding of the list.
        If IsLoaded Then
            NewEdituser()
        End If
    End Sub

    Private Sub NewEdituser()
        ' Loading a row always leaves add mode, even when no row matches.
        bnew = False
        Dim DBread As OleDbDataReader
        Dim DBcom As New OleDbCommand("Select Person.IDPerson, Person.PersonName, Person.PersonPsswd, Person.PersonStatus, Person.Admin, Person.Operator from person where IDPerson = @ID", con)
        ' OleDb binds parameters by position, so this one value fills the single placeholder.
        DBcom.Parameters.AddWithValue("@ID", cboUsers.SelectedValue)
        Try
            If con.State <> ConnectionState.Open Then con.Open()
            DBread = DBcom.ExecuteReader
            If DBread.HasRows Then
                DBread.Read()
                ' Column indexes follow the SELECT list: 0 ID, 1 name, 2 password, 3 status, 4
                ' admin, 5 operator.
                ID = DBread.GetInt32(0)
                txtUsername.Text = DBread.GetString(1)
                txtPssWd.Text = DBread.GetString(2)
                IsAdmin = DBread.GetBoolean(4)
                If IsAdmin Then chkAdmin.Checked = True Else chkAdmin.Checked = False
                ' PersonStatus is an integer, and only 1 ticks the box; 0 or any other value
                ' leaves it unticked.
                If DBread.GetInt32(3) = 1 Then chkStatus.Checked = True Else chkStatus.Checked = False
                If DBread.GetBoolean(5) Then chkOperator.Checked = True Else chkOperator.Checked = False
                txtPssWd.Enabled = True
                txtUsername.Enabled = True
                chkAdmin.Enabled = True
                chkStatus.Enabled = True
            Else
                txtPssWd.Text = ""
                txtUsername.Text = ""
                chkAdmin.Checked = False
                chkStatus.Checked = False
                txtPssWd.Enabled = False
                txtUsername.Enabled = False
                chkAdmin.Enabled = False
                chkStatus.Enabled = False
                chkOperator.Checked = False
            End If
        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
        Finally
            Try
                con.Close()
            Catch ex2 As Exception
            End Try
        End Try
        ' Set after the Try block, so the caption reads as editing even after an error or an empty
        ' result.
        GroupBox2.Text = "Editing User"
    End Sub

    Private Sub frmPerson_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BindPerson()
        ' Set here as well, because BindPerson sets it only when rows exist.
        IsLoaded = True
        ' A form that BindPerson put into adding a user stays there.
        If Not bnew Then NewEdituser()
    End Sub

    Private Sub BindPerson()
        Try
            If con.State <> ConnectionState.Open Then con.Open()
            ' Leaves out the placeholder name 'Not set', which btnSubmit_Click also refuses, and
            ' sorts by name.
            Dim DA As New OleDbDataAdapter("select Personname, IDPerson from Person where Person.Personname <> 'Not set' order by PersonName", con)
            Dim DT As New DataTable("Person")
            DA.Fill(DT)
            If DT.Rows.Count > 0 Then
                cboUsers.DataSource = DT
                cboUsers.DisplayMember = "PersonName"
                cboUsers.ValueMember = "IDPerson"
                ' Index 0 is the alphabetically first user, loaded by the NewEdituser call below.
                cboUsers.SelectedIndex = 0
                cboUsers.Enabled = True
                IsLoaded = True
                NewEdituser()
            Else
                ' PerformClick does nothing while the form is not yet shown.
                btnNew_Click(btnNew, EventArgs.Empty)
                cboUsers.Enabled = False
            End If
        Catch ex As Exception
        Finally
            Try
                con.Close()
            Catch ex2 As Exception
            End Try
        End Try
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim UserName As String = txtUsername.Text.Trim
        ' Example: '  bob ' trims to 'bob', length 3, and is rejected; 'Not Set' is rejected
        ' regardless of case.
        If UserName = "" OrElse UserName.Length < 4 OrElse UserName.ToLower.Trim = "not set" OrElse UserName.Length > 50 Then
            MsgBox("Your user name does not appear to be valid" & vbCrLf & _
                    "It must be between 4 and 50 characters", MsgBoxStyle.Information, "Name Error")
            Exit Sub
        End If
        Dim PWord As String = txtPssWd.Text.Trim
        ' The password must be 4 to 15 characters after trimming, and surrounding spaces are not
        ' stored.
        If PWord = "" OrElse PWord.Length < 4 OrElse PWord.Length > 15 Then
            MsgBox("Your password does not appear to be valid" & vbCrLf & _
                    "It must be between 4 and 15 characters", MsgBoxStyle.Information, "Password Error")
            Exit Sub
        End If
        ' The checkbox maps to PersonStatus 1 or 0, the same mapping NewEdituser reads back.
        Dim Status As Integer = 0
        If chkStatus.Checked Then Status = 1
        ' One command object is reused, with its text and parameters replaced for each query.
        Dim DB As New OleDbCommand("", con)
        If bnew Then
            DB.CommandText = "Select count(*) from Person where PersonName = @UN"
            DB.Parameters.AddWithValue("@UN", UserName)
            If con.State <> ConnectionState.Open Then con.Open()
            Try
                Dim Count As Integer = DB.ExecuteScalar
                If Count > 0 Then
                    MsgBox("The database already contains a user with this name", MsgBoxStyle.Exclamation, "Duplicate name")
                    Exit Sub
                End If
            Catch ex As Exception
            Finally
                Try
                    con.Close()
                Catch ex2 As Exception
                End Try
            End Try
            ' Cleared so the count query's @UN does not shift the insert's positional parameters.
            DB.Parameters.Clear()
            DB.CommandText = "Insert into Person (PersonName, PersonPsswd, PersonStatus, Admin, Operator) values (@UN, @PW, @St, @Ad, @Op)"
            DB.Parameters.AddWithValue("@UN", UserName)
            DB.Parameters.AddWithValue("@PW", PWord)
            DB.Parameters.AddWithValue("@St", Status)
            ' Admin and Operator are given an explicit Boolean type rather than an inferred one.
            DB.Parameters.Add("@Ad", OleDbType.Boolean)
            DB.Parameters("@Ad").Value = chkAdmin.Checked
            DB.Parameters.Add("@Op", OleDbType.Boolean)
            DB.Parameters("@Op").Value = chkOperator.Checked
        Else
            ' Runs only when a stored admin is being unticked; the count includes this user, so 1
            ' means they are the last admin. Example: with two admins the count is 2, and the
            ' change goes ahead.
            If chkAdmin.Checked = False And IsAdmin = True Then
                Try
                    If con.State <> ConnectionState.Open Then con.Open()
                    DB.CommandText = "Select count(*) from Person where Admin = True"
                    Dim cnt As Integer = DB.ExecuteScalar
                    If cnt = 1 Then
                        MsgBox("This is the last Admin in the system." & vbCrLf & _
                               "Therefore you can not change this setting.", MsgBoxStyle.Information, "Last Admin")
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox("An error occurred checking the number of Amin accounts." & vbCrLf & _
                        "No user settings where updated.", MsgBoxStyle.Information, "Error")
                    Exit Sub
                Finally
                    Try
                        con.Close()
                    Catch ex2 As Exception
                    End Try
                End Try
            End If
            ' Parameters are added in the same order as the placeholders in the SQL, as positional
            ' binding requires; reordering one without the other would write values into the wrong
            ' columns.
            DB.Parameters.Clear()
            DB.CommandText = "Update Person set PersonName = @UN, PersonStatus = @St, PersonPsswd = @PW, Admin = @Ad, Operator = @Op where IDPerson = @ID"
            DB.Parameters.Add("@UN", OleDbType.VarChar)
            DB.Parameters("@UN").Value = UserName
            DB.Parameters.Add("@St", OleDbType.Integer)
            DB.Parameters("@St").Value = Status
            DB.Parameters.Add("@PW", OleDbType.VarChar)
            DB.Parameters("@PW").Value = PWord
            DB.Parameters.Add("@Ad", OleDbType.Boolean)
            DB.Parameters("@Ad").Value = chkAdmin.Checked
            DB.Parameters.Add("@Op", OleDbType.Boolean)
            DB.Parameters("@Op").Value = chkOperator.Checked
            DB.Parameters.Add("@ID", OleDbType.Integer)
            DB.Parameters("@ID").Value = ID
        End If
        Try
            If con.State <> ConnectionState.Open Then con.Open()
            DB.ExecuteNonQuery()
            ' Rebinding reloads the list and the first user, leaving the form in edit mode;
            ' BindPerson's Finally also closes the connection.
            BindPerson()
            MsgBox("The new user data was added successfully.", MsgBoxStyle.Information, "Data added")
        Catch ex As Exception
            MsgBox("An error occurred the new user data was NOT added.", MsgBoxStyle.Exclamation, "Error")
        Finally
            Try
                con.Close()
            Catch ex2 As Exception
            End Try
        End Try
    End Sub
End Class
