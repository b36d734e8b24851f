' A modal dialog for editing one clock record: its in and out times, break, comment text and
' checked projects. Create fills the controls from the SQL-style date strings and a
' semicolon-separated project id list, loads every project from the database, shows itself modally
' and returns currentClock. The OK and Cancel handlers set currentClock before closing. OK
' rebuilds the dates from the original days plus the typed HH:MM times. If the project query
' fails, the dialog is never shown and Create returns Nothing.
Option Compare Text

Imports System.Runtime.InteropServices
Imports Microsoft.Samples

Public Class changeDialog

    ''' <summary>
    ''' This is the Win32 CS_NOCLOSE class style, which disables the title-bar close button.
    ''' </summary>
    Private Const CP_NOCLOSE_BUTTON As Integer = &H200
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim myCp As CreateParams = MyBase.CreateParams
            ' Disabling the close button leaves OK and Cancel as the intended ways out, and both
            ' set currentClock before closing.
            myCp.ClassStyle = myCp.ClassStyle Or CP_NOCLOSE_BUTTON
            Return myCp
        End Get
    End Property

    ''' <summary>
    ''' This is filled only by the OK or Cancel handler and is read by Create after ShowDialog
    ''' returns.
    ''' </summary>
    Dim currentClock As clockItem
    Dim givenInput As String
    Dim isCanceled As Boolean
    Dim pause As Integer
    ''' <summary>
    ''' These hold the caller's original date strings, and OK keeps their day and seconds while
    ''' replacing the hour and minute.
    ''' </summary>
    Dim sqlDateIn As String
    Dim sqlDateOut As String
    Dim givenProjects() As String

#Region "Form methods"
    Private Sub changeDialog_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub changeDialog_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        txtInput.AutoSize = False ' -> to be able to set the multiline-textbox to a custom size
    End Sub

#End Region
#Region "User methods"
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Dim myClock As New clockItem
        ' Only isCanceled is set, so the caller must check it before reading the other fields,
        ' which keep their defaults.
        myClock.isCanceled = True
        currentClock = myClock
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim myClock As New clockItem
        Dim tempIn() As String
        Dim tempOut() As String
        Dim myIn As New DateTime
        Dim myOut As New DateTime
        Dim resultProjects As String = ""
        ' For example, "08:30" splits into "08" and "30", which Val turns into 8 and 30. Input
        ' with no colon leaves no second element, so indexing it throws and ends up in the
        ' format-error message. Non-numeric parts give Val 0 and pass the check.
        tempIn = Split(cboIn.Text, ":")
        tempOut = Split(cboOut.Text, ":")

        Try
            If Val(tempIn(0)) > 23 Or Val(tempOut(0)) > 23 Or Val(tempIn(1)) > 59 Or Val(tempOut(1)) > 59 Or Val(tempIn(0)) < 0 Or Val(tempOut(0)) < 0 Or Val(tempIn(1)) < 0 Or Val(tempOut(1)) < 0 Then
                Throw New Exception
            End If
            myIn = CDate(sqlDateIn)
            ' Only the hour and minute come from the box. The date and the seconds are kept from
            ' the original value.
            myIn = New DateTime(myIn.Year, myIn.Month, myIn.Day, CInt(Val(tempIn(0))), CInt(Val(tempIn(1))), myIn.Second)
            myOut = CDate(sqlDateOut)
            myOut = New DateTime(myOut.Year, myOut.Month, myOut.Day, CInt(Val(tempOut(0))), CInt(Val(tempOut(1))), myOut.Second)
        Catch ex As Exception
            simpleMsg("Time format error!", "The time should be formatted like this: HH:MM", Me, TaskDialogIcon.Information)
            Exit Sub
        End Try

        ' Tags hold project ids, so checking ids 2 and 5 gives "2;5;". The trailing separator is
        ' accepted when Create splits the list again.
        For i = 0 To chlProjects.Items.Count - 1
            If chlProjects.GetItemChecked(i) Then
                resultProjects = resultProjects + chlProjects.Items(i).Tag + ";"

            End If

        Next

        myClock.isCanceled = False
        myClock.givenInput = txtInput.Text
        ' The value is zero-padded to yyyy-MM-dd HH:mm:ss. For example, 8:05 with 0 seconds
        ' becomes "08:05:00" after the date part.
        myClock.sqlDateIn = myIn.Year.ToString("0000") + "-" + myIn.Month.ToString("00") + "-" + myIn.Day.ToString("00") + " " + myIn.Hour.ToString("00") + ":" + myIn.Minute.ToString("00") + ":" + myIn.Second.ToString("00")
        myClock.sqlDateOut = myOut.Year.ToString("0000") + "-" + myOut.Month.ToString("00") + "-" + myOut.Day.ToString("00") + " " + myOut.Hour.ToString("00") + ":" + myOut.Minute.ToString("00") + ":" + myOut.Second.ToString("00")
        ' Val reads the leading digits, so "30 min" gives 30, and text that is not a number gives
        ' 0.
        myClock.pause = CInt(Val(cboBreak.Text))
        myClock.projects = resultProjects
        currentClock = myClock
        Me.Close()
    End Sub

    Private Sub txtInput_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtInput.KeyDown
        If e.Control And e.KeyCode = Keys.A Then
            txtInput.SelectAll()
        End If
    End Sub
#End Region
    ''' <summary>
    ''' inDate and outDate must parse with CDate, or this throws before the dialog opens. projects
    ''' is a semicolon-separated list of ids.
    ''' </summary>
    Public Function Create(ByVal msg As String, _
                       ByVal inDate As String, ByVal outDate As String, _
                       ByVal breakTime As Integer, _
                       ByVal comment As String, ByVal projects As String, _
                       ByVal editable As Boolean, _
                       ByVal parent As Form) As clockItem
        lblMessage.Text = msg
        sqlDateIn = inDate
        sqlDateOut = outDate
        pause = breakTime
        givenInput = comment
        Dim inTime As New DateTime
        Dim outTime As New DateTime

        txtInput.Text = givenInput
        inTime = CDate(sqlDateIn)
        outTime = CDate(sqlDateOut)

        ' For example, day 3 and month 7 show as "03.07" followed by the last two digits of the
        ' year.
        lblIn.Text = "In: " & inTime.Day.ToString("D2") & "." & inTime.Month.ToString("D2") & "." & Microsoft.VisualBasic.Strings.Right(inTime.Year.ToString, 2)
        cboIn.Text = inTime.Hour.ToString("D2") & ":" & inTime.Minute.ToString("D2")

        lblOut.Text = "Out: " & outTime.Day.ToString("D2") & "." & outTime.Month.ToString("D2") & "." & Microsoft.VisualBasic.Strings.Right(outTime.Year.ToString, 2)
        cboOut.Text = outTime.Hour.ToString("D2") & ":" & outTime.Minute.ToString("D2")
        cboBreak.Text = pause.ToString
        ' This only locks the time boxes. The break, comment and project checks stay editable.
        If editable = False Then
            cboIn.Enabled = False
            cboOut.Enabled = False
        End If

        givenProjects = Split(projects, ";")


        ' Read projectlist 
        Dim db As New sqlHelper(getDB)
        chlProjects.Items.Clear()

        Dim sqlList As DataTable
        Try
            ' On failure the function exits before ShowDialog, so the caller gets Nothing rather
            ' than a clockItem.
            sqlList = db.GetDataTable("SELECT * FROM 'Projects'")
        Catch ex As Exception
            simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
            Exit Function
        End Try

        ' ## Parse results
        For Each row As DataRow In sqlList.Rows
            Dim newItem As New ListViewItem(row("name").ToString())
            ' The id is stored in Tag because btnOK_Click builds the result list from Tag, not
            ' from the displayed name.
            newItem.Tag = row("id").ToString

            chlProjects.Items.Add(newItem)

            ' Checking uses an exact string match against the split ids.
            If givenProjects.Contains(row("id").ToString) Then
                chlProjects.SetItemChecked(chlProjects.Items.Count - 1, True)

            End If


        Next

        ' ## put data to form

        chlProjects.DisplayMember = "Text"

        ' ## Show form
        Me.ShowDialog(parent)

        Create = currentClock
    End Function


End Class
Public Class clockItem
    Public givenInput As String
    Public isCanceled As Boolean
    Public pause As Integer
    Public sqlDateIn As String
    Public sqlDateOut As String
    Public projects As String
End Class
