<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintPrev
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
        Me.wbPrintpage = New System.Windows.Forms.WebBrowser()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnPageSetup = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'wbPrintpage
        '
        Me.wbPrintpage.AllowNavigation = False
        Me.wbPrintpage.AllowWebBrowserDrop = False
        Me.wbPrintpage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wbPrintpage.IsWebBrowserContextMenuEnabled = False
        Me.wbPrintpage.Location = New System.Drawing.Point(1, 48)
        Me.wbPrintpage.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbPrintpage.Name = "wbPrintpage"
        Me.wbPrintpage.ScriptErrorsSuppressed = True
        Me.wbPrintpage.Size = New System.Drawing.Size(713, 364)
        Me.wbPrintpage.TabIndex = 10
        Me.wbPrintpage.TabStop = False
        Me.wbPrintpage.WebBrowserShortcutsEnabled = False
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(12, 12)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(83, 23)
        Me.btnPrint.TabIndex = 0
        Me.btnPrint.Text = "&Print now"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnPageSetup
        '
        Me.btnPageSetup.Enabled = False
        Me.btnPageSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPageSetup.Location = New System.Drawing.Point(101, 12)
        Me.btnPageSetup.Name = "btnPageSetup"
        Me.btnPageSetup.Size = New System.Drawing.Size(105, 23)
        Me.btnPageSetup.TabIndex = 1
        Me.btnPageSetup.Text = "Printer &setup..."
        Me.btnPageSetup.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(619, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(83, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmPrintPrev
        '
        Me.AcceptButton = Me.btnPrint
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(714, 412)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPageSetup)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.wbPrintpage)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(730, 450)
        Me.Name = "frmPrintPrev"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print preview"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wbPrintpage As System.Windows.Forms.WebBrowser
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnPageSetup As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
