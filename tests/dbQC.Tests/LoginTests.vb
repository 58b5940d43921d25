Imports dbQC

Public Class LoginTests

    <Fact>
    Public Sub AdministratorGetsEveryGroup()
        Dim w As StartWindow = New Db().Start()
        Db.Login(w)
        Assert.True(w.gBTask.Enabled AndAlso w.gbedit.Enabled AndAlso w.gbSetting.Enabled)
        w.Close()
    End Sub

    <Fact>
    Public Sub OtherUsersOnlyViewPlatesAndTrends()
        Dim db As New Db()
        ' jane is a current operator without Admin, inserted before the window opens so the login
        ' can find her.
        db.Exec("insert into Person (PersonName, PersonPsswd, PersonStatus, Admin, Operator) values ('jane', 'jane1', 1, 0, 1)")
        Dim w As StartWindow = db.Start()
        Db.Login(w, "jane", "jane1")
        Assert.True(w.gbPlate.Enabled AndAlso w.gbTrends.Enabled)
        Assert.False(w.gBTask.Enabled OrElse w.gbedit.Enabled OrElse w.gbSetting.Enabled)
        w.Close()
    End Sub

    <Fact>
    Public Sub WrongPasswordLogsNobodyOn()
        Dim w As StartWindow = New Db().Start()
        Dim stillOpen As Boolean
        Using d As New Driver()
            ' The wrong password's message is closed by the Driver's default OK. The second step
            ' then finds the same login form still shown.
            d.On(Of LoginForm1)(Sub(f)
                                    f.txtUsername.Text = "admin"
                                    f.txtPassword.Text = "wrong"
                                    f.OK.PerformClick()
                                End Sub)
            d.On(Of LoginForm1)(Sub(f)
                                    stillOpen = f.Visible
                                    f.Cancel.PerformClick()
                                End Sub)
            w.miLogin.PerformClick()
            ' Single also proves that no other message box appeared.
            Assert.Equal("The user name or password is not correct.", d.Messages.Single)
        End Using
        Assert.True(stillOpen)
        Assert.False(w.gBTask.Enabled)
        w.Close()
    End Sub

End Class
