Option Compare Text

Imports System.Data.SQLite
Imports Microsoft.Samples
Imports System.Text
Imports System.Runtime.InteropServices

Module cmnFunc

    ''' <summary>
    ''' Each value is a predefined Win32 system cursor identifier. GetSystemCursor passes it to
    ''' LoadCursor with a null instance handle, which selects a stock cursor rather than one from a
    ''' module's own resources.
    ''' </summary>
    Enum win32cursors
        IDC_APPSTARTING = 32650
        IDC_ARROW = 32512
        IDC_CROSS = 32515
        IDC_HAND = 32649
        IDC_HELP = 32651
        IDC_IBEAM = 32513
        IDC_NO = 32648
        IDC_SIZEALL = 32646
        IDC_SIZENESW = 32643
        IDC_SIZENS = 32645
        IDC_SIZENWSE = 32642
        IDC_SIZEWE = 32644
        IDC_UPARROW = 32516
        IDC_WAIT = 32514
    End Enum
    ''' <summary>
    ''' The cursor name is declared as Integer so an enum value can be passed directly as a resource
    ''' ID instead of a string.
    ''' </summary>
    Private Declare Auto Function LoadCursor Lib "user32.dll" Alias _
                   "LoadCursor" (ByVal hInstance As IntPtr, ByVal _
                   lpCursorName As Integer) As IntPtr
    ''' <summary>
    ''' The body is empty because DllImport routes calls to SetWindowTheme in uxtheme.dll, with
    ''' strings marshalled as Unicode.
    ''' </summary>
    <DllImport("uxtheme.dll", EntryPoint:="SetWindowTheme", CharSet:=CharSet.Unicode)>
    Public Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As String) As Integer
    End Function

    ''' <summary>
    ''' Encodes the text with the system's default ANSI code page, takes its MD5 digest and returns
    ''' that as Base64; the 16-byte digest always gives a 24-character string. generateDB stores the
    ''' default password in this form, so changing the encoding or the algorithm would stop stored
    ''' values from matching new hashes.
    ''' </summary>
    Function GenerateHash(ByVal SourceText As String) As String
        Dim ByteSourceText() As Byte = Encoding.Default.GetBytes(SourceText)
        Dim Md5 As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim ByteHash() As Byte = Md5.ComputeHash(ByteSourceText)
        Return Convert.ToBase64String(ByteHash)
    End Function

    ''' <summary>
    ''' Shows a modal TaskDialog with only an OK button over modalParent, using the assembly name as
    ''' window title. The title becomes the bold main instruction and the description the body text.
    ''' </summary>
    Sub simpleMsg(title As String, description As String, modalParent As Form, Optional ByVal icon As TaskDialogIcon = TaskDialogIcon.Information)
        With New TaskDialog()
            .CommonButtons = TaskDialogCommonButtons.OK
            .Content = description
            .MainInstruction = title
            .MainIcon = icon
            .WindowTitle = My.Application.Info.AssemblyName
            .Show(modalParent)
        End With
    End Sub

    ''' <summary>
    ''' Wraps the native cursor handle in a WinForms Cursor; the About form uses it to give its link
    ''' the hand cursor.
    ''' </summary>
    Function GetSystemCursor(ByVal curType As win32cursors) As Cursor
        Return New Cursor(LoadCursor(IntPtr.Zero, curType))
    End Function

    ''' <summary>
    ''' Creates the data folder under the roaming application-data path, then builds the base schema
    ''' and seeds a hashed default password. Any failing statement, such as a table that already
    ''' exists, skips the remaining ones and shows the error instead of the success message. No
    ''' dbVersion setting is written here, which is the state updateDB treats as needing revision 1.
    ''' </summary>
    Sub generateDB()
        Dim aData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\org.talsatra.workday"
        ' The folder must exist before SQLite can create the file at the path from getDB.
        If (System.IO.Directory.Exists(aData) = False) Then
            System.IO.Directory.CreateDirectory(aData)
        End If

        Dim db As sqlHelper = New sqlHelper(getDB)
        Try
            Dim query As String = "CREATE TABLE [Employees] ([id] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [fullname] TEXT  NOT NULL, [password] TEXT  NOT NULL, [ssn] INTEGER  NULL)"
            db.ExecuteNonQuery(query)

            Dim query2 As String = "CREATE TABLE [TimeTracking] ([id] INTEGER  NOT NULL PRIMARY KEY AUTOINCREMENT, [emp_id] INTEGER  NOT NULL, [clock_in] TIMESTAMP  NOT NULL, [clock_out] TIMESTAMP  NULL, [desc] TEXT  NULL)"
            db.ExecuteNonQuery(query2)

            Dim query3 As String = "CREATE TABLE [Settings] ([setting] TEXT  NOT NULL PRIMARY KEY, [value] TEXT  NULL)"
            db.ExecuteNonQuery(query3)

            ' The password setting holds the Base64 MD5 hash from GenerateHash, not the plain
            ' text.
            Dim query4 As String = "INSERT INTO 'Settings' (setting, value) VALUES ('password', '" & GenerateHash("admin") & "')"
            db.ExecuteNonQuery(query4)

            simpleMsg("New WorkDay File created successfully!", "", frmMain)
        Catch ex As Exception
            simpleMsg("Database Error: " & ex.Message, "", frmMain)
        End Try

    End Sub

    ''' <summary>
    ''' Migrates one revision at a time. An empty version gets revision 1, then the version is read
    ''' again, so a database at "1", whether it started there or was just upgraded, also gets
    ''' revision 2. Errors from each step are collected rather than stopping the chain. The success
    ''' message appears only when revision 2 ran without any error, so a database already at "2"
    ''' shows nothing.
    ''' </summary>
    Sub updateDB()
        Dim updated As Boolean = False
        Dim lError As String = ""

        If getDbVersion() = "" Then
            Try
                updRev1()
            Catch ex As Exception
                lError &= "  .  " & ex.Message
            End Try
        End If
        ' The version is read again rather than reused, so the revision just applied is seen.
        If getDbVersion() = "1" Then
            Try
                updRev2()
                updated = True
            Catch ex As Exception
                lError &= "  .  " & ex.Message
            End Try

        End If

        If updated AndAlso lError = "" Then
            simpleMsg("Database updated to newest version.", "", frmMain)
        Else
            If Not lError = "" Then
                simpleMsg("Database Error: " & lError, "", frmMain)
            End If
        End If

    End Sub

    ''' <summary>
    ''' dbVersion is inserted first, as value "1", so after this step getDbVersion reports revision
    ''' 1.
    ''' </summary>
    Private Sub updRev1()
        ' In rev 1 the following has been added to the Settings table:
        '  - setting: dbVersion, value: 1
        '  - setting: canEditTime, value: y
        '  - setting: defaultBreakTime, value: 30
        '  - setting: rounding, value: 2

        Dim db As sqlHelper = New sqlHelper(getDB)

        Dim query41 As String = "INSERT INTO 'Settings' (setting, value) VALUES ('dbVersion', '1')"
        Dim query42 As String = "ALTER TABLE 'TimeTracking' ADD 'break' INTEGER NULL"
        Dim query43 As String = "INSERT INTO 'Settings' (setting, value) VALUES ('canEditTime', 'y')"
        Dim query44 As String = "INSERT INTO 'Settings' (setting, value) VALUES ('defaultBreakTime', '30')"
        Dim query45 As String = "INSERT INTO 'Settings' (setting, value) VALUES ('rounding', '2')"
        db.ExecuteNonQuery(query41)
        db.ExecuteNonQuery(query42)
        db.ExecuteNonQuery(query43)
        db.ExecuteNonQuery(query44)
        db.ExecuteNonQuery(query45)

    End Sub

    ''' <summary>
    ''' Adds the Projects table and a text column on TimeTracking, then sets dbVersion to "2" as the
    ''' last statement. The version therefore only changes once both schema changes have run.
    ''' </summary>
    Private Sub updRev2()

        Dim db As sqlHelper = New sqlHelper(getDB)

        Dim query21 As String = "CREATE TABLE [Projects] ([id] INTEGER  PRIMARY KEY AUTOINCREMENT NOT NULL, [name] TEXT NOT NULL, [desc] TEXT NULL)"
        Dim query22 As String = "ALTER TABLE 'TimeTracking' ADD 'projects' TEXT NULL"
        Dim query23 As String = "UPDATE 'Settings' SET value='2' WHERE setting='dbVersion'"
        db.ExecuteNonQuery(query21)
        db.ExecuteNonQuery(query22)
        db.ExecuteNonQuery(query23)

    End Sub

    ''' <summary>
    ''' This is the only place that builds the database path; generateDB creates the folder it
    ''' points into.
    ''' </summary>
    Function getDB() As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\org.talsatra.workday" & "\workday.wdf"
    End Function

    ''' <summary>
    ''' Builds a standalone HTML time sheet. It looks up the employee's name and SSN, writes one
    ''' table row per printData entry and accumulates totals, then appends a summary row.
    ''' </summary>
    Public Function getHTMLlist(empID As Integer, data() As printData) As String
        Dim db As sqlHelper = New sqlHelper(getDB)

        ' Get user data
        Dim empName As String = ""
        Dim empSSN As String = ""
        Dim totalHours As Double = 0
        Dim totalBreak As Double = 0
        Dim daysTotal As Integer

        Dim userData As New DataTable
        userData = db.GetDataTable("SELECT fullname, ssn FROM 'Employees' WHERE id='" & empID.ToString & "'")
        ' If no employee has this id, the name and SSN stay empty; id is the primary key, so at
        ' most one row matches.
        For Each row As DataRow In userData.Rows
            empName = row.Item("fullname").ToString
            empSSN = row.Item("ssn").ToString
        Next

        Dim headerStart As String = "<!DOCTYPE html>" & vbNewLine & "<html><head><meta charset=""utf-8""><title>WorkDay Time Sheet for " & empName & "</title>"
        Dim css As String = "<style>" & vbNewLine & _
                "body {font-family: Arial;font-size: 80%;}" & vbNewLine & _
                "h1 {font-size: 180%;}" & vbNewLine & _
                "table {border-collapse: collapse;}" & vbNewLine & _
                "table th {background: #ccc;border-bottom: 3px solid #ccc;text-align: left;}" & vbNewLine & _
                "table td {border-bottom: 1px solid #ccc;}" & vbNewLine & _
                "#sum {font-weight: bold;}" & vbNewLine & _
                "</style></head>"
        Dim header As String = "<body><h1>Time sheet for " & empName & " - Id: " & empID.ToString & "</h1>" & vbNewLine & _
            "<h3>SSN: " & empSSN & "</h3>" & vbNewLine & _
            "<table style=""width: 100%"">" & vbNewLine & _
            "<tr>" & vbNewLine & _
            "<th style=""width: 20%"">Clocked in</th>" & vbNewLine & _
            "<th style=""width: 20%"">Clocked out</th>" & vbNewLine & _
            "<th style=""width: 10%"">Hours</th>" & vbNewLine & _
            "<th style=""width: 10%"">Break</th>" & vbNewLine & _
            "<th style=""width: 40%"">Comments</th>" & vbNewLine & _
            "</tr>"
        Dim content As String = ""
        Dim footer As String = "</table></body></html>"

        For Each row As printData In data
            content &= "<tr>" & vbNewLine & _
                "<td>" & row.clock_in & "</td>" & vbNewLine & _
                "<td>" & row.clock_out & "</td>" & vbNewLine & _
                "<td>" & row.hours & "</td>" & vbNewLine & _
                "<td>" & row.break_f & "</td>" & vbNewLine & _
                "<td>" & row.desc & "</td>" & vbNewLine & _
                "</tr>" & vbNewLine
            ' Val parses only a leading number and yields 0 for text without one, so unparsable
            ' hours or breaks add nothing to the totals.
            totalHours += Val(row.hours)
            totalBreak += Val(row.break_f)
            daysTotal += 1
        Next

        ' Round break time
        totalBreak = totalBreak / 60 * 2
        ' Breaks are summed as minutes, converted to hours and rounded to the nearest half hour by
        ' doubling, rounding and halving. For example, 95 minutes gives 1.583 h, doubled 3.167,
        ' rounded 3, halved 1.5. Math.Round rounds exact halves to even: 45 minutes gives 1.5
        ' after doubling, which rounds to 2 and becomes 1.0, while 15 minutes gives 0.5, which
        ' rounds to 0.
        totalBreak = Math.Round(totalBreak) / 2

        ' Unlike the break total, the hours total is not rounded. The day count is the number of
        ' entries, not of distinct dates, and Str puts a leading space before non-negative
        ' numbers.
        content &= "<tr id=""sum"">" & vbNewLine & _
                "<td></td><td style=""text-align: right;"">Total:</td>" & vbNewLine & _
                "<td>" & totalHours.ToString & "</td>" & vbNewLine & _
                "<td>" & totalBreak.ToString & "</td>" & vbNewLine & _
                "<td>Working days: " & Str(daysTotal) & "</td></tr>"

        Return headerStart & css & header & content & footer
    End Function

    ''' <summary>
    ''' Any query error, such as a missing Settings table, yields "". updateDB reads that as a
    ''' database needing revision 1.
    ''' </summary>
    Public Function getDbVersion() As String
        Dim ret As String = ""
        Dim db As sqlHelper = New sqlHelper(getDB)

        Try
            ret = db.ExecuteScalar("SELECT value FROM 'Settings' WHERE setting = 'dbVersion'")
        Catch
            ret = ""
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' On error it shows a message and returns "" instead of a name.
    ''' </summary>
    Public Function getProjectNameById(idInt As Integer) As String
        Dim db As sqlHelper = New sqlHelper(getDB)
        Dim ret As String

        Try
            ret = db.ExecuteScalar("SELECT name FROM 'Projects' WHERE id=" & idInt.ToString)
        Catch ex As Exception
            simpleMsg("Database Error: " & ex.Message, "", frmMain)
            Return ""
        End Try

        Return ret
    End Function

End Module
