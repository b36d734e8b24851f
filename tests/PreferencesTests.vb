Imports WorkDay

Public Class PreferencesTests
    Inherits WorkDayTest

    Private Shared Function Settings(act As Action(Of frmSettings)) As Answers.Reply
        Return Answers.OnForm(act)
    End Function

    <Fact>
    Public Sub J12_PreferencesAskForTheAdminPassword()
        UiThread.Run(Sub()
                         NewDatabase()
                         Main.Show()
                         Dim opened As Boolean
                         Dim answers As New Answers("wrong>OK", "OK", "Cancel", "admin>OK",
                                                    Answers.OnForm(Of frmSettings)(Sub(f)
                                                                                       opened = f.lblHeaderStatus.Text.StartsWith("Showing all users")
                                                                                       f.Close()
                                                                                   End Sub))
                         For i = 1 To 3
                             Main.PreferencesMenuItem.PerformClick()
                         Next
                         answers.Wait()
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
                         Dim names = Function(f As frmSettings) String.Join(",", f.lstUsers.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                         Dim seenLists As New List(Of String)
                         Dim pick = Sub(f As frmSettings, name As String)
                                        Dim item = f.lstUsers.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = name)
                                        item.Selected = True
                                        item.Focused = True
                                        CallPrivate(f, "lstUsers_MouseClick", Nothing, Nothing)
                                    End Sub
                         Dim answers As New Answers("admin>OK", Settings(Sub(f) f.btnAdd.PerformClick()), "OK",
                             Settings(Sub(f)
                                 f.txtName.Text = "Ann"
                                 f.txtSSN.Text = "111"
                                 f.btnAdd.PerformClick()
                                 f.txtName.Text = "Bob"
                                 f.btnAdd.PerformClick()
                                 pick(f, "Ann")
                                 CallPrivate(f, "lstUsers_MouseDoubleClick", Nothing, Nothing)
                                 seenLists.Add(f.btnAdd.Text & ":" & f.txtName.Text & ":" & f.txtSSN.Text)
                                 f.txtName.Text = "Anna"
                                 f.btnAdd.PerformClick()
                                 seenLists.Add(names(f))
                                 db.ExecuteNonQuery("INSERT INTO TimeTracking (emp_id, clock_in) SELECT id, '2026-03-02 08:00:00' FROM Employees WHERE fullname='Bob'")
                                 f.btnShowActive.PerformClick()
                                 seenLists.Add(names(f))
                                 pick(f, "Bob")
                                 f.btnTimetable.PerformClick()
                                 Dim timetable = Application.OpenForms.OfType(Of frmTimestamp).Single()
                                 seenLists.Add(timetable.Text)
                                 timetable.Close()
                                 f.btnShowActive.PerformClick()
                                 seenLists.Add(names(f))
                                 pick(f, "Bob")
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
                         Assert.Equal("0", db.ExecuteScalar("SELECT count(*) FROM TimeTracking"))
                         Assert.Equal("Anna", Main.lstEmployee.Items.Cast(Of ListViewItem).Single().Text)
                         Main.Close()
                     End Sub)
    End Sub
End Class
