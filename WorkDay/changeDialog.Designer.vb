<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class changeDialog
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
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.lblIn = New System.Windows.Forms.Label()
        Me.cboIn = New System.Windows.Forms.ComboBox()
        Me.cboOut = New System.Windows.Forms.ComboBox()
        Me.lblOut = New System.Windows.Forms.Label()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.cboBreak = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblPause = New System.Windows.Forms.Label()
        Me.chlProjects = New System.Windows.Forms.CheckedListBox()
        Me.lblProjects = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(12, 9)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(61, 13)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "Linen Ones"
        '
        'lblIn
        '
        Me.lblIn.AutoSize = True
        Me.lblIn.Location = New System.Drawing.Point(12, 33)
        Me.lblIn.Name = "lblIn"
        Me.lblIn.Size = New System.Drawing.Size(64, 13)
        Me.lblIn.TabIndex = 1
        Me.lblIn.Text = "In: 01:01:01"
        '
        'cboIn
        '
        Me.cboIn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboIn.FormattingEnabled = True
        Me.cboIn.Items.AddRange(New Object() {"00:00", "01:00", "02:00", "03:00", "04:00", "05:00", "06:00", "07:00", "08:00", "09:00", "10:00", "11:00", "12:00", "13:00", "14:00", "15:00", "16:00", "17:00", "18:00", "19:00", "20:00", "21:00", "22:00", "23:00"})
        Me.cboIn.Location = New System.Drawing.Point(82, 30)
        Me.cboIn.Name = "cboIn"
        Me.cboIn.Size = New System.Drawing.Size(63, 21)
        Me.cboIn.TabIndex = 2
        '
        'cboOut
        '
        Me.cboOut.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboOut.FormattingEnabled = True
        Me.cboOut.Items.AddRange(New Object() {"00:00", "01:00", "02:00", "03:00", "04:00", "05:00", "06:00", "07:00", "08:00", "09:00", "10:00", "11:00", "12:00", "13:00", "14:00", "15:00", "16:00", "17:00", "18:00", "19:00", "20:00", "21:00", "22:00", "23:00"})
        Me.cboOut.Location = New System.Drawing.Point(248, 30)
        Me.cboOut.Name = "cboOut"
        Me.cboOut.Size = New System.Drawing.Size(63, 21)
        Me.cboOut.TabIndex = 4
        '
        'lblOut
        '
        Me.lblOut.AutoSize = True
        Me.lblOut.Location = New System.Drawing.Point(170, 33)
        Me.lblOut.Name = "lblOut"
        Me.lblOut.Size = New System.Drawing.Size(72, 13)
        Me.lblOut.TabIndex = 3
        Me.lblOut.Text = "Out: 01:01:01"
        '
        'txtInput
        '
        Me.txtInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtInput.Location = New System.Drawing.Point(15, 57)
        Me.txtInput.MinimumSize = New System.Drawing.Size(280, 90)
        Me.txtInput.Multiline = True
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(296, 96)
        Me.txtInput.TabIndex = 5
        '
        'cboBreak
        '
        Me.cboBreak.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBreak.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboBreak.FormattingEnabled = True
        Me.cboBreak.Items.AddRange(New Object() {"0", "5", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55", "60"})
        Me.cboBreak.Location = New System.Drawing.Point(248, 161)
        Me.cboBreak.Name = "cboBreak"
        Me.cboBreak.Size = New System.Drawing.Size(63, 21)
        Me.cboBreak.TabIndex = 6
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(414, 159)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(333, 159)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblPause
        '
        Me.lblPause.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPause.AutoSize = True
        Me.lblPause.Location = New System.Drawing.Point(204, 164)
        Me.lblPause.Name = "lblPause"
        Me.lblPause.Size = New System.Drawing.Size(38, 13)
        Me.lblPause.TabIndex = 9
        Me.lblPause.Text = "Break:"
        '
        'chlProjects
        '
        Me.chlProjects.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chlProjects.FormattingEnabled = True
        Me.chlProjects.IntegralHeight = False
        Me.chlProjects.Items.AddRange(New Object() {"Item 1", "Item 2", "Item 3", "Item 4"})
        Me.chlProjects.Location = New System.Drawing.Point(317, 57)
        Me.chlProjects.Name = "chlProjects"
        Me.chlProjects.Size = New System.Drawing.Size(172, 96)
        Me.chlProjects.TabIndex = 10
        '
        'lblProjects
        '
        Me.lblProjects.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProjects.AutoSize = True
        Me.lblProjects.Location = New System.Drawing.Point(317, 33)
        Me.lblProjects.Name = "lblProjects"
        Me.lblProjects.Size = New System.Drawing.Size(48, 13)
        Me.lblProjects.TabIndex = 11
        Me.lblProjects.Text = "Projects:"
        '
        'changeDialog
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(501, 194)
        Me.Controls.Add(Me.lblProjects)
        Me.Controls.Add(Me.chlProjects)
        Me.Controls.Add(Me.lblPause)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cboBreak)
        Me.Controls.Add(Me.txtInput)
        Me.Controls.Add(Me.cboOut)
        Me.Controls.Add(Me.lblOut)
        Me.Controls.Add(Me.cboIn)
        Me.Controls.Add(Me.lblIn)
        Me.Controls.Add(Me.lblMessage)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(517, 232)
        Me.Name = "changeDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblIn As System.Windows.Forms.Label
    Friend WithEvents cboIn As System.Windows.Forms.ComboBox
    Friend WithEvents cboOut As System.Windows.Forms.ComboBox
    Friend WithEvents lblOut As System.Windows.Forms.Label
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents cboBreak As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblPause As System.Windows.Forms.Label
    Friend WithEvents chlProjects As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblProjects As System.Windows.Forms.Label
End Class
