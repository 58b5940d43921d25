<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PlateSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PlateSetup))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.cboWorker = New System.Windows.Forms.ComboBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblWorker = New System.Windows.Forms.Label
        Me.cboMachine = New System.Windows.Forms.ComboBox
        Me.lblmachine = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnUD = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnNS = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPlateName = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblDir = New System.Windows.Forms.Label
        Me.btnSelect = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnAnalyse = New System.Windows.Forms.Button
        Me.btnQuit = New System.Windows.Forms.Button
        Me.btnDir = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Controls.Add(Me.cboWorker)
        Me.GroupBox1.Controls.Add(Me.lblDate)
        Me.GroupBox1.Controls.Add(Me.lblWorker)
        Me.GroupBox1.Controls.Add(Me.cboMachine)
        Me.GroupBox1.Controls.Add(Me.lblmachine)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(377, 125)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Plate setup"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(206, 86)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(156, 20)
        Me.dtpDate.TabIndex = 1
        '
        'cboWorker
        '
        Me.cboWorker.FormattingEnabled = True
        Me.cboWorker.Location = New System.Drawing.Point(189, 54)
        Me.cboWorker.Name = "cboWorker"
        Me.cboWorker.Size = New System.Drawing.Size(173, 21)
        Me.cboWorker.TabIndex = 3
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.ForeColor = System.Drawing.Color.Red
        Me.lblDate.Location = New System.Drawing.Point(9, 90)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(79, 13)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Select run date"
        '
        'lblWorker
        '
        Me.lblWorker.AutoSize = True
        Me.lblWorker.Location = New System.Drawing.Point(7, 57)
        Me.lblWorker.Name = "lblWorker"
        Me.lblWorker.Size = New System.Drawing.Size(140, 13)
        Me.lblWorker.TabIndex = 2
        Me.lblWorker.Text = "Select the machine operator"
        '
        'cboMachine
        '
        Me.cboMachine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMachine.FormattingEnabled = True
        Me.cboMachine.Location = New System.Drawing.Point(189, 17)
        Me.cboMachine.Name = "cboMachine"
        Me.cboMachine.Size = New System.Drawing.Size(173, 21)
        Me.cboMachine.TabIndex = 1
        '
        'lblmachine
        '
        Me.lblmachine.AutoSize = True
        Me.lblmachine.Location = New System.Drawing.Point(7, 20)
        Me.lblmachine.Name = "lblmachine"
        Me.lblmachine.Size = New System.Drawing.Size(176, 13)
        Me.lblmachine.TabIndex = 0
        Me.lblmachine.Text = "Select the ABI sequencing machine"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnUD)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.btnNS)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtPlateName)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 143)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(377, 117)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Plate details"
        '
        'btnUD
        '
        Me.btnUD.Location = New System.Drawing.Point(287, 83)
        Me.btnUD.Name = "btnUD"
        Me.btnUD.Size = New System.Drawing.Size(75, 23)
        Me.btnUD.TabIndex = 8
        Me.btnUD.Text = "User defined"
        Me.btnUD.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(22, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(172, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Link each well to a researcher"
        '
        'btnNS
        '
        Me.btnNS.Location = New System.Drawing.Point(287, 55)
        Me.btnNS.Name = "btnNS"
        Me.btnNS.Size = New System.Drawing.Size(75, 23)
        Me.btnNS.TabIndex = 7
        Me.btnNS.Text = "Generic"
        Me.btnNS.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(22, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 18)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Set all as 'Not set'"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Link wells to researchers"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Enter plate name/ID"
        '
        'txtPlateName
        '
        Me.txtPlateName.Location = New System.Drawing.Point(189, 17)
        Me.txtPlateName.MaxLength = 20
        Me.txtPlateName.Name = "txtPlateName"
        Me.txtPlateName.Size = New System.Drawing.Size(173, 20)
        Me.txtPlateName.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblDir)
        Me.GroupBox3.Controls.Add(Me.btnSelect)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 266)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(376, 75)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Phred files (*.phd.1)"
        '
        'lblDir
        '
        Me.lblDir.AutoSize = True
        Me.lblDir.Location = New System.Drawing.Point(9, 52)
        Me.lblDir.Name = "lblDir"
        Me.lblDir.Size = New System.Drawing.Size(10, 13)
        Me.lblDir.TabIndex = 2
        Me.lblDir.Text = " "
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(286, 43)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(75, 23)
        Me.btnSelect.TabIndex = 1
        Me.btnSelect.Text = "Select"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(355, 24)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Select the folder containing the *.phd.1 files to enter the sequnce quality"
        '
        'btnAnalyse
        '
        Me.btnAnalyse.Location = New System.Drawing.Point(299, 347)
        Me.btnAnalyse.Name = "btnAnalyse"
        Me.btnAnalyse.Size = New System.Drawing.Size(75, 23)
        Me.btnAnalyse.TabIndex = 4
        Me.btnAnalyse.Text = "Analyse"
        Me.btnAnalyse.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(218, 347)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(75, 23)
        Me.btnQuit.TabIndex = 5
        Me.btnQuit.Text = "Back"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'btnDir
        '
        Me.btnDir.Location = New System.Drawing.Point(137, 347)
        Me.btnDir.Name = "btnDir"
        Me.btnDir.Size = New System.Drawing.Size(75, 23)
        Me.btnDir.TabIndex = 6
        Me.btnDir.Text = "Directory"
        Me.btnDir.UseVisualStyleBackColor = True
        Me.btnDir.Visible = False
        '
        'PlateSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 380)
        Me.Controls.Add(Me.btnDir)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnAnalyse)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(411, 416)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(411, 416)
        Me.Name = "PlateSetup"
        Me.Text = "Plate set up"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboWorker As System.Windows.Forms.ComboBox
    Friend WithEvents lblWorker As System.Windows.Forms.Label
    Friend WithEvents cboMachine As System.Windows.Forms.ComboBox
    Friend WithEvents lblmachine As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPlateName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAnalyse As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents lblDir As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnNS As System.Windows.Forms.Button
    Friend WithEvents btnUD As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnDir As System.Windows.Forms.Button
End Class
