Imports WorkDay

''' <summary>
''' No comment needed here.
''' </summary>
Public Class DatabaseTests
    Inherits WorkDayTest

    <Fact>
    Public Sub AVersion1DatabaseIsUpgraded_AndAFailingStepIsReported()
        ' updateDB shows message boxes, so the test runs on the UI thread where Answers can find
        ' and answer them.
        UiThread.Run(Sub()
                         Dim db = NewDatabase()
                         ' Removing the Projects table and the projects column and setting
                         ' dbVersion to 1 rebuilds a version-1 database for updateDB to upgrade.
                         db.ExecuteNonQuery("DROP TABLE Projects")
                         db.ExecuteNonQuery("ALTER TABLE TimeTracking DROP COLUMN projects")
                         db.ExecuteNonQuery("UPDATE Settings SET value='1' WHERE setting='dbVersion'")
                         ' One OK serves the success message of this call and one the error of the
                         ' second call. Wait comes after both, so Seen(0) and Seen(1) follow that
                         ' order.
                         Dim answers As New Answers("OK", "OK")
                         cmnFunc.updateDB()
                         Assert.Equal("2", cmnFunc.getDbVersion())
                         ' count(projects) counts only non-NULL values, so "0" shows that the
                         ' column exists again and is empty.
                         Assert.Equal("0", db.ExecuteScalar("SELECT count(projects) FROM TimeTracking"))

                         ' Version 1 again, but the Projects table is there: the step fails and says so.
                         db.ExecuteNonQuery("UPDATE Settings SET value='1' WHERE setting='dbVersion'")
                         cmnFunc.updateDB()
                         answers.Wait()
                         Assert.Equal("Database updated to newest version.", answers.Seen(0))
                         Assert.StartsWith("Database Error: ", answers.Seen(1))
                         Assert.Contains("Projects", answers.Seen(1))
                         ' The failed step leaves the version at 1.
                         Assert.Equal("1", cmnFunc.getDbVersion())
                     End Sub)
    End Sub
End Class
