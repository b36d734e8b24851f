Imports WorkDay

Public Class TimeWindowTests
    Inherits WorkDayTest

    <Fact>
    Public Sub J4_ClockInOpensAnEntry()
        UiThread.Run(Sub()
            Dim db = NewDatabase()
            Dim frm = OpenTimeWindow(AddEmployee(db, "Ann"))
            frm.toolClockIn.PerformClick()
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
            db.Insert("TimeTracking", New Dictionary(Of String, String) From {{"emp_id", id}, {"clock_in", Stamp(DateTime.Now.AddHours(-2))}})
            Dim frm = OpenTimeWindow(id)
            Dim defaultBreak As String = ""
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
            Assert.Equal({"30", "Fixed it", "1;"}, {row("break").ToString(), row("desc").ToString(), row("projects").ToString()})
            ' Two hours at rounding 2 (half hours) less a 30-minute break.
            Assert.Equal(" 1.5", frm.lstTimeTracking.Items(0).SubItems(2).Text)
            Assert.Equal("Total hours:  1.5", frm.lblStatus.Text)
            Assert.True(frm.toolClockIn.Enabled)
            frm.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub HoursAreRoundedByTheRoundingSettingLessTheBreak()
        UiThread.Run(Sub()
            Dim db = NewDatabase()
            Dim id = AddEmployee(db, "Ann")
            db.ExecuteNonQuery("UPDATE Settings SET value='4' WHERE setting='rounding'")
            db.ExecuteNonQuery("INSERT INTO TimeTracking (emp_id, clock_in, clock_out, break) VALUES (" & id & ", '2026-03-02 08:00:00', '2026-03-02 16:10:00', 30)")
            db.ExecuteNonQuery("INSERT INTO TimeTracking (emp_id, clock_in, clock_out) VALUES (" & id & ", '2026-03-03 08:00:00', '2026-03-03 10:05:00')")
            db.ExecuteNonQuery("INSERT INTO TimeTracking (emp_id, clock_in) VALUES (" & id & ", '2026-03-04 08:00:00')")
            Dim frm = OpenTimeWindow(id)
            Dim hours = frm.lstTimeTracking.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text)
            ' 8:10 in quarters less two quarters of break; 2:05 with no break; the open entry counts 0.
            Assert.Equal({" 7.75", " 2", " 0"}, hours)
            Assert.Equal("Total hours:  9.75", frm.lblStatus.Text)
            Assert.Equal("Total break hours:  .5", frm.lblBreakHours.Text)
            Assert.Equal("Total working days:  3", frm.lblTotalDays.Text)
            Assert.True(frm.toolClockOut.Enabled)
            frm.Close()
                     End Sub)
    End Sub
End Class
