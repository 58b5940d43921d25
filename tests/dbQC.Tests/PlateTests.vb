Imports System.IO
Imports System.Reflection
Imports dbQC

Public Class PlateTests

    Private Shared Function PlateDb() As Db
        ' Machine 1 is current and machine 2 is not. jane, a non-admin, is the IDPerson 3 that the
        ' plates inserted below refer to.
        Dim db As New Db()
        db.Exec("insert into Machine (MachineName, CapCount, Status) values ('ABI3730', 1, 1);" &
                "insert into Machine (MachineName, CapCount, Status) values ('OldOne', 2, 0);" &
                "insert into Person (PersonName, PersonPsswd, PersonStatus, Admin, Operator) values ('jane', 'jane1', 1, 0, 1)")
        Return db
    End Function

    ''' <summary>Raises a control's protected On... event method, as a mouse or key would.</summary>
    Friend Shared Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        ' On... methods are protected, so reflection calls them. Although the method is taken from
        ' Control, the call still dispatches to any override in the control's own type.
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Friend Shared Sub Click(ByVal c As Control, ByVal x As Integer, ByVal y As Integer)
        ' A press then a release at one point. MouseDown handlers, such as PlateData's, see the
        ' press.
        Raise(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        Raise(c, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    Private Shared Function OpenPlateTab(ByVal db As Db) As StartWindow
        Dim w As StartWindow = db.Start()
        Db.Login(w)
        w.tbView.SelectedTab = w.tbPlate
        Return w
    End Function

    <Fact>
    Public Sub AddStoresThePlateAndItsWellsOnceAMachine()
        Dim db As Db = PlateDb()
        Dim dir As String = Phd.Folder()
        ' A well code is found in the middle of a name too: x_B01_y counts as B01.
        Phd.Write(dir, "A01_a.phd.1", Phd.Same(400, 50))
        Phd.Write(dir, "x_B01_y.phd.1", Phd.Same(100, 30))
        Dim w As StartWindow = OpenPlateTab(db)
        Dim machines As New List(Of String), futureRefused As Boolean, folder As String = ""
        Using d As New Driver()
            d.On(Of PlateSetup)(Sub(f)
                                    For Each r As DataRowView In f.cboMachine.Items
                                        machines.Add(CStr(r("MachineName")))
                                    Next
                                    f.txtPlateName.Text = "Plate1"
                                    f.btnSelect.PerformClick()
                                    ' lblDir shows only the folder's own name, as the assertion
                                    ' against GetFileName shows.
                                    folder = f.lblDir.Text
                                    f.btnNS.PerformClick()
                                    ' Before the date is set to today, the analyse button must be
                                    ' disabled and the date label red. The flag is asserted after
                                    ' the Driver ends.
                                    futureRefused = Not f.btnAnalyse.Enabled AndAlso f.lblDate.ForeColor = Color.Red
                                    f.dtpDate.Value = Now.Date
                                    f.btnAnalyse.PerformClick()
                                End Sub).Choose(dir)
            w.btnAnalyse.PerformClick()
            ' The messages serve as the failure text, so an exception thrown inside a step is
            ' shown.
            Assert.True(d.Done, String.Join(vbLf, d.Messages))
        End Using
        Assert.Equal({"ABI3730"}, machines)
        Assert.True(futureRefused)
        Assert.Equal(Path.GetFileName(dir), folder)
        Dim plate As DataRow = db.Rows("select * from Plate").Rows.Cast(Of DataRow).Single
        ' The stored date has no time part, so it equals Now.Date.
        Assert.Equal({"Plate1", "1", "2", Now.Date.ToString}, {plate("PlateName"), plate("MachineID").ToString, plate("PersonID").ToString, plate("Date").ToString})
        Dim wells As DataTable = db.Rows("select AverLongPhred, AverShortPhred, PersonID, FileName, WellNumber, Capillary, PlateID from Well order by WellNumber")
        Assert.Equal(2, wells.Rows.Count)
        ' Wells store the full path and PersonID 1. A01 gets well 0 and B01 well 1, so numbering
        ' runs down each column first, as the bulk test's B02 → 9 confirms.
        Assert.Equal(New Object() {500L, 500L, 1L, Path.Combine(dir, "A01_a.phd.1"), 0L, 1L, plate("IDPlate")}, wells.Rows(0).ItemArray)
        Assert.Equal(New Object() {-86L, -200L, 1L, Path.Combine(dir, "x_B01_y.phd.1"), 1L, 2L, plate("IDPlate")}, wells.Rows(1).ItemArray)

        Using d As New Driver()
            d.On(Of PlateSetup)(Sub(f)
                                    ' The same name in lower case on the same machine is refused
                                    ' as a duplicate, so plate names compare without case.
                                    f.txtPlateName.Text = "plate1"
                                    f.btnSelect.PerformClick()
                                    f.btnNS.PerformClick()
                                    f.dtpDate.Value = Now.Date
                                    f.btnAnalyse.PerformClick()
                                End Sub).Choose(dir).On(Of PlateSetup)(Sub(f) f.btnQuit.PerformClick())
            w.btnAnalyse.PerformClick()
            Assert.Equal("This plate/machine combination is already in the data base", d.Messages.Single)
        End Using
        ' Still one plate: nothing was stored for the refused one.
        Assert.Equal(1L, db.Value("select count(*) from Plate"))
        w.Close()
    End Sub

    <Fact>
    Public Sub LinksMadeInWellSetupReachTheStoredWells()
        Dim db As Db = PlateDb()
        Dim dir As String = Phd.Folder()
        ' One file per well code, all with the same scores, since only the person each well is
        ' linked to is checked.
        For Each name As String In {"A01", "A02", "D02", "H02", "C02", "H11", "H12", "H10"}
            Phd.Write(dir, name & "_x.phd.1", Phd.Same(200, 45))
        Next
        Dim w As StartWindow = OpenPlateTab(db)
        Dim tips As New List(Of String)
        Using d As New Driver()
            d.On(Of PlateSetup)(Sub(f)
                                    f.txtPlateName.Text = "Linked"
                                    f.dtpDate.Value = Now.Date
                                    f.btnSelect.PerformClick()
                                    f.btnUD.PerformClick()
                                    f.btnAnalyse.PerformClick()
                                End Sub).Choose(dir)
            d.On(Of WellSetup)(Sub(f)
                                   ' jane is chosen before the clicks, so the links they make are
                                   ' to jane.
                                   f.cboPeople.SelectedIndex = f.cboPeople.FindStringExact("jane")
                                   ' Taking cells as 40 pixels square: (20, 20) is A01, (60, 140)
                                   ' is D02 and (420, 300) is H11. By the expected links, a click
                                   ' with C held links that well and those below it in its column
                                   ' (D02 to H02, not A02 or C02). A click with R held links that
                                   ' well and those to its right in its row (H11 and H12, not
                                   ' H10).
                                   Click(f.p1, 20, 20)
                                   Raise(f, "OnKeyDown", New KeyEventArgs(Keys.C))
                                   Click(f.p1, 60, 140)
                                   Raise(f, "OnKeyUp", New KeyEventArgs(Keys.C))
                                   Raise(f, "OnKeyDown", New KeyEventArgs(Keys.R))
                                   Click(f.p1, 420, 300)
                                   Raise(f, "OnKeyUp", New KeyEventArgs(Keys.R))
                                   For Each p As Point In {New Point(20, 20), New Point(60, 20)}
                                       ' The tooltip follows the mouse: over A01 it names jane,
                                       ' and over A02 the default "Not set".
                                       Raise(f.p1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, p.X, p.Y, 0))
                                       tips.Add(f.tt1.GetToolTip(f.p1))
                                   Next
                                   f.btnDone.PerformClick()
                               End Sub)
            w.btnAnalyse.PerformClick()
            Assert.True(d.Done)
        End Using
        Assert.Equal({"jane", "Not set"}, tips)
        Dim people = db.Rows("select Well.FileName, Person.PersonName from Well inner join Person on Well.PersonID = Person.IDPerson").Rows.Cast(Of DataRow).
            ToDictionary(Function(r) Path.GetFileName(CStr(r(0))).Substring(0, 3), Function(r) CStr(r(1)))
        ' All eight wells were stored, each linked either to jane or to "Not set".
        Assert.Equal(8, people.Count)
        For Each name As String In {"A01", "D02", "H02", "H11", "H12"}
            Assert.Equal("jane", people(name))
        Next
        For Each name As String In {"A02", "C02", "H10"}
            Assert.Equal("Not set", people(name))
        Next
        w.Close()
    End Sub

    <Fact>
    Public Sub BulkImportStoresOnePlateForEachFolder()
        Dim db As Db = PlateDb()
        Dim root As String = Phd.Folder()
        Phd.Write(Path.Combine(root, "run1"), "A01_x.phd.1", Phd.Same(400, 50))
        Phd.Write(Path.Combine(root, "run1"), "x_B02_y.phd.1", Phd.Same(400, 50))
        Phd.Write(Path.Combine(root, "run1"), "x_C03.phd.1", Phd.Same(400, 50))
        Phd.Write(Path.Combine(root, "run1"), "xD04x.phd.1", Phd.Same(400, 50))
        Phd.Write(Path.Combine(root, "run2"), "E05_x.phd.1", Phd.Same(400, 50))
        Dim w As StartWindow = OpenPlateTab(db)
        Using d As New Driver()
            d.On(Of PlateSetup)(Sub(f)
                                    ' A KeyUp of Home with Alt and Shift is raised on the form
                                    ' before btnDir is clicked twice. The first folder dialog is
                                    ' cancelled and the second given root, in the order of the two
                                    ' Choose steps.
                                    Raise(f, "OnKeyUp", New KeyEventArgs(Keys.Home Or Keys.Alt Or Keys.Shift))
                                    f.btnDir.PerformClick()
                                    f.btnDir.PerformClick()
                                    f.btnQuit.PerformClick()
                                End Sub).Choose("Cancel").Choose(root)
            w.btnAnalyse.PerformClick()
            Assert.True(d.Done)
        End Using
        ' One plate per subfolder, named after it.
        Assert.Equal({"run1", "run2"}, db.Rows("select PlateName from Plate order by PlateName").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        Dim wells = db.Rows("select Plate.PlateName, Well.WellNumber, Well.FileName from Well inner join Plate on Well.PlateID = Plate.IDPlate order by Well.WellNumber").Rows.Cast(Of DataRow).
            Select(Function(r) r(0) & " " & r(1) & " " & Path.GetFileName(CStr(r(2))))
        ' xD04x.phd.1 gives no well, while codes at the start or after an underscore do. Numbers
        ' follow (column − 1) × 8 + row, counting A as 0, so C03 is 2 × 8 + 2 = 18 and E05 is 4 ×
        ' 8 + 4 = 36.
        Assert.Equal({"run1 0 A01_x.phd.1", "run1 9 x_B02_y.phd.1", "run1 18 x_C03.phd.1", "run2 36 E05_x.phd.1"}, wells)
        w.Close()
    End Sub

    <Fact>
    Public Sub ViewShowsEachWellByTheChosenRead()
        Dim db As Db = PlateDb()
        ' Plate P1 is by jane on machine 1. A01 scores high on the long read and low on the short,
        ' and B01 the other way round.
        db.Exec("insert into Plate ([Date], AverageLongScore, AverageShortScore, MachineID, PersonID, PlateName) values ('" & Now.ToString("yyyy-MM-dd") & " 00:00:00', 30, 30, 1, 3, 'P1');" &
                "insert into Well (AverLongPhred, AverShortPhred, PlateID, PersonID, FileName, WellNumber, Capillary) values (500, 100, 1, 3, '/runs/P1/A01_x.phd.1', 0, 1);" &
                "insert into Well (AverLongPhred, AverShortPhred, PlateID, PersonID, FileName, WellNumber, Capillary) values (-86, 450, 1, 3, '/runs/P1/B01_x.phd.1', 1, 2)")
        Dim w As StartWindow = db.Start()
        w.tbView.SelectedTab = w.tbViewPlate
        Dim longRead, shortRead As New List(Of Integer), info As String = "", title As String = ""
        ' Samples one pixel in column 1 of each row: row 0 is A01, row 1 is B01 and row 2 is C01,
        ' which has no well.
        Dim corner = Function(f As PlateData, row As Integer) CType(f.p1.Image, Bitmap).GetPixel(33, 8 + 40 * row).ToArgb
        Using d As New Driver()
            d.On(Of SelectPlate)(Sub(f) f.btnView.PerformClick())
            d.On(Of PlateData)(Sub(f)
                                   title = f.lblPlate.Text & ", " & f.lblUser.Text & ", " & f.lblMachine.Text & ", " & f.lblCapillaries.Text
                                   longRead.AddRange({corner(f, 0), corner(f, 1), corner(f, 2)})
                                   ' Checking rbShort raises CheckedChanged, which redraws the
                                   ' plate by the short read before the pixels are sampled again.
                                   f.rbShort.Checked = True
                                   shortRead.AddRange({corner(f, 0), corner(f, 1), corner(f, 2)})
                                   ' (20, 60) falls in column 0, row 1, so the details shown are
                                   ' B01's.
                                   Click(f.p1, 20, 60)
                                   info = f.lblInfo.Text
                                   f.btnBack.PerformClick()
                               End Sub)
            d.On(Of SelectPlate)(Sub(f) f.btnBack.PerformClick())
            w.btnViewInfo.PerformClick()
            Assert.True(d.Done)
        End Using
        ' By the lists below, PowderBlue marks a read that passed, Pink one that failed and
        ' WhiteSmoke a cell with no well.
        Dim blue As Integer = Color.PowderBlue.ToArgb, pink As Integer = Color.Pink.ToArgb, grey As Integer = Color.WhiteSmoke.ToArgb
        Assert.Equal("Plate: P1, Operator: jane, Machine: ABI3730, Capillaries: 16", title)
        Assert.Equal({blue, pink, grey}, longRead)
        Assert.Equal({pink, blue, grey}, shortRead)
        Assert.Equal("B01" & vbCrLf & "User: jane" & vbCrLf & "Capillary: 2" & vbCrLf & "Short read: Passed (45)" & vbCrLf &
                     "Long read: Failed  (8.6 sequence to short)" & vbCrLf & "B01_x.phd.1", info)
        w.Close()
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheChosenPlateAndItsWells()
        Dim db As Db = PlateDb()
        For Each name As String In {"Alpha", "Beta"}
            ' last_insert_rowid() ties each well to the plate inserted just before it in the same
            ' batch.
            db.Exec("insert into Plate ([Date], AverageLongScore, AverageShortScore, MachineID, PersonID, PlateName) values ('" & Now.ToString("yyyy-MM-dd") & " 00:00:00', 30, 20, 1, 3, '" & name & "');" &
                    "insert into Well (AverLongPhred, AverShortPhred, PlateID, PersonID, FileName, WellNumber, Capillary) values (300, 200, last_insert_rowid(), 3, 'f', 0, 1)")
        Next
        Dim w As StartWindow = OpenPlateTab(db)
        Dim listed As New List(Of String), details As String = ""
        Using d As New Driver()
            d.On(Of DeletePlate)(Sub(f)
                                     ' The partial name "Bet" narrows the list to Beta, whose
                                     ' details are then shown.
                                     f.txtName.Text = "Bet"
                                     f.btnLimit.PerformClick()
                                     For Each r As DataRowView In f.cboPlates.Items
                                         listed.Add(CStr(r("PlateName")))
                                     Next
                                     details = f.lblInfo.Text
                                     ' The plate whose name is typed over the selected one (Alpha) is deleted.
                                     f.txtName.Text = ""
                                     f.btnLimit.PerformClick()
                                     ' textbox_ctrl is the combo box's private edit box. Writing
                                     ' to it changes the shown text as typing would.
                                     CType(GetType(ComboBox).GetField("textbox_ctrl", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.cboPlates), TextBox).Text = "Beta"
                                     f.btnDelete.PerformClick()
                                     f.btnQuit.PerformClick()
                                 End Sub).Answer(DialogResult.Yes)
            w.btnDel.PerformClick()
            Assert.True(d.Done)
        End Using
        Assert.Equal({"Beta"}, listed)
        Assert.StartsWith("Plate details: Ran on: 'ABI3730', by: 'jane' on " & Now.ToShortDateString, details)
        Assert.Equal("Alpha", db.Value("select group_concat(PlateName) from Plate"))
        ' One well left: Beta's well was deleted with its plate.
        Assert.Equal(1L, db.Value("select count(*) from Well"))
        w.Close()
    End Sub

End Class
