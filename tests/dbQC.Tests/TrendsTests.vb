Imports System.IO
Imports dbQC

Public Class TrendsTests

    <Fact>
    Public Sub EachSelectionShowsItsGraphAndSaveWritesTheTable()
        Dim db As New Db()
        ' Both plate dates lie within the last ten days and are written as the stored date text.
        Dim d1 As Date = Now.Date.AddDays(-10), d2 As Date = Now.Date.AddDays(-3)
        ' The assertions below pair person 3 and 4 with the first and second added people, and
        ' machine 1 with the first machine. P1 is run on machine 1 by person 3, but both its wells
        ' belong to person 4. So the saved table names the wells' person as P1's user, while the
        ' operator-by-machine graph pairs the plate's person with machine 1.
        db.Exec("insert into Machine (MachineName, CapCount, Status) values ('ABI3730', 1, 1);" &
                "insert into Machine (MachineName, CapCount, Status) values ('ABI3100', 1, 1);" &
                "insert into Person (PersonName, PersonPsswd, PersonStatus, Admin, Operator) values ('jane', 'jane1', 1, 0, 1);" &
                "insert into Person (PersonName, PersonPsswd, PersonStatus, Admin, Operator) values ('bob', 'bob1', 1, 0, 1);" &
                "insert into Plate ([Date], MachineID, PersonID, PlateName) values ('" & d1.ToString("yyyy-MM-dd") & " 00:00:00', 1, 3, 'P1');" &
                "insert into Plate ([Date], MachineID, PersonID, PlateName) values ('" & d2.ToString("yyyy-MM-dd") & " 00:00:00', 2, 4, 'P2');" &
                "insert into Well (AverLongPhred, AverShortPhred, PlateID, PersonID, FileName, WellNumber, Capillary) values (300, 200, 1, 4, 'a', 0, 1);" &
                "insert into Well (AverLongPhred, AverShortPhred, PlateID, PersonID, FileName, WellNumber, Capillary) values (400, 300, 1, 4, 'b', 16, 1);" &
                "insert into Well (AverLongPhred, AverShortPhred, PlateID, PersonID, FileName, WellNumber, Capillary) values (500, 500, 2, 3, 'c', 1, 2)")
        Dim w As StartWindow = db.Start()
        Dim saved As String = Path.Combine(Phd.Folder(), "trend.xls")
        ' lists collects the three check-list contents, shown collects each graph's title and
        ' keys, and redrawn records whether picking a key changed the picture.
        Dim lists As New List(Of String), shown As New List(Of String), redrawn As Boolean
        ' The selections run in order without any reset, so each one adds to the checks left by
        ' the ones before: the third graph groups operators by machine, and the last groups by
        ' machine, operator and capillary.
        Dim selections As Action(Of Trends)() = {
            Sub(t) t.tbOptions.SelectedIndex = 0,
            Sub(t) t.tbOptions.SelectedIndex = 1,
            Sub(t) t.chkGroupByMachine.Checked = True,
            Sub(t) t.tbOptions.SelectedIndex = 2,
            Sub(t) t.chkgroupByCap.Checked = True,
            Sub(t)
                ' Capillary is unchecked first so that this graph groups machine by operator
                ' alone, before capillary is checked again for the last graph.
                t.chkgroupByCap.Checked = False
                t.ckbGroupByOper.Checked = True
            End Sub,
            Sub(t) t.chkgroupByCap.Checked = True}
        Using d As New Driver()
            d.On(Of Trends)(Sub(t)
                                ' The lists are read before any selection is made, taking the
                                ' names held in each item's first column.
                                For Each l As CheckedListBox In {t.clbUsers, t.clbGBOperator, t.clbGBMachine}
                                    lists.Add(String.Join(",", l.Items.Cast(Of DataRowView).Select(Function(r) CStr(r(0)))))
                                Next
                                For Each s As Action(Of Trends) In selections
                                    s(t)
                                    ' Each Show opens one Graphs window, which is handled by the
                                    ' next of the handlers registered below.
                                    t.btnShow.PerformClick()
                                Next
                                t.btnQuit.PerformClick()
                            End Sub)
            ' One Graphs handler is registered per selection, in the order the graphs open.
            For i As Integer = 0 To selections.Length - 1
                ' Declared inside the loop, so each handler keeps its own value.
                Dim first As Boolean = i = 0
                d.On(Of Graphs)(Sub(g)
                                    ' The first key entry is skipped, and the rest are the names
                                    ' the graph groups by.
                                    shown.Add(g.Text & ": " & String.Join(", ", g.cboKeys.Items.Cast(Of String).Skip(1)))
                                    If first Then
                                        ' The picture is compared by reference, so any new image
                                        ' set after choosing a key counts as a redraw.
                                        Dim before As Image = g.p1.Image
                                        g.cboKeys.SelectedIndex = 1
                                        redrawn = g.p1.Image IsNot before
                                        ' Saving twice uses both queued paths, in the order they
                                        ' are queued below.
                                        g.btnSave.PerformClick()
                                        g.btnSave.PerformClick()
                                    End If
                                    g.btnBack.PerformClick()
                                End Sub)
                ' The first save goes to a folder that is a file, and its error is shown.
                If first Then d.Choose(Path.Combine(db.Path, "trend.xls")).Choose(saved)
            Next
            w.btnTrends.PerformClick()
            ' Done is checked so that every queued handler and choice was used, and the messages
            ' make a failure readable.
            Assert.True(d.Done, String.Join(vbLf, d.Messages))
            ' The failed save produces the only message.
            Assert.StartsWith("An error occurred", d.Messages.Single)
        End Using
        Assert.Equal({"bob,jane", "bob,jane", "ABI3100,ABI3730"}, lists)
        Assert.Equal({"User trend: bob, jane", "Operator trend: bob, jane", "Operator, Machine trend: bob : ABI3100, jane : ABI3730",
                      "Machine trend: ABI3100, ABI3730", "Machine, Capillary trend: ABI3100 : 2, ABI3730 : 1",
                      "Machine, Operator trend: ABI3100 : bob, ABI3730 : jane",
                      "Machine, Operator, Capillary trend: bob : ABI3100 : 2, jane : ABI3730 : 1"}, shown)
        Assert.True(redrawn)
        ' The saved table is tab-separated with CRLF rows, one per plate with its user and short
        ' run date, and P2's stored 500 and 500 show as 50.
        Assert.Equal("AVGLong" & vbTab & "AVGShort" & vbTab & "Plate name" & vbTab & "User" & vbTab & "Run date" & vbCrLf &
                     "35.4" & vbTab & "25.5" & vbTab & "P1" & vbTab & "bob" & vbTab & d1.ToShortDateString & vbCrLf &
                     "50" & vbTab & "50" & vbTab & "P2" & vbTab & "jane" & vbTab & d2.ToShortDateString & vbCrLf, File.ReadAllText(saved))
        w.Close()
    End Sub

    <Fact>
    Public Sub AFailedReadShowsAnErrorAndNoGraph()
        Dim db As New Db()
        ' A well whose averages are null makes reading the data fail.
        db.Exec("insert into Plate ([Date], MachineID, PersonID, PlateName) values ('" & Now.ToString("yyyy-MM-dd") & " 00:00:00', 1, 2, 'P1');" &
                "insert into Well (AverLongPhred, AverShortPhred, PlateID, PersonID, FileName, WellNumber, Capillary) values (null, null, 1, 2, 'a', 0, 1)")
        Dim w As StartWindow = db.Start()
        Dim charted As Boolean
        Using d As New Driver()
            d.On(Of Trends)(Sub(t)
                                t.btnShow.PerformClick()
                                t.btnQuit.PerformClick()
                            End Sub)
            d.On(Of Graphs)(Sub(g)
                                charted = True
                                g.btnBack.PerformClick()
                            End Sub)
            w.btnTrends.PerformClick()
            Assert.StartsWith("An error occurred", d.Messages.Single)
        End Using
        ' After the failed read no Graphs window opens.
        Assert.False(charted)
        w.Close()
    End Sub

End Class
