' Stand-in for the Microsoft.Samples TaskDialog, a wrapper of the Windows task dialog that Mono
' lacks. It is a plain Windows Forms dialog, modal to its owner, with the title, the main
' instruction, the content, the icon and one button per custom and per common button. Show returns
' the id of the custom button clicked, or for a common button the value Windows gives for it.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.Samples

    <Flags()>
    Public Enum TaskDialogCommonButtons
        Ok = 1
        Yes = 2
        No = 4
        Cancel = 8
        Close = 32
    End Enum

    Public Enum TaskDialogIcon
        Information
        Warning
        [Error]
    End Enum

    Public Class TaskDialogButton
        Public ReadOnly ButtonId As Integer
        Public ReadOnly ButtonText As String

        Public Sub New(id As Integer, text As String)
            ButtonId = id
            ButtonText = text
        End Sub
    End Class

    Public Class TaskDialog
        Public Property CommonButtons As TaskDialogCommonButtons
        Public Property Content As String
        Public Property MainInstruction As String
        Public Property MainIcon As TaskDialogIcon
        Public Property CustomMainIcon As Icon
        Public Property WindowTitle As String
        Public Property Buttons As TaskDialogButton() = {}

        ' The ids Windows returns for the common buttons (IDOK, IDCANCEL, IDYES, IDNO, IDCLOSE); the
        ' first four equal the DialogResult values that the callers compare with.
        Private Shared ReadOnly commonIds As New Dictionary(Of TaskDialogCommonButtons, Integer) From {
            {TaskDialogCommonButtons.Ok, 1}, {TaskDialogCommonButtons.Yes, 6}, {TaskDialogCommonButtons.No, 7},
            {TaskDialogCommonButtons.Cancel, 2}, {TaskDialogCommonButtons.Close, 8}}

        Public Function Show(owner As IWin32Window) As Integer
            Dim result As Integer = 2 ' Closing the window counts as Cancel, as on Windows.
            Using frm As New Form()
                frm.Text = WindowTitle
                frm.FormBorderStyle = FormBorderStyle.FixedDialog
                frm.MaximizeBox = False
                frm.MinimizeBox = False
                frm.ShowInTaskbar = False
                frm.StartPosition = FormStartPosition.CenterParent

                Dim icon As Icon = CustomMainIcon
                If icon Is Nothing Then
                    icon = If(MainIcon = TaskDialogIcon.Warning, SystemIcons.Warning, If(MainIcon = TaskDialogIcon.Error, SystemIcons.Error, SystemIcons.Information))
                End If
                frm.Controls.Add(New PictureBox With {.Image = icon.ToBitmap(), .Location = New Point(12, 12), .Size = New Size(32, 32), .SizeMode = PictureBoxSizeMode.Zoom})
                Dim lblInstruction As New Label With {.Text = MainInstruction, .Location = New Point(56, 12)}
                lblInstruction.Font = New Font(frm.Font.FontFamily, 11, FontStyle.Bold)
                lblInstruction.Size = TextSize(MainInstruction, lblInstruction.Font)
                Dim lblContent As New Label With {.Text = Content, .Location = New Point(56, lblInstruction.Bottom + 8), .Size = TextSize(Content, frm.Font)}
                frm.Controls.Add(lblInstruction)
                frm.Controls.Add(lblContent)

                Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 40, .Padding = New Padding(6)}
                Dim choices As New List(Of KeyValuePair(Of Integer, String))
                For Each commonButton In commonIds.Keys
                    If (CommonButtons And commonButton) = commonButton Then choices.Insert(0, New KeyValuePair(Of Integer, String)(commonIds(commonButton), If(commonButton = TaskDialogCommonButtons.Ok, "OK", commonButton.ToString())))
                Next
                For i As Integer = Buttons.Length - 1 To 0 Step -1
                    choices.Add(New KeyValuePair(Of Integer, String)(Buttons(i).ButtonId, Buttons(i).ButtonText))
                Next
                For Each choice In choices
                    Dim id As Integer = choice.Key
                    Dim btn As New Button With {.Text = choice.Value, .AutoSize = True}
                    AddHandler btn.Click, Sub()
                                              result = id
                                              frm.Close()
                                          End Sub
                    panel.Controls.Add(btn)
                Next
                frm.Controls.Add(panel)
                frm.ClientSize = New Size(420, Math.Max(44, lblContent.Bottom) + 16 + panel.Height)
                frm.ShowDialog(owner)
            End Using
            Return result
        End Function

        Private Shared Function TextSize(text As String, font As Font) As Size
            Dim measured As Size = TextRenderer.MeasureText(text, font, New Size(350, 0), TextFormatFlags.WordBreak)
            Return New Size(350, measured.Height + 4)
        End Function
    End Class

End Namespace
