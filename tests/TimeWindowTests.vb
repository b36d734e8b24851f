Imports WorkDay

''' <summary>
''' Tests of the time window opened for one employee. They check the TimeTracking rows it writes and
''' the hours, totals and button states it shows.
''' </summary>
Public Class TimeWindowTests
    Inherits WorkDayTest

    <Fact>
    Public Sub J4_ClockInOpensAnEntry()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         ' Clocking in writes a row dated today with no clock-out, and swaps which
                         ' of the two clock buttons is enabled.
                         Dim frm = OpenTimeWindow(AddEmployee(db, "Ann"))
                         frm.toolClockIn.PerformClick()
                         ' The open entry's clock_out reads back as an empty string.
                         Assert.Equal("", db.ExecuteScalar("SELECT clock_out FROM TimeTracking"))
                         Assert.Equal(DateTime.Now.Date, CDate(db.ExecuteScalar("SELECT clock_in FROM TimeTracking")).Date)
                         Assert.False(frm.toolClockIn.Enabled)
                         Assert.True(frm.toolClockOut.Enabled)
                         frm.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub J5_ClockOutTakesCommentBreakAndProjects_AndRoundsTheHours()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         Dim id = AddEmployee(db, "Ann")
                         db.Insert("Projects", New Dictionary(Of String, String) From {{"name", "Roof"}})
                         ' A clock-in two hours ago leaves one open entry, so clocking out opens
                         ' the change dialog for comment, break and projects.
                         db.Insert("TimeTracking", New Dictionary(Of String, String) From {{"emp_id", id}, {"clock_in", Stamp(DateTime.Now.AddHours(-2))}})
                         Dim frm = OpenTimeWindow(id)
                         Dim defaultBreak As String = ""
                         ' The break box starts at the default break. The dialog step records it,
                         ' fills the comment, ticks the first project and confirms.
                         Dim answers As New Answers(Answers.OnForm(Of changeDialog)(Sub(d)
                                                                                         defaultBreak = d.cboBreak.Text
                                                                                         d.txtInput.Text = "Fixed it"
                                                                                         d.chlProjects.SetItemChecked(0, True)
                                                                                         d.btnOK.PerformClick()
                                                                                     End Sub))
                         frm.toolClockOut.PerformClick()
                         answers.Wait()
                         Assert.Equal("30", defaultBreak)
                         Dim row As DataRow = db.GetDataTable("SELECT * FROM TimeTracking").Rows(0)
                         Assert.NotEqual("", row("clock_out").ToString())
                         ' Projects are stored as ids, each followed by a semicolon; here the
                         ' single project Roof gives "1;".
                         Assert.Equal({"30", "Fixed it", "1;"}, {row("break").ToString(), row("desc").ToString(), row("projects").ToString()})
                         ' Two hours at rounding 2 (half hours) less a 30-minute break.
                         Assert.Equal(" 1.5", frm.lstTimeTracking.Items(0).SubItems(2).Text)
                         ' Hour cells and totals carry a leading space before the number.
                         Assert.Equal("Total hours:  1.5", frm.lblStatus.Text)
                         ' After clocking out, clock-in is available again.
                         Assert.True(frm.toolClockIn.Enabled)
                         frm.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub HoursAreRoundedByTheRoundingSettingLessTheBreak()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         Dim id = AddEmployee(db, "Ann")
                         ' Rounding 4 works in quarter hours. The three entries are a closed day
                         ' with a 30-minute break, a closed day with no break, and one entry still
                         ' open.
                         db.ExecuteNonQuery("UPDATE Settings SET value='4' WHERE setting='rounding'")
                         db.ExecuteNonQuery("INSERT INTO TimeTracking (emp_id, clock_in, clock_out, break) VALUES (" & id & ", '2026-03-02 08:00:00', '2026-03-02 16:10:00', 30)")
                         db.ExecuteNonQuery("INSERT INTO TimeTracking (emp_id, clock_in, clock_out) VALUES (" & id & ", '2026-03-03 08:00:00', '2026-03-03 10:05:00')")
                         db.ExecuteNonQuery("INSERT INTO TimeTracking (emp_id, clock_in) VALUES (" & id & ", '2026-03-04 08:00:00')")
                         Dim frm = OpenTimeWindow(id)
                         Dim hours = frm.lstTimeTracking.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text)
                         ' 8:10 in quarters less two quarters of break; 2:05 with no break; the open entry counts 0.
                         Assert.Equal({" 7.75", " 2", " 0"}, hours)
                         ' The total adds the rows: 7.75 + 2 + 0 = 9.75.
                         Assert.Equal("Total hours:  9.75", frm.lblStatus.Text)
                         ' Only the first entry has a break; its 30 minutes are .5 hours, shown
                         ' without a leading zero.
                         Assert.Equal("Total break hours:  .5", frm.lblBreakHours.Text)
                         ' All three entries count as working days, the open one included. That
                         ' open entry also keeps clock-out enabled.
                         Assert.Equal("Total working days:  3", frm.lblTotalDays.Text)
                         Assert.True(frm.toolClockOut.Enabled)
                         frm.Close()
                     End Sub)
    End Sub
