Imports System.Data.OleDb

''' <summary>
''' Shows a stored plate's wells, coloured by whether the long or the short read passed the
''' cut-off; a click on a well shows its details.
''' </summary>
Public Class PlateData
    Public Enum Info
        LongPass
        ShortPass
    End Enum

    Private con As OleDbConnection
    ''' <summary>
    ''' Indexed (row, column), 8 rows by 12 columns, as SelectPlate builds them.
    ''' </summary>
    Private wells(7, 11) As WellInfo
    Private btm As New Bitmap(480, 320, Imaging.PixelFormat.Format32bppArgb)
    Private g As Graphics = Graphics.FromImage(btm)
    Private f As New Font(FontFamily.GenericSansSerif, 10)

    Public Sub New(ByVal PlateWells(,) As WellInfo, ByVal Capillaries As Integer, ByVal PlateName As String, ByVal UserName As String, ByVal MachineName As String, ByVal connect As OleDbConnection)
        InitializeComponent()
        wells = PlateWells
        con = connect
        lblPlate.Text = "Plate: " & PlateName
        lblUser.Text = "Operator: " & UserName
        lblMachine.Text = "Machine: " & MachineName
        lblCapillaries.Text = "Capillaries: " & Capillaries.ToString
        DrawPlate()
    End Sub

    Private Sub DrawPlate()
        Dim mode As Info = Info.LongPass
        If rbShort.Checked Then mode = Info.ShortPass
        g.Clear(p1.BackColor)
        For x As Integer = 0 To 7
            For y As Integer = 0 To 11
                wells(x, y).DrawMe(g, f, mode)
            Next
        Next
        p1.Image = btm
        p1.Refresh()
    End Sub

    ' Checking either read unchecks the short one or checks it, so this one event serves both.
    Private Sub rbRead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbShort.CheckedChanged
        DrawPlate()
    End Sub

    Private Sub p1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles p1.MouseDown
        ' Cells are 40 pixels square, as the wells were placed.
        Dim xx As Integer = e.X \ 40
        Dim yy As Integer = e.Y \ 40
        If xx < 12 And yy < 8 Then
            If wells(yy, xx).IsMe(e.X, e.Y) Then
                lblInfo.Text = wells(yy, xx).Well0name & ControlChars.CrLf & wells(yy, xx).MyInfo
            End If
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub
End Class
