<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartWindow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StartWindow))
        Me.gBTask = New System.Windows.Forms.GroupBox()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnAnalyse = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnEditPerson = New System.Windows.Forms.Button()
        Me.btnMachine = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbedit = New System.Windows.Forms.GroupBox()
        Me.tbView = New System.Windows.Forms.TabControl()
        Me.tbTrends = New System.Windows.Forms.TabPage()
        Me.gbTrends = New System.Windows.Forms.GroupBox()
        Me.btnTrends = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbViewPlate = New System.Windows.Forms.TabPage()
        Me.gbPlate = New System.Windows.Forms.GroupBox()
        Me.btnViewInfo = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbPlate = New System.Windows.Forms.TabPage()
        Me.tbEdit = New System.Windows.Forms.TabPage()
        Me.Settings = New System.Windows.Forms.TabPage()
        Me.gbSetting = New System.Windows.Forms.GroupBox()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.txtROILong = New System.Windows.Forms.TextBox()
        Me.txtROIShort = New System.Windows.Forms.TextBox()
        Me.txtAvPhred = New System.Windows.Forms.TextBox()
        Me.lblAvPhred = New System.Windows.Forms.Label()
        Me.lblROIShort = New System.Windows.Forms.Label()
        Me.lblROILong = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.miUsers = New System.Windows.Forms.ToolStripMenuItem()
        Me.miLogin = New System.Windows.Forms.ToolStripMenuItem()
        Me.miDiffdb = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MsjimcleedsacukToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.miAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.gBTask.SuspendLayout()
        Me.gbedit.SuspendLayout()
        Me.tbView.SuspendLayout()
        Me.tbTrends.SuspendLayout()
        Me.gbTrends.SuspendLayout()
        Me.tbViewPlate.SuspendLayout()
        Me.gbPlate.SuspendLayout()
        Me.tbPlate.SuspendLayout()
        Me.tbEdit.SuspendLayout()
        Me.Settings.SuspendLayout()
        Me.gbSetting.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gBTask
        '
        Me.gBTask.Controls.Add(Me.btnDel)
        Me.gBTask.Controls.Add(Me.Label4)
        Me.gBTask.Controls.Add(Me.btnAnalyse)
        Me.gBTask.Controls.Add(Me.Label1)
        Me.gBTask.Enabled = False
        Me.gBTask.Location = New System.Drawing.Point(6, 6)
        Me.gBTask.Name = "gBTask"
        Me.gBTask.Size = New System.Drawing.Size(324, 114)
        Me.gBTask.TabIndex = 0
        Me.gBTask.TabStop = False
        Me.gBTask.Text = "Plate tasks"
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(240, 80)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(75, 23)
        Me.btnDel.TabIndex = 7
        Me.btnDel.Text = "Delete"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Delete a plate"
        '
        'btnAnalyse
        '
        Me.btnAnalyse.Location = New System.Drawing.Point(240, 20)
        Me.btnAnalyse.Name = "btnAnalyse"
        Me.btnAnalyse.Size = New System.Drawing.Size(75, 23)
        Me.btnAnalyse.TabIndex = 1
        Me.btnAnalyse.Text = "Add"
        Me.btnAnalyse.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Analyse a plate"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Add/edit a person"
        '
        'btnEditPerson
        '
        Me.btnEditPerson.Location = New System.Drawing.Point(240, 20)
        Me.btnEditPerson.Name = "btnEditPerson"
        Me.btnEditPerson.Size = New System.Drawing.Size(75, 23)
        Me.btnEditPerson.TabIndex = 3
        Me.btnEditPerson.Text = "User"
        Me.btnEditPerson.UseVisualStyleBackColor = True
        '
        'btnMachine
        '
        Me.btnMachine.Location = New System.Drawing.Point(240, 80)
        Me.btnMachine.Name = "btnMachine"
        Me.btnMachine.Size = New System.Drawing.Size(75, 23)
        Me.btnMachine.TabIndex = 5
        Me.btnMachine.Text = "Machine"
        Me.btnMachine.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Add/edit a machine"
        '
        'gbedit
        '
        Me.gbedit.Controls.Add(Me.Label2)
        Me.gbedit.Controls.Add(Me.btnEditPerson)
        Me.gbedit.Controls.Add(Me.Label3)
        Me.gbedit.Controls.Add(Me.btnMachine)
        Me.gbedit.Enabled = False
        Me.gbedit.Location = New System.Drawing.Point(6, 6)
        Me.gbedit.Name = "gbedit"
        Me.gbedit.Size = New System.Drawing.Size(324, 114)
        Me.gbedit.TabIndex = 6
        Me.gbedit.TabStop = False
        Me.gbedit.Text = "Database tasks"
        '
        'tbView
        '
        Me.tbView.Controls.Add(Me.tbTrends)
        Me.tbView.Controls.Add(Me.tbViewPlate)
        Me.tbView.Controls.Add(Me.tbPlate)
        Me.tbView.Controls.Add(Me.tbEdit)
        Me.tbView.Controls.Add(Me.Settings)
        Me.tbView.Location = New System.Drawing.Point(10, 29)
        Me.tbView.Name = "tbView"
        Me.tbView.SelectedIndex = 0
        Me.tbView.Size = New System.Drawing.Size(341, 155)
        Me.tbView.TabIndex = 7
        '
        'tbTrends
        '
        Me.tbTrends.Controls.Add(Me.gbTrends)
        Me.tbTrends.Location = New System.Drawing.Point(4, 22)
        Me.tbTrends.Name = "tbTrends"
        Me.tbTrends.Size = New System.Drawing.Size(333, 129)
        Me.tbTrends.TabIndex = 3
        Me.tbTrends.Text = "View trends"
        Me.tbTrends.UseVisualStyleBackColor = True
        '
        'gbTrends
        '
        Me.gbTrends.Controls.Add(Me.btnTrends)
        Me.gbTrends.Controls.Add(Me.Label6)
        Me.gbTrends.Location = New System.Drawing.Point(6, 6)
        Me.gbTrends.Name = "gbTrends"
        Me.gbTrends.Size = New System.Drawing.Size(324, 114)
        Me.gbTrends.TabIndex = 0
        Me.gbTrends.TabStop = False
        Me.gbTrends.Text = "Analyse trends"
        '
        'btnTrends
        '
        Me.btnTrends.Location = New System.Drawing.Point(240, 20)
        Me.btnTrends.Name = "btnTrends"
        Me.btnTrends.Size = New System.Drawing.Size(75, 23)
        Me.btnTrends.TabIndex = 6
        Me.btnTrends.Text = "Trends"
        Me.btnTrends.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(228, 29)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "To view the Phred score trends press 'Trends'"
        '
        'tbViewPlate
        '
        Me.tbViewPlate.Controls.Add(Me.gbPlate)
        Me.tbViewPlate.Location = New System.Drawing.Point(4, 22)
        Me.tbViewPlate.Name = "tbViewPlate"
        Me.tbViewPlate.Size = New System.Drawing.Size(333, 129)
        Me.tbViewPlate.TabIndex = 4
        Me.tbViewPlate.Text = "View plate"
        Me.tbViewPlate.UseVisualStyleBackColor = True
        '
        'gbPlate
        '
        Me.gbPlate.Controls.Add(Me.btnViewInfo)
        Me.gbPlate.Controls.Add(Me.Label5)
        Me.gbPlate.Location = New System.Drawing.Point(6, 6)
        Me.gbPlate.Name = "gbPlate"
        Me.gbPlate.Size = New System.Drawing.Size(324, 114)
        Me.gbPlate.TabIndex = 0
        Me.gbPlate.TabStop = False
        Me.gbPlate.Text = "View plate scores"
        '
        'btnViewInfo
        '
        Me.btnViewInfo.Location = New System.Drawing.Point(240, 20)
        Me.btnViewInfo.Name = "btnViewInfo"
        Me.btnViewInfo.Size = New System.Drawing.Size(75, 23)
        Me.btnViewInfo.TabIndex = 4
        Me.btnViewInfo.Text = "View"
        Me.btnViewInfo.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(228, 29)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "To select a plate and then view its quality scores press 'View'"
        '
        'tbPlate
        '
        Me.tbPlate.Controls.Add(Me.gBTask)
        Me.tbPlate.Location = New System.Drawing.Point(4, 22)
        Me.tbPlate.Name = "tbPlate"
        Me.tbPlate.Padding = New System.Windows.Forms.Padding(3)
        Me.tbPlate.Size = New System.Drawing.Size(333, 129)
        Me.tbPlate.TabIndex = 0
        Me.tbPlate.Text = "Plate"
        Me.tbPlate.UseVisualStyleBackColor = True
        '
        'tbEdit
        '
        Me.tbEdit.Controls.Add(Me.gbedit)
        Me.tbEdit.Location = New System.Drawing.Point(4, 22)
        Me.tbEdit.Name = "tbEdit"
        Me.tbEdit.Padding = New System.Windows.Forms.Padding(3)
        Me.tbEdit.Size = New System.Drawing.Size(333, 129)
        Me.tbEdit.TabIndex = 1
        Me.tbEdit.Text = "Edit"
        Me.tbEdit.UseVisualStyleBackColor = True
        '
        'Settings
        '
        Me.Settings.Controls.Add(Me.gbSetting)
        Me.Settings.Location = New System.Drawing.Point(4, 22)
        Me.Settings.Name = "Settings"
        Me.Settings.Size = New System.Drawing.Size(333, 129)
        Me.Settings.TabIndex = 2
        Me.Settings.Text = "Settings"
        Me.Settings.UseVisualStyleBackColor = True
        '
        'gbSetting
        '
        Me.gbSetting.Controls.Add(Me.btnUpdate)
        Me.gbSetting.Controls.Add(Me.txtROILong)
        Me.gbSetting.Controls.Add(Me.txtROIShort)
        Me.gbSetting.Controls.Add(Me.txtAvPhred)
        Me.gbSetting.Controls.Add(Me.lblAvPhred)
        Me.gbSetting.Controls.Add(Me.lblROIShort)
        Me.gbSetting.Controls.Add(Me.lblROILong)
        Me.gbSetting.Location = New System.Drawing.Point(6, 6)
        Me.gbSetting.Name = "gbSetting"
        Me.gbSetting.Size = New System.Drawing.Size(324, 114)
        Me.gbSetting.TabIndex = 1
        Me.gbSetting.TabStop = False
        Me.gbSetting.Text = "Analysis settings"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(240, 81)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate.TabIndex = 12
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'txtROILong
        '
        Me.txtROILong.Location = New System.Drawing.Point(165, 21)
        Me.txtROILong.Name = "txtROILong"
        Me.txtROILong.Size = New System.Drawing.Size(51, 20)
        Me.txtROILong.TabIndex = 11
        '
        'txtROIShort
        '
        Me.txtROIShort.Location = New System.Drawing.Point(165, 52)
        Me.txtROIShort.Name = "txtROIShort"
        Me.txtROIShort.Size = New System.Drawing.Size(51, 20)
        Me.txtROIShort.TabIndex = 10
        '
        'txtAvPhred
        '
        Me.txtAvPhred.Location = New System.Drawing.Point(165, 83)
        Me.txtAvPhred.Name = "txtAvPhred"
        Me.txtAvPhred.Size = New System.Drawing.Size(51, 20)
        Me.txtAvPhred.TabIndex = 9
        '
        'lblAvPhred
        '
        Me.lblAvPhred.AutoSize = True
        Me.lblAvPhred.Location = New System.Drawing.Point(6, 86)
        Me.lblAvPhred.Name = "lblAvPhred"
        Me.lblAvPhred.Size = New System.Drawing.Size(140, 13)
        Me.lblAvPhred.TabIndex = 8
        Me.lblAvPhred.Text = "Average Phred cut off value"
        '
        'lblROIShort
        '
        Me.lblROIShort.AutoSize = True
        Me.lblROIShort.Location = New System.Drawing.Point(6, 55)
        Me.lblROIShort.Name = "lblROIShort"
        Me.lblROIShort.Size = New System.Drawing.Size(82, 13)
        Me.lblROIShort.TabIndex = 6
        Me.lblROIShort.Text = "Short sequence"
        '
        'lblROILong
        '
        Me.lblROILong.AutoSize = True
        Me.lblROILong.Location = New System.Drawing.Point(6, 24)
        Me.lblROILong.Name = "lblROILong"
        Me.lblROILong.Size = New System.Drawing.Size(81, 13)
        Me.lblROILong.TabIndex = 0
        Me.lblROILong.Text = "Long sequence"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miUsers, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(351, 24)
        Me.MenuStrip1.TabIndex = 8
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'miUsers
        '
        Me.miUsers.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miLogin, Me.miDiffdb})
        Me.miUsers.Name = "miUsers"
        Me.miUsers.Size = New System.Drawing.Size(48, 20)
        Me.miUsers.Text = "Admin"
        '
        'miLogin
        '
        Me.miLogin.Name = "miLogin"
        Me.miLogin.Size = New System.Drawing.Size(170, 22)
        Me.miLogin.Text = "Login"
        '
        'miDiffdb
        '
        Me.miDiffdb.Name = "miDiffdb"
        Me.miDiffdb.Size = New System.Drawing.Size(170, 22)
        Me.miDiffdb.Text = "Change database"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MsjimcleedsacukToolStripMenuItem, Me.miAbout})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'MsjimcleedsacukToolStripMenuItem
        '
        Me.MsjimcleedsacukToolStripMenuItem.Name = "MsjimcleedsacukToolStripMenuItem"
        Me.MsjimcleedsacukToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.MsjimcleedsacukToolStripMenuItem.Text = "Written by qcauthor@lab.example"
        '
        'miAbout
        '
        Me.miAbout.Name = "miAbout"
        Me.miAbout.Size = New System.Drawing.Size(235, 22)
        Me.miAbout.Text = "About"
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(260, 194)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(75, 23)
        Me.btnQuit.TabIndex = 9
        Me.btnQuit.Text = "Quit"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'StartWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(351, 229)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.tbView)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "StartWindow"
        Me.Text = "ABI QC Database"
        Me.gBTask.ResumeLayout(False)
        Me.gBTask.PerformLayout()
        Me.gbedit.ResumeLayout(False)
        Me.gbedit.PerformLayout()
        Me.tbView.ResumeLayout(False)
        Me.tbTrends.ResumeLayout(False)
        Me.gbTrends.ResumeLayout(False)
        Me.tbViewPlate.ResumeLayout(False)
        Me.gbPlate.ResumeLayout(False)
        Me.tbPlate.ResumeLayout(False)
        Me.tbEdit.ResumeLayout(False)
        Me.Settings.ResumeLayout(False)
        Me.gbSetting.ResumeLayout(False)
        Me.gbSetting.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gBTask As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAnalyse As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnMachine As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnEditPerson As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gbedit As System.Windows.Forms.GroupBox
    Friend WithEvents tbView As System.Windows.Forms.TabControl
    Friend WithEvents tbPlate As System.Windows.Forms.TabPage
    Friend WithEvents tbEdit As System.Windows.Forms.TabPage
    Friend WithEvents Settings As System.Windows.Forms.TabPage
    Friend WithEvents tbTrends As System.Windows.Forms.TabPage
    Friend WithEvents gbSetting As System.Windows.Forms.GroupBox
    Friend WithEvents lblROIShort As System.Windows.Forms.Label
    Friend WithEvents lblROILong As System.Windows.Forms.Label
    Friend WithEvents tbViewPlate As System.Windows.Forms.TabPage
    Friend WithEvents lblAvPhred As System.Windows.Forms.Label
    Friend WithEvents txtROILong As System.Windows.Forms.TextBox
    Friend WithEvents txtROIShort As System.Windows.Forms.TextBox
    Friend WithEvents txtAvPhred As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents miUsers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miLogin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbTrends As System.Windows.Forms.GroupBox
    Friend WithEvents gbPlate As System.Windows.Forms.GroupBox
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnViewInfo As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnTrends As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MsjimcleedsacukToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miDiffdb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUpdate As System.Windows.Forms.Button

End Class
