' Shows a window that plots long and short scores from tab-separated text against days since a
' start date, and lets the user trace one key group over that plot. The constructor parses the
' data rows into DataPoints and fills cboKeys with the distinct keys. DrawImage renders the axes
' and every point into a base bitmap kept in stBTM, and DrawSet draws the chosen group's lines on
' a clone of that base. Load draws the base, Resize redraws the base and then the set, and a
' selection redraws only the set, so DrawImage must run before DrawSet because it sets scaleX and
' scaleY.
Option Strict On
Public Class Graphs
    Private result, results() As String, SDate, EDate As DateTime
    Private ThisTask As DataSelection
    Private KeyColumns() As Integer, DateColumn As Integer
    Private TS As TimeSpan
    ''' <summary>
    ''' Base plot without any set drawn on it; DrawSet always clones this, so choosing another set
    ''' starts from a clean plot.
    ''' </summary>
    Private stBTM As Drawing.Bitmap
    Private DataPoints() As Points
    Private isloaded As Boolean
    ''' <summary>
    ''' Pixels per day and per score unit, computed by DrawImage and reused by DrawSet so lines land
    ''' on the dots.
    ''' </summary>
    Private scaleX, scaleY As Single
    Public Sub New(ByVal ds As String, ByVal StartDate As DateTime, ByVal EndDate As DateTime, ByVal Task As DataSelection)
        MyBase.New()
        InitializeComponent()
        result = ds
        results = result.Split(CChar(vbLf))
        SDate = StartDate
        EDate = EndDate
        ThisTask = Task
        TS = EDate.Subtract(SDate)
        ' KeyColumns holds the tab columns joined into the group key, and DateColumn is the date
        ' column that follows them.
        Select Case ThisTask
            Case DataSelection.UserOnly
                ReDim KeyColumns(0)
                KeyColumns(0) = 3
                DateColumn = 4
                Text = "User trend"
            Case DataSelection.OperatorsOnly
                ReDim KeyColumns(0)
                KeyColumns(0) = 3
                DateColumn = 4
                Text = "Operator trend"
            Case DataSelection.OperatorsVMachine
                ReDim KeyColumns(1)
                KeyColumns(0) = 3
                KeyColumns(1) = 4
                DateColumn = 5
                Text = "Operator, Machine trend"
            Case DataSelection.MachineOnly
                ReDim KeyColumns(0)
                KeyColumns(0) = 3
                DateColumn = 4
                Text = "Machine trend"
            Case DataSelection.MachineVCapillary
                ReDim KeyColumns(1)
                KeyColumns(0) = 3
                KeyColumns(1) = 4
                DateColumn = 5
                Text = "Machine, Capillary trend"
            Case DataSelection.MachineVOperator
                ReDim KeyColumns(1)
                KeyColumns(0) = 3
                KeyColumns(1) = 4
                DateColumn = 5
                Text = "Machine, Operator trend"
            Case DataSelection.MachineVOperatorandCapillary
                ReDim KeyColumns(2)
                KeyColumns(0) = 3
                KeyColumns(1) = 4
                KeyColumns(2) = 5
                DateColumn = 6
                Text = "Machine, Operator, Capillary trend"
        End Select
        ' The loop below skips the first element and the last element of the split, so there are
        ' UpperBound-1 rows; with 5 elements, rows 1 to 3 fill DataPoints(0) to DataPoints(2).
        ReDim DataPoints(results.GetUpperBound(0) - 2)
        Dim i As Integer, v As Integer
        Dim l() As String, dates() As String, DT As DateTime, seenKeys As String, Diff As TimeSpan
        v = KeyColumns.GetUpperBound(0)
        For i = 1 To results.GetUpperBound(0) - 1
            l = results(i).Split(CChar(vbTab))
            DataPoints(i - 1).LongScore = CSng(l(0))
            DataPoints(i - 1).ShortScore = CSng(l(1))
            ' The parts are read as day/month/year, so the third part is passed as the year.
            dates = l(DateColumn).Split(CChar("/"))
            DT = New DateTime(CInt(dates(2)), CInt(dates(1)), CInt(dates(0)))
            Diff = DT.Subtract(SDate)
            ' Day holds days since the start date and is used as the horizontal position.
            DataPoints(i - 1).Day = Diff.Days
            ' v is the upper bound of KeyColumns, so 2 means three columns joined with " : ".
            Select Case v
                Case 2
                    DataPoints(i - 1).Key = l(KeyColumns(0)) & " : " & l(KeyColumns(1)) & " : " & l(KeyColumns(2))
                Case 1
                    DataPoints(i - 1).Key = l(KeyColumns(0)) & " : " & l(KeyColumns(1))
                Case Else
                    DataPoints(i - 1).Key = l(KeyColumns(0))
            End Select
        Next
        ' Each key is wrapped in ~ so only whole keys match: searching for "~A~" does not hit
        ' "~AB~".
        seenKeys = ""
        cboKeys.Items.Add("Select a set")
        For i = 0 To DataPoints.GetUpperBound(0)
            If seenKeys.IndexOf("~" & DataPoints(i).Key & "~") = -1 Then
                seenKeys = seenKeys & "~" & DataPoints(i).Key & "~"
                cboKeys.Items.Add(DataPoints(i).Key)
            End If
        Next
        ' This raises SelectedIndexChanged, which is ignored because isloaded is still False.
        cboKeys.SelectedIndex = 0
        isloaded = True
    End Sub
    Private Sub DrawImage()
        Dim stBTM As Drawing.Bitmap
        Dim stGraph As Drawing.Graphics
        Dim stFont As Drawing.Font
        Dim stFMT As Drawing.StringFormat
        stBTM = New Drawing.Bitmap(p1.Width, p1.Height, Drawing.Imaging.PixelFormat.Format32bppArgb)
        stGraph = Drawing.Graphics.FromImage(stBTM)
        stFont = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 10)
        stFMT = New Drawing.StringFormat
        stFMT.FormatFlags = Drawing.StringFormatFlags.DirectionVertical
        stGraph.Clear(Drawing.Color.White)
        Dim i As Integer, x1Axis, x2Axis As Integer
        Dim maxAvailablex1 As Integer, maxAvailableY As Integer
        maxAvailableY = p1.Height
        maxAvailablex1 = p1.Width
        ' One column per day including both ends, within 50 px of margin; a 650 px wide box over
        ' 60 days gives 600 / 61, about 9.84 px per day.
        scaleX = CSng((maxAvailablex1 - 50) / (TS.Days + 1))
        ' Scores 0 to 70 fill the height minus 110 px; at 500 px high that is 390 / 70, about 5.57
        ' px per unit, with the baseline 90 px above the bottom.
        scaleY = CSng((maxAvailableY - 110) / 70)
        stGraph.DrawLine(Drawing.Pens.Black, 40, 10, 40, maxAvailableY - 90)
        For i = 0 To 70 Step 10
            stGraph.DrawString(i.ToString, stFont, Drawing.Brushes.Black, 10, maxAvailableY - 100 - i * scaleY)
            stGraph.DrawLine(Drawing.Pens.Black, 40, maxAvailableY - 90 - i * scaleY, maxAvailablex1 - 10, maxAvailableY - 90 - i * scaleY)
        Next
        ' Picks the smallest label step that leaves more than 30 px between labels; at 9.84 px per
        ' day, 7 days gives about 69 px, so labels fall weekly and ticks daily.
        If 7 * scaleX > 30 Then
            x1Axis = 7
            x2Axis = 1
        ElseIf 14 * scaleX > 30 Then
            x1Axis = 14
            x2Axis = 1
        ElseIf 30 * scaleX > 30 Then
            x1Axis = 30
            x2Axis = 7
        ElseIf 90 * scaleX > 30 Then
            x1Axis = 90
            x2Axis = 30
        Else
            x1Axis = 365
            x2Axis = 30
        End If
        ' Dates are drawn vertically below the axis, shifted 10 px left of their tick.
        For i = 0 To TS.Days Step x1Axis
            stGraph.DrawString(SDate.AddDays(i).ToShortDateString, stFont, Drawing.Brushes.Black, 30 + i * scaleX, maxAvailableY - 85, stFMT)
        Next
        For i = 0 To TS.Days Step x2Axis
            stGraph.DrawLine(Drawing.Pens.Black, 40 + i * scaleX, maxAvailableY - 90, 40 + i * scaleX, maxAvailableY - 85)
        Next
        For i = 0 To DataPoints.GetUpperBound(0)
            ' Shifting by 2 centres the 5 px dot on the point; blue marks the long score and red
            ' the short score.
            stGraph.FillEllipse(Drawing.Brushes.Blue, 40 - 2 + scaleX * DataPoints(i).Day, maxAvailableY - 90 - 2 - DataPoints(i).LongScore * scaleY, 5, 5)
            stGraph.FillEllipse(Drawing.Brushes.Red, 40 - 2 + scaleX * DataPoints(i).Day, maxAvailableY - 90 - 2 - DataPoints(i).ShortScore * scaleY, 5, 5)
        Next
        stGraph.Dispose()
        stFont.Dispose()
        stFMT.Dispose()
        ' The plot replaced, and any set drawn on a copy of it, are freed once the new one shows.
        Dim oldImage As Drawing.Image = p1.Image, oldBTM As Drawing.Bitmap = Me.stBTM
        ' The local stBTM shadows the field, so Me is needed to store the new base.
        Me.stBTM = stBTM
        p1.Image = stBTM
        If oldImage IsNot Nothing AndAlso oldImage IsNot oldBTM Then oldImage.Dispose()
        If oldBTM IsNot Nothing Then oldBTM.Dispose()
    End Sub
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim stW As IO.StreamWriter, Path As String
        Path = FileAccessClass.FileString(FileAccessClass.FileJob.SaveAs, "Select file name", "Data file name (*.xls)|*.xls")
        If Path <> "" Then
            ' Only the returned text "Cancel" stops the save; an empty path skips it as well.
            If Path = "Cancel" Then Exit Sub
            Try
                stW = New IO.StreamWriter(Path, False)
                ' The raw parsed text is written unchanged, overwriting any existing file.
                stW.Write(result)
            Catch ex As Exception
                MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
            Finally
                ' stW is still Nothing if the constructor threw, so Close is wrapped to ignore
                ' that.
                Try : stW.Close() : Catch ex As Exception : End Try
            End Try
        End If
    End Sub
    Private Sub Graphs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        DrawImage()
    End Sub
    Private Sub Graphs_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize can fire inside InitializeComponent before result is set; VB compares Nothing as
        ' equal to "", so this check covers that case.
        If result = "" Then Exit Sub
        ' A minimized form would size p1 to zero, and a Bitmap cannot be created with zero width.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        DrawImage()
        DrawSet()
    End Sub
    Private Sub cboKeys_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKeys.SelectedIndexChanged
        If Not isloaded Then Exit Sub
        ' Selections made before Load has drawn the base plot have nothing to clone.
        If stBTM Is Nothing Then Exit Sub
        DrawSet()
    End Sub
    Private Sub DrawSet()
        Dim CurKey As String, i, p, y As Integer
        CurKey = cboKeys.Text
        y = p1.Height
        ' The first pass only counts matching rows so both point arrays can be sized exactly.
        For i = 0 To DataPoints.GetUpperBound(0)
            If CurKey = DataPoints(i).Key Then
                p += 1
            End If
        Next
        Dim Pa As Drawing.Point()
        Dim Pb As Drawing.Point()
        ReDim Pa(p - 1)
        ReDim Pb(p - 1)
        p = 0
        For i = 0 To DataPoints.GetUpperBound(0)
            If CurKey = DataPoints(i).Key Then
                ' Points keep input row order, so lines join rows as they appear in the data, not
                ' sorted by day.
                Pa(p).X = CInt(40 + scaleX * DataPoints(i).Day)
                Pb(p).X = CInt(40 + scaleX * DataPoints(i).Day)
                ' Uses the same mapping as the dots; Math.Abs plots a negative score as its
                ' positive value. At 500 px high, a score of 35 gives 500 - 90 - 195 = 215.
                Pa(p).Y = CInt(y - 90 - Math.Abs(DataPoints(i).LongScore * scaleY))
                Pb(p).Y = CInt(y - 90 - Math.Abs(DataPoints(i).ShortScore * scaleY))
                p += 1
            End If
        Next
        Dim nImg As Bitmap, nGr As Drawing.Graphics
        ' Drawing on a clone keeps stBTM free of set lines.
        nImg = CType(stBTM.Clone, Bitmap)
        nGr = Drawing.Graphics.FromImage(nImg)
        Dim Bp As New Drawing.Pen(Drawing.Color.PowderBlue, 3)
        Dim Fp As New Drawing.Pen(Drawing.Color.Pink, 3)
        ' DrawLines needs at least two points, so a single match is shown as a black dot, and no
        ' match, including "Select a set", draws nothing.
        If p > 1 Then
            nGr.DrawLines(Bp, Pa)
            nGr.DrawLines(Fp, Pb)
        ElseIf p = 1 Then
            nGr.FillEllipse(Drawing.Brushes.Black, Pa(0).X - 1, Pa(0).Y - 1, 6, 6)
            nGr.FillEllipse(Drawing.Brushes.Black, Pb(0).X - 1, Pb(0).Y - 1, 6, 6)
        End If
        nGr.Dispose()
        Bp.Dispose()
        Fp.Dispose()
        ' An earlier set's copy is freed; the base plot is kept for the next set.
        Dim oldImage As Drawing.Image = p1.Image
        p1.Image = nImg
        If oldImage IsNot stBTM Then oldImage.Dispose()
    End Sub
End Class
