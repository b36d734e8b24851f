' Shows one employee's time entries from the TimeTracking table in a list view and lets them clock
' in, clock out, edit an entry, change their password, clear their entries, and print or save an
' HTML time sheet. initiateUser is the hub: it records the user ID, reloads every row, computes
' rounded hours and break totals, and sets which clock button is enabled. The handlers that change
' TimeTracking rows call it afterwards to refresh the list. An entry counts as open while its
' clock-out column is empty, and editing, clock-out and export all test the last list row for
' that. Option Compare Text makes the string comparisons below ignore letter case.
Option Compare Text

Imports Microsoft.Samples

Public Class frmTimestamp

    ''' <summary>
    ''' A single helper built once per form from getDB(); every query and update in this form goes
    ''' through it.
    ''' </summary>
    Dim workdayDB As New sqlHelper(getDB())
    ''' <summary>
    ''' Set only by initiateUser, so it stays 0 until that method is first called; all per-employee
    ''' queries filter on it.
    ''' </summary>
    Dim userID As Integer ' Stores the ID of the current user.
    ''' <summary>
    ''' Holds the Tag (row id) of the last list row after a reload, and userClockOut closes that
    ''' row. It is not reset when the list comes back empty.
    ''' </summary>
    Dim newestID As Integer ' Stores the ID of the latest entry.

    ''' <summary>
    ''' These two flags decide what initiateUser puts in the comment column; the three radio-button
    ''' handlers set them.
    ''' </summary>
    Dim showDescription As Boolean = True
    Dim showProjects As Boolean = True

    ''' <summary>
    ''' Custom button IDs returned by dialog.Show; the Select Case in toolTimecard_Click tells Print
    ''' from Save only because they differ.
    ''' </summary>
    Const r_save As Integer = 92
    Const r_print As Integer = 46

    ''' <summary>
    ''' Paints after the base class so the line is not covered, drawing it along the bottom edge of
    ''' the toolstrip across the whole form width.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        ' Add a border to toolstrip
        e.Graphics.DrawLine(Pens.Silver, 0, tmToolInstance.Height, Me.Width, tmToolInstance.Height)
    End Sub

    ''' <summary>
    ''' Disposes the form once it has closed.
    ''' </summary>
    Private Sub frmTimestamp_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' Fills the clock label before the first timer tick so it is not blank at start-up.
    ''' </summary>
    Private Sub frmTimestamp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblClock.Text = getFullTime(False) 'Instantly show the current date and time.
        cmnFunc.SetWindowTheme(lstTimeTracking.Handle, "explorer", Nothing) 'Makes ListView fancy win7+
    End Sub

    ''' <summary>
    ''' The comment column takes whatever width the other four columns leave, less 25 pixels.
    ''' Example: a list 800 wide with columns 150, 150, 60 and 60 gives 800 - 420 - 25 = 355.
    ''' </summary>
    Private Sub frmTimestamp_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        'Auto set width of commentfield dynamically.
        chComment.Width = lstTimeTracking.Width - chIn.Width - chOut.Width - chHours.Width - chBreak.Width - 25
    End Sub

    ''' <summary>
    ''' Export is offered only when the sheet has entries and the last one is closed; otherwise a
    ''' message is shown and nothing happens.
    ''' </summary>
    Private Sub toolTimecard_Click(sender As Object, e As EventArgs) Handles toolTimecard.Click
        If lstTimeTracking.Items.Count = 0 Then
            cmnFunc.simpleMsg("The time sheet is currently empty.", _
                              "Cannot continue before you have something to print or save.", Me, TaskDialogIcon.Information)
            Exit Sub
        ElseIf lstTimeTracking.Items(lstTimeTracking.Items.Count - 1).SubItems(1).Text = "" Then
            cmnFunc.simpleMsg("Cannot print or save when you are clocked in.", _
                              "You have not clocked out yet. You have to clock out before you continue.", Me, TaskDialogIcon.Information)
            Exit Sub
        Else
            Dim dialog As New TaskDialog()

            Dim printBtn As New TaskDialogButton(r_print, "&Print...")
            Dim saveBtn As New TaskDialogButton(r_save, "&Save...")

            dialog.Buttons = {printBtn, saveBtn}
            dialog.CommonButtons = TaskDialogCommonButtons.Close
            dialog.CustomMainIcon = Me.Icon
            dialog.MainInstruction = "Do you want to print or save the time sheet?"
            dialog.Content = "It is recommended that you do both. Always save or print a local copy for yourself."
            dialog.MainIcon = TaskDialogIcon.Information
            dialog.WindowTitle = My.Application.Info.AssemblyName
            ' Close or any other result matches no case, so the dialog just ends; saveTimesheet
            ' calls this handler again, so the choice reappears after a save.
            Select Case dialog.Show(Me)
                Case r_print
                    printTimesheet()
                Case r_save
                    saveTimesheet()
            End Select
        End If
    End Sub

    Private Sub tmrClock_Tick(sender As System.Object, e As System.EventArgs) Handles tmrClock.Tick
        lblClock.Text = getFullTime(False) 'Updates the clock every second.
    End Sub

    Private Sub toolClockIn_Click(sender As System.Object, e As System.EventArgs) Handles toolClockIn.Click
        userClockIn() 'If the user clicks clock in, start the function userClockIn().
    End Sub

    Private Sub toolClockOut_Click(sender As System.Object, e As System.EventArgs) Handles toolClockOut.Click
        userClockOut() 'If the user clicks clock out, start the function userClockOut().
    End Sub

    Private Sub toolClose_Click(sender As System.Object, e As System.EventArgs) Handles toolClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the clicked entry from the database, lets the user change it in changeDialog, writes
    ''' all five fields back, and reloads the list.
    ''' </summary>
    Private Sub lstTimeTracking_MouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lstTimeTracking.MouseDoubleClick
        Dim idNum As String = ""
        Dim clockin As String = ""
        Dim clockout As String = ""
        Dim desc As String = ""
        Dim pause As Integer
        Dim clockDialog As New clockItem
        Dim canEdit As Boolean
        Dim projects As String = ""
        Dim dt As New DataTable

        ' The row id comes from the item's Tag, which initiateUser sets from the id column.
        idNum = lstTimeTracking.SelectedItems(0).Tag 'Gets the selected ID

        ' Open entries have no clock-out yet, so they cannot be edited until userClockOut closes
        ' them.
        If lstTimeTracking.FocusedItem.SubItems(1).Text = "" Then
            cmnFunc.simpleMsg("Cannot edit this item.", "The item is not clocked out yet. Clock out before you edit.", _
                                  Me, TaskDialogIcon.Information)
            Exit Sub
        End If

        Dim getCanEdit As String
        Dim sql As String
        Try
            ' If the query returns several rows, the last one's values win; if it returns none,
            ' the fields stay empty and pause stays 0.
            dt = workdayDB.GetDataTable("SELECT desc, clock_in, clock_out, break, projects FROM 'TimeTracking' WHERE id=" & idNum) 'Gets value from DB

            For Each row As DataRow In dt.Rows
                desc = row("desc").ToString
                clockin = row("clock_in").ToString
                clockout = row("clock_out").ToString
                ' Val turns an empty or non-numeric break value into 0.
                pause = Val(row("break").ToString)
                projects = row("projects").ToString
            Next

            ' If either query fails, the Catch leaves the method before the dialog opens.
            getCanEdit = workdayDB.ExecuteScalar("SELECT value FROM 'Settings' WHERE setting='canEditTime'")
        Catch ex As Exception
            cmnFunc.simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
            Exit Sub
        End Try

        ' Only the value "y", in any letter case, turns editing on; the result is passed to the
        ' dialog as its canEdit argument.
        If getCanEdit = "y" Then
            canEdit = True
        Else
            canEdit = False
        End If
        clockDialog = changeDialog.Create("Settings for this item:", clockin, clockout, pause, desc, projects, canEdit, Me)

        If clockDialog.isCanceled = False Then
            ' Single quotes in text values are doubled so they stay inside their SQL string
            ' literals. The break goes through Str, which puts a leading space before a
            ' non-negative number.
            sql = "UPDATE 'TimeTracking' SET desc='" & Replace(clockDialog.givenInput, "'", "''") & "', " & _
                "clock_in='" & Replace(clockDialog.sqlDateIn, "'", "''") & "', " & _
                "clock_out='" & Replace(clockDialog.sqlDateOut, "'", "''") & "', " & _
                "break='" & Str(clockDialog.pause) & "', " & _
                "projects='" & Replace(clockDialog.projects, "'", "''") & "' " & _
                "WHERE id=" & idNum

            Try
                workdayDB.ExecuteNonQuery(sql)
            Catch ex As Exception
                cmnFunc.simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
            End Try

            ' The list is reloaded even when the update failed, so it shows what the database
            ' actually holds.
            initiateUser(userID)
        End If
    End Sub

    Private Sub ChangePasswordToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ChangePasswordToolStripMenuItem.Click
        changePassword()
    End Sub

    Private Sub StartNewPeriodToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles StartNewPeriodToolStripMenuItem.Click
        newPeriod()
    End Sub

    ''' <summary>
    ''' Each radio handler sets both flags, renames the comment column header, then reloads so every
    ''' row's comment is rebuilt.
    ''' </summary>
    Private Sub rbProjects_Click(sender As Object, e As EventArgs) Handles rbProjects.Click
        showProjects = True
        showDescription = False
        chComment.Text = "Projects"
        initiateUser(userID)
    End Sub

    Private Sub rbDescription_Click(sender As Object, e As EventArgs) Handles rbDescription.Click
        showProjects = False
        showDescription = True
        chComment.Text = "Comments"
        initiateUser(userID)
    End Sub

    Private Sub rbBoth_Click(sender As Object, e As EventArgs) Handles rbBoth.Click
        showProjects = True
        showDescription = True
        chComment.Text = "Projects and comments"
        initiateUser(userID)
    End Sub


    ''' <summary>
    ''' Both formats come from the same DateTime.Now reading. With sql False it returns the display
    ''' text, with day and month names taken from the current culture. With sql True it returns
    ''' year-month-day hour:minute:second built from zero-padded parts, so month 3 becomes 03
    ''' whatever the culture.
    ''' </summary>
    Private Function getFullTime(ByVal sql As Boolean) As String
        Dim tempDate As Date = Nothing
        Dim pattern As String = "dddd dd. MMMM yyyy - HH:mm:ss" 'Create pattern to follow
        Dim timeString As String = Nothing
        tempDate = DateTime.Now
        timeString = tempDate.ToString(pattern) ' Make the date match the pattern
        If sql = True Then
            timeString = tempDate.Year.ToString.PadLeft(4, "0") & "-" & _
                        tempDate.Month.ToString.PadLeft(2, "0") & "-" & _
                        tempDate.Day.ToString.PadLeft(2, "0") & " " & _
                        tempDate.Hour.ToString.PadLeft(2, "0") & ":" & _
                        tempDate.Minute.ToString.PadLeft(2, "0") & ":" & _
                        tempDate.Second.ToString.PadLeft(2, "0")
        End If
        Return timeString ' Returns the value to be shown to the user.
    End Function


    ''' <summary>
    ''' Rebuilds the whole list for the given user, including per-row hours and comments and the
    ''' totals labels, and sets which clock button is usable. The clock and edit handlers all depend
    ''' on the Tags and empty clock-out columns it produces.
    ''' </summary>
    Public Sub initiateUser(ByVal user As Integer)
        lstTimeTracking.Items.Clear() ' Clears the listview for items.
        ' Clock-out starts disabled and is enabled again only when the reloaded last row is open.
        toolClockOut.Enabled = False

        Dim totalHours As Double
        Dim workedSteps As Double
        Dim totalBreak As Double
        Dim fullname As String = ""
        Dim datatable As DataTable
        Dim commentList As String = ""
        ' Read from the 'rounding' setting. Worked time and breaks are counted in steps of
        ' 1/stepsPerHour hours, so 4 means quarter hours.
        Dim stepsPerHour As Integer

        userID = user ' Sets the global var userID to the actual user.

        Try
            ' If this query fails, the name stays empty and the method goes on with the rest.
            fullname = workdayDB.ExecuteScalar("SELECT fullname FROM 'Employees' WHERE id='" & Str(user) & "'") ' Gets the fullname from database.
        Catch ex As Exception
            cmnFunc.simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
        End Try

        Try
            stepsPerHour = Val(workdayDB.ExecuteScalar("SELECT value FROM 'Settings' WHERE setting = 'rounding'"))
        Catch ex As Exception
            cmnFunc.simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
        End Try

        lblName.Text = fullname & " - Id: " & Str(user) 'Shows the full name and user id of the current user.
        Me.Text = "Time Registration for " & fullname

        Try
            datatable = workdayDB.GetDataTable("SELECT * FROM 'TimeTracking' WHERE emp_id='" & Str(user) & "'")

            For Each row As DataRow In datatable.Rows

                Dim clock_in_date As New DateTime
                Dim clock_out_date As New DateTime
                Dim clock_out As String = ""
                Dim result As TimeSpan
                Dim workdayHours As Double = 0
                Dim breakTime As String
                Dim breakSteps As Integer = 0
                ' The projects column holds IDs separated by ";". Empty pieces, such as the one
                ' after a trailing ";", are skipped below.
                Dim projectIds() As String = Split(row("projects").ToString(), ";")

                clock_in_date = DateTime.Parse(row("clock_in").ToString()) 'Sets the new datetime from the users first clockin time.
                breakTime = row("break").ToString()
                ' A null clock_out field converts to an empty string here, so an open entry keeps
                ' 0 hours and an empty clock-out text.
                If (row("clock_out").ToString() <> "") Then 'If the user is clocked out.
                    clock_out_date = DateTime.Parse(row("clock_out").ToString()) 'Sets the new datetime from the users first clockout time.
                    result = clock_out_date - clock_in_date 'Get the user worked time
                    ' Worked example with stepsPerHour 4: in 08:00 and out 16:10 is 8.1667 hours,
                    ' giving 32.667 steps. A break of "30" minutes gives 30/60*4 = 2 steps.
                    ' Round(30.667) = 31, and 31/4 = 7.75 hours.
                    workedSteps = ((result.TotalSeconds) / 60) / 60 * stepsPerHour

                    If breakTime <> "" Then
                        ' The break column holds minutes, hence the division by 60. Math.Round
                        ' rounds halves to even, so 2.5 steps becomes 2.
                        breakSteps = CInt(Math.Round(Val(breakTime) / 60 * stepsPerHour))
                    End If

                    workdayHours = (Math.Round(workedSteps - breakSteps) / stepsPerHour)
                    ' The Date part has a midnight time, and VB leaves out a zero time when it
                    ' converts a date to text, so the clock time appears only once.
                    clock_out = clock_out_date.Date & " - " & clock_out_date.ToString("HH:mm")
                End If

                If showProjects = True Then
                    For Each projectId As String In projectIds
                        If projectId <> "" Then
                            commentList += getProjectNameById(Val(projectId)) & ", "
                        End If
                    Next

                    If commentList <> "" Then
                        ' Drops the trailing ", " and adds a prefix. IDs "3;7;" give "Filed in: A,
                        ' B. ", where A and B are the names returned by getProjectNameById; the
                        ' description is then appended straight after, and createExportList splits
                        ' on that first ". ".
                        commentList = "Filed in: " & commentList.Substring(0, commentList.Length - 2) & ". "
                    End If
                End If

                If showDescription = True Then
                    commentList += row("desc").ToString()
                End If

                Dim item As New ListViewItem
                ' The row id stored here is read by the edit handler and by newestID.
                item.Tag = row("id")
                item.Text = clock_in_date.Date & " - " & clock_in_date.ToString("HH:mm")
                item.SubItems.Add(clock_out)
                item.SubItems.Add(Str(workdayHours))
                item.SubItems.Add(row("break").ToString())
                item.SubItems.Add(commentList)
                ' Totals add the rounded hours. For the break total, 2 steps at 4 per hour add
                ' 0.5.
                totalHours = totalHours + workdayHours ' Adds the new total time
                ' Open entries add nothing, because breakSteps stays 0 for them.
                totalBreak += (breakSteps / stepsPerHour)
                lstTimeTracking.Items.Add(item) ' Add the item to the listview.
                ' commentList is declared outside the loop, so it must be emptied before the next
                ' row.
                commentList = ""
            Next

            ' newestID changes only when rows exist; an empty result leaves the previous value.
            If lstTimeTracking.Items.Count > 0 Then
                newestID = lstTimeTracking.Items(lstTimeTracking.Items.Count - 1).Tag
            End If

        Catch ex As Exception
            cmnFunc.simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
        End Try

        ' With an empty list neither button is touched, so clock-in keeps its earlier state;
        ' newPeriod enables it itself for that reason.
        If lstTimeTracking.Items.Count <> 0 Then
            If lstTimeTracking.Items(lstTimeTracking.Items.Count - 1).SubItems(1).Text = "" Then
                toolClockOut.Enabled = True
                toolClockIn.Enabled = False
            Else
                toolClockOut.Enabled = False
                toolClockIn.Enabled = True
            End If
        End If

        lblStatus.Text = "Total hours: " & Str(totalHours)
        lblBreakHours.Text = "Total break hours: " & Str(totalBreak)
        lblTotalDays.Text = "Total working days: " & Str(lstTimeTracking.Items.Count)
    End Sub

    ''' <summary>
    ''' Inserts a row with only emp_id and clock_in, leaving clock_out empty so the entry is open;
    ''' the reload then disables clock-in and enables clock-out.
    ''' </summary>
    Private Sub userClockIn() ' Timed when Clock In button is clicked.
        Dim props As New Dictionary(Of String, String)() 'Creates a dictionary to insert into db.
        props.Add("emp_id", Str(userID))
        props.Add("clock_in", getFullTime(True))
        Try
            workdayDB.Insert("TimeTracking", props) 'Inserts into db
        Catch ex As Exception
            cmnFunc.simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
        End Try
        initiateUser(userID) 'Refreshes the list.
    End Sub

    ''' <summary>
    ''' Closes the entry whose id is newestID. The dialog is filled with that entry's clock-in, the
    ''' current time and the 'defaultBreakTime' setting as the suggested break in minutes, with time
    ''' editing turned off.
    ''' </summary>
    Private Sub userClockOut() 'Timed when Clock Out button is clicked.
        Dim sql As String
        Dim clockDialog As New clockItem
        Dim clock_in As String = ""
        Dim defBreak As Integer

        Try
            ' If these queries fail, the dialog still opens, with an empty clock-in and a break of
            ' 0.
            clock_in = workdayDB.ExecuteScalar("SELECT clock_in FROM 'TimeTracking' WHERE id=" & Str(newestID))
            defBreak = Val(workdayDB.ExecuteScalar("SELECT value FROM 'Settings' WHERE setting='defaultBreakTime'"))
        Catch ex As Exception
            cmnFunc.simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
        End Try

        clockDialog = changeDialog.Create("Add a comment and break?", clock_in, getFullTime(True), defBreak, "", "", _
            False, Me)
        If clockDialog.isCanceled = False Then
            ' The clock-out written is taken again at confirmation, so it is the moment the dialog
            ' was accepted, not the time shown when it opened.
            sql = "UPDATE 'TimeTracking' SET " & _
                "clock_out='" & getFullTime(True) & "', " & _
                "break='" & Str(clockDialog.pause) & "', " & _
                "desc='" & Replace(clockDialog.givenInput, "'", "''") & "', " & _
                "projects='" & Replace(clockDialog.projects, "'", "''") & "' " & _
                "WHERE id=" & Str(newestID)

            Try
                workdayDB.ExecuteNonQuery(sql)
            Catch ex As Exception
                cmnFunc.simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
            End Try

            initiateUser(userID) 'Refreshes the list.
        End If
    End Sub

    ''' <summary>
    ''' Each prompt returns the marker string tested below when it is cancelled, and any cancel ends
    ''' the method silently. The old password is checked by comparing GenerateHash of the typed text
    ''' with the stored value, and only the new hash is written.
    ''' </summary>
    Private Sub changePassword()
        Dim oldPassword As String = inputDialog.Create("Type your old password:", "", True)
        Dim newPassword As String
        Dim confirmedPassword As String
        If oldPassword = "%operationCanceled%%" Then
            ' Do nothing
        ElseIf workdayDB.ExecuteScalar("SELECT password FROM 'Employees' WHERE id=" & Str(userID)) = GenerateHash(oldPassword) Then
            newPassword = inputDialog.Create("Type your new password:", "", True)
            If newPassword = "%operationCanceled%%" Then
                ' Do nothing
            Else
                confirmedPassword = inputDialog.Create("Retype your new password to confirm:", "", True)
                If confirmedPassword = "%operationCanceled%%" Then
                    ' Do nothing
                Else
                    ' Under Option Compare Text, this comparison of the two typed passwords
                    ' ignores letter case.
                    If newPassword = confirmedPassword Then
                        Dim sql As String = "UPDATE 'Employees' SET password='" & GenerateHash(newPassword) & "'WHERE id=" & Str(userID)
                        Try
                            workdayDB.ExecuteNonQuery(sql)
                            cmnFunc.simpleMsg("Password changed!", "", Me, TaskDialogIcon.Information)
                        Catch ex As Exception
                            cmnFunc.simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
                        End Try
                    Else ' If they are not identical, let the user know.
                        cmnFunc.simpleMsg("The passwords are not identical.", "The new passwords did not match.", Me, TaskDialogIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        Else
            cmnFunc.simpleMsg("Wrong password.", "The typed password did not match the old password.", Me, TaskDialogIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Only the Yes button deletes rows; No or closing the dialog leaves the table untouched.
    ''' </summary>
    Private Sub newPeriod() 'Deletes every entry for current employee
        Dim newDialog As New TaskDialog()
        newDialog.CommonButtons = TaskDialogCommonButtons.Yes Or TaskDialogCommonButtons.No
        newDialog.MainInstruction = "Are you sure you want to start a new time period?"
        newDialog.Content = "Doing this will remove all current entries in the table. " & _
            "Make sure you have printed the time sheet first."
        newDialog.MainIcon = TaskDialogIcon.Warning
        newDialog.WindowTitle = My.Application.Info.AssemblyName
        If newDialog.Show(Me) = DialogResult.Yes Then
            Try
                workdayDB.ExecuteNonQuery("DELETE FROM 'TimeTracking' WHERE emp_id=" & Str(userID))
            Catch ex As Exception
                cmnFunc.simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
            End Try

            initiateUser(userID)
            ' Needed because initiateUser leaves the buttons unchanged when the list is empty, and
            ' clock-in may still be disabled from an open entry.
            toolClockIn.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the export array from the list view rather than the database, so the output follows
    ''' the current display mode. An empty list returns Nothing, though toolTimecard_Click never
    ''' gets this far when the sheet is empty.
    ''' </summary>
    Private Function createExportList() As printData()
        Dim sendList() As printData = Nothing

        For i As Integer = 0 To lstTimeTracking.Items.Count - 1
            Dim el As New printData() 'Creates new element for report HTML
            Dim projectName As String = ""
            Dim descName As String = ""
            Dim combinedName As String = ""

            el.clock_in = lstTimeTracking.Items(i).Text
            el.clock_out = lstTimeTracking.Items(i).SubItems(1).Text
            el.hours = lstTimeTracking.Items(i).SubItems(2).Text
            el.break_f = lstTimeTracking.Items(i).SubItems(3).Text
            If showDescription And showProjects AndAlso lstTimeTracking.Items(i).SubItems(4).Text.StartsWith("Filed in: ") Then
                ' When both parts are shown and the entry has projects, the text is split after the first ". ". Example:
                ' "Filed in: A, B. Fixed bug" becomes "Filed in: A, B. <br />Fixed bug".
                Dim nextLine As Integer = lstTimeTracking.Items(i).SubItems(4).Text.IndexOf(". ")
                ' Left keeps the text up to and including the ". " (nextLine + 2 characters), and
                ' Mid starts at the first character after it.
                projectName = Strings.Left(lstTimeTracking.Items(i).SubItems(4).Text, nextLine + 2)
                descName = Mid(lstTimeTracking.Items(i).SubItems(4).Text, projectName.Length + 1)
                combinedName = projectName & "<br />" & descName
            Else
                combinedName = lstTimeTracking.Items(i).SubItems(4).Text
            End If
            el.desc = combinedName

            ' The array grows by one slot for each row, so its length always equals the number of
            ' rows handled so far.
            ReDim Preserve sendList(i)

            sendList(i) = el 'Inserts value into array
        Next

        Return sendList
    End Function

    ''' <summary>
    ''' Writes the report to a fixed file name in the temp folder, replacing any earlier one, then
    ''' passes that path to frmPrintPrev.startPrint.
    ''' </summary>
    Private Sub printTimesheet() 'Timed when user clicks print.
        Dim htmlCode As String
        htmlCode = cmnFunc.getHTMLlist(userID, createExportList()) 'Gets formatted HTML report from Function
        Dim htmlFile As String = System.IO.Path.GetTempPath & "temp_timesheet.html"
        Dim wr As New System.IO.StreamWriter(htmlFile, False) 'Creates new StreamWriter. Points to file, overwrites it if it exists.
        wr.WriteLine(htmlCode) 'Writes to file.
        wr.Close()
        frmPrintPrev.startPrint(htmlFile)
    End Sub

    Private Sub saveTimesheet() 'Timed when user clicks save.
        Dim htmlCode As String

        Dim sfdialog As New SaveFileDialog
        sfdialog.AddExtension = True
        sfdialog.DefaultExt = "html"
        sfdialog.Filter = "HTML file|*.html"
        sfdialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        sfdialog.FileName = "Timesheet"
        ' The dialog's result is not used; the FileName check below decides whether anything is
        ' written.
        sfdialog.ShowDialog()

        ' The HTML is built before that check, even when nothing ends up being saved.
        htmlCode = cmnFunc.getHTMLlist(userID, createExportList()) 'Gets formatted HTML report from Function

        ' Accepting the dialog replaces FileName with a full path such as a file ending in
        ' Timesheet.html, while cancelling leaves it as "Timesheet", so only a confirmed save
        ' writes the file.
        If sfdialog.FileName <> "Timesheet" Then
            Dim wr As New System.IO.StreamWriter(sfdialog.FileName, False) 'Creates new StreamWriter. Points to file, overwrites it if it exists.
            wr.WriteLine(htmlCode) 'Writes to file.
            wr.Close()
        End If
        ' Reopens the print-or-save dialog so the user can also print after saving.
        toolTimecard_Click(Nothing, Nothing)
    End Sub

End Class
