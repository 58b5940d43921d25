Imports dbQC

Public Class EditTests

    Private Shared Function OpenEditTab(ByVal db As Db) As StartWindow
        Dim w As StartWindow = db.Start()
        Db.Login(w)
        w.tbView.SelectedTab = w.tbEdit
        Return w
    End Function

    ''' <summary>
    ''' Only the text before a message's first carriage return is compared, so later detail lines do
    ''' not affect the tests.
    ''' </summary>
    Private Shared Function FirstLines(ByVal d As Driver) As String()
        Return d.Messages.Select(Function(m) m.Split(ControlChars.Cr)(0)).ToArray
    End Function

    <Fact>
    Public Sub UsersAreAddedAndEditedByTheRules()
        Dim db As New Db()
        Dim w As StartWindow = OpenEditTab(db)
        Using d As New Driver()
            d.On(Of frmPerson)(Sub(f)
                                   f.btnNew.PerformClick()
                                   ' In order: a three-letter name, the name "Not set", a
                                   ' three-letter password, an upper-case copy of admin and a
                                   ' valid new user. The first five expected messages match them
                                   ' one to one, which shows the duplicate check ignores case.
                                   For Each entry As String() In {({"abc", "secret"}), ({"Not set", "secret"}), ({"carol", "abc"}), ({"ADMIN", "secret"}), ({"carol", "carol1"})}
                                       f.txtUsername.Text = entry(0)
                                       f.txtPssWd.Text = entry(1)
                                       f.chkStatus.Checked = True
                                       f.chkOperator.Checked = True
                                       f.btnSubmit.PerformClick()
                                   Next
                                   ' Removing Admin from the only administrator must be refused,
                                   ' which the last query confirms.
                                   f.cboUsers.SelectedIndex = f.cboUsers.FindStringExact("admin")
                                   f.chkAdmin.Checked = False
                                   f.btnSubmit.PerformClick()
                                   ' Selecting carol edits her record: the row check on IDPerson 3
                                   ' shows the edit changed that row rather than adding one. The
                                   ' program reports the edit with the same "added successfully"
                                   ' text.
                                   f.cboUsers.SelectedIndex = f.cboUsers.FindStringExact("carol")
                                   f.txtUsername.Text = "caroline"
                                   f.txtPssWd.Text = "carol2"
                                   f.chkAdmin.Checked = True
                                   f.btnSubmit.PerformClick()
                                   f.btnBack.PerformClick()
                               End Sub)
            w.btnEditPerson.PerformClick()
            ' Done proves the single step ran. An exception inside it would have closed the form
            ' and left its text among the messages instead.
            Assert.True(d.Done)
            Assert.Equal({"Your user name does not appear to be valid", "Your user name does not appear to be valid",
                          "Your password does not appear to be valid", "The database already contains a user with this name",
                          "The new user data was added successfully.", "This is the last Admin in the system.",
                          "The new user data was added successfully."}, FirstLines(d))
        End Using
        ' Values are compared as SQLite returns them: PersonStatus as Int64, and the Admin and
        ' Operator flags as Boolean.
        Assert.Equal(New Object() {"caroline", "carol2", 1L, True, True}, db.Rows("select PersonName, PersonPsswd, PersonStatus, Admin, Operator from Person where IDPerson = 3").Rows(0).ItemArray)
        Assert.Equal(3L, db.Value("select count(*) from Person"))
        Assert.Equal(True, db.Value("select Admin from Person where PersonName = 'admin'"))
        w.Close()
    End Sub

    <Fact>
    Public Sub MachinesAreAddedAndEditedAndPlateSetupListsTheCurrentOnes()
        Dim db As New Db()
        Dim w As StartWindow = OpenEditTab(db)
        Dim listEnabled As Boolean
        Using d As New Driver()
            d.On(Of frmMachine)(Sub(f)
                                    ' Entries in order: a too-short name, a valid name with
                                    ' capillary index 0 (nothing chosen), the same name with a
                                    ' count, a lower-case duplicate and a machine not marked
                                    ' current. Pressing btnNew before each entry makes every entry
                                    ' a new record.
                                    For Each entry As Object() In {({"abc", 3, True}), ({"ABI3730", 0, True}), ({"ABI3730", 3, True}), ({"abi3730", 1, True}), ({"OldBox1", 2, False})}
                                        f.btnNew.PerformClick()
                                        f.txtMachinename.Text = CStr(entry(0))
                                        f.cbocapillaries.SelectedIndex = CInt(entry(1))
                                        f.chkCurrent.Checked = CBool(entry(2))
                                        f.btnSubmit.PerformClick()
                                    Next
                                    ' Read inside the step and asserted after the Driver ends,
                                    ' because a failed assertion here would only close the form
                                    ' and add a message.
                                    listEnabled = f.cboMachines.Enabled
                                    f.cboMachines.SelectedIndex = f.cboMachines.FindStringExact("OldBox1")
                                    ' OldBox1 is renamed and given index 1. The table check shows
                                    ' the stored CapCount equals the chosen index (3 for ABI3730,
                                    ' 1 for OldBox9) and the status stays 0.
                                    f.txtMachinename.Text = "OldBox9"
                                    f.cbocapillaries.SelectedIndex = 1
                                    f.btnSubmit.PerformClick()
                                    f.btnBack.PerformClick()
                                End Sub)
            w.btnMachine.PerformClick()
            Assert.True(d.Done)
            Assert.Equal({"Your machine name does not appear to be valid", "You needed to select the number of capillaries in the machine",
                          "The new data was added successfully.", "The database already contains a machine with this name",
                          "The new data was added successfully.", "The new data was added successfully."}, FirstLines(d))
        End Using
        Assert.True(listEnabled)
        ' group_concat over the ordered rows checks contents and order in one string. With only
        ' two rows, none of the refused entries was stored.
        Assert.Equal("ABI3730 3 1|OldBox9 1 0", db.Value("select group_concat(MachineName || ' ' || CapCount || ' ' || Status, '|') from (select * from Machine order by IDMachine)"))

        Dim machines As New List(Of String)
        w.tbView.SelectedTab = w.tbPlate
        Using d As New Driver()
            d.On(Of PlateSetup)(Sub(f)
                                    For Each r As DataRowView In f.cboMachine.Items
                                        machines.Add(CStr(r("MachineName")))
                                    Next
                                    f.btnQuit.PerformClick()
                                End Sub)
            ' PlateSetup lists only the current machine, so OldBox9, with Status 0, is absent.
            w.btnAnalyse.PerformClick()
        End Using
        Assert.Equal({"ABI3730"}, machines)
        w.Close()
    End Sub

End Class
