<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Me.lblWorkDay = New System.Windows.Forms.Label()
        Me.lblSubheader = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblAboutText = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblLink = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblWorkDay
        '
        Me.lblWorkDay.AutoSize = True
        Me.lblWorkDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorkDay.Location = New System.Drawing.Point(12, 9)
        Me.lblWorkDay.Name = "lblWorkDay"
        Me.lblWorkDay.Size = New System.Drawing.Size(142, 33)
        Me.lblWorkDay.TabIndex = 0
        Me.lblWorkDay.Text = "WorkDay"
        '
        'lblSubheader
        '
        Me.lblSubheader.AutoSize = True
        Me.lblSubheader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubheader.Location = New System.Drawing.Point(15, 42)
        Me.lblSubheader.Name = "lblSubheader"
        Me.lblSubheader.Size = New System.Drawing.Size(221, 16)
        Me.lblSubheader.TabIndex = 1
        Me.lblSubheader.Text = "Time tracking software for Windows."
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(351, 283)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblAboutText
        '
        Me.lblAboutText.AutoSize = True
        Me.lblAboutText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAboutText.Location = New System.Drawing.Point(15, 82)
        Me.lblAboutText.Name = "lblAboutText"
        Me.lblAboutText.Size = New System.Drawing.Size(49, 16)
        Me.lblAboutText.TabIndex = 3
        Me.lblAboutText.Text = "Label1"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources._128
        Me.PictureBox1.Location = New System.Drawing.Point(298, 82)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(128, 128)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'lblLink
        '
        Me.lblLink.AutoSize = True
        Me.lblLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline)
        Me.lblLink.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblLink.Location = New System.Drawing.Point(15, 240)
        Me.lblLink.Name = "lblLink"
        Me.lblLink.Size = New System.Drawing.Size(203, 16)
        Me.lblLink.TabIndex = 6
        Me.lblLink.Text = "Jane Doe, janedoe.example"
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(438, 318)
        Me.Controls.Add(Me.lblLink)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblAboutText)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblSubheader)
        Me.Controls.Add(Me.lblWorkDay)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About WorkDay"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblWorkDay As System.Windows.Forms.Label
    Friend WithEvents lblSubheader As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblAboutText As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblLink As System.Windows.Forms.Label
End Class
