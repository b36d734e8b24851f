' Shows a web page in a modal dialog so the user can print it. startPrint loads the address into
' the embedded browser and blocks in ShowDialog. Print and page setup are enabled once loading
' completes, and closing the dialog disposes the form.
Imports System.Drawing.Printing

Public Class frmPrintPrev

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        ' Draws a silver line one pixel above the browser control to separate it from the area
        ' above.
        e.Graphics.DrawLine(Pens.Silver, 0, wbPrintpage.Top - 1, Me.Width, wbPrintpage.Top - 1)
    End Sub

    Public Sub startPrint(ByVal url As String)
        ' UriKind.Absolute makes a relative or malformed address throw before the dialog opens.
        Dim uri As New Uri(url, UriKind.Absolute)
        wbPrintpage.Url = uri
        Me.ShowDialog()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        wbPrintpage.Print()
        ' Processes pending window messages before the form closes and disposes the browser.
        Application.DoEvents()
        Me.Close()
    End Sub

    Private Sub wbPrintpage_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbPrintpage.DocumentCompleted
        btnPrint.Enabled = True
        btnPrint.Focus()
        btnPageSetup.Enabled = True
    End Sub

    Private Sub frmPrintPrev_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Because the form disposes itself on close, each print needs a new frmPrintPrev instance.
        Me.Dispose()
    End Sub

    Private Sub btnPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageSetup.Click
        wbPrintpage.ShowPageSetupDialog()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
