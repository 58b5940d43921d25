Imports System.IO
Imports dbQC

''' <summary>
''' The scoring and file rules that Plate > Add and View plate rest on.
''' </summary>
Public Class RulesTests

    ''' <summary>
    ''' Gives every test here the same four numeric limits and plate number, with the well name used
    ''' for both name arguments.
    ''' </summary>
    Private Shared Function NewWell(ByVal name As String, ByVal wellID As Integer) As Well
        Return New Well(5, 35, 5, 35, name, name, 1, wellID)
    End Function

    <Fact>
    Public Sub ScoresTakeTheBestWindowOrMinusTheTotalOfAShortRead()
        Dim dir As String = Phd.Folder()
        ' The four values make the expected scores easy to trace: the best two-value window is (30
        ' + 40) / 2 = 35, and the best three-value window is (20 + 30 + 40) / 3 = 30.
        Phd.Write(dir, "A01_x.phd.1", 10, 20, 30, 40)
        Dim w As Well = NewWell("A01", 0)
        Assert.True(w.MyFile(Path.Combine(dir, "A01_x.phd.1")))
        w.Calculate(2, 3, 30)
        Assert.Equal({35.0F, 30.0F}, {w.ROILong_Score, w.ROIShort_Score})
        ' With a cut-off of 31, the long score 35 passes and the short score 30 does not.
        w.Calculate(2, 3, 31)
        Assert.Equal({True, False}, {w.ROILong_Pass, w.ROIShort_Pass})
        ' Windows of 10 and 5 are longer than the four written values, and the scores come out
        ' negative instead of as averages.
        w.Calculate(10, 5, 30)
        Assert.Equal({-10.0F, -20.0F}, {w.ROILong_Score, w.ROIShort_Score})
    End Sub

    <Fact>
    Public Sub AFileGoesToTheWellItsOwnNameGives()
        ' The folder name holds the well name too, yet "a.phd.1" is still refused, so only the
        ' file's own name decides.
        Dim dir As String = Path.Combine(Phd.Folder(), "run_B03_")
        ' These are accepted: the well name at the start before an underscore, between underscores
        ' in any letter case, or last before the extension.
        For Each name As String In {"B03_a.phd.1", "a_b03_b.phd.1", "a_B03.phd.1"}
            Assert.True(NewWell("B03", 17).MyFile(Path.Combine(dir, name)), name)
        Next
        ' These are refused: the name glued to a letter before it, the name absent, or the name
        ' followed by more letters.
        For Each name As String In {"AB03_a.phd.1", "a.phd.1", "a_B03x.phd.1"}
            Assert.False(NewWell("B03", 17).MyFile(Path.Combine(dir, name)), name)
        Next
    End Sub

    <Fact>
    Public Sub CapillaryIsTheWellNumberModuloTheCount()
        Dim w As Well = NewWell("C07", 50)
        ' Well number 50 mod 16 is 2 and the expected capillary is 3, while 50 mod 96 is 50 and
        ' gives 51, so capillaries count from one.
        w.SetCapillaryValue(16)
        Assert.Equal(3, w.CapillaryID)
        w.SetCapillaryValue(96)
        Assert.Equal(51, w.CapillaryID)
    End Sub

    <Fact>
    Public Sub BaseLinesNeedThreeFieldsAndANumber()
        ' The base letter comes back upper-cased, the middle field must parse as a number, and
        ' three fields are needed.
        Dim bp As New BasePair("a 20 x")
        Assert.Equal({"A", "20", "True"}, {bp.Base, bp.Score.ToString, bp.OK.ToString})
        Assert.False(New BasePair("a x 5").OK)
        Assert.False(New BasePair("a 20").OK)
    End Sub

    <Fact>
    Public Sub AStoredWellPassesOnlyAboveTheCutOff()
        Dim t As New DataTable
        For Each c As String In {"personname", "Wellnumber", "Capillary", "AverLongPhred", "AverShortPhred", "Filename"}
            t.Columns.Add(c)
        Next
        ' Stored averages are ten times the shown score: 301 shows as 30.1 and passes the cut-off
        ' 30, while 300 shows as 30 and fails because it is not above it.
        Dim wi As New WellInfo(5, 35, 5, 35, t.Rows.Add("jane", 3, 4, 300, 301, "/r/x.phd.1"), 16, "D01", 30)
        Assert.Equal({False, True}, {wi.ROILong_Pass, wi.ROIShort_Pass})
        ' The file is shown by its name only, without its folder.
        Assert.Equal("User: jane" & vbCrLf & "Capillary: 4" & vbCrLf & "Short read: Passed (30.1)" & vbCrLf & "Long read: Failed  (30)" & vbCrLf & "x.phd.1", wi.MyInfo)
        ' A well built without a data row reports that it has no data file.
        Assert.Equal("No data file", New WellInfo(5, 35, 5, 35, 16, "D02", 30, 11).MyInfo)
    End Sub

End Class
