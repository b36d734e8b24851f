''' <summary>
''' Implements the About dialog. On load it fills the text label with the trimmed application
''' version and the database version from getDbVersion, makes the picture and labels transparent,
''' and gives the link label the system hand cursor. OnPaint draws a white band between a silver
''' line below the subheader and another below the link, showing through the transparent controls.
''' The link turns red while pressed and opens a web page on click, and the form disposes itself
''' once closed.
''' </summary>
Public Class frmAbout

    Const HEADER_HEIGHT As Integer = 10
    Const FOOTER_HEIGHT As Integer = 15

    ''' <summary>
    ''' Positions come from the labels' current layout, so moving those labels in the designer moves
    ''' the band with them.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' Calculate the positions of the header and footer
        Dim nHeaderY As Integer = lblSubheader.Top + lblSubheader.Height + HEADER_HEIGHT
        Dim nFooterY As Integer = lblLink.Top + lblLink.Height + FOOTER_HEIGHT

        ' Draw the header
        e.Graphics.DrawLine(Pens.Silver, 0, nHeaderY, Width, nHeaderY)

        ' Fill the client area (between the header and footer) with white
        e.Graphics.FillRectangle(Brushes.White, 0, nHeaderY + 1, Width, nFooterY - nHeaderY)

        ' Draw the footer
        e.Graphics.DrawLine(Pens.Silver, 0, nFooterY + 1, Width, nFooterY + 1)
    End Sub

    Private Sub frmAbout_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub


    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim aboutText As String = "Version " & Microsoft.VisualBasic.Strings.Left(My.Application.Info.Version.ToString, 5) & " (Beta)." & vbLf & _
            "Database version: " & getDbVersion() & vbLf & _
            "Created by Jane Doe." & vbLf & _
            "© Jane Doe, 2015-2016." & vbLf & vbLf & _
            "Icons by Apple Inc. and Oxygen Icons." & vbLf & vbLf & _
            "Using technology by SQLite."

        lblAboutText.Text = aboutText

        PictureBox1.BackColor = Color.Transparent
        lblAboutText.BackColor = Color.Transparent
        lblLink.BackColor = Color.Transparent
        lblLink.Cursor = GetSystemCursor(win32cursors.IDC_HAND)

        ' Forces a repaint so the band is drawn behind the now-transparent controls.
        Me.Refresh()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lblLink_Click(sender As Object, e As EventArgs) Handles lblLink.Click
        Dim sInfo As New ProcessStartInfo("http:/janedoe.example")
        Try
            Process.Start(sInfo)
        Catch ex As Exception
            ' If the default handler fails, it retries through Internet Explorer with the same
            ' target.
            Process.Start("iexplore.exe", sInfo.FileName)
        End Try
    End Sub

    Private Sub lblLink_MouseDown(sender As Object, e As MouseEventArgs) Handles lblLink.MouseDown
        lblLink.ForeColor = Color.Red
    End Sub

    Private Sub lblLink_MouseUp(sender As Object, e As MouseEventArgs) Handles lblLink.MouseUp
        lblLink.ForeColor = SystemColors.HotTrack
    End Sub
End Class
