' Lets the user pick a plate from the database by date range and name fragment, shows its details,
' and opens a PlateData dialog built from an 8 by 12 grid of WellInfo objects. On load the date
' pickers are set, LimitOnDate fills the plate combo, bLoaded is set and Info runs. Info runs
' again on every combo change and caches the machine, user, plate name and plate id in fields that
' btnView_Click reads later. Every database method opens the shared connection if it is closed and
' closes it again in its Finally block.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb

Public Class SelectPlate
    Private con As OleDbConnection
    Private sDate As DateTime

    ''' <summary>
    ''' Until Load sets this, Info returns at once, so the Info calls made while LimitOnDate first
    ''' fills the combo do not query.
    ''' </summary>
    Private bLoaded As Boolean

    ''' <summary>
    ''' Set only by Info from the selected plate; btnView_Click uses them for its queries and passes
    ''' them to PlateData.
    ''' </summary>
    Private MacN, UseN, PlaN As String
    Private PlaID As Integer

    ''' <summary>
    ''' Passed unchanged to every WellInfo.
    ''' </summary>
    Private iCutOff As Integer

    Sub New(ByVal StartDate As DateTime, ByVal Cutoff As Integer, ByVal connect As OleDbConnection)
        InitializeComponent()
        sDate = StartDate
        iCutOff = Cutoff
        con = connect
    End Sub

    Private Sub SelectPlate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            dtpStart.Value = sDate
            dtpEnd.Value = Now.Date
            ' Runs before bLoaded is set, so Info is called again explicitly after the flag is
            ' raised.
            LimitOnDate()
            bLoaded = True
            Info()
        Catch ex As Exception
            ' Any failure while loading closes the form.
            Me.Close()
            Exit Sub
        End Try
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Const ROWS As Integer = 8
        Const COLUMNS As Integer = 12
        ' Rows x map to letters A to H; columns y map to 1 to 12.
        Dim wells(ROWS - 1, COLUMNS - 1) As WellInfo
        ' Each well moves the box 40 px right and each row resets X to 5 and moves down 40, so the
        ' well at row x, column y has its left edge at 5+40y and its top at 5+40x.
        Dim rect As New Rectangle(5, 5, 30, 30)

        Dim comm As OleDbCommand
        Dim adapter As OleDbDataAdapter
        Dim table As DataTable
        Dim row() As DataRow
        Dim x, y As Integer
        Dim capil As Integer
        Dim PosOnCap As Integer
        Dim Pos As String

        Dim PData As PlateData
        comm = New OleDbCommand("Select Capcount from machine where machinename = @NAM", con)
        comm.Parameters.AddWithValue("@NAM", MacN)
        Try
            If con.State <> ConnectionState.Open Then
                con.Open()
            End If
            ' ExecuteScalar returns an Object, which is converted implicitly into the Integer.
            capil = comm.ExecuteScalar()

            ' Maps the machine's Capcount code to a capillary count; any code other than 1, 2 or 3
            ' falls back to 16.
            Select Case capil
                Case 1 : capil = 16
                Case 2 : capil = 48
                Case 3 : capil = 96
                Case Else : capil = 16
            End Select

            adapter = New OleDbDataAdapter("Select Well.AverLongPhred, Well.AverShortPhred, Well.WellNumber, Well.FileName, Person.personname, Well.Capillary from Well inner join person on well.PersonID = person.IDPerson where well.PlateID = @PID", con)
            adapter.SelectCommand.Parameters.AddWithValue("@PID", PlaID)
            table = New DataTable("Person")
            adapter.Fill(table)

            If table.Rows.Count > 0 Then
                For x = 0 To ROWS - 1
                    For y = 0 To COLUMNS - 1
                        If wells(x, y) Is Nothing Then
                            ' Well numbers run down the columns, e.g. row C (x=2), column 5 (y=4)
                            ' gives 4*8+2 = 34.
                            PosOnCap = y * ROWS + x
                            ' If several rows share a well number, only the first is used.
                            row = table.Select("WellNumber = " & PosOnCap)
                            If row.Length > 0 Then
                                ' Columns 1 to 9 are zero-padded: x=2, y=4 gives "C05", while y=10
                                ' gives "C11".
                                If y < 9 Then
                                    Pos = Chr(x + 65) & "0" & (y + 1).ToString
                                    wells(x, y) = New WellInfo(rect.X, rect.Right, rect.Top, rect.Bottom, row(0), capil, Pos, iCutOff)
                                Else
                                    Pos = Chr(x + 65) & (y + 1).ToString
                                    wells(x, y) = New WellInfo(rect.X, rect.Right, rect.Top, rect.Bottom, row(0), capil, Pos, iCutOff)
                                End If
                            Else
                                If y < 9 Then
                                    Pos = Chr(x + 65) & "0" & (y + 1).ToString
                                    ' A well with no database row is still created, from its
                                    ' position number alone, so the grid has no gaps.
                                    wells(x, y) = New WellInfo(rect.X, rect.Right, rect.Top, rect.Bottom, capil, Pos, iCutOff, PosOnCap)
                                Else
                                    Pos = Chr(x + 65) & (y + 1).ToString
                                    wells(x, y) = New WellInfo(rect.X, rect.Right, rect.Top, rect.Bottom, capil, Pos, iCutOff, PosOnCap)
                                End If
                            End If
                        End If
                        rect.X += 40
                    Next
                    rect.X = 5
                    rect.Y += 40
                Next
            Else
                ' A plate with no wells opens no dialog; the Finally block still closes the
                ' connection.
                MsgBox("No wells were linked to this plate.", MsgBoxStyle.Information, "No well data")
                Exit Sub
            End If
            ' ShowDialog is modal, so the Finally block closes the connection only after the
            ' dialog returns.
            PData = New PlateData(wells, capil, PlaN, UseN, MacN, con)
            PData.ShowDialog()
        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
            Me.Close()
            Exit Sub
        Finally
            Try
                con.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub btnLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimit.Click
        LimitOnDate()
    End Sub

    Private Sub LimitOnDate()
        Dim filter As String
        Dim adapter As OleDbDataAdapter
        Dim table As DataTable
        Dim row As DataRow
        ' OLE DB parameters bind by position, so @Start must be added before @End; both bounds are
        ' inclusive.
        filter = " where Plate.Date >= @Start and Plate.Date <= @End "

        Try
            If con.State <> ConnectionState.Open Then
                con.Open()
            End If

            adapter = New OleDbDataAdapter("Select Platename, IDPlate from Plate" & filter, con)
            adapter.SelectCommand.Parameters.AddWithValue("@Start", dtpStart.Value)
            adapter.SelectCommand.Parameters.AddWithValue("@End", dtpEnd.Value)
            table = New DataTable("Person")
            adapter.Fill(table)

            If table.Rows.Count > 0 Then
                cboPlates.Enabled = True
                ' Keeps only plates whose trimmed name contains the trimmed text; the match is
                ' case-sensitive.
                If txtName.Text.Trim() <> "" Then
                    ' Select() returns a separate array of rows, so deleting rows does not disturb
                    ' the loop; AcceptChanges then removes them so Rows.Count counts only the kept
                    ' plates.
                    For Each row In table.Select()
                        If CStr(row("PlateName")).Trim.IndexOf(txtName.Text.Trim) = -1 Then
                            row.Delete()
                        End If
                    Next
                    table.AcceptChanges()
                    If table.Rows.Count = 0 Then
                        cboPlates.Enabled = False
                    End If
                End If
                cboPlates.DataSource = table
                cboPlates.DisplayMember = "Platename"
                cboPlates.ValueMember = "IDPlate"
                If table.Rows.Count > 0 Then
                    cboPlates.SelectedIndex = 0
                End If
            Else
                ' With no plates the combo is disabled, and the Info call below then clears the
                ' label and disables View.
                cboPlates.Enabled = False
            End If
            Info()
        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
        Finally
            Try
                con.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub Info()
        Dim comm As OleDbCommand
        Dim reader As OleDbDataReader

        Dim sql As String

        If Not bLoaded Then Exit Sub
        ' A disabled combo means no plate is available.
        If Not cboPlates.Enabled Then
            lblInfo.Text = "Plate details: Noplate selected"
            btnView.Enabled = False
            Exit Sub
        End If
        btnView.Enabled = True
        Try
            If con.State <> ConnectionState.Open Then
                con.Open()
            End If
            sql = "SELECT Machine.MachineName, Person.PersonName, Plate.Date, Plate.AverageLongScore, Plate.AverageShortScore "
            sql &= "FROM (Machine INNER JOIN Plate ON Machine.IDMachine = Plate.MachineID) INNER JOIN Person ON Plate.PersonID = Person.IDPerson "
            sql &= "where plate.IDPlate = @PID"
            comm = New OleDbCommand(sql, con)
            comm.Parameters.AddWithValue("@PID", cboPlates.SelectedValue)
            reader = comm.ExecuteReader

            ' If no row comes back, MacN, UseN, PlaN and PlaID keep the previous plate's values, so
            ' viewing is blocked.
            If reader.HasRows Then
                reader.Read()
                ' Columns are read by ordinal in SELECT order, so the two scores must come back as
                ' integers for GetInt32.
                MacN = reader.GetString(0).Trim
                UseN = reader.GetString(1)
                ' The plate name comes from the combo text rather than from this query.
                PlaN = cboPlates.Text.Trim()
                PlaID = CInt(cboPlates.SelectedValue)

                lblInfo.Text = "Plate details: Ran on: '" & _
                                MacN & "', by: '" & _
                                UseN & "' on " & reader.GetDateTime(2).ToShortDateString & "." & vbCrLf & _
                                "Average Phred scores: '" & reader.GetInt32(3).ToString & " and " & reader.GetInt32(4).ToString & "' (Long and short)"
            Else
                btnView.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
            btnView.Enabled = False
        Finally
            Try
                con.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the label and the cached plate fields in step with the current selection.
    ''' </summary>
    Private Sub cboPlates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPlates.SelectedIndexChanged
        Info()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub
End Class
