<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Me.SettingsToolbarInstance = New System.Windows.Forms.ToolStrip()
        Me.toolAdminUsers = New System.Windows.Forms.ToolStripButton()
        Me.toolAdminAdmin = New System.Windows.Forms.ToolStripButton()
        Me.panUsers = New System.Windows.Forms.Panel()
        Me.lblHeaderStatus = New System.Windows.Forms.Label()
        Me.btnShowActive = New System.Windows.Forms.Button()
        Me.btnTimetable = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.txtSSN = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lstUsers = New System.Windows.Forms.ListView()
        Me.chID = New System.Windows.Forms.ColumnHeader()
        Me.chName = New System.Windows.Forms.ColumnHeader()
        Me.chSSN = New System.Windows.Forms.ColumnHeader()
        Me.panAdmin = New System.Windows.Forms.Panel()
        Me.gbProjects = New System.Windows.Forms.GroupBox()
        Me.btnAddProj = New System.Windows.Forms.Button()
        Me.btnRemoveProj = New System.Windows.Forms.Button()
        Me.lstProjects = New System.Windows.Forms.ListView()
        Me.chProjects = New System.Windows.Forms.ColumnHeader()
        Me.chDesc = New System.Windows.Forms.ColumnHeader()
        Me.txtProjDesc = New System.Windows.Forms.TextBox()
        Me.txtProjName = New System.Windows.Forms.TextBox()
        Me.gbGeneral = New System.Windows.Forms.GroupBox()
        Me.btnChangeAdmin = New System.Windows.Forms.Button()
        Me.pmDefaultBreak = New System.Windows.Forms.ComboBox()
        Me.chkAllowEdit = New System.Windows.Forms.CheckBox()
        Me.pmRounding = New System.Windows.Forms.ComboBox()
        Me.lblRounding = New System.Windows.Forms.Label()
        Me.lblBreakTime = New System.Windows.Forms.Label()
        Me.SettingsToolbarInstance.SuspendLayout()
        Me.panUsers.SuspendLayout()
        Me.panAdmin.SuspendLayout()
        Me.gbProjects.SuspendLayout()
        Me.gbGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'SettingsToolbarInstance
        '
        Me.SettingsToolbarInstance.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SettingsToolbarInstance.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.SettingsToolbarInstance.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolAdminUsers, Me.toolAdminAdmin})
        Me.SettingsToolbarInstance.Location = New System.Drawing.Point(0, 0)
        Me.SettingsToolbarInstance.Name = "SettingsToolbarInstance"
        Me.SettingsToolbarInstance.Size = New System.Drawing.Size(526, 54)
        Me.SettingsToolbarInstance.TabIndex = 0
        Me.SettingsToolbarInstance.Text = "ToolStrip1"
        '
        'toolAdminUsers
        '
        Me.toolAdminUsers.Checked = True
        Me.toolAdminUsers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.toolAdminUsers.Image = My.Resources.Resources.users
        Me.toolAdminUsers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolAdminUsers.Name = "toolAdminUsers"
        Me.toolAdminUsers.Size = New System.Drawing.Size(39, 51)
        Me.toolAdminUsers.Text = "Users"
        Me.toolAdminUsers.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolAdminAdmin
        '
        Me.toolAdminAdmin.Image = My.Resources.Resources.admin
        Me.toolAdminAdmin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolAdminAdmin.Name = "toolAdminAdmin"
        Me.toolAdminAdmin.Size = New System.Drawing.Size(53, 51)
        Me.toolAdminAdmin.Text = "Settings"
        Me.toolAdminAdmin.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'panUsers
        '
        Me.panUsers.Controls.Add(Me.lblHeaderStatus)
        Me.panUsers.Controls.Add(Me.btnShowActive)
        Me.panUsers.Controls.Add(Me.btnTimetable)
        Me.panUsers.Controls.Add(Me.btnDelete)
        Me.panUsers.Controls.Add(Me.btnAdd)
        Me.panUsers.Controls.Add(Me.txtSSN)
        Me.panUsers.Controls.Add(Me.txtName)
        Me.panUsers.Controls.Add(Me.lstUsers)
        Me.panUsers.Location = New System.Drawing.Point(12, 57)
        Me.panUsers.Name = "panUsers"
        Me.panUsers.Size = New System.Drawing.Size(502, 369)
        Me.panUsers.TabIndex = 2
        '
        'lblHeaderStatus
        '
        Me.lblHeaderStatus.AutoSize = True
        Me.lblHeaderStatus.Location = New System.Drawing.Point(3, 10)
        Me.lblHeaderStatus.Name = "lblHeaderStatus"
        Me.lblHeaderStatus.Size = New System.Drawing.Size(82, 13)
        Me.lblHeaderStatus.TabIndex = 9
        Me.lblHeaderStatus.Text = "Loading users..."
        '
        'btnShowActive
        '
        Me.btnShowActive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShowActive.Location = New System.Drawing.Point(249, 343)
        Me.btnShowActive.Name = "btnShowActive"
        Me.btnShowActive.Size = New System.Drawing.Size(122, 23)
        Me.btnShowActive.TabIndex = 8
        Me.btnShowActive.Text = "Show active users"
        Me.btnShowActive.UseVisualStyleBackColor = True
        '
        'btnTimetable
        '
        Me.btnTimetable.Enabled = False
        Me.btnTimetable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTimetable.Location = New System.Drawing.Point(377, 343)
        Me.btnTimetable.Name = "btnTimetable"
        Me.btnTimetable.Size = New System.Drawing.Size(122, 23)
        Me.btnTimetable.TabIndex = 7
        Me.btnTimetable.Text = "Show &timetable"
        Me.btnTimetable.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Enabled = False
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(84, 343)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(3, 343)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 5
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'txtSSN
        '
        Me.txtSSN.Location = New System.Drawing.Point(263, 307)
        Me.txtSSN.Name = "txtSSN"
        Me.txtSSN.Size = New System.Drawing.Size(171, 20)
        Me.txtSSN.TabIndex = 4
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(3, 307)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(254, 20)
        Me.txtName.TabIndex = 3
        '
        'lstUsers
        '
        Me.lstUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chID, Me.chName, Me.chSSN})
        Me.lstUsers.FullRowSelect = True
        Me.lstUsers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstUsers.HideSelection = False
        Me.lstUsers.Location = New System.Drawing.Point(3, 33)
        Me.lstUsers.MultiSelect = False
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.Size = New System.Drawing.Size(496, 268)
        Me.lstUsers.TabIndex = 2
        Me.lstUsers.UseCompatibleStateImageBehavior = False
        Me.lstUsers.View = System.Windows.Forms.View.Details
        '
        'chID
        '
        Me.chID.Text = "ID"
        Me.chID.Width = 40
        '
        'chName
        '
        Me.chName.Text = "Full name"
        Me.chName.Width = 300
        '
        'chSSN
        '
        Me.chSSN.Text = "Social Security Number"
        Me.chSSN.Width = 135
        '
        'panAdmin
        '
        Me.panAdmin.Controls.Add(Me.gbProjects)
        Me.panAdmin.Controls.Add(Me.gbGeneral)
        Me.panAdmin.Location = New System.Drawing.Point(520, 57)
        Me.panAdmin.Name = "panAdmin"
        Me.panAdmin.Size = New System.Drawing.Size(502, 369)
        Me.panAdmin.TabIndex = 9
        '
        'gbProjects
        '
        Me.gbProjects.Controls.Add(Me.btnAddProj)
        Me.gbProjects.Controls.Add(Me.btnRemoveProj)
        Me.gbProjects.Controls.Add(Me.lstProjects)
        Me.gbProjects.Controls.Add(Me.txtProjDesc)
        Me.gbProjects.Controls.Add(Me.txtProjName)
        Me.gbProjects.Location = New System.Drawing.Point(3, 109)
        Me.gbProjects.Name = "gbProjects"
        Me.gbProjects.Size = New System.Drawing.Size(496, 257)
        Me.gbProjects.TabIndex = 2
        Me.gbProjects.TabStop = False
        Me.gbProjects.Text = "Manage projects"
        '
        'btnAddProj
        '
        Me.btnAddProj.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddProj.Location = New System.Drawing.Point(335, 224)
        Me.btnAddProj.Name = "btnAddProj"
        Me.btnAddProj.Size = New System.Drawing.Size(63, 23)
        Me.btnAddProj.TabIndex = 4
        Me.btnAddProj.Text = "Add"
        Me.btnAddProj.UseVisualStyleBackColor = True
        '
        'btnRemoveProj
        '
        Me.btnRemoveProj.Enabled = False
        Me.btnRemoveProj.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemoveProj.Location = New System.Drawing.Point(404, 224)
        Me.btnRemoveProj.Name = "btnRemoveProj"
        Me.btnRemoveProj.Size = New System.Drawing.Size(75, 23)
        Me.btnRemoveProj.TabIndex = 3
        Me.btnRemoveProj.Text = "Remove"
        Me.btnRemoveProj.UseVisualStyleBackColor = True
        '
        'lstProjects
        '
        Me.lstProjects.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chProjects, Me.chDesc})
        Me.lstProjects.FullRowSelect = True
        Me.lstProjects.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstProjects.HideSelection = False
        Me.lstProjects.Location = New System.Drawing.Point(15, 45)
        Me.lstProjects.MultiSelect = False
        Me.lstProjects.Name = "lstProjects"
        Me.lstProjects.ShowGroups = False
        Me.lstProjects.ShowItemToolTips = True
        Me.lstProjects.Size = New System.Drawing.Size(464, 173)
        Me.lstProjects.TabIndex = 2
        Me.lstProjects.UseCompatibleStateImageBehavior = False
        Me.lstProjects.View = System.Windows.Forms.View.Details
        '
        'chProjects
        '
        Me.chProjects.Text = "Project name"
        Me.chProjects.Width = 140
        '
        'chDesc
        '
        Me.chDesc.Text = "Description"
        Me.chDesc.Width = 300
        '
        'txtProjDesc
        '
        Me.txtProjDesc.Location = New System.Drawing.Point(242, 19)
        Me.txtProjDesc.Name = "txtProjDesc"
        Me.txtProjDesc.Size = New System.Drawing.Size(237, 20)
        Me.txtProjDesc.TabIndex = 1
        '
        'txtProjName
        '
        Me.txtProjName.Location = New System.Drawing.Point(15, 19)
        Me.txtProjName.Name = "txtProjName"
        Me.txtProjName.Size = New System.Drawing.Size(221, 20)
        Me.txtProjName.TabIndex = 0
        '
        'gbGeneral
        '
        Me.gbGeneral.Controls.Add(Me.btnChangeAdmin)
        Me.gbGeneral.Controls.Add(Me.pmDefaultBreak)
        Me.gbGeneral.Controls.Add(Me.chkAllowEdit)
        Me.gbGeneral.Controls.Add(Me.pmRounding)
        Me.gbGeneral.Controls.Add(Me.lblRounding)
        Me.gbGeneral.Controls.Add(Me.lblBreakTime)
        Me.gbGeneral.Location = New System.Drawing.Point(3, 3)
        Me.gbGeneral.Name = "gbGeneral"
        Me.gbGeneral.Size = New System.Drawing.Size(496, 100)
        Me.gbGeneral.TabIndex = 1
        Me.gbGeneral.TabStop = False
        Me.gbGeneral.Text = "General settings"
        '
        'btnChangeAdmin
        '
        Me.btnChangeAdmin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChangeAdmin.Location = New System.Drawing.Point(15, 68)
        Me.btnChangeAdmin.Name = "btnChangeAdmin"
        Me.btnChangeAdmin.Size = New System.Drawing.Size(168, 23)
        Me.btnChangeAdmin.TabIndex = 0
        Me.btnChangeAdmin.Text = "&Change admin password"
        Me.btnChangeAdmin.UseVisualStyleBackColor = True
        '
        'pmDefaultBreak
        '
        Me.pmDefaultBreak.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pmDefaultBreak.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pmDefaultBreak.FormattingEnabled = True
        Me.pmDefaultBreak.Items.AddRange(New Object() {"0", "5", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55", "60"})
        Me.pmDefaultBreak.Location = New System.Drawing.Point(352, 17)
        Me.pmDefaultBreak.Name = "pmDefaultBreak"
        Me.pmDefaultBreak.Size = New System.Drawing.Size(42, 21)
        Me.pmDefaultBreak.TabIndex = 3
        '
        'chkAllowEdit
        '
        Me.chkAllowEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllowEdit.Location = New System.Drawing.Point(246, 44)
        Me.chkAllowEdit.Name = "chkAllowEdit"
        Me.chkAllowEdit.Size = New System.Drawing.Size(244, 40)
        Me.chkAllowEdit.TabIndex = 2
        Me.chkAllowEdit.Text = "Allows the users to edit the in and out time after they have clocked out."
        Me.chkAllowEdit.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAllowEdit.UseVisualStyleBackColor = True
        '
        'pmRounding
        '
        Me.pmRounding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pmRounding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pmRounding.FormattingEnabled = True
        Me.pmRounding.Location = New System.Drawing.Point(61, 41)
        Me.pmRounding.Name = "pmRounding"
        Me.pmRounding.Size = New System.Drawing.Size(121, 21)
        Me.pmRounding.TabIndex = 1
        '
        'lblRounding
        '
        Me.lblRounding.AutoSize = True
        Me.lblRounding.Location = New System.Drawing.Point(12, 20)
        Me.lblRounding.Name = "lblRounding"
        Me.lblRounding.Size = New System.Drawing.Size(134, 39)
        Me.lblRounding.TabIndex = 0
        Me.lblRounding.Text = "Select how to round hours:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nearest"
        '
        'lblBreakTime
        '
        Me.lblBreakTime.AutoSize = True
        Me.lblBreakTime.Location = New System.Drawing.Point(243, 20)
        Me.lblBreakTime.Name = "lblBreakTime"
        Me.lblBreakTime.Size = New System.Drawing.Size(205, 13)
        Me.lblBreakTime.TabIndex = 4
        Me.lblBreakTime.Text = "Default break lenght:                    minutes."
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(526, 438)
        Me.Controls.Add(Me.panAdmin)
        Me.Controls.Add(Me.SettingsToolbarInstance)
        Me.Controls.Add(Me.panUsers)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.SettingsToolbarInstance.ResumeLayout(False)
        Me.SettingsToolbarInstance.PerformLayout()
        Me.panUsers.ResumeLayout(False)
        Me.panUsers.PerformLayout()
        Me.panAdmin.ResumeLayout(False)
        Me.gbProjects.ResumeLayout(False)
        Me.gbProjects.PerformLayout()
        Me.gbGeneral.ResumeLayout(False)
        Me.gbGeneral.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SettingsToolbarInstance As System.Windows.Forms.ToolStrip
    Friend WithEvents toolAdminUsers As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolAdminAdmin As System.Windows.Forms.ToolStripButton
    Friend WithEvents panUsers As System.Windows.Forms.Panel
    Friend WithEvents btnTimetable As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents txtSSN As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lstUsers As System.Windows.Forms.ListView
    Friend WithEvents chID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSSN As System.Windows.Forms.ColumnHeader
    Friend WithEvents panAdmin As System.Windows.Forms.Panel
    Friend WithEvents btnChangeAdmin As System.Windows.Forms.Button
    Friend WithEvents gbGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents pmRounding As System.Windows.Forms.ComboBox
    Friend WithEvents lblRounding As System.Windows.Forms.Label
    Friend WithEvents btnShowActive As System.Windows.Forms.Button
    Friend WithEvents lblHeaderStatus As System.Windows.Forms.Label
    Friend WithEvents chkAllowEdit As System.Windows.Forms.CheckBox
    Friend WithEvents pmDefaultBreak As System.Windows.Forms.ComboBox
    Friend WithEvents lblBreakTime As System.Windows.Forms.Label
    Friend WithEvents gbProjects As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddProj As System.Windows.Forms.Button
    Friend WithEvents btnRemoveProj As System.Windows.Forms.Button
    Friend WithEvents lstProjects As System.Windows.Forms.ListView
    Friend WithEvents txtProjDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtProjName As System.Windows.Forms.TextBox
    Friend WithEvents chProjects As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDesc As System.Windows.Forms.ColumnHeader
End Class
