' A Windows form for viewing, adding and editing rows of a Machine table, using an OLE DB
' connection passed in by the caller. On load, Bindmachine fills the machine drop-down and shows
' the first machine, and each later selection change calls NewEditMachine to read that row into
' the edit controls. btnNew switches to add mode by setting bnew and clearing ID. btnSubmit
' validates the input, then inserts or updates depending on bnew and rebinds the list. Every
' database step opens the shared connection only if it is not already open, and closes it in a
' Finally.
Imports System.Data.OleDb
Public Class frmMachine
    Dim con As OleDbConnection
    ''' <summary>
    ''' True while the controls hold a machine being added, False while an existing row is being
    ''' edited; btnSubmit uses it to choose between insert and update.
    ''' </summary>
    Dim bnew As Boolean
    Dim ID As Integer
    Dim IsCurrent As Boolean
    ''' <summary>
    ''' Stays False until the first bind finds rows, so selection-change events raised while the
    ''' drop-down is being populated do nothing.
    ''' </summary>
    Dim Isloaded As Boolean
    Public Sub New(ByVal Connect As OleDbConnection)
        InitializeComponent()
        ' The form only opens and closes this connection; it never disposes it, so the caller
        ' keeps ownership.
        con = Connect
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        bnew = True
        txtMachinename.Text = ""
        chkCurrent.Checked = False
        txtMachinename.Enabled = True
        chkCurrent.Enabled = True
        cbocapillaries.Enabled = True
        ' Index 0 is the unselected capillary entry, which btnSubmit rejects, so a new machine
        ' must get an explicit choice.
        Me.cbocapillaries.SelectedIndex = 0
        ' -1 matches no saved row; ID is only sent to the database by the update branch.
        ID = -1
        Me.GroupBox2.Text = "Adding a new Machine"
    End Sub

    Private Sub cboMachines_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMachines.SelectedIndexChanged
        NewEditMachine()
    End Sub

    Private Sub NewEditMachine()
        If Not Isloaded Then
            Return
        End If
        bnew = False
        Try
            Dim OleCom As New OleDbCommand("Select IDmachine, MachineName, CapCount, Status from Machine where IDMachine = @ID", con)
            ' SelectedValue is the IDMachine column because Bindmachine sets it as the
            ' ValueMember.
            OleCom.Parameters.AddWithValue("@ID", CType(cboMachines.SelectedValue, Integer))
            If con.State <> ConnectionState.Open Then
                con.Open()
            End If

            Dim OleRd As OleDbDataReader
            OleRd = OleCom.ExecuteReader
            If OleRd.HasRows Then
                OleRd.Read()
                ID = OleRd.GetInt32(0)
                txtMachinename.Text = OleRd.GetString(1).Trim
                ' The stored CapCount is used directly as the list index, because btnSubmit saves
                ' the selected index as CapCount.
                cbocapillaries.SelectedIndex = OleRd.GetInt32(2)
                IsCurrent = OleRd.GetBoolean(3)
                If IsCurrent Then
                    chkCurrent.Checked = True
                Else
                    chkCurrent.Checked = False
                End If
                txtMachinename.Enabled = True
                chkCurrent.Enabled = True
                cbocapillaries.Enabled = True
            Else
                txtMachinename.Text = ""
                chkCurrent.Checked = False
                txtMachinename.Enabled = False
                chkCurrent.Enabled = False
                cbocapillaries.SelectedIndex = 0
                cbocapillaries.Enabled = False
            End If
        Catch ex As Exception
        Finally
            Try
                con.Close()
            Catch ex As Exception
            End Try
        End Try
        ' This heading is set after the Try block, so it shows even when no row was found or the
        ' read failed.
        Me.GroupBox2.Text = "Editing Machine"
    End Sub

    Private Sub frmMachine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Bindmachine()
    End Sub
    Private Sub Bindmachine()
        Try
            If con.State <> ConnectionState.Open Then
                con.Open()
            End If
            Dim OleDa As New OleDbDataAdapter("select machineName, IDMachine from Machine order by MachineName", con)
            Dim ds As New DataTable("Machine")
            OleDa.Fill(ds)
            If ds.Rows.Count > 0 Then
                cboMachines.DataSource = ds
                cboMachines.DisplayMember = "MachineName"
                cboMachines.ValueMember = "IDMachine"
                cboMachines.Enabled = True
                Isloaded = True
                ' Setting DataSource can select the first item before Isloaded is True, so the
                ' first machine is loaded explicitly here.
                NewEditMachine()
            Else
                ' With an empty table the form goes straight into add mode, and the list is
                ' disabled because there is nothing to pick. The handler is called directly, as
                ' PerformClick does nothing while the form is not yet shown.
                btnNew_Click(btnNew, EventArgs.Empty)
                cboMachines.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
        Finally
            Try
                con.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        'Check for the minimum details (only machine names need to be checked
        Dim machinename As String = txtMachinename.Text.Trim
        ' Names are trimmed first. For example, "abc" (3 characters) is rejected here, and a
        ' 20-character name passes.
        If machinename = "" Or machinename.Length < 4 Then
            MsgBox("Your machine name does not appear to be valid" & vbCrLf & "It must be between 4 and 20 characters", MsgBoxStyle.Information, "Name Error")
            Return
        End If
        ' The check is case-insensitive, so "Not Set" is also refused, even though its 7
        ' characters pass the length check.
        If machinename.ToLower.Trim = "not set" Then
            MsgBox("Your machine name does not appear to be valid" & vbCrLf & "It must be between 4 and 20 characters", MsgBoxStyle.Information, "Name Error")
            Return
        End If
        If machinename.Length > 20 Then
            MsgBox("Your machine name does not appear to be valid" & vbCrLf & "It must be between 4 and 20 characters", MsgBoxStyle.Information, "Name Error")
            Return
        End If

        ' SelectedIndex is stored as the capillary count, so index 0 cannot be saved.
        If Me.cbocapillaries.SelectedIndex = 0 Then
            MsgBox("You needed to select the number of capillaries in the machine", MsgBoxStyle.Information, "Capillary Error")
            Return
        End If
        Dim OleCom As New OleDbCommand("", con)
        If bnew Then
            'check if the machine name has already been used
            OleCom.CommandText = "Select count(*) from Machine where MachineName = @UN"
            OleCom.Parameters.AddWithValue("@UN", machinename)
            If con.State <> ConnectionState.Open Then
                con.Open()
            End If
            Try
                ' If a duplicate is found, the Return still runs the Finally below, so the
                ' connection is closed before leaving.
                Dim ArNumber As Integer = CType(OleCom.ExecuteScalar, Integer)
                If ArNumber > 0 Then
                    MsgBox("The database already contains a machine with this name", MsgBoxStyle.Exclamation, "Duplicate name")
                    Return
                End If
            Catch ex As Exception
            Finally
                Try
                    con.Close()
                Catch ex As Exception

                End Try
            End Try
            ' The command is reused for the insert, so the count query's parameter must be removed
            ' first. OLE DB binds parameters by the order they were added, so each Add follows the
            ' order of the placeholders in the SQL.
            OleCom.Parameters.Clear()
            OleCom.CommandText = "Insert into Machine (MachineName, Status, CapCount) values (@UN, @ST, @CC)"
            OleCom.Parameters.AddWithValue("@UN", machinename)
            OleCom.Parameters.Add("@ST", OleDbType.Boolean)
            OleCom.Parameters("@ST").Value = chkCurrent.Checked
            OleCom.Parameters.AddWithValue("@CC", cbocapillaries.SelectedIndex)
        Else
            OleCom.CommandText = "Update Machine set MachineName = @UN, Status = @St, CapCount = @CC where IDMachine = @ID"
            OleCom.Parameters.AddWithValue("@UN", machinename)
            OleCom.Parameters.Add("@ST", OleDbType.Boolean)
            OleCom.Parameters("@ST").Value = chkCurrent.Checked
            OleCom.Parameters.AddWithValue("@CC", cbocapillaries.SelectedIndex)
            ' ID is added last to match the position of its placeholder in the WHERE clause.
            OleCom.Parameters.AddWithValue("@ID", ID)
        End If

        Try
            If con.State <> ConnectionState.Open Then
                con.Open()
            End If
            OleCom.ExecuteNonQuery()
            ' Rebinding reloads the list and selects the first machine, which puts the form back
            ' into edit mode. The same success message is shown for both inserts and updates.
            Bindmachine()
            MsgBox("The new data was added successfully.", MsgBoxStyle.Information, "Data added")
        Catch ex As Exception
            MsgBox("An error occurred the new information was NOT added.", MsgBoxStyle.Exclamation, "Error")
        Finally
            Try
                con.Close()
            Catch ex As Exception

            End Try
        End Try
    End Sub
End Class
