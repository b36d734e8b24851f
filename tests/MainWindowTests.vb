Public Class MainWindowTests
    Inherits WorkDayTest

    <Fact>
    Public Sub J1_FirstStartCreatesAndUpgradesTheDatabase_LaterStartsOnlyList()
        UiThread.Run(Sub()
            Dim answers As New Answers("OK", "OK")
            Main.Show()
            answers.Wait()
            Assert.Equal({"New WorkDay File created successfully!", "Database updated to newest version."}, answers.Seen)
            Assert.Equal("2", WorkDay.cmnFunc.getDbVersion())
            Main.Close()

            Dim db As New WorkDay.sqlHelper(WorkDay.cmnFunc.getDB())
            db.Insert("Employees", New Dictionary(Of String, String) From {{"fullname", "Ann"}, {"password", ""}})
            Dim again As New Answers()
            Main.Show()
            again.Wait()
            Assert.Empty(again.Seen)
            Assert.Equal("Ann", Main.lstEmployee.Items(0).Text)
            Main.Close()
                     End Sub)
    End Sub

End Class
