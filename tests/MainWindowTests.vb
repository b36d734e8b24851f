''' <summary>
''' Drives WorkDay's main window through its default instance on the shared UI thread, starting each
''' test from the fresh data folder and database that WorkDayTest provides. Answers clicks the
''' buttons of the modal dialogs the window opens and records their label texts, which the tests
''' then compare. Update checks go to a OneRequestServer that is set as the default web proxy.
''' Programs the window starts are replaced by FakeProgram scripts, and Recorded reads back the
''' arguments they were given. Each test closes the window before it ends.
''' </summary>
Public Class MainWindowTests
    Inherits WorkDayTest

    <Fact>
    Public Sub J1_FirstStartCreatesAndUpgradesTheDatabase_LaterStartsOnlyList()
        UiThread.Run(Sub()
                         ' The first start shows two dialogs, one for the new file and one for the
                         ' upgrade, and each gets an OK. Wait returns once both are taken, so Seen
                         ' holds them in the order they appeared.
                         Dim answers As New Answers("OK", "OK")
                         Main.Show()
                         answers.Wait()
                         Assert.Equal({"New WorkDay File created successfully!", "Database updated to newest version."}, answers.Seen)
                         Assert.Equal("2", WorkDay.cmnFunc.getDbVersion())
                         Main.Close()

                         AddEmployee(New WorkDay.sqlHelper(WorkDay.cmnFunc.getDB()), "Ann")
                         ' An Answers with no steps closes any modal form still open after three
                         ' idle seconds and records it as "unexpected", so an empty Seen means the
                         ' later start showed no dialog.
                         Dim again As New Answers()
                         Main.Show()
                         again.Wait()
                         Assert.Empty(again.Seen)
                         Assert.Equal("Ann", Main.lstEmployee.Items(0).Text)
                         Main.Close()
                     End Sub)
    End Sub


    ''' <summary>
    ''' The version 9.9.9 must be above the running version for the window to offer the update; the
    ''' description "noUpd" is how the service says there is none.
    ''' </summary>
    Private Const Update As String = "<wdUpdate><description>Bug fixes.</description><name>WorkDay</name><version>9.9.9</version><downUrl>http://updates.example/WorkDay.zip</downUrl></wdUpdate>"
    Private Const NoUpdate As String = "<wdUpdate><description>noUpd</description></wdUpdate>"
    ''' <summary>
    ''' This is not wdUpdate XML, although it comes with status 200, so J19 expects it to be
    ''' reported as the same error as a failed connection.
    ''' </summary>
    Private Const ServerError As String = "<html><body><h1>Internal Server Error</h1><br></body></html>"

    ''' <summary>Points the update check at a one-request server that answers with the given body.</summary>
    Private Shared Function UpdateService(answer As String) As OneRequestServer
        ' Port 0 lets the server pick a free port. With the server as the proxy, the check's
        ' request reaches it whatever service address is used. The server answers one request and
        ' then stops.
        Dim server As New OneRequestServer("200 OK", answer)
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", server.Port)
        Return server
    End Function

    <Fact>
    Public Sub J2_TheCheckAtStartOffersAnUpdateOnlyWhenThereIsOne()
        UiThread.Run(Sub()
                         NewDatabase()
                         Dim server = UpdateService(NoUpdate)
                         Dim answers As New Answers()
                         Main.Show()
                         Dim limit = DateTime.Now.AddSeconds(10)
                         ' The check at start shows nothing when there is no update, so the test
                         ' pumps messages until the server has received the form body, for at most
                         ' 10 seconds, before it asserts.
                         Do While server.Body = "" AndAlso DateTime.Now < limit
                             Application.DoEvents()
                         Loop
                         answers.Wait()
                         Assert.StartsWith("func=checkForUpdate&opSys=win&verStr=", server.Body)
                         Assert.Empty(answers.Seen)
                         Main.Close()

                         UpdateService(Update)
                         ' The second server offers 9.9.9. "Cancel" dismisses the offer, and its
                         ' recorded label texts are joined with " | ".
                         answers = New Answers("Cancel")
                         Main.Show()
                         answers.Wait()
                         Assert.StartsWith("Update available for WorkDay | An update is available", answers.Seen(0))
                         Main.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub J3_LogInOpensTheTimeWindowOnlyWithTheRightPassword()
        UiThread.Run(Sub()
                         AddEmployee(NewDatabase(), "Ann", "secret")
                         Main.Show()
                         Main.lstEmployee.Items(0).Selected = True
                         Main.txtPassword.Text = "wrong"
                         Dim answers As New Answers("OK")
                         ' The wrong password leads to one message that gets OK. The box is
                         ' cleared, and no time window opens.
                         Main.btnLogin.PerformClick()
                         answers.Wait()
                         Assert.StartsWith("Incorrect password.", answers.Seen(0))
                         Assert.Equal("", Main.txtPassword.Text)
                         Assert.Empty(Application.OpenForms.OfType(Of WorkDay.frmTimestamp))
                         Main.txtPassword.Text = "secret"
                         ' The right password opens the time window without a modal dialog, so no
                         ' Answers is needed. Single requires exactly one such window.
                         Main.btnLogin.PerformClick()
                         Assert.Equal("", Main.txtPassword.Text)
                         Dim frm = Application.OpenForms.OfType(Of WorkDay.frmTimestamp).Single()
                         Assert.Equal("Time Registration for Ann", frm.Text)
                         frm.Close()
                         Main.Close()
                     End Sub)
    End Sub

    Private Shared Function Recorded(record As String) As String
        Dim limit = DateTime.Now.AddSeconds(10)
        ' The fake program may still be running when this starts, so it waits until its file
        ' exists and is not empty, for at most 10 seconds. Trim drops the newline that echo
        ' writes.
        Do Until File.Exists(record) AndAlso New FileInfo(record).Length > 0 OrElse DateTime.Now > limit
            Threading.Thread.Sleep(50)
        Loop
        Return File.ReadAllText(record).Trim()
    End Function

    <Fact>
    Public Sub J17_AboutShowsTheVersionsAndOpensTheAuthorsPage()
        UiThread.Run(Sub()
                         NewDatabase()
                         Dim browser = FakeProgram("iexplore.exe")
                         Main.Show()
                         Dim text As String = ""
                         ' The reply runs once frmAbout is the top modal form. It reads the text,
                         ' raises the link's click through reflection because a test can't click a
                         ' label, and closes the form. It runs on the UI thread, and text is read
                         ' only after Wait.
                         Dim answers As New Answers(Answers.OnForm(Of WorkDay.frmAbout)(Sub(f)
                                                                                            text = f.lblAboutText.Text
                                                                                            CallPrivate(f, "lblLink_Click", Nothing, Nothing)
                                                                                            f.btnClose.PerformClick()
                                                                                        End Sub))
                         Main.aboutMenuItem.PerformClick()
                         answers.Wait()
                         Assert.StartsWith("Version ", text)
                         Assert.Contains("Database version: 2", text)
                         ' The link opens through the fake iexplore.exe, so its recorded argument
                         ' is the page that was opened.
                         Assert.Contains("janedoe.example", Recorded(browser))
                         Main.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub J18_QuickStartHandsOnTheGuideNextToTheProgram()
        UiThread.Run(Sub()
                         NewDatabase()
                         Dim wordpad = FakeProgram("wordpad.exe")
                         Main.Show()
                         Main.MenuQuickStart.PerformClick()
                         ' Mono can't open the document itself, so it goes to wordpad.exe as one argument,
                         ' whose backslash the stand-in reads as a folder separator.
                         Dim guide = Recorded(wordpad).Replace("\", "/")
                         Assert.Equal(Path.Combine(WorkDay.My.MyProject.Application.Info.DirectoryPath, "How to use WorkDay.rtf"), guide)
                         ' The "{\rtf1" header shows that the path handed on leads to the RTF
                         ' guide itself.
                         Assert.StartsWith("{\rtf1", File.ReadAllText(guide))
                         Main.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub J19_CheckForUpdatesSaysNoneOffersTheUpdateOrReportsTheError()
        UiThread.Run(Sub()
                         NewDatabase()
                         Dim browser = FakeProgram("iexplore.exe")
                         Main.Show()
                         ' There is one step for each of the four clicks, in order: OK for no
                         ' update, "Download..." on the offer, which sends downUrl to the fake
                         ' browser, and OK for each of the two errors. Each click returns only
                         ' after its dialog is answered, so every server is in place before the
                         ' click it serves.
                         Dim answers As New Answers("OK", "Download...", "OK", "OK")
                         UpdateService(NoUpdate)
                         Main.MenuUpdate.PerformClick()
                         UpdateService(Update)
                         Main.MenuUpdate.PerformClick()
                         ' Nothing listens on port 1, so this check fails to connect.
                         Net.WebRequest.DefaultWebProxy = New Net.WebProxy("127.0.0.1", 1)
                         Main.MenuUpdate.PerformClick()
                         UpdateService(ServerError)
                         Main.MenuUpdate.PerformClick()
                         answers.Wait()
                         ' Only the first label text of each dialog, the part before " | ", is
                         ' compared.
                         Assert.Equal({"No updates found.", "Update available for WorkDay", "Error connecting to the update service.", "Error connecting to the update service."}, answers.Seen.Select(Function(m) m.Split("|"c)(0).Trim()))
                         Assert.Contains("The new version: 9.9.9", answers.Seen(1))
                         Assert.Equal("http://updates.example/WorkDay.zip", Recorded(browser))
                         Main.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub J20_CtrlQQuits()
        UiThread.Run(Sub()
                         NewDatabase()
                         ' The window is kept in a local because once it is disposed, reading Main
                         ' again would create a new default instance.
                         Dim window = Main
                         window.Show()
                         Dim key As New Message()
                         ' An empty Message is enough here. True means Ctrl+Q was handled, and the
                         ' window was disposed as it closed.
                         Assert.True(CallPrivate(window, "ProcessCmdKey", key, Keys.Control Or Keys.Q))
                         Assert.True(window.IsDisposed)
                     End Sub)
    End Sub
End Class
