Imports System.Data
Imports System.Data.OleDb

Public Class WellSetup
    Private con As OleDbConnection  'Database connection
    ''' <summary>
    ''' Indexed (row, column), 8 rows by 12 columns, the same order the click handlers use.
    ''' </summary>
    Private wp(7, 11) As Well       'The wells
    Private objP As Person          'A person
    Private btm As Bitmap
    Private g As Graphics
    Private f As New Font(FontFamily.GenericSansSerif, 10)
    Private pE As Point     'The point on which to zoom in
    Private bDown As Boolean      'Whether the mouse button was previously pressed
    Private KeyPressed As String = "" 'The key that was pressed
    Private currentwell As Point  'The colurrent well that is being clicked

    Public ReadOnly Property WellPeople() As Well(,)
        Get
            Return wp
        End Get
    End Property

    ''' <summary>
    ''' Each well is copied, so clicks change only this dialog's wells; the caller gets them back
    ''' through WellPeople.
    ''' </summary>
    Public Sub New(ByVal Wells(,) As Well, ByVal connect As OleDbConnection)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        'store the wells in the 2d array
        con = connect
        For x As Integer = 0 To 7
            For y As Integer = 0 To 11
                wp(x, y) = New Well(Wells(x, y))
            Next
        Next

        btm = New Bitmap(480, 320, Imaging.PixelFormat.Format32bppArgb)
        g = Graphics.FromImage(btm)

        DrawPlate()
        'Add the people to the combobox
        Dim dba As OleDbDataAdapter
        Dim dsa As DataTable
        Try
            ' Only active people plus the "Not set" entry are offered; the list shows the name and
            ' yields IDPerson as its value.
            dba = New OleDbDataAdapter("select Personname, IDPerson from Person where Person.PersonStatus = 1 or Person.PersonName = 'Not set' order by PersonName", con)
            dsa = New DataTable("Person")
            dba.Fill(dsa)
            If dsa.Rows.Count > 0 Then
                cboPeople.DataSource = dsa
                cboPeople.DisplayMember = "PersonName"    'What is shown
                cboPeople.ValueMember = "IDPerson"        'Underlying number
            Else
                cboPeople.Enabled = False    'Diasble the combobox if no active Personnel
            End If
        Catch ex As Exception
            MsgBox("An error occurred" & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error")
            cboPeople.Enabled = False
        Finally
            ' Runs whether or not the query failed, so the connection is left closed either way.
            Try
                con.Close()
            Catch ex As Exception
                'Do nothing
            End Try
        End Try
        AddHandler p1.MouseMove, AddressOf p1_MouseMove
    End Sub

    Private Sub DrawPlate()
        g.Clear(p1.BackColor)
        For x As Integer = 0 To 7
            For y As Integer = 0 To 11
                wp(x, y).DrawMe(g, f)
            Next
        Next
        p1.Image = btm
    End Sub

    Private Sub p1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles p1.MouseDown
        Dim xx As Integer  'xPosition clicked
        Dim yy As Integer  'yPosition clicked
        Dim x1 As Integer

        ' Cells are 40 pixels square, matching the 480 by 320 bitmap; a click at (85, 130) gives
        ' column 2, row 3.
        xx = e.X \ 40
        yy = e.Y \ 40
        ' With no person to pick, clicks link nobody.
        If Not cboPeople.Enabled Then Exit Sub
        If xx < 12 And yy < 8 Then
            ' IsMe ignores clicks in the gaps around each drawn square.
            If wp(yy, xx).IsMe(e.X, e.Y) Then      'Is it the capillary clicked
                'add the user chosen to all the wells
                If KeyPressed.ToUpper = "C" Then
                    For x1 = yy To 7
                        wp(x1, xx).UserName = cboPeople.Text
                        wp(x1, xx).UserID = CInt(cboPeople.SelectedValue)
                        wp(x1, xx).DrawMe(g, f)
                    Next
                    p1.Image = btm
                    Exit Sub
                ElseIf KeyPressed.ToUpper = "R" Then
                    For x1 = xx To 11
                        wp(yy, x1).UserName = cboPeople.Text
                        wp(yy, x1).UserID = CInt(cboPeople.SelectedValue)
                        wp(yy, x1).DrawMe(g, f)
                    Next
                    p1.Image = btm
                    Exit Sub
                End If
                ' Drawn pressed before the name changes, so the pressed square keeps the old
                ' colour until mouse up redraws it.
                wp(yy, xx).DrawMeDown(g, f)
                wp(yy, xx).UserName = cboPeople.Text
                wp(yy, xx).UserID = CInt(cboPeople.SelectedValue)

                ' Mouse up redraws the well under the press point, not the release point, so the
                ' pressed well is restored even if the mouse moved off it.
                pE.X = e.X           'Store the values for later
                pE.Y = e.Y
                bDown = True
                p1.Image = btm
            End If
        End If
    End Sub

    Private Sub p1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles p1.MouseUp
        p1_Up(pE)
    End Sub

    Private Sub p1_Up(ByVal e As System.Drawing.Point)
        Dim xx As Integer  'xPosition clicked
        Dim yy As Integer  'yPosition clicked

        xx = e.X \ 40
        yy = e.Y \ 40

        If yy < 8 And xx < 12 Then
            If wp(yy, xx).IsMe(e.X, e.Y) Then            'Is it the capillary clicked
                wp(yy, xx).DrawMe(g, f)
                'add person as tooltip to the plate so far???
                tt1.SetToolTip(p1, wp(yy, xx).UserName)
                p1.Image = btm
            End If
        End If
    End Sub

    Private Sub p1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim xx As Integer = e.X \ 40
        Dim yy As Integer = e.Y \ 40

        If yy < 8 And xx < 12 Then
            ' The tooltip names the person linked to the well under the pointer.
            If wp(yy, xx).IsMe(e.X, e.Y) AndAlso tt1.GetToolTip(p1) <> wp(yy, xx).UserName Then
                tt1.SetToolTip(p1, wp(yy, xx).UserName)
            End If
        End If
    End Sub

    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub WellSetup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview lets the form see keys even while the combo box has focus; letter key codes
        ' equal their upper-case characters.
        KeyPressed = Chr(e.KeyValue)
    End Sub

    Private Sub WellSetup_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Releasing any key clears the mode, so C and R apply only while held.
        KeyPressed = ""
    End Sub
End Class
