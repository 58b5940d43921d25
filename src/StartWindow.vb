' Main window of a plate quality-control tool backed by an Access database over OleDb. Loading
' resolves the database file, reads the analysis settings and the earliest plate date, and fills
' the setting boxes. Login enables groups of controls by admin rights. Analyse builds an empty 8
' by 12 well grid, lets the plate dialog fill it, scores each well that has a file, and writes one
' Plate row plus one Well row per scored well. One shared connection is opened and closed around
' each database step rather than held open.
Imports System.Data.OleDb
Imports System.Security.Policy
Imports System.IO

Public Class StartWindow
    ''' <summary>
    ''' Logged-on person; Nothing until login succeeds and again after the database is changed.
    ''' </summary>
    Private objP As Person

    ''' <summary>
    ''' Shared connection handed to every child form; its string is built in Load or replaced in
    ''' miDiffdb.
    ''' </summary>
    Private con As OleDbConnection

    ''' <summary>
    ''' Analysis settings read from the Setting table, edited through the three text boxes and
    ''' passed to Well.Calculate.
    ''' </summary>
    Private ROILong As Integer
    Private ROIShort As Integer

    Private AvPhred As Integer

    ''' <summary>
    ''' ID of the person named 'Not set', given to every new well as its user; it stays 0 if that
    ''' lookup fails.
    ''' </summary>
    Private NotSetID As Integer

    ''' <summary>
    ''' Set in KeyDown and consumed in KeyPress, because only KeyPress can cancel a typed character.
    ''' </summary>
    Private NotANumber As Boolean

    ''' <summary>
    ''' Well grid indexed (row, column): rows 0 to 7 map to letters A to H and columns 0 to 11 map
    ''' to numbers 1 to 12.
    ''' </summary>
    Private WP(7, 11) As Well
    Private jJob As Job

    ''' <summary>
    ''' Earliest plate date, used as the start of the range in the delete, view and trend forms.
    ''' </summary>
    Private StartDate As Date

    Private conString As String

    Private Sub miLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miLogin.Click
        ' Replacing a user needs confirmation; answering No keeps the current person.
        If objP IsNot Nothing Then
            If MsgBox("Someone is already logged on, do you want to replace then?", MsgBoxStyle.YesNo, "Switch user") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim frm As New LoginForm1(con)
        frm.ShowDialog()
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
            objP = frm.LoggedOn
            ' Admins get every group; other users only reach the plate and trends groups.
            If objP.Admin Then
                gbedit.Enabled = True
                gbPlate.Enabled = True
                gbSetting.Enabled = True
                gBTask.Enabled = True
                gbTrends.Enabled = True
            Else
                gbedit.Enabled = False
                gbPlate.Enabled = True
                gbSetting.Enabled = False
                gBTask.Enabled = False
                gbTrends.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnAnalyse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnalyse.Click
        ' Ass and Als total the absolute short and long scores of scored wells, then become their
        ' averages.
        Dim Ass, Als As Single
        Dim iCount, i, j As Integer
        Dim com As OleDbCommand
        Dim PlaID As Integer
        Try

            'Read in the maual values
            NewWells()

            ' The dialog gets the fresh grid and, on OK, returns a Job whose Wells replace it.
            Dim fPlate As New PlateSetup(objP, WP, con)
            fPlate.ShowDialog()
            If fPlate.DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub

            'Get the settings from the dialog
            jJob = fPlate.ThisJob

            WP = jJob.Wells

            Try
                For i = 0 To 7
                    For j = 0 To 11
                        ' Every well gets the job's capillary value, but only wells with a file
                        ' are scored and counted.
                        WP(i, j).SetCapillaryValue(jJob.Capillary)
                        If WP(i, j).HasFile Then
                            WP(i, j).Calculate(ROILong, ROIShort, AvPhred)

                            iCount += 1

                            Ass += Math.Abs(WP(i, j).ROIShort_Score)
                            Als += Math.Abs(WP(i, j).ROILong_Score)
                        End If
                    Next
                Next


                ' Averages cover only wells with files; for example, short scores 30 and -50
                ' average to (30 + 50) / 2 = 40.
                Ass /= iCount
                Als /= iCount


            Catch ex As Exception
                MsgBox("An error occurred calculating the values." & vbCrLf & _
                       "No data was added to the database.", MsgBoxStyle.Information, "Error")
                Exit Sub
            End Try
            'Use these values to update database

            'Add the plate info to the database
            com = New OleDbCommand("Insert into Plate ([Date], AverageLongScore, AverageShortScore, MachineID, PersonID, PlateName) values (@Date, @ALS, @ASS, @MID, @PID, @PN)", con)
            ' Only the date part of the run date is stored.
            com.Parameters.AddWithValue("@Date", jJob.RunDate.Date)
            com.Parameters.AddWithValue("@ALS", Als)
            com.Parameters.AddWithValue("@ASS", Ass)
            com.Parameters.AddWithValue("@MID", jJob.MachineID)
            com.Parameters.AddWithValue("@PID", jJob.PersonID)
            com.Parameters.AddWithValue("@PN", jJob.PlateName)

            Try
                If con.State <> ConnectionState.Open Then con.Open()
                com.ExecuteNonQuery()

                'get the selected plate ID
                com = New OleDbCommand("Select Plate.IDPlate from Plate where Plate.Platename = @PN and Plate.MachineID = @MID", con)
                com.Parameters.Clear()
                com.Parameters.Add("@PN", OleDbType.VarChar)
                com.Parameters("@PN").Value = jJob.PlateName

                com.Parameters.Add("@MID", OleDbType.Integer)
                com.Parameters("@MID").Value = jJob.MachineID

                PlaID = com.ExecuteScalar
            Catch ex As Exception
                MsgBox("An error occurred adding the plate defination to the database." & vbCrLf & _
                       "No data was added to the database.", MsgBoxStyle.Information, "Error")
                ' Any failure here ends the whole analysis before well rows are written.
                Exit Sub
            Finally
                Try
                    con.Close()
                Catch ex As Exception
                End Try
            End Try

            'Do the well data
            Try
                ' The command is reused for the well insert; its parameters are added in the same
                ' order as the placeholders.
                com.Parameters.Clear()
                com.CommandText = "Insert into Well (AverLongPhred, AverShortPhred, PlateID, PersonID, FileName, WellNumber, Capillary) values (@ALP, @ASP, @PlaID, @PerID, @FN, @WN, @CID)"
                com.Parameters.Add("@ALP", OleDbType.Integer)
                com.Parameters.Add("@ASP", OleDbType.Integer)
                com.Parameters.Add("@PlaID", OleDbType.Integer)
                com.Parameters.Add("@PerID", OleDbType.Integer)
                com.Parameters.Add("@FN", OleDbType.WChar)
                com.Parameters.Add("@WN", OleDbType.Integer)
                com.Parameters.Add("@CID", OleDbType.Integer)

                com.Parameters("@PlaID").Value = PlaID


                ' PersonID and FileName start with job-level values but are overwritten for each
                ' well below.
                com.Parameters("@PerID").Value = jJob.PersonID


                com.Parameters("@FN").Value = jJob.PlateName

                If con.State <> ConnectionState.Open Then con.Open()

                For i = 0 To 7
                    For j = 0 To 11

                        'Only do the wells that have files
                        If WP(i, j).HasFile Then

                            ' Scores are stored times ten as integers, keeping one decimal: 35.67
                            ' becomes CInt(356.7) = 357.
                            com.Parameters("@ALP").Value = CInt(WP(i, j).ROILong_Score * 10)
                            com.Parameters("@ASP").Value = CInt(WP(i, j).ROIShort_Score * 10)
                            com.Parameters("@PerID").Value = WP(i, j).UserID
                            com.Parameters("@FN").Value = WP(i, j).FileName
                            com.Parameters("@WN").Value = WP(i, j).WellID
                            com.Parameters("@CID").Value = WP(i, j).CapillaryID
                            com.ExecuteNonQuery()
                        End If
                    Next
                Next

            Catch ex As Exception
                ' On a failed insert the plate row is deleted first, then any wells already
                ' written under its ID.
                Try
                    If con.State <> ConnectionState.Open Then con.Open()
                    com.Parameters.Clear()
                    com.CommandText = "Delete from Plate where Plate.IDPlate = @ID"
                    com.Parameters.AddWithValue("@ID", PlaID)
                    com.ExecuteNonQuery()
                Catch
                End Try
                Try
                    If con.State <> ConnectionState.Open Then con.Open()
                    ' Reuses the @ID parameter left on the command by the plate delete above.
                    com.CommandText = "Delete from Well where Well.PlateID = @ID"
                    com.ExecuteNonQuery()
                Catch
                End Try
                MsgBox("An error occurred adding the well data values." & vbCrLf & _
                    "No data was added to the database.", MsgBoxStyle.Information, "Error")
            Finally
                Try
                    con.Close()
                Catch ex As Exception
                End Try
            End Try

        Catch ex As Exception
        End Try
    End Sub

    Private Sub StartWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Zone of the program folder; the three named zones only produce a warning and never stop
        ' loading.
        Dim appZone As Zone = Zone.CreateFromUrl(My.Application.Info.DirectoryPath)

        Select Case appZone.SecurityZone.ToString.ToUpper
            Case "INTERNET", "INTRANET"
                MsgBox("The programme is running from the " & appZone.SecurityZone.ToString & "." & vbCrLf & _
                       "Depending on your computer settings the programme may not be able to open and/or save files." & vbCrLf & _
                       "If the programme does not respond when you try to open or save a file move the programme file to your desktop and retry.", MsgBoxStyle.Information, "Untrusted site")
            Case "NOZONE"
                MsgBox("The programme cann't workout where it is running from." & vbCrLf & _
                       "Depending on your computer settings the programme may not be able to open and/or save files." & vbCrLf & _
                       "If the programme does not respond when you try to open or save a file move the programme file to your desktop and retry.", MsgBoxStyle.Information, "Untrusted site")
            Case "UNTRUSTED"
                MsgBox("The programme is running from an Untrusted zone." & vbCrLf & _
                       "Depending on your computer settings the programme may not be able to open and/or save files." & vbCrLf & _
                       "If the programme does not respond when you try to open or save a file move the programme file to your desktop and retry.", MsgBoxStyle.Information, "Untrusted site")
        End Select


        ' The saved setting holds the database file path, not a full connection string.
        conString = My.Settings("dbQCConnectionString").ToString
        ' A missing file makes the user pick one; a blank or Cancel answer ends the form.
        If File.Exists(conString) = False Then
            conString = FileAccessClass.FileString(FileAccessClass.FileJob.Open, "Select Access database file", "Access data file (*.mdb)|*.mdb")
        ElseIf conString = "" OrElse conString = "Cancel" Then
            conString = FileAccessClass.FileString(FileAccessClass.FileJob.Open, "Select Access database file", "Access data file (*.mdb)|*.mdb", Application.StartupPath & "\dbQC.mdb")

        End If

        If conString = "" OrElse conString = "Cancel" Then
            MsgBox("Could not connect to the data base", MsgBoxStyle.Information, "Error")
            Me.Close()
            Exit Sub
        End If

        ' The chosen path is saved so the next start finds it.
        My.Settings("dbQCConnectionString") = conString

        conString = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='YOUR_DB_PASSWORD';Data Source='" & conString & "'"

        'Set up the data base and insert the defualt values for the program
        con = New OleDbConnection(conString)

        'Get the ROI values from the data base
        Dim com As New OleDbCommand("Select Setting.LOILong, Setting.averPhred, Setting.LOIShort, Setting.StartDate from Setting", con)
        Dim dr As OleDbDataReader
        Try
            If con.State <> ConnectionState.Open Then con.Open()

            ' Only the first Setting row is read; column order is long, average Phred, short, so
            ' index 1 is AvPhred.
            dr = com.ExecuteReader()
            If dr.HasRows Then
                dr.Read()
                ROILong = dr.GetInt32(0)
                ROIShort = dr.GetInt32(2)
                AvPhred = dr.GetInt32(1)
                dr.Close()

                'use the date of the first plate in the database
                com.Parameters.Clear()
                com.CommandText = "Select Plate.Date from Plate order by Plate.date asc"
                ' Plates are ordered by ascending date, so ExecuteScalar gives the earliest one.
                StartDate = com.ExecuteScalar()
                Try
                    ' A date more than 100 years back is replaced by two months ago.
                    If StartDate < Now.AddYears(-100) Then StartDate = Now.AddMonths(-2)
                Catch ex As Exception
                    StartDate = Now.AddMonths(-2)
                End Try

            Else
                ' With no Setting row, defaults of 350, 150 and 40 are used and the start date is
                ' today.
                ROILong = 350
                ROIShort = 150

                AvPhred = 40

                StartDate = Now.Date

            End If
        Catch ex As OleDbException
            MsgBox("Could not connect to the data base" & vbCrLf & _
                    "Use the Admin > Change database menu to select a new database" & vbCrLf & _
                    ex.Message, MsgBoxStyle.Information, "Error")
            ' Leaving here skips filling the text boxes and the 'Not set' lookup, so NotSetID stays 0.
            Exit Sub
        Catch ex As Exception
            MsgBox("Could not connect to the data base" & vbCrLf & _
                    "Use the Admin > Change database menu to select a new database" & vbCrLf & _
                    ex.Message, MsgBoxStyle.Information, "Error")
            Exit Sub
        Finally
            Try
                con.Close()
            Catch ex As Exception
            End Try
        End Try

        ' Filling the boxes raises their TextChanged handlers, which copy the values back and
        ' recheck ranges.
        txtAvPhred.Text = AvPhred.ToString
        txtROILong.Text = ROILong.ToString
        txtROIShort.Text = ROIShort.ToString

        'Get ID of unset 
        buttons()

        Try
            If con.State <> ConnectionState.Open Then con.Open()

            ' A lookup failure is ignored, leaving NotSetID at its previous value.
            com.CommandText = "Select IDPerson from Person where PersonName = 'Not set'"
            NotSetID = com.ExecuteScalar()

        Catch ex As Exception
        Finally
            Try
                con.Close()
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Builds all 96 wells with 30 by 30 rectangles on a 40-pixel pitch starting at (5, 5).
    ''' </summary>
    Private Sub NewWells()
        Dim iCount, i, j As Integer
        Dim rect As New System.Drawing.Rectangle(5, 5, 30, 30)

        For j = 0 To 7
            For i = 0 To 11
                ' Running number counts down columns: row B, column 10 (j = 1, i = 9) gives 9 * 8
                ' + 1 = 73.
                iCount = i * 8 + j
                ' Columns 1 to 9 get a zero-padded second name, so row A column 1 is A1 and A01,
                ' while column 10 is A10 for both.
                If i < 9 Then
                    WP(j, i) = New Well(rect.X, rect.Right, rect.Top, rect.Bottom, Chr(65 + j) & (1 + i).ToString, Chr(65 + j) & "0" & (1 + i).ToString, NotSetID, iCount)
                Else
                    WP(j, i) = New Well(rect.X, rect.Right, rect.Top, rect.Bottom, Chr(65 + j) & (1 + i).ToString, Chr(65 + j) & (1 + i).ToString, NotSetID, iCount)
                End If

                ' Column 10 of row B ends with its rectangle at X = 5 + 9 * 40 = 365 and Y = 45.
                rect.X += 40
            Next i
            rect.X = 5
            rect.Y += 40
        Next j

    End Sub

    ''' <summary>
    ''' Colours the label of each out-of-range setting red and enables Update only when all three
    ''' are in range.
    ''' </summary>
    Private Sub buttons()
        Dim blErr As Boolean

        ' Allowed ranges: long 100 to 1000, short 50 to 800, average Phred 20 to 100; a long value
        ' of 90 disables Update.
        If ROILong < 100 OrElse ROILong > 1000 Then
            lblROILong.ForeColor = Drawing.Color.Red
            blErr = True
        Else
            lblROILong.ForeColor = Drawing.Color.Black
        End If

        If ROIShort < 50 OrElse ROIShort > 800 Then
            lblROIShort.ForeColor = Drawing.Color.Red
            blErr = True
        Else
            lblROIShort.ForeColor = Drawing.Color.Black
        End If
        If AvPhred < 20 OrElse AvPhred > 100 Then
            lblAvPhred.ForeColor = Drawing.Color.Red
            blErr = True
        Else
            lblAvPhred.ForeColor = Drawing.Color.Black
        End If

        btnUpdate.Enabled = Not blErr

    End Sub

    Private Sub txtIsNumber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAvPhred.KeyDown, txtROILong.KeyDown, txtROIShort.KeyDown
        ' Any key that is not a digit, Backspace or Delete marks the next character to be blocked.
        NotANumber = Char.IsNumber(Chr(e.KeyCode)) = False AndAlso e.KeyData <> Windows.Forms.Keys.Back AndAlso e.KeyData <> Windows.Forms.Keys.Delete
    End Sub

    Private Sub txtIsNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAvPhred.KeyPress, txtROILong.KeyPress, txtROIShort.KeyPress
        If NotANumber Then
            ' The flag is cleared at once, so it blocks only the one character.
            e.Handled = True
            NotANumber = False
        End If
    End Sub

    Private Sub txtROILong_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtROILong.TextChanged
        Try
            ' Assigning text to an Integer converts it and throws on empty or non-numeric text, so
            ' the catch puts back the last valid value.
            ROILong = txtROILong.Text
            buttons()
        Catch ex As Exception
            txtROILong.Text = ROILong.ToString
        End Try
    End Sub

    Private Sub txtROIShort_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtROIShort.TextChanged
        Try
            ROIShort = txtROIShort.Text
            buttons()
        Catch ex As Exception
            txtROIShort.Text = ROIShort.ToString
        End Try
    End Sub

    Private Sub txtAvPhred_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAvPhred.TextChanged
        Try
            AvPhred = txtAvPhred.Text
            buttons()
        Catch ex As Exception
            txtAvPhred.Text = AvPhred.ToString
        End Try
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Try
            ' Child forms get the shared connection; errors from them are swallowed.
            Dim frmDel As New DeletePlate(StartDate, con)
            frmDel.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnEditPerson_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditPerson.Click
        Try
            Dim frmPer As New frmPerson(con)
            frmPer.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnMachine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMachine.Click
        Try
            Dim frmMac As New frmMachine(con)
            frmMac.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnViewInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewInfo.Click
        Try
            ' Viewing and trends also need the current average Phred setting.
            Dim frmSel As New SelectPlate(StartDate, AvPhred, con)
            frmSel.ShowDialog()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.Close()

    End Sub

    Private Sub btnTrends_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTrends.Click
        Try
            Dim frmTrends As New Trends(StartDate, AvPhred, con)
            frmTrends.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub miAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAbout.Click
        Dim frm As New AboutBox
        frm.ShowDialog()
    End Sub

    Private Sub miDiffdb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miDiffdb.Click
        Dim strNew As String

        ' The new file is tried on its own connection first, so the current one survives a
        ' failure.
        strNew = FileAccessClass.FileString(FileAccessClass.FileJob.Open, "Select new Access file", "Access file (*.mdb)|*.mdb")
        If strNew = "Cancel" Then Exit Sub
        If strNew = "" Then Exit Sub

        Dim conNew As OleDbConnection = New OleDbConnection("Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='YOUR_DB_PASSWORD';Data Source='" & strNew & "'")


        Try
            conNew.Open()

            ' Copied only after Open succeeds, so a bad file leaves conString alone.
            conString = conNew.ConnectionString

            'Get the ROI values from the data base
            Dim com As New OleDbCommand("Select Setting.LOILong, Setting.averPhred, Setting.LOIShort, Setting.StartDate from Setting", conNew)

            Dim dr As OleDbDataReader
            If conNew.State <> ConnectionState.Open Then conNew.Open()

            dr = com.ExecuteReader
            ' Settings are read the same way as in Load, with the same defaults when Setting is
            ' empty.
            If dr.HasRows Then
                dr.Read()
                ROILong = dr.GetInt32(0)
                ROIShort = dr.GetInt32(2)
                AvPhred = dr.GetInt32(1)
                dr.Close()


                'use the date of the first plate in the database
                com.Parameters.Clear()
                com.CommandText = "Select Plate.Date from Plate order by Plate.date asc"
                StartDate = com.ExecuteScalar()
                Try
                    If StartDate < Now.AddYears(-100) Then StartDate = Now.AddMonths(-2)
                Catch ex As Exception
                    StartDate = Now.AddMonths(-2)
                End Try

            Else
                ROILong = 350
                ROIShort = 150

                AvPhred = 40

                StartDate = Now.Date

            End If

            ' Path and connection change only after every read above has succeeded.
            My.Settings("dbQCConnectionString") = strNew
            con = New OleDbConnection(conString)
            txtAvPhred.Text = AvPhred.ToString
            txtROILong.Text = ROILong.ToString
            txtROIShort.Text = ROIShort.ToString

            ' Rights are reset to the non-admin layout and the user is logged out, so an admin
            ' must log in again.
            gbedit.Enabled = False
            gbPlate.Enabled = True
            gbSetting.Enabled = True
            gBTask.Enabled = False
            gbTrends.Enabled = True

            objP = Nothing
            MsgBox("The database connection was changed." & vbCrLf & _
                   "You need to loggon if you have administrator rights", MsgBoxStyle.Information, "New database")

        Catch ex As Exception
            MsgBox("The database connection could not be made" & vbCrLf & _
                   "You are still conected to the original daabase" & vbCrLf & _
                    ex.Message, MsgBoxStyle.Information, "Error")
        Finally
            Try
                conNew.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        'Upadate the asaly setting values
        Dim iAv, iL, [iS] As Integer
        Try
            ' Implicit conversion throws on empty or non-numeric text, and that aborts the update.
            iAv = txtAvPhred.Text
            iL = txtROILong.Text
            [iS] = txtROIShort.Text
        Catch ex As Exception
            MsgBox("An error occurred reading the new settings, each value must be a whole positive number.", MsgBoxStyle.Information, "Error")
            Exit Sub
        End Try

        Dim com As New OleDbCommand("Select count(*) from plate", con)

        Try
            If con.State <> ConnectionState.Open Then con.Open()


            Dim iC As Integer

            iC = com.ExecuteScalar
            ' Settings can change only while Plate is empty; any stored plate stops the update.
            If iC > 0 Then
                MsgBox("You can not change the analysis values when the database contains data.", MsgBoxStyle.Information, "Error")
                Exit Sub
            End If

            com.Parameters.Clear()
            ' The condition matches every Setting row with a long value of zero or more, so all
            ' such rows get the new values.
            com.CommandText = "Update [Setting] set LoiLong = @LOIL, averPhred = @aPhD, LOIShort = @LOIS where LOILong > -1"
            ' OleDb binds parameters by position, so they are added in the placeholders' order.
            com.Parameters.Add("@LOIL", OleDbType.Integer)
            com.Parameters.Add("@aPhD", OleDbType.Integer)
            com.Parameters.Add("@LOIS", OleDbType.Integer)

            ' Values are assigned by name, so their order here does not affect binding.
            com.Parameters("@LOIL").Value = iL
            com.Parameters("@LOIS").Value = [iS]
            com.Parameters("@aPhD").Value = iAv
            If con.State <> ConnectionState.Open Then con.Open()

            com.ExecuteNonQuery()
            MsgBox("The analysis settings where updated.", MsgBoxStyle.Information, "Updated")
        Catch ex As Exception
            MsgBox("An error occurred, no settings where updated.", MsgBoxStyle.Information, "Error")
        Finally
            con.Close()
        End Try


    End Sub
End Class
