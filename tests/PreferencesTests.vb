Imports WorkDay

''' <summary>
''' Each test drives the settings window through the main form's Preferences menu on the UI thread.
''' It queues replies in the order the prompts and forms are expected to appear, and its assertions
''' on Seen check the prompt texts in that same order.
''' </summary>
Public Class PreferencesTests
    Inherits WorkDayTest

    ''' <summary>
    ''' Shorthand for Answers.OnForm, with frmSettings inferred from the lambda's parameter type, so
    ''' each step need not spell out the form type.
    ''' </summary>
    Private Shared Function Settings(act As Action(Of frmSettings)) As Answers.Reply
        Return Answers.OnForm(act)
    End Function

    <Fact>
    Public Sub J12_PreferencesAskForTheAdminPassword()
        UiThread.Run(Sub()
                         NewDatabase()
                         Main.Show()
                         Dim opened As Boolean
                         ' Three menu clicks use these replies in turn. The first gets a wrong
                         ' password and then OK on the error. The second is cancelled at the
                         ' prompt. The third gets the correct password, which opens the form.
                         Dim answers As New Answers("wrong>OK", "OK", "Cancel", "admin>OK",
                                                    Answers.OnForm(Of frmSettings)(Sub(f)
                                                                                       ' The header is read while the form is open; on
                                                                                       ' opening it lists all users rather than only active
                                                                                       ' ones.
                                                                                       opened = f.lblHeaderStatus.Text.StartsWith("Showing all users")
                                                                                       f.Close()
                                                                                   End Sub))
                         For i = 1 To 3
                             Main.PreferencesMenuItem.PerformClick()
                         Next
                         answers.Wait()
                         ' The cancelled attempt shows only the prompt and no error, so the prompt
                         ' appears three times but the error only once.
                         Assert.Equal({"Please type the admin password.", "Wrong password!", "Please type the admin password.", "Please type the admin password."}, answers.Seen)
                         Assert.True(opened)
                         Main.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub J13_J16_UsersAreAddedEditedShownAndDeleted_AndTheMainListFollows()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         Main.Show()
                         ' Column 1 of the user list holds the name; joining those names gives a
                         ' compact string for comparing the list at each step.
                         Dim names = Function(f As frmSettings) String.Join(",", f.lstUsers.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                         Dim seenLists As New List(Of String)
                         ' Selects and focuses the row, then calls the private click handler
                         ' directly with no sender or arguments, so the handler acts on that row
                         ' as if it were clicked.
                         Dim pick = Sub(f As frmSettings, name As String)
                                        Dim item = f.lstUsers.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = name)
                                        item.Selected = True
                                        item.Focused = True
                                        CallPrivate(f, "lstUsers_MouseClick", Nothing, Nothing)
                                    End Sub
                         ' The first step clicks Add with an empty name to raise the "must input a
                         ' name" warning. OK dismisses it, and the next step works on the form
                         ' again.
                         Dim answers As New Answers("admin>OK", Settings(Sub(f) f.btnAdd.PerformClick()), "OK",
                             Settings(Sub(f)
                                 f.txtName.Text = "Ann"
                                 f.txtSSN.Text = "111"
                                 f.btnAdd.PerformClick()
                                 f.txtName.Text = "Bob"
                                 f.btnAdd.PerformClick()
                                 pick(f, "Ann")
                                 ' Double-clicking loads the picked user into the edit fields and
                                 ' turns Add into Update, recorded as "Update:Ann:111".
                                 CallPrivate(f, "lstUsers_MouseDoubleClick", Nothing, Nothing)
                                 seenLists.Add(f.btnAdd.Text & ":" & f.txtName.Text & ":" & f.txtSSN.Text)
                                 f.txtName.Text = "Anna"
                                 f.btnAdd.PerformClick()
                                 seenLists.Add(names(f))
                                 ' A clock-in with no clock-out makes Bob the only active user, so
                                 ' the active filter then lists just "Bob".
                                 db.ExecuteNonQuery("INSERT INTO TimeTracking (emp_id, clock_in) SELECT id, '2026-03-02 08:00:00' FROM Employees WHERE fullname='Bob'")
                                 f.btnShowActive.PerformClick()
                                 seenLists.Add(names(f))
                                 pick(f, "Bob")
                                 ' The timetable button opens a time window for the selected user,
                                 ' titled with that user's name.
                                 f.btnTimetable.PerformClick()
                                 Dim timetable = Application.OpenForms.OfType(Of frmTimestamp).Single()
                                 seenLists.Add(timetable.Text)
                                 timetable.Close()
                                 ' Clicking the same button again returns to the full list, as the
                                 ' fifth recorded list shows.
                                 f.btnShowActive.PerformClick()
                                 seenLists.Add(names(f))
                                 pick(f, "Bob")
                                 ' Deleting asks for confirmation, which is answered Yes; the last
                                 ' step then sees only Anna.
                                 f.btnDelete.PerformClick()
                             End Sub), "Yes",
                             Settings(Sub(f)
                                          seenLists.Add(names(f))
                                          f.Close()
                                      End Sub))
                         Main.PreferencesMenuItem.PerformClick()
                         answers.Wait()
                         Assert.Equal("Attention | You must input a name.", answers.Seen(1))
                         Assert.Equal({"Update:Ann:111", "Anna,Bob", "Bob", "Time Registration for Bob", "Anna,Bob", "Anna"}, seenLists)
                         ' Deleting Bob also removed his time entry, so no entries remain.
                         Assert.Equal("0", db.ExecuteScalar("SELECT count(*) FROM TimeTracking"))
                         ' The main window's employee list reflects both the rename and the
                         ' deletion.
                         Assert.Equal("Anna", Main.lstEmployee.Items.Cast(Of ListViewItem).Single().Text)
                         Main.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub J14_GeneralSettingsAreSavedAtOnce_AndTheAdminPasswordChanged()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         Main.Show()
                         ' Nothing here presses a save button, yet the checkbox, default break and
                         ' rounding are read straight from the Settings table afterwards.
                         Dim answers As New Answers("admin>OK",
                             Settings(Sub(f)
                                          f.toolAdminAdmin.PerformClick()
                                          f.chkAllowEdit.Checked = False
                                          f.pmDefaultBreak.SelectedItem = "45"
                                          f.pmRounding.SelectedValue = 4
                                          ' The admin password is changed in three rounds: first
                                          ' with a wrong current password, then with a mismatched
                                          ' confirmation ("new" then "other"), then with a
                                          ' matching pair.
                                          f.btnChangeAdmin.PerformClick()
                                      End Sub), "wrong>OK", "OK",
                             Settings(Sub(f) f.btnChangeAdmin.PerformClick()), "admin>OK", "new>OK", "other>OK", "OK",
                             Settings(Sub(f) f.btnChangeAdmin.PerformClick()), "admin>OK", "new>OK", "new>OK", "OK",
                             Settings(Sub(f) f.Close()))
                         Main.PreferencesMenuItem.PerformClick()
                         answers.Wait()
                         ' Reads one value from the Settings table by its key.
                         Dim setting = Function(name As String) db.ExecuteScalar("SELECT value FROM Settings WHERE setting='" & name & "'")
                         Assert.Equal({"n", "45", "4"}, {setting("canEditTime"), setting("defaultBreakTime"), setting("rounding")})
                         ' Drops the input prompts, whose texts contain "password:" or "confirm:".
                         ' What remains is the opening prompt and the three outcomes, each cut to
                         ' the part before the "|" separator.
                         Dim messages = answers.Seen.Where(Function(m) Not m.Contains("password:") AndAlso Not m.Contains("confirm:"))
                         Assert.Equal({"Please type the admin password.", "Wrong password.", "The passwords are not identical.", "Password changed!"}, messages.Select(Function(m) m.Split("|"c)(0).Trim()))
                         ' The stored password is the hash of the new one, not its plain text.
                         Assert.Equal(cmnFunc.GenerateHash("new"), setting("password"))

                         ' Preferences opens again with the stored settings preselected.
                         Dim shown As String = ""
                         ' Opening Preferences with "new" shows the changed password is accepted.
                         answers = New Answers("new>OK", Settings(Sub(f)
                                                                      shown = f.chkAllowEdit.Checked & f.pmDefaultBreak.Text & f.pmRounding.SelectedValue
                                                                      f.Close()
                                                                  End Sub))
                         Main.PreferencesMenuItem.PerformClick()
                         answers.Wait()
                         ' False, "45" and 4 concatenate to "False454", matching the values saved
                         ' above.
                         Assert.Equal("False454", shown)
                         Main.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub J15_ProjectsAreAddedEditedAndRemoved()
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         Main.Show()
                         ' Each project shows as name/description, so an empty description leaves
                         ' a bare trailing slash.
                         Dim projects = Function(f As frmSettings) String.Join(",", f.lstProjects.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "/" & i.SubItems(1).Text))
                         Dim lists As New List(Of String)
                         Dim answers As New Answers("admin>OK",
                             Settings(Sub(f)
                                          f.toolAdminAdmin.PerformClick()
                                          ' Adding with an empty name raises the warning checked
                                          ' at Seen(1).
                                          f.btnAddProj.PerformClick()
                                      End Sub), "OK",
                             Settings(Sub(f)
                                          f.txtProjName.Text = "Roof"
                                          f.txtProjDesc.Text = "Top"
                                          f.btnAddProj.PerformClick()
                                          f.txtProjName.Text = "Wall"
                                          ' The test never clears the description box, yet the
                                          ' list later shows Wall with an empty description, so
                                          ' adding Roof emptied the inputs.
                                          f.btnAddProj.PerformClick()
                                          f.lstProjects.Items(0).Selected = True
                                          CallPrivate(f, "lstProjects_MouseDoubleClick", Nothing, Nothing)
                                          lists.Add(f.btnAddProj.Text & ":" & f.txtProjName.Text & ":" & f.txtProjDesc.Text)
                                          ' The apostrophe in the new name checks that such a name
                                          ' is stored and shown intact.
                                          f.txtProjName.Text = "Roof's"
                                          f.btnAddProj.PerformClick()
                                          lists.Add(projects(f))
                                          f.lstProjects.Items(1).Selected = True
                                          ' The Delete key on Wall asks for confirmation, answered
                                          ' No. Wall stays selected, so the Remove button asks
                                          ' again and gets Yes.
                                          CallPrivate(f, "lstProjects_KeyDown", Nothing, New KeyEventArgs(Keys.Delete))
                                      End Sub), "No",
                             Settings(Sub(f) f.btnRemoveProj.PerformClick()), "Yes",
                             Settings(Sub(f)
                                          lists.Add(projects(f))
                                          f.Close()
                                      End Sub))
                         Main.PreferencesMenuItem.PerformClick()
                         answers.Wait()
                         Assert.Equal("Attention | You must at least specify a name for the project.", answers.Seen(1))
                         Assert.Equal({"Update:Roof:Top", "Roof's/Top,Wall/", "Roof's/Top"}, lists)
                         Assert.Equal("Delete? | Are you sure you want to delete ""Wall""?", answers.Seen(2))
                         ' Only the renamed project remains in the database.
                         Assert.Equal("1", db.ExecuteScalar("SELECT count(*) FROM Projects"))
                         Main.Close()
                     End Sub)
    End Sub
End Class
