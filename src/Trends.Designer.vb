<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Trends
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Trends))
        Me.tbOptions = New System.Windows.Forms.TabControl
        Me.tpUser = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.clbUsers = New System.Windows.Forms.CheckedListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.tpOperator = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkGroupByMachine = New System.Windows.Forms.CheckBox
        Me.clbGBOperator = New System.Windows.Forms.CheckedListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.tpMachine = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkgroupByCap = New System.Windows.Forms.CheckBox
        Me.ckbGroupByOper = New System.Windows.Forms.CheckBox
        Me.clbGBMachine = New System.Windows.Forms.CheckedListBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.btnShow = New System.Windows.Forms.Button
        Me.btnQuit = New System.Windows.Forms.Button
        Me.tbOptions.SuspendLayout()
        Me.tpUser.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tpOperator.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpMachine.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbOptions
        '
        Me.tbOptions.Controls.Add(Me.tpUser)
        Me.tbOptions.Controls.Add(Me.tpOperator)
        Me.tbOptions.Controls.Add(Me.tpMachine)
        Me.tbOptions.Location = New System.Drawing.Point(12, 12)
        Me.tbOptions.Name = "tbOptions"
        Me.tbOptions.SelectedIndex = 0
        Me.tbOptions.Size = New System.Drawing.Size(378, 173)
        Me.tbOptions.TabIndex = 1
        '
        'tpUser
        '
        Me.tpUser.Controls.Add(Me.GroupBox3)
        Me.tpUser.Location = New System.Drawing.Point(4, 22)
        Me.tpUser.Name = "tpUser"
        Me.tpUser.Size = New System.Drawing.Size(370, 147)
        Me.tpUser.TabIndex = 2
        Me.tpUser.Text = "User"
        Me.tpUser.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.clbUsers)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(364, 141)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Options"
        '
        'clbUsers
        '
        Me.clbUsers.CheckOnClick = True
        Me.clbUsers.FormattingEnabled = True
        Me.clbUsers.Location = New System.Drawing.Point(182, 20)
        Me.clbUsers.Name = "clbUsers"
        Me.clbUsers.Size = New System.Drawing.Size(176, 109)
        Me.clbUsers.Sorted = True
        Me.clbUsers.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(170, 113)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Select a user from the list. To compare multiple people select each user or to co" & _
            "mpare all, select none."
        '
        'tpOperator
        '
        Me.tpOperator.Controls.Add(Me.GroupBox1)
        Me.tpOperator.Location = New System.Drawing.Point(4, 22)
        Me.tpOperator.Name = "tpOperator"
        Me.tpOperator.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOperator.Size = New System.Drawing.Size(370, 147)
        Me.tpOperator.TabIndex = 0
        Me.tpOperator.Text = "Operator"
        Me.tpOperator.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkGroupByMachine)
        Me.GroupBox1.Controls.Add(Me.clbGBOperator)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(364, 141)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'chkGroupByMachine
        '
        Me.chkGroupByMachine.AutoSize = True
        Me.chkGroupByMachine.Location = New System.Drawing.Point(6, 112)
        Me.chkGroupByMachine.Name = "chkGroupByMachine"
        Me.chkGroupByMachine.Size = New System.Drawing.Size(112, 17)
        Me.chkGroupByMachine.TabIndex = 5
        Me.chkGroupByMachine.Text = "Group by machine"
        Me.chkGroupByMachine.UseVisualStyleBackColor = True
        '
        'clbGBOperator
        '
        Me.clbGBOperator.CheckOnClick = True
        Me.clbGBOperator.FormattingEnabled = True
        Me.clbGBOperator.Location = New System.Drawing.Point(182, 20)
        Me.clbGBOperator.Name = "clbGBOperator"
        Me.clbGBOperator.Size = New System.Drawing.Size(176, 109)
        Me.clbGBOperator.Sorted = True
        Me.clbGBOperator.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(170, 83)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Select an operator from the list. To compare multiple people select each operator" & _
            " or to compare all, select none."
        '
        'tpMachine
        '
        Me.tpMachine.Controls.Add(Me.GroupBox4)
        Me.tpMachine.Location = New System.Drawing.Point(4, 22)
        Me.tpMachine.Name = "tpMachine"
        Me.tpMachine.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMachine.Size = New System.Drawing.Size(370, 147)
        Me.tpMachine.TabIndex = 1
        Me.tpMachine.Text = "Machine"
        Me.tpMachine.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkgroupByCap)
        Me.GroupBox4.Controls.Add(Me.ckbGroupByOper)
        Me.GroupBox4.Controls.Add(Me.clbGBMachine)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(364, 141)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Options"
        '
        'chkgroupByCap
        '
        Me.chkgroupByCap.AutoSize = True
        Me.chkgroupByCap.Location = New System.Drawing.Point(6, 112)
        Me.chkgroupByCap.Name = "chkgroupByCap"
        Me.chkgroupByCap.Size = New System.Drawing.Size(110, 17)
        Me.chkgroupByCap.TabIndex = 6
        Me.chkgroupByCap.Text = "Group by capillary"
        Me.chkgroupByCap.UseVisualStyleBackColor = True
        '
        'ckbGroupByOper
        '
        Me.ckbGroupByOper.AutoSize = True
        Me.ckbGroupByOper.Location = New System.Drawing.Point(6, 90)
        Me.ckbGroupByOper.Name = "ckbGroupByOper"
        Me.ckbGroupByOper.Size = New System.Drawing.Size(111, 17)
        Me.ckbGroupByOper.TabIndex = 5
        Me.ckbGroupByOper.Text = "Group by operator"
        Me.ckbGroupByOper.UseVisualStyleBackColor = True
        '
        'clbGBMachine
        '
        Me.clbGBMachine.CheckOnClick = True
        Me.clbGBMachine.FormattingEnabled = True
        Me.clbGBMachine.Location = New System.Drawing.Point(182, 20)
        Me.clbGBMachine.Name = "clbGBMachine"
        Me.clbGBMachine.Size = New System.Drawing.Size(176, 109)
        Me.clbGBMachine.Sorted = True
        Me.clbGBMachine.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(170, 71)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Select a machiner from the list. To compare multiple sequencers select each machi" & _
            "ne or to compare all, select none."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.dtpEnd)
        Me.GroupBox2.Controls.Add(Me.dtpStart)
        Me.GroupBox2.Location = New System.Drawing.Point(19, 191)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(364, 77)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Limit results to a period of time"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "To this date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "From this date"
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(182, 45)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(176, 20)
        Me.dtpEnd.TabIndex = 1
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(182, 19)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(176, 20)
        Me.dtpStart.TabIndex = 0
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(302, 274)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(75, 23)
        Me.btnShow.TabIndex = 3
        Me.btnShow.Text = "Show"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(221, 274)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(75, 23)
        Me.btnQuit.TabIndex = 4
        Me.btnQuit.Text = "Back"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'Trends
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 309)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.tbOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Trends"
        Me.Text = "Phred score trends"
        Me.tbOptions.ResumeLayout(False)
        Me.tpUser.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.tpOperator.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpMachine.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbOptions As System.Windows.Forms.TabControl
    Friend WithEvents tpOperator As System.Windows.Forms.TabPage
    Friend WithEvents tpMachine As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents tpUser As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents clbUsers As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkGroupByMachine As System.Windows.Forms.CheckBox
    Friend WithEvents clbGBOperator As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkgroupByCap As System.Windows.Forms.CheckBox
    Friend WithEvents ckbGroupByOper As System.Windows.Forms.CheckBox
    Friend WithEvents clbGBMachine As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
End Class
