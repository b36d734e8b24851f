<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("TestItem")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lblOverHeader = New System.Windows.Forms.Label()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblSubHeader = New System.Windows.Forms.Label()
        Me.lstEmployee = New System.Windows.Forms.ListView()
        Me.ch1 = New System.Windows.Forms.ColumnHeader()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.PreferencesMenuItem = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.QuitMenuItem = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuQuickStart = New System.Windows.Forms.MenuItem()
        Me.MenuUpdate = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.aboutMenuItem = New System.Windows.Forms.MenuItem()
        Me.menuIconProvider = New wyDay.Controls.VistaMenu(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.menuIconProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblOverHeader
        '
        Me.lblOverHeader.AutoSize = True
        Me.lblOverHeader.Location = New System.Drawing.Point(100, 16)
        Me.lblOverHeader.Name = "lblOverHeader"
        Me.lblOverHeader.Size = New System.Drawing.Size(64, 13)
        Me.lblOverHeader.TabIndex = 1
        Me.lblOverHeader.Text = "Welcome to"
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(12, 26)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(400, 46)
        Me.lblHeader.TabIndex = 2
        Me.lblHeader.Text = "WorkDay"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSubHeader
        '
        Me.lblSubHeader.AutoSize = True
        Me.lblSubHeader.Location = New System.Drawing.Point(126, 68)
        Me.lblSubHeader.Name = "lblSubHeader"
        Me.lblSubHeader.Size = New System.Drawing.Size(132, 13)
        Me.lblSubHeader.TabIndex = 3
        Me.lblSubHeader.Text = "The time tracking software"
        '
        'lstEmployee
        '
        Me.lstEmployee.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ch1})
        Me.lstEmployee.FullRowSelect = True
        Me.lstEmployee.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstEmployee.HideSelection = False
        Me.lstEmployee.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1})
        Me.lstEmployee.Location = New System.Drawing.Point(41, 112)
        Me.lstEmployee.MultiSelect = False
        Me.lstEmployee.Name = "lstEmployee"
        Me.lstEmployee.Size = New System.Drawing.Size(333, 130)
        Me.lstEmployee.TabIndex = 4
        Me.lstEmployee.UseCompatibleStateImageBehavior = False
        Me.lstEmployee.View = System.Windows.Forms.View.Details
        '
        'ch1
        '
        Me.ch1.Text = "Name"
        Me.ch1.Width = 310
        '
        'lblEmployee
        '
        Me.lblEmployee.AutoSize = True
        Me.lblEmployee.Location = New System.Drawing.Point(38, 96)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(53, 13)
        Me.lblEmployee.TabIndex = 5
        Me.lblEmployee.Text = "Employee"
        '
        'txtPassword
        '
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(41, 267)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(333, 20)
        Me.txtPassword.TabIndex = 6
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(38, 251)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblPassword.TabIndex = 7
        Me.lblPassword.Text = "Password"
        '
        'btnLogin
        '
        Me.btnLogin.Enabled = False
        Me.btnLogin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLogin.Location = New System.Drawing.Point(41, 299)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(75, 23)
        Me.btnLogin.TabIndex = 8
        Me.btnLogin.Text = "&Log in"
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources._64
        Me.PictureBox1.Location = New System.Drawing.Point(30, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.PreferencesMenuItem, Me.MenuItem4, Me.QuitMenuItem})
        Me.MenuItem1.Text = "&WorkDay"
        '
        'PreferencesMenuItem
        '
        Me.menuIconProvider.SetImage(Me.PreferencesMenuItem, My.Resources.Resources.settings_16)
        Me.PreferencesMenuItem.Index = 0
        Me.PreferencesMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.PreferencesMenuItem.Text = "&Preferences..."
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'QuitMenuItem
        '
        Me.QuitMenuItem.Index = 2
        Me.QuitMenuItem.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        Me.QuitMenuItem.Text = "&Quit"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuQuickStart, Me.MenuUpdate, Me.MenuItem6, Me.aboutMenuItem})
        Me.MenuItem2.Text = "&Help"
        '
        'MenuQuickStart
        '
        Me.menuIconProvider.SetImage(Me.MenuQuickStart, My.Resources.Resources.help_16)
        Me.MenuQuickStart.Index = 0
        Me.MenuQuickStart.Text = "WorkDay &Quick Start..."
        '
        'MenuUpdate
        '
        Me.menuIconProvider.SetImage(Me.MenuUpdate, My.Resources.Resources.update_16)
        Me.MenuUpdate.Index = 1
        Me.MenuUpdate.Text = "Check for &updates..."
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "-"
        '
        'aboutMenuItem
        '
        Me.aboutMenuItem.Index = 3
        Me.aboutMenuItem.Text = "About &WorkDay"
        '
        'menuIconProvider
        '
        Me.menuIconProvider.ContainerControl = Me
        '
        'frmMain
        '
        Me.AcceptButton = Me.btnLogin
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 335)
        Me.Controls.Add(Me.btnLogin)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.lstEmployee)
        Me.Controls.Add(Me.lblSubHeader)
        Me.Controls.Add(Me.lblOverHeader)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WorkDay"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.menuIconProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblOverHeader As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lblSubHeader As System.Windows.Forms.Label
    Friend WithEvents lstEmployee As System.Windows.Forms.ListView
    Friend WithEvents ch1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents aboutMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents PreferencesMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents QuitMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuUpdate As System.Windows.Forms.MenuItem
    Friend WithEvents MenuQuickStart As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents menuIconProvider As wyDay.Controls.VistaMenu

End Class
