Imports dbQC

Public Class StartTests

    <Fact>
    Public Sub StartShowsTheStoredSettings()
        ' A new database holds long 350, short 150 and average 40, and the start window shows
        ' these values in its text boxes.
        Dim w As StartWindow = New Db().Start()
        Assert.Equal("350", w.txtROILong.Text)
        Assert.Equal("150", w.txtROIShort.Text)
        Assert.Equal("40", w.txtAvPhred.Text)
        w.Close()
    End Sub

    <Fact>
    Public Sub FirstStartAsksForTheDatabaseAndCancelCloses()
        Dim db As New Db()
        ' An empty connection string makes the window ask for a database when it is shown, and the
        ' path queued on the Driver is the answer it gets.
        Global.dbQC.My.MySettings.Default("dbQCConnectionString") = ""
        Dim w As New StartWindow
        Using d As New Driver()
            d.Choose(db.Path)
            w.Show()
        End Using
        ' The chosen path is kept as the connection string, and that database's settings are
        ' loaded.
        Assert.Equal(db.Path, Global.dbQC.My.MySettings.Default("dbQCConnectionString"))
        Assert.Equal("350", w.txtROILong.Text)
        w.btnQuit.PerformClick()
        ' Quit disposes the window rather than only hiding it.
        Assert.True(w.IsDisposed)

        Global.dbQC.My.MySettings.Default("dbQCConnectionString") = ""
        w = New StartWindow
        Using d As New Driver()
            ' Answering the prompt with a cancel leaves no connection, so a message is shown and
            ' the window disposes itself.
            d.Choose("Cancel")
            w.Show()
            Assert.Contains("Could not connect to the data base", d.Messages)
        End Using
        Assert.True(w.IsDisposed)
    End Sub

    <Fact>
    Public Sub SettingsOutOfRangeDisableUpdateAndLettersAreRefused()
        Dim w As StartWindow = New Db().Start()
        ' Each tuple holds a text box, its label, a value outside the allowed range and one inside
        ' it: 99 is refused for the long read but 1000 is kept, 801 is too high for the short read
        ' but 50 is fine, and 19 is too low for the average but 100 is fine.
        Dim cases = {Tuple.Create(w.txtROILong, w.lblROILong, "99", "1000"),
                     Tuple.Create(w.txtROIShort, w.lblROIShort, "801", "50"),
                     Tuple.Create(w.txtAvPhred, w.lblAvPhred, "19", "100")}
        For Each c In cases
            c.Item1.Text = c.Item3
            ' An out-of-range value turns the label red and turns Update off until the value is
            ' valid again.
            Assert.Equal(Color.Red, c.Item2.ForeColor)
            Assert.False(w.btnUpdate.Enabled)
            c.Item1.Text = c.Item4
            Assert.Equal(Color.Black, c.Item2.ForeColor)
            Assert.True(w.btnUpdate.Enabled)
            ' Text that contains a letter is not taken, and the last valid value stays in the box.
            c.Item1.Text = "4x"
            Assert.Equal(c.Item4, c.Item1.Text)
        Next
        ' A letter is refused; a digit typed after a key that types nothing (End) is not.
        Dim letter As New KeyPressEventArgs("a"c), digit As New KeyPressEventArgs("1"c)
        ' KeyDown is raised before each KeyPress, as when typing, because whether a press is
        ' refused depends on the key that went down before it.
        PlateTests.Raise(w.txtROILong, "OnKeyDown", New KeyEventArgs(Keys.A))
        PlateTests.Raise(w.txtROILong, "OnKeyPress", letter)
        PlateTests.Raise(w.txtROILong, "OnKeyDown", New KeyEventArgs(Keys.End))
        PlateTests.Raise(w.txtROILong, "OnKeyDown", New KeyEventArgs(Keys.D1))
        PlateTests.Raise(w.txtROILong, "OnKeyPress", digit)
        Assert.True(letter.Handled)
        Assert.False(digit.Handled)
        w.Close()
    End Sub

    <Fact>
    Public Sub UpdateStoresTheSettingsUnlessPlatesExist()
        Dim db As New Db()
        Dim w As StartWindow = db.Start()
        Db.Login(w)
        ' Update is clicked from the Settings tab, so that tab is chosen first.
        w.tbView.SelectedTab = w.Settings
        w.txtROILong.Text = "360"
        w.txtROIShort.Text = "160"
        w.txtAvPhred.Text = "45"
        Using d As New Driver()
            w.btnUpdate.PerformClick()
            ' The message text is matched exactly, spelling included.
            Assert.Equal("The analysis settings where updated.", d.Messages.Single)
        End Using
        ' The Setting columns are joined in the order long, average, short, so "360 45 160"
        ' matches the three boxes.
        Assert.Equal("360 45 160", db.Value("select LOILong || ' ' || averPhred || ' ' || LOIShort from Setting"))
        w.Close()
        ' A fresh start window reads the stored values back.
        w = db.Start()
        Assert.Equal({"360", "160", "45"}, {w.txtROILong.Text, w.txtROIShort.Text, w.txtAvPhred.Text})

        ' One plate row is enough for the database to count as holding data, after which Update is
        ' refused and the stored long value stays 360.
        db.Exec("insert into Plate ([Date], PlateName) values ('2026-01-01 00:00:00', 'P1')")
        w.tbView.SelectedTab = w.Settings
        w.txtROILong.Text = "500"
        Using d As New Driver()
            w.btnUpdate.PerformClick()
            Assert.Equal("You can not change the analysis values when the database contains data.", d.Messages.Single)
        End Using
        ' The column value comes back as a Long, so the expected value is written as one.
        Assert.Equal(360L, db.Value("select LOILong from Setting"))
        w.Close()
    End Sub

    <Fact>
    Public Sub ChangeDatabaseLoadsItsSettingsAndLogsOut()
        Dim second As New Db()
        ' Gives the second database settings unlike the defaults, so that loading them can be
        ' seen.
        second.Exec("update Setting set LOILong = 400, averPhred = 30, LOIShort = 200")
        Dim w As StartWindow = New Db().Start()
        Db.Login(w)
        Using d As New Driver()
            d.Choose(second.Path)
            w.miDiffdb.PerformClick()
        End Using
        Assert.Equal({"400", "200", "30"}, {w.txtROILong.Text, w.txtROIShort.Text, w.txtAvPhred.Text})
        Assert.Equal(second.Path, Global.dbQC.My.MySettings.Default("dbQCConnectionString"))
        ' Changing database logs the user out, and both the edit and task groups turn off.
        Assert.False(w.gbedit.Enabled)
        Assert.False(w.gBTask.Enabled)

        ' A file without the Setting table is refused, and the program keeps the database it has.
        Dim broken As New Db()
        ' Without its Setting table the file is refused, and the program keeps the connection
        ' string of the database already in use.
        broken.Exec("drop table Setting")
        Using d As New Driver()
            d.Choose(broken.Path)
            w.miDiffdb.PerformClick()
            Assert.StartsWith("The database connection could not be made", d.Messages.Single)
        End Using
        Assert.Equal(second.Path, Global.dbQC.My.MySettings.Default("dbQCConnectionString"))
        w.Close()
    End Sub

    <Fact>
    Public Sub AboutShowsTitleAndVersion()
        Dim w As StartWindow = New Db().Start()
        Dim title As String = "", version As String = ""
        Using d As New Driver()
            ' The handler reads both labels while the About box is open and closes it with OK, so
            ' the click on About can return.
            d.On(Of AboutBox)(Sub(f)
                                  title = f.lblTitle.Text
                                  version = f.lblVersion.Text
                                  f.OKButton.PerformClick()
                              End Sub)
            w.miAbout.PerformClick()
        End Using
        Assert.Equal("ABI QC Database", title)
        Assert.Equal("Version 1.0.0.0", version)
        w.Close()
    End Sub

End Class
