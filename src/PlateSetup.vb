' Collects a plate run's machine, operator, plate name, run date, result folder and per-well
' operator links, and turns them into a Job. The shared 8×12 well grid and the OleDb connection
' come from the caller. Each database use opens the connection and closes it in a Finally. Analyse
' checks that the plate/machine pair is new and hands the Job back through ThisJob and
' DialogResult OK. A hidden bulk route walks a folder tree, rebuilds the grid for each folder
' holding *phd.1 files, and writes the plate and well rows itself.
Imports System.IO
Imports System.Data.OleDb

Public Class PlateSetup
    Dim con As OleDbConnection
    Dim objP As Person
    Dim dir As String = ""
    ''' <summary>
    ''' Whether a machine and an operator are chosen and the wells are linked; buttons() enables
    ''' Analyse only when all three are set.
    ''' </summary>
    Dim MachineChosen, OperatorChosen, WellsLinked As Boolean
    ''' <summary>
    ''' Rows 0–7 (letters A–H) by columns 0–11, as used by every loop in this form. The grid is the
    ''' caller's array, so element changes made here are visible to the caller.
    ''' </summary>
    Dim wellsPeople(7, 11) As Well
    ''' <summary>
    ''' Set by btnAnalyse_Click or AddPlate; stays Nothing if the form is cancelled or Analyse
    ''' fails.
    ''' </summary>
    Dim jJob As Job

    Public ReadOnly Property ThisJob() As Job
        Get
            Return jJob
        End Get
    End Property

    Public ReadOnly Property Wells() As Well(,)
        Get
            Return wellsPeople
        End Get
    End Property

    Public Sub New(ByVal User As Person, ByVal wp(,) As Well, ByVal Connect As OleDbConnection)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        con = Connect
        objP = User
        wellsPeople = wp
        ' The default date is tomorrow, so buttons() keeps Analyse disabled and the date label red
        ' until the user picks today or an earlier day.
        dtpDate.Value = Now.AddDays(1)
        Try
            ' Add any initialization after the InitializeComponent() call.
            If con.State <> ConnectionState.Open Then con.Open()
            Dim sqlA As New OleDbDataAdapter("select MachineName, IDMachine from machine where Status = true order by MachineName", con)
            Dim dt As New DataTable("Machine")
            sqlA.Fill(dt)
            ' With no active machines, the list is disabled and MachineChosen is left False, so
            ' Analyse cannot be enabled. With exactly one machine, the flag is not set here.
            If dt.Rows.Count > 0 Then
                Me.cboMachine.DataSource = dt
                Me.cboMachine.DisplayMember = "MachineName"
                Me.cboMachine.ValueMember = "IDMachine"
                If dt.Rows.Count > 1 Then MachineChosen = True
            Else
                Me.cboMachine.Enabled = False
            End If

            ' Only active operators are listed, and the placeholder person named 'Not Set' is
            ' excluded.
            sqlA = New OleDbDataAdapter("select Personname, IDPerson from Person where PersonStatus = 1 and PersonName <> 'Not Set' and operator = true order by PersonName", con)
            dt = New DataTable("Person")
            sqlA.Fill(dt)
            If dt.Rows.Count > 0 Then
                Me.cboWorker.DataSource = dt
                Me.cboWorker.DisplayMember = "PersonName"
                Me.cboWorker.ValueMember = "IDPerson"
                If dt.Rows.Count > 1 Then OperatorChosen = True
            Else
                Me.cboWorker.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
        Finally
            ' The close is wrapped so that a failure while closing cannot hide the first error or
            ' stop the form from opening.
            Try
                If con.State <> ConnectionState.Closed Then con.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub PlateSetup_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Alt+Shift+Home reveals btnDir, which starts the recursive bulk import in ThisFolder.
        If e.KeyCode = Keys.Home AndAlso e.Alt AndAlso e.Shift Then
            Me.btnDir.Visible = True
            MsgBox("The program will now import mass data", MsgBoxStyle.Information, "Bulk import feature")
        End If
    End Sub

    Private Sub PlateSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call buttons()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim tempdir As String = FileAccessClass.FileString(FileAccessClass.FileJob.Directory, "Select folder of *.phd.1 files", Me.dir)
        ' FileString reports a cancelled dialog as "Cancel". An empty string also leaves the
        ' current folder unchanged.
        If tempdir <> "Cancel" Then
            If tempdir = "" Then Return
            Me.dir = tempdir
            ' Shows only the last folder name, e.g. "C:\runs\P01" displays "P01".
            lblDir.Text = Me.dir.Substring(tempdir.LastIndexOf(Path.DirectorySeparatorChar) + 1)
            Call buttons()
            Dim files() As String = Directory.GetFiles(Me.dir, "*phd.1")
            ' Offers files to wells in row-major order. Each well that has no file yet takes the
            ' first remaining file its MyFile accepts. That file is then blanked so that no later
            ' well can claim it. Wells that already have a file keep it.
            For r As Integer = 0 To 7
                For c As Integer = 0 To 11
                    For i As Integer = 0 To files.GetUpperBound(0)
                        If files(i) <> "" Then
                            If Not Me.wellsPeople(r, c).HasFile Then
                                If Me.wellsPeople(r, c).MyFile(files(i)) Then
                                    files(i) = ""
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Analyse is enabled only when the run date is not after today, a machine and an operator are
    ''' chosen, the wells are linked, a folder is chosen and the plate name is not blank.
    ''' </summary>
    Private Sub buttons()
        ' Compares calendar dates only, so any time today passes. btnAnalyse_Click later compares
        ' the full time against Now.
        If Me.dtpDate.Value.Date > Now.Date Then
            Me.btnAnalyse.Enabled = False
            lblDate.ForeColor = Color.Red
        Else
            lblDate.ForeColor = Color.Black
            If Not MachineChosen Or Not OperatorChosen Then
                Me.btnAnalyse.Enabled = False
            ElseIf Not WellsLinked Then
                Me.btnAnalyse.Enabled = False
            ElseIf Me.dir.Trim = "" Then
                Me.btnAnalyse.Enabled = False
            ElseIf Me.txtPlateName.Text.Trim = "" Then
                Me.btnAnalyse.Enabled = False
            Else
                Me.btnAnalyse.Enabled = True
            End If
        End If
    End Sub

    Private Sub cboMachine_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMachine.SelectedIndexChanged
        MachineChosen = True
        Call buttons()
    End Sub

    Private Sub cboWorker_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWorker.SelectedIndexChanged
        OperatorChosen = True
        Call buttons()
    End Sub

    Private Sub txtPlateName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlateName.TextChanged
        Call buttons()
    End Sub
    Private Sub btnAnalyse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnalyse.Click
        ' OleDb binds these parameters by position, so they must be added in the order the
        ' placeholders appear.
        Dim com As New OleDbCommand("Select count(*) from Plate where machineID =@MID and Platename = @PN", con)
        com.Parameters.AddWithValue("@MID", Me.cboMachine.SelectedValue)
        com.Parameters.AddWithValue("@PN", Me.txtPlateName.Text.Trim)
        Try
            Dim capillaries As Integer
            If con.State <> ConnectionState.Open Then con.Open()
            Dim i As Integer = com.ExecuteScalar
            ' A plate name may be reused only on a different machine.
            If i > 0 Then
                MsgBox("This plate/machine combination is already in the data base", MsgBoxStyle.Information, "Duplicate entry")
                Exit Sub
            End If
            If Me.dtpDate.Value > Now Then
                MsgBox("The run date must not be in the future", MsgBoxStyle.Information, "Date error")
                Exit Sub
            End If
            ' The command is reused with both parameters still attached. The new query has one
            ' placeholder, which takes the first parameter added, @MID.
            com.CommandText = "Select Machine.CapCount from Machine where Machine.IDMachine = @MID"
            capillaries = com.ExecuteScalar
            ' Maps the machine's CapCount code to a capillary count: code 2 gives 48, code 3 gives
            ' 96, and code 1 or any other value gives 16.
            Select Case capillaries
                Case 1
                    capillaries = 16
                Case 2
                    capillaries = 48
                Case 3
                    capillaries = 96
                Case Else
                    capillaries = 16
            End Select
            ' Successive Job arguments are the operator id, machine id, trimmed plate name, the
            ' date including its time, the shared well grid and the capillary count.
            jJob = New Job(Me.cboWorker.SelectedValue, Me.cboMachine.SelectedValue, Me.txtPlateName.Text.Trim, Me.dtpDate.Value, Me.wellsPeople, capillaries)
            ' The caller is expected to read ThisJob and Wells after an OK result.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
        Finally
            Try
                con.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnNS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNS.Click
        For r As Integer = 0 To 7
            For c As Integer = 0 To 11
                ' Sets the same label on all 96 wells and counts them as linked without opening
                ' WellSetup.
                Me.wellsPeople(r, c).UserName = "Not set"
            Next
        Next
        WellsLinked = True
        Call buttons()
    End Sub

    Private Sub btnUD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUD.Click
        ' WellSetup receives the current grid and the open connection, and returns its grid
        ' through WellPeople.
        Dim w As New WellSetup(Me.wellsPeople, con)
        w.ShowDialog()
        If w.DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' The grid and WellsLinked change only when WellSetup returns OK. Cancel keeps the previous
        ' links.
        Me.wellsPeople = w.WellPeople
        WellsLinked = True
        Call buttons()
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        Call buttons()
    End Sub

    Private Sub btnDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDir.Click
        ' This local dir is separate from the dir field, so bulk import does not change the folder
        ' used by Analyse.
        Dim dir As String = FileAccessClass.FileString(FileAccessClass.FileJob.Directory, "Select folder", "")
        If dir = "Cancel" OrElse dir = "" Then Return
        ThisFolder(dir)
    End Sub

    Private Sub ThisFolder(ByVal dir As String)
        ' Each folder is handled on its own: its files fill a fresh grid, and it is saved as its
        ' own plate. Subfolders are then visited recursively whether or not this folder had any
        ' files.
        Dim files() As String = Directory.GetFiles(dir, "*phd.1")
        If files.Length > 0 Then
            ' Replaces every well, so files linked by an earlier folder or by btnSelect are
            ' discarded. All wells start with the operator currently selected in cboWorker.
            Call NewWells()
            ' The first file's last-write time becomes the plate's run date.
            Dim f As New FileInfo(files(0))
            Dim c, r, i As Integer
            For r = 0 To 7
                For c = 0 To 11
                    For i = 0 To files.GetUpperBound(0)
                        If files(i) <> "" Then
                            If Not Me.wellsPeople(r, c).HasFile Then
                                If Me.wellsPeople(r, c).MyFile(files(i)) Then
                                    files(i) = ""
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                Next
            Next
            ' The substring keeps the leading directory separator, e.g. "C:\runs\P01" gives "\P01".
            ' AddPlate strips the separator.
            Call AddPlate(dir.Substring(dir.LastIndexOf(Path.DirectorySeparatorChar)), f.LastWriteTime)

        End If
        Dim dirs() As String = Directory.GetDirectories(dir)
        Dim item As String
        For Each item In dirs
            ThisFolder(item)
        Next
    End Sub

    Private Sub NewWells()
        Dim rect As New Rectangle(5, 5, 30, 30)
        ' The combo value must convert to Integer, so an operator has to be selected before bulk
        ' import runs.
        Dim person As Integer = Me.cboWorker.SelectedValue
        Dim n As Integer
        For r As Integer = 0 To 7
            For c As Integer = 0 To 11
                ' n numbers wells down each column: for row B (r=1) and column 3 (c=2), n = 2*8+1
                ' = 17.
                n = c * 8 + r
                ' For columns 1–9 the second label is zero-padded, e.g. "B3" and "B03". From
                ' column 10 on both labels read alike, e.g. "B10".
                If c < 9 Then
                    Me.wellsPeople(r, c) = New Well(rect.X, rect.Right, rect.Top, rect.Bottom, Chr(65 + r) & (1 + c).ToString, Chr(65 + r) & "0" & (1 + c).ToString, person, n)
                Else
                    Me.wellsPeople(r, c) = New Well(rect.X, rect.Right, rect.Top, rect.Bottom, Chr(65 + r) & (1 + c).ToString, Chr(65 + r) & (1 + c).ToString, person, n)
                End If
                ' The cells are 30 pixels wide on a 40-pixel pitch: the well at r=2, c=3 spans X
                ' 125–155 and Y 85–115.
                rect.X += 40
            Next
            rect.X = 5
            rect.Y += 40
        Next
    End Sub

    Private Sub AddPlate(ByVal pName As String, ByVal pDate As Date)
        Dim com As New OleDbCommand("Select count(*) from Plate where machineID =@MID and Platename = @PN", con)
        com.Parameters.AddWithValue("@MID", Me.cboMachine.SelectedValue)
        ' Strips every directory separator, e.g. "\P01" becomes "P01", so the duplicate check
        ' matches the stored name.
        com.Parameters.AddWithValue("@PN", pName.Replace(Path.DirectorySeparatorChar, ""))
        Try
            Dim capillaries As Integer
            If con.State <> ConnectionState.Open Then con.Open()
            Dim i As Integer = com.ExecuteScalar
            ' A duplicate or future-dated folder only shows a message and is skipped; the
            ' recursion in ThisFolder continues with the next folder.
            If i > 0 Then
                MsgBox("This plate/machine combination is already in the data base", MsgBoxStyle.Information, "Duplicate entry")
                Exit Sub
            End If
            If pDate > Now Then
                MsgBox("The run date must not be in the future", MsgBoxStyle.Information, "Date error")
                Exit Sub
            End If
            com.CommandText = "Select Machine.CapCount from Machine where Machine.IDMachine = @MID"
            capillaries = com.ExecuteScalar
            Select Case capillaries
                Case 1
                    capillaries = 16
                Case 2
                    capillaries = 48
                Case 3
                    capillaries = 96
                Case Else
                    capillaries = 16
            End Select
            ' Unlike btnAnalyse_Click, this path does not close the form; it writes the plate and
            ' its wells at once.
            jJob = New Job(Me.cboWorker.SelectedValue, Me.cboMachine.SelectedValue, pName.Replace(Path.DirectorySeparatorChar, ""), pDate, Me.wellsPeople, capillaries)
            Call addwells()
        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
        Finally
            Try
                con.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Writes the current jJob and well grid to the database in three stages: score calculation,
    ''' the Plate row, then one Well row per well that has a file. Any exception escaping these
    ''' stages is caught by the outer Try and ignored.
    ''' </summary>
    Private Sub addwells()
        Dim r, c, n As Integer
        Dim avScore, avShortScore As Single
        Dim co As Integer
        Try
            Try
                For r = 0 To 7
                    For c = 0 To 11
                        ' Every well gets the job's capillary count, including wells without a
                        ' file.
                        Me.wellsPeople(r, c).SetCapillaryValue(Me.jJob.Capillary)
                        If Me.wellsPeople(r, c).HasFile Then
                            ' Only wells with a file are scored. Each one adds the absolute value
                            ' of its short and long scores to the running totals, and co counts
                            ' them.
                            Me.wellsPeople(r, c).Calculate(300, 150, 40)
                            co += 1
                            avShortScore += Math.Abs(Me.wellsPeople(r, c).ROIShort_Score)
                            avScore += Math.Abs(Me.wellsPeople(r, c).ROILong_Score)
                        End If
                    Next
                Next
                ' The plate averages cover only scored wells. With scores 20 and −30 over two
                ' wells, the average is (20+30)/2 = 25.
                avShortScore = avShortScore / co
                avScore = avScore / co
            Catch ex As Exception
                MsgBox("An error occurred calculating the values." & vbCrLf & _
                    "No data was added to the database.", MsgBoxStyle.Information, "Error")
                Exit Sub
            End Try

            ' The Plate row is inserted first so that its generated IDPlate can be read back for
            ' the well rows.
            Dim com As New OleDbCommand("Insert into Plate ([Date], AverageLongScore, AverageShortScore, MachineID, PersonID, PlateName) values (@Date, @ALS, @ASS, @MID, @PID, @PN)", con)
            com.Parameters.AddWithValue("@Date", Me.jJob.RunDate.Date)
            com.Parameters.AddWithValue("@ALS", avScore)
            com.Parameters.AddWithValue("@ASS", avShortScore)
            com.Parameters.AddWithValue("@MID", Me.jJob.MachineID)
            com.Parameters.AddWithValue("@PID", Me.jJob.PersonID)
            com.Parameters.AddWithValue("@PN", Me.jJob.PlateName)
            Try
                If con.State <> ConnectionState.Open Then con.Open()
                com.ExecuteNonQuery()
                ' Finds the new plate's id by name and machine, the same pair btnAnalyse_Click and
                ' AddPlate check for uniqueness. The parameters are added in placeholder order,
                ' @PN then @MID.
                com = New OleDbCommand("Select Plate.IDPlate from Plate where Plate.Platename = @PN and Plate.MachineID = @MID", con)
                com.Parameters.Clear()
                com.Parameters.Add("@PN", OleDbType.VarChar)
                com.Parameters("@PN").Value = Me.jJob.PlateName
                com.Parameters.Add("@MID", OleDbType.Integer)
                com.Parameters("@MID").Value = Me.jJob.MachineID
                n = com.ExecuteScalar
            Catch ex As Exception
                MsgBox("An error occurred adding the plate defination to the database." & vbCrLf & _
                    "No data was added to the database.", MsgBoxStyle.Information, "Error")
                Exit Sub
            Finally
                Try
                    con.Close()
                Catch
                End Try
            End Try

            Try
                com.Parameters.Clear()
                ' The parameters below are added in the order of the placeholders, because OleDb
                ' binds them by position.
                com.CommandText = "Insert into Well (AverLongPhred, AverShortPhred, PlateID, PersonID, FileName, WellNumber, Capillary) values (@ALP, @ASP, @PlaID, @PerID, @FN, @WN, @CID)"
                com.Parameters.Add("@ALP", OleDbType.Integer)
                com.Parameters.Add("@ASP", OleDbType.Integer)
                com.Parameters.Add("@PlaID", OleDbType.Integer)
                com.Parameters.Add("@PerID", OleDbType.Integer)
                com.Parameters.Add("@FN", OleDbType.WChar)
                com.Parameters.Add("@WN", OleDbType.Integer)
                com.Parameters.Add("@CID", OleDbType.Integer)

                com.Parameters("@PlaID").Value = n
                com.Parameters("@PerID").Value = Me.jJob.PersonID
                ' This value is only a starting value; each well overwrites @FN with its own file
                ' name before its insert.
                com.Parameters("@FN").Value = Me.jJob.PlateName

                If con.State <> ConnectionState.Open Then con.Open()
                For r = 0 To 7
                    For c = 0 To 11
                        If Me.wellsPeople(r, c).HasFile Then
                            ' Scores are stored as tenths in integer columns: 23.46 becomes
                            ' CInt(234.6) = 235.
                            com.Parameters("@ALP").Value = CInt(Me.wellsPeople(r, c).ROILong_Score * 10)
                            com.Parameters("@ASP").Value = CInt(Me.wellsPeople(r, c).ROIShort_Score * 10)
                            ' Each row records the well's own operator id, which may differ from
                            ' the job's operator.
                            com.Parameters("@PerID").Value = Me.wellsPeople(r, c).UserID
                            com.Parameters("@FN").Value = Me.wellsPeople(r, c).FileName
                            com.Parameters("@WN").Value = Me.wellsPeople(r, c).WellID
                            com.Parameters("@CID").Value = Me.wellsPeople(r, c).CapillaryID
                            com.ExecuteNonQuery()
                        End If
                    Next
                Next
            Catch ex As Exception
                ' When a well insert fails, the plate row is deleted by its id first. The well
                ' delete then reuses the same @ID parameter, which is still attached.
                Try
                    If con.State <> ConnectionState.Open Then con.Open()
                    com.Parameters.Clear()
                    com.CommandText = "Delete from Plate where Plate.IDPlate = @ID"
                    com.Parameters.AddWithValue("@ID", n)
                    com.ExecuteNonQuery()
                Catch
                End Try
                Try
                    If con.State <> ConnectionState.Open Then con.Open()
                    com.CommandText = "Delete from Well where Well.PlateID = @ID"
                    com.ExecuteNonQuery()
                Catch
                End Try
                ' Shown after both cleanup attempts, whatever their outcome.
                MsgBox("An error occurred adding the well data values." & vbCrLf & _
                "No data was added to the database.", MsgBoxStyle.Information, "Error")
            Finally
                Try
                    con.Close()
                Catch
                End Try
            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class