End Class

''' <summary>
''' Tests of editing, displaying, printing and resetting entries in the time window, mostly starting
''' from one closed entry with a break, a comment and a project.
''' </summary>
Public Class TimeWindowEditTests
    Inherits WorkDayTest

    ''' <summary>
    ''' Adds a project named Roof and one closed entry on a fixed day, then returns the new entry's
    ''' id from max(id). Both times carry seconds, which the edit test expects to survive.
    ''' </summary>
    Private Shared Function Entry(db As WorkDay.sqlHelper, id As Integer) As String
        db.Insert("Projects", New Dictionary(Of String, String) From {{"name", "Roof"}})
        db.ExecuteNonQuery("INSERT INTO TimeTracking (emp_id, clock_in, clock_out, break, desc, projects) VALUES (" & id & ", '2026-03-02 08:15:42', '2026-03-02 16:00:10', 30, 'Fixed it', '1;')")
        Return db.ExecuteScalar("SELECT max(id) FROM TimeTracking")
    End Function

    ''' <summary>
    ''' Selects and focuses the row, then calls the private double-click handler directly with no
    ''' sender or arguments, so the handler edits that row.
    ''' </summary>
    Private Shared Sub DoubleClick(frm As WorkDay.frmTimestamp, index As Integer)
        frm.lstTimeTracking.Items(index).Selected = True
        frm.lstTimeTracking.Items(index).Focused = True
        CallPrivate(frm, "lstTimeTracking_MouseDoubleClick", Nothing, Nothing)
    End Sub

    <Fact>
    Public Sub J6_EditTimesOnlyWhenAllowed_BadTimesRefused_DateKept_OpenEntriesNot()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         Dim id = AddEmployee(db, "Ann")
                         Dim entryId = Entry(db, id)
                         Dim frm = OpenTimeWindow(id)
                         Dim timesEditable As New List(Of Boolean)
                         ' One double-click leads to three appearances of the dialog. "25:00" and
                         ' "930" each give a format error dismissed with OK, and "09:30" is then
                         ' accepted along with a new comment.
                         Dim answers As New Answers(
                             Answers.OnForm(Of changeDialog)(Sub(d)
                                                                 timesEditable.Add(d.cboIn.Enabled)
                                                                 d.cboIn.Text = "25:00"
                                                                 d.btnOK.PerformClick()
                                                             End Sub), "OK",
                             Answers.OnForm(Of changeDialog)(Sub(d)
                                                                 d.cboIn.Text = "930"
                                                                 d.btnOK.PerformClick()
                                                             End Sub), "OK",
                             Answers.OnForm(Of changeDialog)(Sub(d)
                                                                 d.cboIn.Text = "09:30"
                                                                 d.txtInput.Text = "Fixed it twice"
                                                                 d.btnOK.PerformClick()
                                                             End Sub))
                         DoubleClick(frm, 0)
                         answers.Wait()
                         Assert.Equal({"Time format error!", "Time format error!"}, answers.Seen.Select(Function(s) s.Split("|"c)(0).Trim()))
                         Dim row As DataRow = db.GetDataTable("SELECT * FROM TimeTracking").Rows(0)
                         ' Only the hour and minute change: the date and the 42 seconds of the
                         ' original 08:15:42 are kept.
                         Assert.Equal(New DateTime(2026, 3, 2, 9, 30, 42), CDate(row("clock_in")))
                         Assert.Equal(New DateTime(2026, 3, 2, 16, 0, 10), CDate(row("clock_out")))
                         ' Break and projects are unchanged; only the comment is replaced.
                         Assert.Equal({"30", "Fixed it twice", "1;"}, {row("break").ToString(), row("desc").ToString(), row("projects").ToString()})

                         ' With time editing turned off, the dialog still opens but both time
                         ' boxes are disabled; the test cancels it.
                         db.ExecuteNonQuery("UPDATE Settings SET value='n' WHERE setting='canEditTime'")
                         answers = New Answers(Answers.OnForm(Of changeDialog)(Sub(d)
                                                                                   timesEditable.Add(d.cboIn.Enabled Or d.cboOut.Enabled)
                                                                                   d.btnCancel.PerformClick()
                                                                               End Sub))
                         DoubleClick(frm, 0)
                         answers.Wait()
                         Assert.Equal({True, False}, timesEditable)

                         ' Clocking in adds an open entry in the second row. Double-clicking it
                         ' gives a refusal instead of the dialog.
                         frm.toolClockIn.PerformClick()
                         answers = New Answers("OK")
                         DoubleClick(frm, 1)
                         answers.Wait()
                         Assert.StartsWith("Cannot edit this item.", answers.Seen(0))
                         frm.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub J7_ShowChoosesWhatTheCommentColumnHolds()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         Dim id = AddEmployee(db, "Ann")
                         Entry(db, id)
                         Dim frm = OpenTimeWindow(id)
                         ' Column 4 holds the comment; the radio buttons choose whether it shows
                         ' projects, description or both.
                         Dim comment = Function() frm.lstTimeTracking.Items(0).SubItems(4).Text
                         ' By default it shows both: the project part "Filed in: Roof. " followed
                         ' by the description.
                         Assert.Equal("Filed in: Roof. Fixed it", comment())
                         frm.rbProjects.PerformClick()
                         Assert.Equal("Filed in: Roof. ", comment())
                         frm.rbDescription.PerformClick()
                         Assert.Equal("Fixed it", comment())
                         frm.rbBoth.PerformClick()
                         Assert.Equal("Filed in: Roof. Fixed it", comment())
                         frm.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub J8_TimesheetRefusedWhenEmptyOrClockedIn_ElsePrintedOrSavedUntilClose()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         Dim id = AddEmployee(db, "Ann")
                         Dim frm = OpenTimeWindow(id)
                         ' The first click finds no entries, and after clocking in the second
                         ' finds an open one. Each refusal is dismissed with OK.
                         Dim answers As New Answers("OK", "OK")
                         frm.toolTimecard.PerformClick()
                         frm.toolClockIn.PerformClick()
                         frm.toolTimecard.PerformClick()
                         answers.Wait()
                         Assert.StartsWith("The time sheet is currently empty.", answers.Seen(0))
                         Assert.StartsWith("Cannot print or save when you are clocked in.", answers.Seen(1))

                         ' Two closed entries replace the open one, and initiateUser reloads the
                         ' window for the same employee.
                         db.ExecuteNonQuery("DELETE FROM TimeTracking")
                         Entry(db, id)
                         db.ExecuteNonQuery("INSERT INTO TimeTracking (emp_id, clock_in, clock_out, break, desc, projects) VALUES (" & id & ", '2026-03-03 08:00:00', '2026-03-03 09:00:00', 0, 'Day two. Tested', '')")
                         frm.initiateUser(id)
                         Dim printed As String = Path.Combine(Path.GetTempPath(), "temp_timesheet.html")
                         ' The print file is deleted first, so reading it later shows it was
                         ' written by this print.
                         File.Delete(printed)
                         Dim saved As String = Path.Combine(AppData, "sheet.html")
                         ' Choosing Print... opens the print preview, which is cancelled; the
                         ' temporary HTML is still read afterwards.
                         answers = New Answers("Print...", Answers.OnForm(Of frmPrintPrev)(Sub(f) f.btnCancel.PerformClick()))
                         frm.toolTimecard.PerformClick()
                         answers.Wait()
                         ' Choosing Save... opens a Save As dialog. Its file-name box, prefilled
                         ' with "Timesheet", is set to a full path before Save, and a final prompt
                         ' is answered with Close.
                         answers = New Answers("Save...",
                                               Answers.OnForm(Of Form)(Sub(f)
                                                                           Answers.All(f).OfType(Of ComboBox).First(Function(c) c.Text = "Timesheet").Text = saved
                                                                           Answers.All(f).OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                                                                       End Sub, "Save As"),
                                               "Close")
                         frm.toolTimecard.PerformClick()
                         answers.Wait()
                         Assert.Contains("Time sheet for Ann - Id: " & id, File.ReadAllText(printed))
                         Dim sheet As String = File.ReadAllText(saved)
                         Assert.Contains("<h3>SSN: 123</h3>", sheet)
                         ' In the file, the project part and the description are split by a line
                         ' break, while the second entry has no projects and shows only its
                         ' description.
                         Assert.Contains("<td>Filed in: Roof. <br />Fixed it</td>", sheet)
                         Assert.Contains("<td>Day two. Tested</td>", sheet)
                         ' The first entry runs from 08:15:42 to 16:00:10, about 7.74 hours. Less
                         ' the 30-minute break and counted in half hours, that gives 7.
                         Assert.Contains("<td> 7</td>", sheet)
                         frm.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub TimesheetTotalsHoursAndRoundsBreaksToHalfHours()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         Dim id = AddEmployee(db, "Ann")
                         ' The rows go straight to getHTMLlist without the window; hours are given
                         ' as the window's text and breaks in minutes.
                         Dim rows = {New printData With {.hours = " 7.5", .break_f = "30"}, New printData With {.hours = " 2", .break_f = "15"}}
                         Dim sheet As String = cmnFunc.getHTMLlist(id, rows)
                         ' 9.5 hours; 45 minutes of break is 1.5 half hours, which rounds to 2 half hours.
                         Assert.Contains("<td>9.5</td>" & vbNewLine & "<td>1</td>" & vbNewLine & "<td>Working days:  2</td>", sheet)
                     End Sub)
    End Sub

    <Fact>
    Public Sub J9_NewPeriodDeletesOnlyThisEmployeesEntriesAfterYes()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         Dim id = AddEmployee(db, "Ann")
                         Entry(db, id)
                         Entry(db, AddEmployee(db, "Bob"))
                         Dim frm = OpenTimeWindow(id)
                         ' The first New Period prompt is answered No and changes nothing; the
                         ' second is answered Yes.
                         Dim answers As New Answers("No", "Yes")
                         frm.StartNewPeriodToolStripMenuItem.PerformClick()
                         Assert.Equal("2", db.ExecuteScalar("SELECT count(*) FROM TimeTracking"))
                         frm.StartNewPeriodToolStripMenuItem.PerformClick()
                         answers.Wait()
                         Assert.Equal("0", db.ExecuteScalar("SELECT count(*) FROM TimeTracking WHERE emp_id=" & id))
                         ' Bob's entry survives: only Ann's entries are deleted, and her window
                         ' empties with clock-in enabled.
                         Assert.Equal("1", db.ExecuteScalar("SELECT count(*) FROM TimeTracking"))
                         Assert.Equal(0, frm.lstTimeTracking.Items.Count)
                         Assert.True(frm.toolClockIn.Enabled)
                         frm.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub J10_ChangePasswordNeedsTheOldOneAndTwoMatchingNewOnes()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         Dim id = AddEmployee(db, "Ann", "old")
                         Dim frm = OpenTimeWindow(id)
                         ' Four menu clicks use these replies in turn: a wrong old password, a
                         ' mismatched pair of new ones, a cancel at the first new-password prompt,
                         ' and a matching pair.
                         Dim answers As New Answers("wrong>OK", "OK",
                                                    "old>OK", "new>OK", "other>OK", "OK",
                                                    "old>OK", "Cancel",
                                                    "old>OK", "new>OK", "new>OK", "OK")
                         For i = 1 To 4
                             frm.ChangePasswordToolStripMenuItem.PerformClick()
                         Next
                         answers.Wait()
                         ' Prompts starting with "Type" or "Retype" are dropped. The cancelled
                         ' round adds no result message, which leaves three.
                         Dim messages = answers.Seen.Where(Function(s) Not s.StartsWith("Type") AndAlso Not s.StartsWith("Retype"))
                         Assert.Equal({"Wrong password.", "The passwords are not identical.", "Password changed!"}, messages.Select(Function(s) s.Split("|"c)(0).Trim()))
                         ' The employee's stored password becomes the hash of "new".
                         Assert.Equal(cmnFunc.GenerateHash("new"), db.ExecuteScalar("SELECT password FROM Employees"))
                         frm.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub J11_CloseClosesTheTimeWindow()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         Dim frm = OpenTimeWindow(AddEmployee(db, "Ann"))
                         ' The close button disposes the window rather than just hiding it.
                         frm.toolClose.PerformClick()
                         Assert.True(frm.IsDisposed)
                     End Sub)
    End Sub
End Class
