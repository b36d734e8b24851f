<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimestamp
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
        Me.components = New System.ComponentModel.Container()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "30.12.2014 15:32:00", "30.12.2014 15:32:00", "", "", "Usual Work day"}, -1)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimestamp))
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblClock = New System.Windows.Forms.Label()
        Me.lstTimeTracking = New System.Windows.Forms.ListView()
        Me.chIn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chOut = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chHours = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chBreak = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chComment = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tmToolInstance = New System.Windows.Forms.ToolStrip()
        Me.toolClockIn = New System.Windows.Forms.ToolStripButton()
        Me.toolClockOut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolTimecard = New System.Windows.Forms.ToolStripButton()
        Me.toolClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolActions = New System.Windows.Forms.ToolStripDropDownButton()
        Me.StartNewPeriodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangePasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblBreakHours = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblTotalDays = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmrClock = New System.Windows.Forms.Timer(Me.components)
        Me.rbProjects = New System.Windows.Forms.RadioButton()
        Me.rbDescription = New System.Windows.Forms.RadioButton()
        Me.rbBoth = New System.Windows.Forms.RadioButton()
        Me.lblShow = New System.Windows.Forms.Label()
        Me.tmToolInstance.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(12, 58)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(439, 36)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name Nameson"
        '
        'lblClock
        '
        Me.lblClock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblClock.Location = New System.Drawing.Point(15, 94)
        Me.lblClock.Name = "lblClock"
        Me.lblClock.Size = New System.Drawing.Size(436, 21)
        Me.lblClock.TabIndex = 1
        Me.lblClock.Text = "Getting current time..."
        '
        'lstTimeTracking
        '
        Me.lstTimeTracking.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTimeTracking.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chIn, Me.chOut, Me.chHours, Me.chBreak, Me.chComment})
        Me.lstTimeTracking.FullRowSelect = True
        Me.lstTimeTracking.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstTimeTracking.HideSelection = False
        Me.lstTimeTracking.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1})
        Me.lstTimeTracking.Location = New System.Drawing.Point(12, 118)
        Me.lstTimeTracking.MultiSelect = False
        Me.lstTimeTracking.Name = "lstTimeTracking"
        Me.lstTimeTracking.ShowItemToolTips = True
        Me.lstTimeTracking.Size = New System.Drawing.Size(560, 285)
        Me.lstTimeTracking.TabIndex = 2
        Me.lstTimeTracking.UseCompatibleStateImageBehavior = False
        Me.lstTimeTracking.View = System.Windows.Forms.View.Details
        '
        'chIn
        '
        Me.chIn.Text = "In"
        Me.chIn.Width = 130
        '
        'chOut
        '
        Me.chOut.Text = "Out"
        Me.chOut.Width = 130
        '
        'chHours
        '
        Me.chHours.Text = "Hours"
        Me.chHours.Width = 50
        '
        'chBreak
        '
        Me.chBreak.Text = "Break"
        Me.chBreak.Width = 50
        '
        'chComment
        '
        Me.chComment.Text = "Projects and comments"
        Me.chComment.Width = 175
        '
        'tmToolInstance
        '
        Me.tmToolInstance.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tmToolInstance.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tmToolInstance.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolClockIn, Me.toolClockOut, Me.ToolStripSeparator1, Me.toolTimecard, Me.toolClose, Me.ToolStripSeparator2, Me.toolActions})
        Me.tmToolInstance.Location = New System.Drawing.Point(0, 0)
        Me.tmToolInstance.Name = "tmToolInstance"
        Me.tmToolInstance.Size = New System.Drawing.Size(584, 54)
        Me.tmToolInstance.TabIndex = 3
        Me.tmToolInstance.Text = "ToolStrip1"
        '
        'toolClockIn
        '
        Me.toolClockIn.Image = My.Resources.Resources.clockin
        Me.toolClockIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolClockIn.Name = "toolClockIn"
        Me.toolClockIn.Size = New System.Drawing.Size(54, 51)
        Me.toolClockIn.Text = "Clock In"
        Me.toolClockIn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolClockOut
        '
        Me.toolClockOut.Image = My.Resources.Resources.clockout
        Me.toolClockOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolClockOut.Name = "toolClockOut"
        Me.toolClockOut.Size = New System.Drawing.Size(64, 51)
        Me.toolClockOut.Text = "Clock Out"
        Me.toolClockOut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'toolTimecard
        '
        Me.toolTimecard.Image = My.Resources.Resources.report
        Me.toolTimecard.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolTimecard.Name = "toolTimecard"
        Me.toolTimecard.Size = New System.Drawing.Size(66, 51)
        Me.toolTimecard.Text = "Timesheet"
        Me.toolTimecard.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'toolClose
        '
        Me.toolClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.toolClose.Image = My.Resources.Resources._exit
        Me.toolClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolClose.Name = "toolClose"
        Me.toolClose.Size = New System.Drawing.Size(40, 51)
        Me.toolClose.Text = "Close"
        Me.toolClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 54)
        '
        'toolActions
        '
        Me.toolActions.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.toolActions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartNewPeriodToolStripMenuItem, Me.ChangePasswordToolStripMenuItem})
        Me.toolActions.Image = My.Resources.Resources.settings
        Me.toolActions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolActions.Name = "toolActions"
        Me.toolActions.ShowDropDownArrow = False
        Me.toolActions.Size = New System.Drawing.Size(51, 51)
        Me.toolActions.Text = "Actions"
        Me.toolActions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'StartNewPeriodToolStripMenuItem
        '
        Me.StartNewPeriodToolStripMenuItem.Name = "StartNewPeriodToolStripMenuItem"
        Me.StartNewPeriodToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.StartNewPeriodToolStripMenuItem.Text = "Start new period"
        '
        'ChangePasswordToolStripMenuItem
        '
        Me.ChangePasswordToolStripMenuItem.Name = "ChangePasswordToolStripMenuItem"
        Me.ChangePasswordToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ChangePasswordToolStripMenuItem.Text = "Change password"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.lblBreakHours, Me.lblTotalDays})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 413)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(584, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "statusBar"
        '
        'lblStatus
        '
        Me.lblStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(189, 17)
        Me.lblStatus.Spring = True
        Me.lblStatus.Text = "Untitled"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBreakHours
        '
        Me.lblBreakHours.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblBreakHours.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.lblBreakHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBreakHours.Name = "lblBreakHours"
        Me.lblBreakHours.Size = New System.Drawing.Size(189, 17)
        Me.lblBreakHours.Spring = True
        Me.lblBreakHours.Text = "lblBreakHours"
        Me.lblBreakHours.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalDays
        '
        Me.lblTotalDays.BorderStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.lblTotalDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDays.Name = "lblTotalDays"
        Me.lblTotalDays.Size = New System.Drawing.Size(189, 17)
        Me.lblTotalDays.Spring = True
        Me.lblTotalDays.Text = "ToolStripStatusLabel1"
        Me.lblTotalDays.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrClock
        '
        Me.tmrClock.Enabled = True
        '
        'rbProjects
        '
        Me.rbProjects.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbProjects.AutoSize = True
        Me.rbProjects.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbProjects.Location = New System.Drawing.Point(500, 58)
        Me.rbProjects.Name = "rbProjects"
        Me.rbProjects.Size = New System.Drawing.Size(69, 18)
        Me.rbProjects.TabIndex = 5
        Me.rbProjects.Text = "Projects"
        Me.rbProjects.UseVisualStyleBackColor = True
        '
        'rbDescription
        '
        Me.rbDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbDescription.AutoSize = True
        Me.rbDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbDescription.Location = New System.Drawing.Point(500, 76)
        Me.rbDescription.Name = "rbDescription"
        Me.rbDescription.Size = New System.Drawing.Size(80, 18)
        Me.rbDescription.TabIndex = 6
        Me.rbDescription.Text = "Comments"
        Me.rbDescription.UseVisualStyleBackColor = True
        '
        'rbBoth
        '
        Me.rbBoth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbBoth.AutoSize = True
        Me.rbBoth.Checked = True
        Me.rbBoth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbBoth.Location = New System.Drawing.Point(500, 94)
        Me.rbBoth.Name = "rbBoth"
        Me.rbBoth.Size = New System.Drawing.Size(53, 18)
        Me.rbBoth.TabIndex = 7
        Me.rbBoth.TabStop = True
        Me.rbBoth.Text = "Both"
        Me.rbBoth.UseVisualStyleBackColor = True
        '
        'lblShow
        '
        Me.lblShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblShow.AutoSize = True
        Me.lblShow.Location = New System.Drawing.Point(457, 60)
        Me.lblShow.Name = "lblShow"
        Me.lblShow.Size = New System.Drawing.Size(37, 13)
        Me.lblShow.TabIndex = 8
        Me.lblShow.Text = "Show:"
        '
        'frmTimestamp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 435)
        Me.Controls.Add(Me.lblShow)
        Me.Controls.Add(Me.rbBoth)
        Me.Controls.Add(Me.rbDescription)
        Me.Controls.Add(Me.rbProjects)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lstTimeTracking)
        Me.Controls.Add(Me.lblClock)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.tmToolInstance)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 430)
        Me.Name = "frmTimestamp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Time Registration"
        Me.tmToolInstance.ResumeLayout(False)
        Me.tmToolInstance.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblClock As System.Windows.Forms.Label
    Friend WithEvents lstTimeTracking As System.Windows.Forms.ListView
    Friend WithEvents chIn As System.Windows.Forms.ColumnHeader
    Friend WithEvents chOut As System.Windows.Forms.ColumnHeader
    Friend WithEvents chHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents chComment As System.Windows.Forms.ColumnHeader
    Friend WithEvents tmToolInstance As System.Windows.Forms.ToolStrip
    Friend WithEvents toolClockIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolClockOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolTimecard As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolActions As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents toolClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmrClock As System.Windows.Forms.Timer
    Friend WithEvents StartNewPeriodToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangePasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chBreak As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblBreakHours As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblTotalDays As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents rbProjects As System.Windows.Forms.RadioButton
    Friend WithEvents rbDescription As System.Windows.Forms.RadioButton
    Friend WithEvents rbBoth As System.Windows.Forms.RadioButton
    Friend WithEvents lblShow As System.Windows.Forms.Label
End Class
