' Windows form for deleting a plate record from an OleDb database. Plates dated within a chosen
' range, optionally narrowed by a name substring, are listed in a combo box bound to IDPlate.
' Changing the selection shows that plate's machine, person, date and scores. Delete removes the
' plate's wells and then the plate after the user confirms. The caller passes in the connection;
' each method opens it only if needed and closes it in its Finally block.
Option Explicit On
Imports System.Data.OleDb
Public Class DeletePlate
#Region "Setup"
    Private con As OleDbConnection
    ''' <summary>
    ''' Start of the date range; the load handler copies it into the start picker.
    ''' </summary>
    Private sDate As Date
    ''' <summary>
    ''' Stays False until the load handler has filled the list, so Info makes no query against an
    ''' unbound combo during start-up.
    ''' </summary>
    Private bLoaded As Boolean
    Public Sub New(ByVal StartDate As Date, ByVal Connect As OleDbConnection)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        sDate = StartDate
        con = Connect
    End Sub

    Private Sub DeletePlate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The range runs from the caller's start date to today, and both ends are inclusive in the
        ' query.
        dtpStart.Value = sDate
        dtpEnd.Value = Now.Date
        Call LimitOnDate()
        bLoaded = True
        ' Info is called here because the Info call inside LimitOnDate returned early while
        ' bLoaded was still False.
        Call Info()
    End Sub
#End Region
#Region "Delete"
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim sCmd As String
        Dim NoRecords As Integer

        ' The plate named in the box is the one checked and deleted, even if another is still selected.
        cboPlates.SelectedIndex = cboPlates.FindStringExact(cboPlates.Text.Trim)
        sCmd = "Select count(*) from Plate where Plate.PlateName = @name"
        Dim MyCommand As New OleDbCommand(sCmd, con)
        MyCommand.Parameters.AddWithValue("@name", cboPlates.Text.Trim)

        Try
            If con.State <> ConnectionState.Open Then con.Open()
            ' A count above zero only proves the name exists; the delete itself uses the ID bound
            ' to the selected list entry.
            NoRecords = CInt(MyCommand.ExecuteScalar)
            If NoRecords = 0 Then
                MsgBox("No plate with this Name/ID was found", MsgBoxStyle.Information, "Could not find plate")
                Exit Sub
            Else
                If MsgBox("Are you sure you want to delete this plate?" + vbNewLine + "Once it is deleted the data will be lost", MsgBoxStyle.YesNo, "Are you sure?") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            '#################################################
            ' only goes ahead if a plate has been confirmed #
            '#################################################
            ' OleDb binds parameters by position, not by name, so the count query's name parameter
            ' must go or it would fill the first placeholder below.
            MyCommand.Parameters.Clear()
            'First we need to delete all wells associated with the plate
            MyCommand.CommandText = "Delete from Well where Well.PlateID = @ID"
            ' One @ID parameter serves both deletes, because only the command text changes between
            ' them.
            MyCommand.Parameters.AddWithValue("@ID", CInt(cboPlates.SelectedValue))
            If con.State <> ConnectionState.Open Then con.Open()
            ' Wells are deleted before their plate so that no Well rows are left pointing at a
            ' missing PlateID.
            MyCommand.ExecuteNonQuery()
            If con.State <> ConnectionState.Open Then con.Open()
            MyCommand.CommandText = "Delete from Plate where Plate.IDPlate = @ID"
            MyCommand.ExecuteNonQuery()
            ' Rebuilds the list from the database so the deleted plate no longer shows.
            Call LimitOnDate()
        Catch ex As Exception
            MsgBox("An error occurred" + vbNewLine + ex.Message, MsgBoxStyle.Information, "Error")
            ' The form closes on any database error instead of leaving the user on a half-finished
            ' delete.
            Me.Close()
        Finally
            Try
                con.Close()
            Catch ex As Exception

            End Try
        End Try

    End Sub
#End Region

    Private Sub btnLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimit.Click
        Call LimitOnDate()
    End Sub
#Region "Limit Search"
    Private Sub LimitOnDate()
        Dim strWHERE As String
        Dim da As OleDbDataAdapter
        Dim dt As DataTable
        Dim Row As DataRow

        ' OleDb fills placeholders by position, so @Start and @End must be added in this order.
        strWHERE = " where Plate.Date >= @Start and Plate.Date <= @End "

        Try
            If con.State <> ConnectionState.Open Then con.Open()

            da = New OleDbDataAdapter("Select Platename, IDPlate from Plate" + strWHERE, con)
            da.SelectCommand.Parameters.AddWithValue("@Start", dtpStart.Value)
            da.SelectCommand.Parameters.AddWithValue("@End", dtpEnd.Value)
            dt = New DataTable("Person")
            da.Fill(dt)
            'Now we can do a general limit that allows for a single criteria
            If dt.Rows.Count > 0 Then
                btnDelete.Enabled = True
                cboPlates.Enabled = True
                'Criteria then extra info
                If txtName.Text.Trim <> "" Then

                    ' Select() with no arguments returns a separate array of rows, so calling
                    ' Delete inside the loop does not change what is being looped over.
                    For Each Row In dt.Select
                        ' The match is a case-sensitive substring test on the trimmed name; a
                        ' filter of "A1" keeps "PlateA12" but drops "platea1".
                        If CStr(Row.Item("PlateName")).Trim.IndexOf(txtName.Text.Trim) = -1 Then
                            Row.Delete()
                        End If
                    Next Row
                    ' Commits the deletions so Rows.Count below counts only the rows that survived
                    ' the filter.
                    dt.AcceptChanges()
                    If dt.Rows.Count = 0 Then
                        cboPlates.Enabled = False
                        btnDelete.Enabled = False
                    End If
                End If
                ' The table is bound even when it is empty, so the combo is cleared rather than
                ' keeping the old list.
                cboPlates.DataSource = dt
                cboPlates.DisplayMember = "Platename"
                cboPlates.ValueMember = "IDPlate"
                ' Picking the first row triggers SelectedIndexChanged, which refreshes the details
                ' label through Info.
                If dt.Rows.Count > 0 Then cboPlates.SelectedIndex = 0

            Else
                'No plates found so we can't delete
                cboPlates.Enabled = False
                btnDelete.Enabled = False
            End If
            Call Info()

        Catch ex As Exception
            ' On failure both controls are disabled, so no plate can be deleted from a list that
            ' may be stale.
            MsgBox("An error occurred" + vbNewLine + ex.Message, MsgBoxStyle.Information, "Error")
            cboPlates.Enabled = False
            btnDelete.Enabled = False
        Finally
            Try
                con.Close()
            Catch ex As Exception

            End Try
        End Try

    End Sub
#End Region
#Region "Info"
    Private Sub Info()
        If bLoaded = False Then
            Exit Sub
        End If
        ' A disabled combo means the last search found nothing, so no query is made.
        If cboPlates.Enabled = False Then
            lblInfo.Text = "Plate details: Noplate selected"
            btnDelete.Enabled = False
            Exit Sub
        End If
        btnDelete.Enabled = True
        Try
            If con.State <> ConnectionState.Open Then con.Open()
            'Fill form able label
            Dim sCmd As String
            sCmd = "SELECT Machine.MachineName, Person.PersonName, Plate.Date, Plate.AverageLongScore, Plate.AverageShortScore "
            ' Inner joins return no row for a plate whose machine or person is missing.
            sCmd += "FROM (Machine INNER JOIN Plate ON Machine.IDMachine = Plate.MachineID) INNER JOIN Person ON Plate.PersonID = Person.IDPerson "
            sCmd += "where plate.IDPlate = @PID"
            Dim command As OleDbCommand = New OleDbCommand(sCmd, con)
            command.Parameters.AddWithValue("@PID", cboPlates.SelectedValue)
            Dim Reader As OleDbDataReader = command.ExecuteReader
            ' When no row comes back, the label keeps whatever text it showed before.
            If Reader.HasRows Then
                Reader.Read()
                ' Both scores are read as Int32; a null field throws, and the Catch shows the error.
                lblInfo.Text = "Plate details: Ran on: '" + Reader.GetString(0).Trim + "', by: '" + Reader.GetString(1) + "' on " + Reader.GetDateTime(2).ToShortDateString + _
                "." + vbNewLine + "Average Phred scores: '" + Reader.GetInt32(3).ToString + " and " + Reader.GetInt32(4).ToString

            End If
        Catch ex As Exception
            MsgBox("An error occurred" + vbNewLine + ex.Message, MsgBoxStyle.Information, "Error")
        Finally
            Try
                con.Close()
            Catch ex As Exception

            End Try
        End Try
    End Sub
#End Region
    Private Sub cboPlates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPlates.SelectedIndexChanged
        ' Each new selection queries the database again for the details of that plate.
        Call Info()
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub
End Class
