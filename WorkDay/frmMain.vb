' Serves as the login window. On load it creates the database file if missing, runs updateDB, and
' fills the employee list from the Employees table, keeping each row's id in the item's Tag.
' Selecting a name enables the password box and login button. Login compares a hash of the typed
' password with the stored one and opens the timestamp form for that employee. Once the form is
' shown, one thread checks the update service silently, and the menu runs the same check with
' messages. Option Compare Text makes the string comparisons below case-insensitive.
Option Compare Text

Public Class frmMain

    ''' <summary>
    ''' Both the login check and updateList query through this helper, opened on the same path the
    ''' load handler tests for existence.
    ''' </summary>
    Dim workdayDB As New sqlHelper(cmnFunc.getDB)
    ''' <summary>
    ''' One connector serves both the startup check and the manual check from the menu.
    ''' </summary>
    Dim restConnector As New org.talsatra.restConnector("http://updates.example/services/api/wdUpdateService.php", New Net.NetworkCredential("YOUR_API_USER", "YOUR_API_KEY"))

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The file is generated only when absent, but updateDB runs on every start, and both
        ' finish before updateList reads Employees.
        If My.Computer.FileSystem.FileExists(cmnFunc.getDB) = False Then
            cmnFunc.generateDB()
        End If

        cmnFunc.updateDB()

        ' Sizes the single name column to the list, less 25 pixels.
        ch1.Width = lstEmployee.Width - 25

        updateList()

    End Sub

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The check runs off the UI thread so a slow reply cannot freeze the form; with
        ' IsBackground False the process stays alive until the check returns, even after the
        ' window closes.
        Dim t As New System.Threading.Thread(Sub()
                                                 checkForUpdate()
                                             End Sub)
        t.IsBackground = False
        t.Start()


    End Sub

    Private Sub lstEmployee_MouseClick(sender As Object, e As MouseEventArgs) Handles lstEmployee.MouseClick

        ' The box is enabled only while a row is selected, so clicking empty space leaves focus
        ' alone.
        If Not txtPassword.Enabled = False Then
            txtPassword.Focus()
        End If

    End Sub

    Private Sub lstEmployee_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstEmployee.SelectedIndexChanged

        ' Keeping login disabled with no selection matters because btnLogin_Click reads
        ' SelectedItems(0) without checking the count.
        If lstEmployee.SelectedItems.Count < 1 Then
            btnLogin.Enabled = False
            txtPassword.Enabled = False
        Else
            btnLogin.Enabled = True
            txtPassword.Enabled = True
        End If

    End Sub

    Private Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click

        Dim dbHash As String = ""
        ' Tag holds the id that updateList stored with each row.
        Dim employeeID As Integer = lstEmployee.SelectedItems.Item(0).Tag()

        'get password from database
        Try
            ' The id is an Integer, so the text joined into the query holds only digits and an
            ' optional minus sign.
            dbHash = workdayDB.ExecuteScalar("SELECT password FROM 'Employees' WHERE id='" & employeeID.ToString & "'")
        Catch ex As Exception
            cmnFunc.simpleMsg("Database Error: " & ex.Message, "", Me, Microsoft.Samples.TaskDialogIcon.Information)
        End Try

        'hash input
        Dim inputHash As String = cmnFunc.GenerateHash(txtPassword.Text)

        ' Under Option Compare Text this comparison ignores letter case.
        If dbHash = inputHash Then
            Dim frmTime As New frmTimestamp
            frmTime.initiateUser(employeeID)
            frmTime.Show()
        Else
            Dim simpleDialog As New Microsoft.Samples.TaskDialog
            With simpleDialog
                .CommonButtons = Microsoft.Samples.TaskDialogCommonButtons.Ok
                .MainInstruction = "Incorrect password."
                .Content = "Please enter the correct password."
                .MainIcon = Microsoft.Samples.TaskDialogIcon.Error

                .WindowTitle = My.Application.Info.AssemblyName
            End With

            simpleDialog.Show(Me)
        End If

        ' The box is cleared after both a successful and a failed attempt.
        txtPassword.Text = ""

    End Sub

    Private Sub PreferencesMenuItem_Click(sender As Object, e As EventArgs) Handles PreferencesMenuItem.Click

        frmSettings.ShowDialog()

    End Sub

    Private Sub QuitMenuItem_Click(sender As Object, e As EventArgs) Handles QuitMenuItem.Click

        Me.Close()

    End Sub

    Private Sub aboutMenuItem_Click(sender As Object, e As EventArgs) Handles aboutMenuItem.Click

        frmAbout.ShowDialog()

    End Sub

    Private Sub MenuUpdate_Click(sender As Object, e As EventArgs) Handles MenuUpdate.Click
        checkForUpdate(False)
    End Sub

    Private Sub MenuQuickStart_Click(sender As Object, e As EventArgs) Handles MenuQuickStart.Click

        ' The help file is expected beside the executable.
        Dim procStartSr As New ProcessStartInfo(My.Application.Info.DirectoryPath & "\How to use WorkDay.rtf")

        Try
            Process.Start(procStartSr) 'let the OS decide
        Catch ex As Exception
            ' The path is wrapped in quotes so spaces in the folder name stay one argument.
            Process.Start("wordpad.exe", """" & procStartSr.FileName & """") 'open explicitly in wordpad when no default app is set for the file
        End Try

    End Sub

    Public Sub updateList()
        'clear list
        lstEmployee.Items.Clear()

        Try
            Dim rst As DataTable
            ' Rows come back sorted by fullname, so the list shows names alphabetically.
            rst = workdayDB.GetDataTable("SELECT fullname, id FROM 'Employees' ORDER BY fullname")
            For Each dRow As DataRow In rst.Rows
                Dim lvi As New ListViewItem(dRow.Item("fullname").ToString)
                lvi.Tag = dRow.Item("id")
                lstEmployee.Items.Add(lvi)
            Next
        Catch ex As Exception
            cmnFunc.simpleMsg("Database Error: " & ex.Message, "", Me, Microsoft.Samples.TaskDialogIcon.Information)
        End Try

    End Sub

    Private Sub checkForUpdate(Optional ByVal silent As Boolean = True)

        ' The silent call comes from the background thread, so cross-thread checks are turned off
        ' for it; the menu's manual call runs on the UI thread and leaves them on.
        If Not silent = False Then
            CheckForIllegalCrossThreadCalls = False
        End If

        Dim restPara As New Dictionary(Of String, String)
        Dim resUpdInfoStr As String = ""
        Dim resUpdInfoXml As New Xml.XmlDocument
        Dim resUpdInfoXmlRoot As Xml.XmlNode = Nothing
        Dim updDesc As String = ""

        restPara.Add("opSys", "win")
        restPara.Add("verStr", Strings.Left(My.Application.Info.Version.ToString, 5))

        Try
            resUpdInfoStr = restConnector.execCall("checkForUpdate", restPara)
            resUpdInfoXml.LoadXml(resUpdInfoStr)
            resUpdInfoXmlRoot = resUpdInfoXml.SelectSingleNode("//wdUpdate")
            ' A reply with no wdUpdate or description node throws here, which lands in the Catch
            ' below.
            updDesc = resUpdInfoXmlRoot.SelectSingleNode("description").InnerText
        Catch
            ' Connection errors, and replies without a wdUpdate description such as a server's error
            ' page, are reported only for the manual check from the menu; the automatic check at
            ' startup ends quietly.
            If silent = False Then
                cmnFunc.simpleMsg("Error connecting to the update service.", "An error occurred when WorkDay tried to connect to the internet. Please try again later.", Me, Microsoft.Samples.TaskDialogIcon.Error)
            End If
            Exit Sub
        End Try

        Dim updName As String = ""
        Dim updVer As String = ""
        Dim updDownUrl As String = ""

        'check if update is available
        If Not updDesc = "noUpd" Then

            ' Any description other than "noUpd" counts as an update; a missing name, version or
            ' downUrl node yields Nothing through the ?. operator rather than an error.
            updName = resUpdInfoXmlRoot.SelectSingleNode("name")?.InnerText
            updVer = resUpdInfoXmlRoot.SelectSingleNode("version")?.InnerText
            updDownUrl = resUpdInfoXmlRoot.SelectSingleNode("downUrl")?.InnerText

            'create buttons
            Dim downloadBtn As New Microsoft.Samples.TaskDialogButton(92, "&Download...")

            'make dialog
            Dim simpleDialog As New Microsoft.Samples.TaskDialog
            With simpleDialog
                .MainInstruction = "Update available for " & updName
                .Content = _
                    "An update is available for your version of WorkDay." & vbCrLf & vbCrLf & _
                    "What's new:" & vbCrLf & _
                    updDesc & vbCrLf & vbCrLf & _
                    "The new version: " & updVer & vbCrLf & _
                    "Installed version: " & Strings.Left(My.Application.Info.Version.ToString, 5) & vbCrLf & vbCrLf & _
                    "Do you want to download the newest version?"
                ' The dialog reuses the form's own icon.
                .CustomMainIcon = Icon
                .Buttons = {downloadBtn}
                .CommonButtons = Microsoft.Samples.TaskDialogCommonButtons.Cancel
                .WindowTitle = My.Application.Info.AssemblyName
            End With

            ' Invoke runs the dialog on the UI thread even when this method runs on the background
            ' thread; 92 is the id given to the Download button.
            If Invoke(Function() simpleDialog.Show(Me)) = 92 Then
                Dim updDownUri As Uri = Nothing
                ' Only absolute http or https addresses are opened; any other reply text means
                ' nothing is started.
                If Uri.TryCreate(updDownUrl, UriKind.Absolute, updDownUri) AndAlso _
                    (updDownUri.Scheme = Uri.UriSchemeHttp OrElse updDownUri.Scheme = Uri.UriSchemeHttps) Then
                    Dim procStartSr As New ProcessStartInfo(updDownUri.AbsoluteUri)
                    Try
                        Process.Start(procStartSr)
                    Catch ex As Exception
                        ' This is the fallback when the default handler for the address cannot be
                        ' started.
                        Process.Start("iexplore.exe", procStartSr.FileName)
                    End Try
                End If
            End If
        Else
            ' The silent startup check says nothing when no update is found.
            If silent = False Then
                cmnFunc.simpleMsg("No updates found.", "No updates where found for WorkDay. Please check again later.", Me, Microsoft.Samples.TaskDialogIcon.Information)
            End If
        End If

    End Sub

End Class
