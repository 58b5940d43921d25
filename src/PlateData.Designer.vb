<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlateData
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing Then
                g.Dispose()
                btm.Dispose()
                f.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.p1 = New System.Windows.Forms.PictureBox
        Me.lblPlate = New System.Windows.Forms.Label
        Me.lblUser = New System.Windows.Forms.Label
        Me.lblMachine = New System.Windows.Forms.Label
        Me.lblCapillaries = New System.Windows.Forms.Label
        Me.rbLong = New System.Windows.Forms.RadioButton
        Me.rbShort = New System.Windows.Forms.RadioButton
        Me.lblInfo = New System.Windows.Forms.Label
        Me.btnBack = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.p1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.p1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(491, 344)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Plate"
        '
        'p1
        '
        Me.p1.Location = New System.Drawing.Point(6, 19)
        Me.p1.Name = "p1"
        Me.p1.Size = New System.Drawing.Size(480, 320)
        Me.p1.TabStop = False
        '
        'lblPlate
        '
        Me.lblPlate.Location = New System.Drawing.Point(515, 20)
        Me.lblPlate.Name = "lblPlate"
        Me.lblPlate.Size = New System.Drawing.Size(200, 17)
        '
        'lblUser
        '
        Me.lblUser.Location = New System.Drawing.Point(515, 40)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(200, 17)
        '
        'lblMachine
        '
        Me.lblMachine.Location = New System.Drawing.Point(515, 60)
        Me.lblMachine.Name = "lblMachine"
        Me.lblMachine.Size = New System.Drawing.Size(200, 17)
        '
        'lblCapillaries
        '
        Me.lblCapillaries.Location = New System.Drawing.Point(515, 80)
        Me.lblCapillaries.Name = "lblCapillaries"
        Me.lblCapillaries.Size = New System.Drawing.Size(200, 17)
        '
        'rbLong
        '
        Me.rbLong.Checked = True
        Me.rbLong.Location = New System.Drawing.Point(515, 110)
        Me.rbLong.Name = "rbLong"
        Me.rbLong.Size = New System.Drawing.Size(200, 20)
        Me.rbLong.TabIndex = 0
        Me.rbLong.Text = "Long read"
        '
        'rbShort
        '
        Me.rbShort.Location = New System.Drawing.Point(515, 132)
        Me.rbShort.Name = "rbShort"
        Me.rbShort.Size = New System.Drawing.Size(200, 20)
        Me.rbShort.TabIndex = 1
        Me.rbShort.Text = "Short read"
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(515, 165)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(200, 150)
        Me.lblInfo.Text = "Click a well to see its details"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(640, 330)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 23)
        Me.btnBack.TabIndex = 2
        Me.btnBack.Text = "Back"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'PlateData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(727, 368)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.rbShort)
        Me.Controls.Add(Me.rbLong)
        Me.Controls.Add(Me.lblCapillaries)
        Me.Controls.Add(Me.lblMachine)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblPlate)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "PlateData"
        Me.Text = "Plate scores"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.p1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents p1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblPlate As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblMachine As System.Windows.Forms.Label
    Friend WithEvents lblCapillaries As System.Windows.Forms.Label
    Friend WithEvents rbLong As System.Windows.Forms.RadioButton
    Friend WithEvents rbShort As System.Windows.Forms.RadioButton
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button

End Class
