Option Compare Text

Public Class inputDialog

    ''' <summary>
    ''' What Create returns when the dialog is cancelled or closed.
    ''' </summary>
    Const canceled As String = "%operationCanceled%%"

    Dim givenInput As String

#Region "Form methods"
    ''' <summary>
    ''' The form is disposed on close, so each Create call gets a new default instance; givenInput
    ''' stays readable after ShowDialog returns.
    ''' </summary>
    Private Sub inputDialog_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
#End Region
#Region "User methods"
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        givenInput = canceled
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        givenInput = txtInput.Text
        Me.Close()
    End Sub
#End Region
    ''' <summary>
    ''' Blocks until the dialog closes and returns the text typed, or "%operationCanceled%%" on
    ''' cancel. With hideInput True the text box masks what is typed.
    ''' </summary>
    Public Function Create(ByVal msg As String, ByVal defaultText As String, ByVal hideInput As Boolean) As String
        lblMessage.Text = msg
        txtInput.Text = defaultText
        txtInput.UseSystemPasswordChar = hideInput
        givenInput = canceled

        Me.ShowDialog()

        Create = givenInput
    End Function

End Class
