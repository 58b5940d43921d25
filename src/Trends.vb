' Lets the user pick a date range and optional name filters, then builds a tab-separated report of
' per-plate Phred averages and opens it in a Graphs dialog. The constructor fills three checked
' lists from the database. btnShow_Click picks one of seven query functions from the active tab
' and its grouping checkboxes. Each query function calls GetWhere to turn checked names into an IN
' clause, binds the dates and then the names in that order, opens the shared connection, formats
' the rows and closes the connection again. An empty string from any query means nothing to show,
' and no dialog opens.
Imports System.Data.OleDB

''' <summary>
''' A form whose checked list boxes, date pickers and tab control are declared outside this code.
''' Every query runs against the single connection held in con.
''' </summary>
Public Class Trends

    ''' <summary>
    ''' The connection is supplied by the caller. Each method here opens it when it is not already
    ''' open and closes it when done, so it is closed between actions.
    ''' </summary>
    Private con As OleDbConnection
    ''' <summary>
    ''' The start date passed in, copied into dtpStart when the form is built.
    ''' </summary>
    Private sDate As DateTime
    Private AvPhred As Single

    ''' <summary>
    ''' Binds the connection and dates first. If any of that throws, the form closes and the list
    ''' filling below is skipped. Otherwise each filter list is bound to a DataTable, using the name
    ''' as display text and the ID as value.
    ''' </summary>
    Public Sub New(ByVal Startdate As DateTime, ByVal AveragePhred As Single, ByVal connect As OleDbConnection)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Try
            con = connect
            sDate = Startdate
            AvPhred = AveragePhred
            ' The end picker starts one day after the current moment, so plates dated today still
            ' meet the Plate.Date <= @DE test.
            dtpEnd.Value = Now.AddDays(1)
            dtpStart.Value = sDate

        Catch ex As Exception
            Me.Close()
            Exit Sub
        End Try

        Try
            ' Opened only if needed. The Finally below closes it whatever happens, so the
            ' connection is left closed for the query functions.
            If con.State <> ConnectionState.Open Then con.Open()
            Dim sqlda As OleDbDataAdapter
            Dim dt As DataTable

            ' best way to fill Machine filter
            sqlda = New OleDbDataAdapter("select DISTINCT MachineName, IDMachine from machine INNER JOIN Plate ON Machine.IDMachine = Plate.MachineID order by MachineName", con)
            dt = New DataTable("Machine")
            sqlda.Fill(dt)
            If dt.Rows.Count > 0 Then
                clbGBMachine.DataSource = dt
                clbGBMachine.DisplayMember = "MachineName"
                clbGBMachine.ValueMember = "IDMachine"
            Else
                ' With no rows the list is disabled, so nothing can be checked and GetWhere adds
                ' no machine filter.
                clbGBMachine.Enabled = False
            End If

            ' best way to fill User filter
            sqlda = New OleDbDataAdapter("SELECT DISTINCT Person.PersonName, Person.IDPerson FROM Person INNER JOIN Well ON Person.IDPerson = Well.PersonID ORDER BY Person.PersonName", con)
            dt = New DataTable("Person")
            sqlda.Fill(dt)
            If dt.Rows.Count > 0 Then
                clbUsers.DataSource = dt
                clbUsers.DisplayMember = "PersonName"
                clbUsers.ValueMember = "IDPerson"
            Else
                clbUsers.Enabled = False
            End If


            'get the operator list for the tab
            sqlda = New OleDbDataAdapter("SELECT DISTINCT Person.PersonName, Person.IDPerson FROM Person INNER JOIN Plate ON Person.IDPerson = Plate.PersonID ORDER BY Person.PersonName", con)
            dt = New DataTable("Person")
            sqlda.Fill(dt)
            If dt.Rows.Count > 0 Then
                clbGBOperator.DataSource = dt
                clbGBOperator.DisplayMember = "PersonName"
                clbGBOperator.ValueMember = "IDPerson"
            Else
                clbGBOperator.Enabled = False
            End If

        Catch ex As Exception

        Finally
            Try
                If con.State <> ConnectionState.Closed Then
                    con.Close()
                End If
            Catch ex As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Tab 0 reports by user, tab 1 by operator, and tab 2 by machine. The checkboxes on each tab
    ''' choose the grouping, and ds tells Graphs which column layout the text has.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click

        Dim sstr As String = ""
        Dim ds As DataSelection
        Select Case tbOptions.SelectedIndex
            Case 0 'User only
                sstr = Me.Users
                ds = DataSelection.UserOnly
            Case 1 'Operator or operator by machine
                If chkGroupByMachine.Checked Then
                    sstr = Me.OperatorsGBMachine
                    ds = DataSelection.OperatorsVMachine
                Else
                    sstr = Me.Operators
                    ds = DataSelection.OperatorsOnly
                End If
            Case 2 'machine
                ' Both boxes are tested first, because the single-box branches below would
                ' otherwise catch that case.
                If ckbGroupByOper.Checked AndAlso chkgroupByCap.Checked Then
                    sstr = Me.MachineGBOpandCap
                    ds = DataSelection.MachineVOperatorandCapillary
                ElseIf chkgroupByCap.Checked Then
                    sstr = Me.MachineGBCap
                    ds = DataSelection.MachineVCapillary
                ElseIf ckbGroupByOper.Checked Then
                    sstr = Me.MachineGBOp
                    ds = DataSelection.MachineVOperator
                Else
                    sstr = Me.Machine
                    ds = DataSelection.MachineOnly
                End If
                
        End Select

        ' sstr stays empty for a tab index outside 0 to 2, or when a query returned no rows or
        ' failed. In those cases no dialog is shown.
        If sstr <> "" Then

            ' The dialog gets the report text and both picker dates, and it is modal, so the click
            ' returns only after it closes.
            Dim show As New Graphs(sstr, dtpStart.Value, dtpEnd.Value, ds)
            show.ShowDialog()

        End If
    End Sub

    Private Function GetWhere(ByVal ThisColumn As String, ByVal ThisList As CheckedListBox, ByVal Values As List(Of String)) As String

        Dim where As String = ""
        Dim wh As String = ""
        ' The current selection is saved because the loop changes SelectedIndex to read each
        ' checked item's text.
        Dim current As Integer = ThisList.SelectedIndex

        For Each ch As Integer In ThisList.CheckedIndices
            ' Selecting the item makes ThisList.Text return its display text, the name rather than
            ' the ID. The filter therefore matches on name columns.
            ThisList.SelectedIndex = ch
            wh += "@W" & Values.Count.ToString & ", "
            Values.Add(ThisList.Text.Trim)
        Next
        ThisList.SelectedIndex = current
        If wh <> "" Then ' one or more selected
            ' Removes the trailing ", " left after the last placeholder.
            wh = wh.Substring(0, wh.Length - 2)
            where = "and " & ThisColumn & " IN (" & wh & ")"
        End If
        Return where

    End Function

    Private Sub AddWhereValues(ByVal cmd As OleDbCommand, ByVal Values As List(Of String))
        For i As Integer = 0 To Values.Count - 1
            cmd.Parameters.AddWithValue("@W" & i.ToString, Values(i))
        Next
    End Sub

    Private Function Users() As String
        Dim where As String = ""
        Dim values As New List(Of String)
        where = GetWhere("Person.PersonName", clbUsers, values)

        ' Squaring in SQL and taking the square root in code gives a root-mean-square per group.
        ' The GROUP BY yields one row per plate, user and date, and the WHERE keeps plates dated
        ' within both pickers, inclusive.
        Dim cmd As New OleDbCommand("SELECT AVG(Well.AverLongPhred * Well.AverLongPhred) AS AVGLong, AVG(Well.AverShortPhred * Well.AverShortPhred) AS AVGShort, Plate.PlateName, Person.PersonName, Plate.Date FROM (Well INNER JOIN Plate ON Well.PlateID = Plate.IDPlate) INNER JOIN Person ON Well.PersonID = Person.IDPerson where Plate.Date >= @DS and Plate.Date <= @DE " & where & " GROUP BY Plate.PlateName, Person.PersonName, Plate.Date order by Person.PersonName, plate.date", con)

        Dim rstr As String = ""
        ' @DS and @DE are added before the filter values because they come first in the SQL text,
        ' and OleDb matches parameters by order.
        cmd.Parameters.Add("@DS", OleDbType.Date)
        cmd.Parameters("@DS").Value = dtpStart.Value
        cmd.Parameters.Add("@DE", OleDbType.Date)
        cmd.Parameters("@DE").Value = dtpEnd.Value
        AddWhereValues(cmd, values)

        ' Opened just before running. The Finally below closes it in every outcome, including an
        ' error.
        If con.State <> ConnectionState.Open Then con.Open()

        Try
            Dim dr As OleDbDataReader = cmd.ExecuteReader

            ' With no rows, only a message appears and rstr stays empty, which stops btnShow_Click
            ' from opening Graphs.
            If dr.HasRows Then
                rstr = "AVGLong" & vbTab & "AVGShort" & vbTab & "Plate name" & vbTab & "User" & vbTab & "Run date" & vbNewLine
                While dr.Read
                    ' The reader's column indexes follow the SELECT order. Each average is
                    ' square-rooted, divided by 10 and rounded to one decimal. Example: long Phred
                    ' values 300 and 400 average 125000 as squares; the square root is about
                    ' 353.55, divided by 10 that is 35.355, shown as 35.4.
                    rstr = rstr & Math.Round(Math.Sqrt(dr.GetDouble(0)) / 10, 1).ToString & vbTab _
                        & Math.Round(Math.Sqrt(dr.GetDouble(1)) / 10, 1).ToString & vbTab _
                        & dr.GetString(2).Trim & vbTab _
                        & dr.GetString(3).Trim & vbTab _
                        & dr.GetDateTime(4).ToShortDateString & vbNewLine
                End While
            Else
                MsgBox("There is no data for this combination", MsgBoxStyle.Information, "No data")
            End If

        Catch ex As Exception
            ' Any failure while reading or converting discards partial output. This includes a
            ' null aggregate, since GetDouble cannot read DBNull.
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
            rstr = ""
        Finally
            Try
                con.Close()
            Catch ex As Exception

            End Try
        End Try
        ' Returns a header line plus one tab-separated line per group, or an empty string.
        Return rstr
    End Function

    ''' <summary>
    ''' Same shape as Users, but people are joined through Plate.PersonID and the filter comes from
    ''' the operator list. Rows therefore belong to the person recorded on the plate, not on the
    ''' wells.
    ''' </summary>
    Private Function Operators() As String

        Dim where As String = ""
        Dim values As New List(Of String)
        where = GetWhere("Person.PersonName", clbGBOperator, values)

        Dim cmd As New OleDbCommand("SELECT AVG(Well.AverLongPhred * Well.AverLongPhred) AS AVGLong, AVG(Well.AverShortPhred * Well.AverShortPhred) AS AVGShort, Plate.PlateName, Person.PersonName, Plate.Date FROM (Well INNER JOIN Plate ON Well.PlateID = Plate.IDPlate) INNER JOIN Person ON Plate.PersonID = Person.IDPerson where Plate.Date >= @DS and Plate.Date <= @DE " & where & " GROUP BY Person.PersonName, Plate.PlateName, Plate.Date order by Person.PersonName, plate.date", con)

        Dim rstr As String = ""
        cmd.Parameters.Add("@DS", OleDbType.Date)
        cmd.Parameters("@DS").Value = dtpStart.Value
        cmd.Parameters.Add("@DE", OleDbType.Date)
        cmd.Parameters("@DE").Value = dtpEnd.Value
        AddWhereValues(cmd, values)

        If con.State <> ConnectionState.Open Then con.Open()

        Try
            Dim dr As OleDbDataReader = cmd.ExecuteReader

            If dr.HasRows Then
                rstr = "AVGLong" & vbTab & "AVGShort" & vbTab & "Plate name" & vbTab & "Operator" & vbTab & "Run date" & vbNewLine
                While dr.Read
                    rstr = rstr & Math.Round(Math.Sqrt(dr.GetDouble(0)) / 10, 1).ToString & vbTab _
                        & Math.Round(Math.Sqrt(dr.GetDouble(1)) / 10, 1).ToString & vbTab _
                        & dr.GetString(2).Trim & vbTab _
                        & dr.GetString(3).Trim & vbTab _
                        & dr.GetDateTime(4).ToShortDateString & vbNewLine
                End While
            Else
                MsgBox("There is no data for this combination", MsgBoxStyle.Information, "No data")
            End If

        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
            rstr = ""
        Finally
            Try
                con.Close()
            Catch ex As Exception

            End Try
        End Try
        Return rstr
    End Function

    ''' <summary>
    ''' Splits each operator's rows by machine. The header and the reader indexes add a Machine
    ''' column between Operator and Run date.
    ''' </summary>
    Private Function OperatorsGBMachine() As String

        Dim where As String = ""
        Dim values As New List(Of String)
        where = GetWhere("Person.PersonName", clbGBOperator, values)

        ' Sorting by person, then machine, then date keeps each operator's machines together in
        ' the text handed to Graphs.
        Dim cmd As New OleDbCommand("SELECT AVG(Well.AverLongPhred * Well.AverLongPhred) AS AVGLong, AVG(Well.AverShortPhred * Well.AverShortPhred) AS AVGShort, Plate.PlateName, Person.PersonName, Machine.MachineName, Plate.Date FROM ((Well INNER JOIN Plate ON Well.PlateID = Plate.IDPlate) INNER JOIN Person ON Plate.PersonID = Person.IDPerson) inner join Machine on machine.IDMachine = Plate.MachineID where Plate.Date >= @DS and Plate.Date <= @DE " & where & " GROUP BY Person.PersonName, Machine.machineName, Plate.PlateName, Plate.Date  order by Person.PersonName, Machine.MachineName, plate.date", con)

        Dim rstr As String = ""
        cmd.Parameters.Add("@DS", OleDbType.Date)
        cmd.Parameters("@DS").Value = dtpStart.Value
        cmd.Parameters.Add("@DE", OleDbType.Date)
        cmd.Parameters("@DE").Value = dtpEnd.Value
        AddWhereValues(cmd, values)

        If con.State <> ConnectionState.Open Then con.Open()

        Try
            Dim dr As OleDbDataReader = cmd.ExecuteReader

            If dr.HasRows Then
                rstr = "AVGLong" & vbTab & "AVGShort" & vbTab & "Plate name" & vbTab & "Operator" & vbTab & "Machine" & vbTab & "Run date" & vbNewLine
                While dr.Read
                    rstr = rstr & Math.Round(Math.Sqrt(dr.GetDouble(0)) / 10, 1).ToString & vbTab _
                        & Math.Round(Math.Sqrt(dr.GetDouble(1)) / 10, 1).ToString & vbTab _
                        & dr.GetString(2).Trim & vbTab _
                        & dr.GetString(3).Trim & vbTab _
                        & dr.GetString(4).Trim & vbTab _
                        & dr.GetDateTime(5).ToShortDateString & vbNewLine
                End While
            Else
                MsgBox("There is no data for this combination", MsgBoxStyle.Information, "No data")
            End If

        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
            rstr = ""
        Finally
            Try
                con.Close()
            Catch ex As Exception

            End Try
        End Try
        Return rstr
    End Function

    ''' <summary>
    ''' Reports per machine, filtered by the checked machine names. No person join is made, so wells
    ''' are counted whatever person they link to.
    ''' </summary>
    Private Function Machine() As String

        Dim where As String = ""
        Dim values As New List(Of String)
        where = GetWhere("Machine.MachineName", clbGBMachine, values)

        Dim cmd As New OleDbCommand("SELECT AVG(Well.AverLongPhred * Well.AverLongPhred) AS AVGLong, AVG(Well.AverShortPhred * Well.AverShortPhred) AS AVGShort, Plate.PlateName, machine.MachineName, Plate.Date FROM (Well INNER JOIN Plate ON Well.PlateID = Plate.IDPlate) INNER JOIN Machine ON Plate.MachineID = Machine.IDMachine where Plate.Date >= @DS and Plate.Date <= @DE " & where & " GROUP BY Machine.MachineName, Plate.PlateName, Plate.Date order by Machine.MachineName, plate.date", con)

        Dim rstr As String = ""
        cmd.Parameters.Add("@DS", OleDbType.Date)
        cmd.Parameters("@DS").Value = dtpStart.Value
        cmd.Parameters.Add("@DE", OleDbType.Date)
        cmd.Parameters("@DE").Value = dtpEnd.Value
        AddWhereValues(cmd, values)

        If con.State <> ConnectionState.Open Then con.Open()

        Try
            Dim dr As OleDbDataReader = cmd.ExecuteReader

            If dr.HasRows Then
                rstr = "AVGLong" & vbTab & "AVGShort" & vbTab & "Plate name" & vbTab & "Machine" & vbTab & "Run date" & vbNewLine
                While dr.Read
                    rstr = rstr & Math.Round(Math.Sqrt(dr.GetDouble(0)) / 10, 1).ToString & vbTab _
                        & Math.Round(Math.Sqrt(dr.GetDouble(1)) / 10, 1).ToString & vbTab _
                        & dr.GetString(2).Trim & vbTab _
                        & dr.GetString(3).Trim & vbTab _
                        & dr.GetDateTime(4).ToShortDateString & vbNewLine
                End While
            Else
                MsgBox("There is no data for this combination", MsgBoxStyle.Information, "No data")
            End If

        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
            rstr = ""
        Finally
            Try
                con.Close()
            Catch ex As Exception

            End Try
        End Try
        Return rstr
    End Function

    ''' <summary>
    ''' Groups each plate's wells by capillary as well as machine. Caps counts the wells in each
    ''' group and appears in the "Seq Nos" column.
    ''' </summary>
    Private Function MachineGBCap() As String

        Dim where As String = ""
        Dim values As New List(Of String)
        where = GetWhere("Machine.MachineName", clbGBMachine, values)

        Dim cmd As New OleDbCommand("SELECT AVG(Well.AverLongPhred * Well.AverLongPhred) AS AVGLong, AVG(Well.AverShortPhred * Well.AverShortPhred) AS AVGShort, Plate.PlateName, Machine.MachineName, Well.Capillary, Plate.Date, count(Well.Capillary) as Caps FROM (Well INNER JOIN Plate ON Well.PlateID = Plate.IDPlate) INNER JOIN Machine ON Plate.MachineID = Machine.IDMachine where Plate.Date >= @DS and Plate.Date <= @DE " & where & " GROUP BY Machine.MachineName, Well.Capillary, Plate.PlateName, Plate.Date order by Machine.MachineName, plate.date", con)

        Dim rstr As String = ""
        cmd.Parameters.Add("@DS", OleDbType.Date)
        cmd.Parameters("@DS").Value = dtpStart.Value
        cmd.Parameters.Add("@DE", OleDbType.Date)
        cmd.Parameters("@DE").Value = dtpEnd.Value
        AddWhereValues(cmd, values)

        If con.State <> ConnectionState.Open Then con.Open()

        Try
            Dim dr As OleDbDataReader = cmd.ExecuteReader

            If dr.HasRows Then
                rstr = "AVGLong" & vbTab & "AVGShort" & vbTab & "Plate name" & vbTab & "Machine" & vbTab & "Capillary" & vbTab & "Run date" & vbTab & "Seq Nos" & vbNewLine
                While dr.Read
                    ' Columns 4 and 6 are read with GetInt32, so Well.Capillary and the count must
                    ' come back as 32-bit integers. Otherwise the cast throws and the Catch
                    ' returns an empty string.
                    rstr = rstr & Math.Round(Math.Sqrt(dr.GetDouble(0)) / 10, 1).ToString & vbTab _
                        & Math.Round(Math.Sqrt(dr.GetDouble(1)) / 10, 1).ToString & vbTab _
                        & dr.GetString(2).Trim & vbTab _
                        & dr.GetString(3).Trim & vbTab _
                        & dr.GetInt32(4).ToString & vbTab _
                        & dr.GetDateTime(5).ToShortDateString & vbTab _
                        & dr.GetInt32(6).ToString & vbNewLine
                End While
            Else
                MsgBox("There is no data for this combination", MsgBoxStyle.Information, "No data")
            End If

        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
            rstr = ""
        Finally
            Try
                con.Close()
            Catch ex As Exception

            End Try
        End Try
        Return rstr
    End Function

    ''' <summary>
    ''' Machine report split by the operator recorded on each plate. Only the machine list filters
    ''' here, not the operator list.
    ''' </summary>
    Private Function MachineGBOp() As String

        Dim where As String = ""
        Dim values As New List(Of String)
        where = GetWhere("Machine.MachineName", clbGBMachine, values)

        Dim cmd As New OleDbCommand("SELECT AVG(Well.AverLongPhred * Well.AverLongPhred) AS AVGLong, AVG(Well.AverShortPhred * Well.AverShortPhred) AS AVGShort, Plate.PlateName, Machine.MachineName, Person.PersonName, Plate.Date FROM ((Well INNER JOIN Plate ON Well.PlateID = Plate.IDPlate) INNER JOIN Person ON Plate.PersonID = Person.IDPerson) inner join Machine on machine.IDMachine = Plate.MachineID where Plate.Date >= @DS and Plate.Date <= @DE " & where & " GROUP BY Machine.machineName, Person.PersonName, Plate.PlateName, Plate.Date order by Machine.MachineName, Person.PersonName, plate.date", con)

        Dim rstr As String = ""
        cmd.Parameters.Add("@DS", OleDbType.Date)
        cmd.Parameters("@DS").Value = dtpStart.Value
        cmd.Parameters.Add("@DE", OleDbType.Date)
        cmd.Parameters("@DE").Value = dtpEnd.Value
        AddWhereValues(cmd, values)

        If con.State <> ConnectionState.Open Then con.Open()

        Try
            Dim dr As OleDbDataReader = cmd.ExecuteReader

            If dr.HasRows Then
                ' Machine comes before Operator here because that is the SELECT order. The header
                ' must follow any reordering of the columns.
                rstr = "AVGLong" & vbTab & "AVGShort" & vbTab & "Plate name" & vbTab & "machine" & vbTab & "Operator" & vbTab & "Run date" & vbNewLine
                While dr.Read
                    rstr = rstr & Math.Round(Math.Sqrt(dr.GetDouble(0)) / 10, 1).ToString & vbTab _
                        & Math.Round(Math.Sqrt(dr.GetDouble(1)) / 10, 1).ToString & vbTab _
                        & dr.GetString(2).Trim & vbTab _
                        & dr.GetString(3).Trim & vbTab _
                        & dr.GetString(4).Trim & vbTab _
                        & dr.GetDateTime(5).ToShortDateString & vbNewLine
                End While
            Else
                MsgBox("There is no data for this combination", MsgBoxStyle.Information, "No data")
            End If

        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
            rstr = ""
        Finally
            Try
                con.Close()
            Catch ex As Exception

            End Try
        End Try
        Return rstr
    End Function

    ''' <summary>
    ''' Combines the operator and capillary groupings for the checked machines. The output is sorted
    ''' by machine, operator, capillary and then date.
    ''' </summary>
    Private Function MachineGBOpandCap() As String

        Dim where As String = ""
        Dim values As New List(Of String)
        where = GetWhere("Machine.MachineName", clbGBMachine, values)

        ' The SELECT puts PersonName before MachineName, while the sort runs machine first. The
        ' header and reader indexes below follow the SELECT order.
        Dim cmd As New OleDbCommand("SELECT AVG(Well.AverLongPhred * Well.AverLongPhred) AS AVGLong, AVG(Well.AverShortPhred * Well.AverShortPhred) AS AVGShort, Plate.PlateName, Person.PersonName, Machine.MachineName, Well.Capillary, Plate.Date, count(Well.Capillary) as Caps FROM ((Well INNER JOIN Plate ON Well.PlateID = Plate.IDPlate) INNER JOIN Person ON Plate.PersonID = Person.IDPerson) inner join Machine on machine.IDMachine = Plate.MachineID where Plate.Date >= @DS and Plate.Date <= @DE " & where & " GROUP BY Machine.machineName, Well.Capillary, Person.PersonName, Plate.PlateName, Plate.Date order by Machine.MachineName, Person.PersonName, Well.Capillary, plate.date", con)

        Dim rstr As String = ""
        cmd.Parameters.Add("@DS", OleDbType.Date)
        cmd.Parameters("@DS").Value = dtpStart.Value
        cmd.Parameters.Add("@DE", OleDbType.Date)
        cmd.Parameters("@DE").Value = dtpEnd.Value
        AddWhereValues(cmd, values)

        If con.State <> ConnectionState.Open Then con.Open()

        Try
            Dim dr As OleDbDataReader = cmd.ExecuteReader

            If dr.HasRows Then
                rstr = "AVGLong" & vbTab & "AVGShort" & vbTab & "Plate name" & vbTab & "Operator" & vbTab & "Machine" & vbTab & "Capillary" & vbTab & "Run date" & vbTab & "Seq Nos" & vbNewLine
                While dr.Read
                    ' Eight columns: two averages, plate, operator, machine, capillary as an
                    ' integer, the date, and the well count as an integer.
                    rstr = rstr & Math.Round(Math.Sqrt(dr.GetDouble(0)) / 10, 1).ToString & vbTab _
                        & Math.Round(Math.Sqrt(dr.GetDouble(1)) / 10, 1).ToString & vbTab _
                        & dr.GetString(2).Trim & vbTab _
                        & dr.GetString(3).Trim & vbTab _
                        & dr.GetString(4).Trim & vbTab _
                        & dr.GetInt32(5).ToString & vbTab _
                        & dr.GetDateTime(6).ToShortDateString & vbTab _
                        & dr.GetInt32(7).ToString & vbNewLine
                End While
            Else
                MsgBox("There is no data for this combination", MsgBoxStyle.Information, "No data")
            End If

        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
            rstr = ""
        Finally
            Try
                con.Close()
            Catch ex As Exception

            End Try
        End Try
        Return rstr
    End Function

    ''' <summary>
    ''' Closes only this form. The connection was already closed after the last query.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

End Class
