' Runs a password-protected admin window over the workday database, covering employees, projects
' and general settings that are stored as rows of a Settings table keyed by setting name. Load
' asks for the admin password and compares its hash with the stored one. Only on a match does it
' call updateList, which fills the user list, reads the settings into their controls and calls
' loadProjects. Button captions double as mode state: btnAdd and btnAddProj switch between "Add"
' and "Update", with editID and editProjId holding the row being edited, and btnShowActive
' switches between all users and users who are clocked in. Each setting control writes straight
' back to Settings when it changes, and Option Compare Text makes every string comparison here
' ignore case, including the password hash check and the caption tests.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Microsoft.Samples

Public Class frmSettings

    '// Defines for the Win32 SendMessage function (also includes a
    '// definition for the EM_SETCUEBANNER message.)
    Private Const EM_SETCUEBANNER As Integer = &H1501

    '// This function sends the passed in message to the control.
    <DllImport("user32.dll", CharSet:=CharSet.Auto)>
    Private Shared Function SendMessage(hWnd As IntPtr, msg As Integer, wParam As Integer, <MarshalAs(UnmanagedType.LPWStr)> lParam As String) As Integer

    End Function

#Region "Class Variables"
    ''' <summary>
    ''' One helper, built from getDB() when the form is constructed, serves every query and update
    ''' in this form.
    ''' </summary>
    Dim workdayDB As New sqlHelper(getDB())
    ''' <summary>
    ''' Id of the employee loaded for editing by a double-click. The Update branch of btnAdd_Click
    ''' uses it in its WHERE clause, and it is reset to 0 afterwards.
    ''' </summary>
    Dim editID As Integer
    ''' <summary>
    ''' Same role as editID, but for the project being edited through btnAddProj_Click.
    ''' </summary>
    Dim editProjId As Integer
    ''' <summary>
    ''' Rounding value read from Settings by updateList. Load runs updateList before pmRounding is
    ''' bound, so the value is held here and applied to the combobox only after binding.
    ''' </summary>
    Dim selectedRounding As Integer
    ''' <summary>
    ''' Stays False while Load binds pmRounding and sets its first selection, so
    ''' pmRounding_SelectedIndexChanged does not write those changes back to Settings.
    ''' </summary>
    Dim allRoundingsLoaded As Boolean = False

#End Region

#Region "GUI"
    ''' <summary>
    ''' Draws a silver separator line across the full width of the form, just below the toolbar,
    ''' after the normal painting.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.DrawLine(Pens.Silver, 0, SettingsToolbarInstance.Height, Me.Width, SettingsToolbarInstance.Height)
    End Sub

    Private Sub frmSettings_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once closed, so opening settings again needs a new instance.
        Dispose()
    End Sub

    Private Sub frmSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Also runs when Load closes the form after a cancel or a wrong password.
        frmMain.updateList() 'Update the listview in case any settings got changed
    End Sub

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Nothing else on the form is set up until this password passes the hash check below. The
        ' code treats the special "%operationCanceled%%" value as the user cancelling.
        Dim password As String = inputDialog.Create("Please type the admin password.", "", True)

        'Check if user clicked cancel
        If password = "%operationCanceled%%" Then
            ' Close is posted with BeginInvoke rather than called directly, so Load can return
            ' first. The Return skips all the setup that follows.
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Return
        End If

        'Translates typed password to hash and checks if password is correct
        Dim correctPass As String = workdayDB.ExecuteScalar("SELECT value FROM 'Settings' WHERE setting='password'")
        ' Only a hash is stored, so the typed text is hashed and the two hashes are compared.
        ' Option Compare Text makes this comparison ignore case.
        If (GenerateHash(password) = correctPass) Then
            ' This fills the lists and settings. The rounding value it reads lands only in
            ' selectedRounding, because pmRounding is not bound until further down.
            updateList() 'If password is correct, the list is updated
        Else
            simpleMsg("Wrong password!", "", Me, TaskDialogIcon.Information) 'If password is wrong it will close the form
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Return
        End If

        'Adding the cue banners
        SendMessage(txtName.Handle, EM_SETCUEBANNER, 1, "Full Name")
        ' A wParam of 1 keeps the cue text visible even while the box has focus. The cue appears
        ' only while the box is empty.
        SendMessage(txtSSN.Handle, EM_SETCUEBANNER, 1, "Social Security Number")

        SendMessage(txtProjName.Handle, EM_SETCUEBANNER, 1, "Project name")
        SendMessage(txtProjDesc.Handle, EM_SETCUEBANNER, 1, "Project description")

        'Placing the other panel
        panAdmin.Location = panUsers.Location
        ' The admin panel sits exactly where the users panel is, so the toolbar buttons swap them
        ' in place. The users panel shows first.
        panAdmin.Visible = False

        'Binding data to the combobox
        Dim roundingOptions As New Dictionary(Of String, Integer)
        ' Each value is how many of the named unit fit in an hour, for example "Half hour" is 2
        ' and "Tenth of an hour" is 10. This integer is what gets stored under the rounding
        ' setting.
        roundingOptions.Add("Hour", 1)
        roundingOptions.Add("Half hour", 2)
        roundingOptions.Add("Quarter", 4)
        roundingOptions.Add("Fifth of an hour", 5)
        roundingOptions.Add("Tenth of an hour", 10)
        ' Binding a Dictionary this way gives KeyValuePair items. The label is shown through "Key"
        ' and the integer comes from "Value", and pmRounding_SelectedIndexChanged casts
        ' SelectedItem back to that pair type.
        pmRounding.DataSource = New BindingSource(roundingOptions, Nothing)
        pmRounding.DisplayMember = "Key"
        pmRounding.ValueMember = "Value"

        'Setting the select roundng option for combobox
        pmRounding.SelectedValue = selectedRounding
        ' Rounding changes are written to the database only from this point on.
        allRoundingsLoaded = True

        'Use explorer theme on listview
        SetWindowTheme(lstUsers.Handle, "explorer", Nothing)
        ' The "explorer" theme gives both listviews the Explorer visual style.
        SetWindowTheme(lstProjects.Handle, "explorer", Nothing)
    End Sub

    ''' <summary>
    ''' Column widths are recomputed as fractions of each list's width on every resize.
    ''' </summary>
    Private Sub frmSettings_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Dim w As Integer = lstUsers.Width

        ' Example: with a 500-pixel list, ID gets 50, Name 300 and SSN 150 - 25 = 125. The last
        ' column gives up 25 pixels for the vertical scrollbar.
        chID.Width = 0.1 * w ' 10%
        chName.Width = 0.6 * w ' 60%
        chSSN.Width = (0.3 * w) - 25 ' 30% - scrollbar

        Dim p As Integer = lstProjects.Width

        ' Example: with a 400-pixel list, Projects gets 160 and Description 240 - 25 = 215.
        chProjects.Width = 0.4 * p
        chDesc.Width = (0.6 * p) - 25
    End Sub
#End Region

#Region "Menu system"
    ''' <summary>
    ''' The two toolbar buttons work like tabs: checking one unchecks the other and shows its panel.
    ''' </summary>
    Private Sub toolAdminUsers_Click(sender As Object, e As EventArgs) Handles toolAdminUsers.Click
        toolAdminUsers.Checked = True
        toolAdminAdmin.Checked = False
        panAdmin.Visible = False
        panUsers.Visible = True
    End Sub

    Private Sub toolAdminAdmin_Click(sender As Object, e As EventArgs) Handles toolAdminAdmin.Click
        toolAdminUsers.Checked = False
        toolAdminAdmin.Checked = True
        panAdmin.Visible = True
        panUsers.Visible = False
    End Sub
#End Region

#Region "User Management"
    Private Sub lstUsers_MouseClick(sender As Object, e As MouseEventArgs) Handles lstUsers.MouseClick

        If lstUsers.Items.Count = -1 Then
            btnDelete.Enabled = False
            btnTimetable.Enabled = False
            Return
        End If

        ' The caption "Show all users" means the clocked-in view is showing. In that view only the
        ' timetable can be opened, so Delete stays disabled.
        If btnShowActive.Text <> "Show all users" Then
            btnDelete.Enabled = True
        End If

        btnTimetable.Enabled = True
    End Sub

    Private Sub lstUsers_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstUsers.MouseDoubleClick
        ' The caption "Show active users" means the full list is showing, where a double-click
        ' loads the user for editing. In the clocked-in view a double-click opens the timetable
        ' instead.
        If btnShowActive.Text = "Show active users" Then
            'Sort to find selected user
            Dim id As String
            ' The first column holds the employee id, as built by updateList and showActiveUsers.
            id = lstUsers.SelectedItems(0).Text

            Dim selectedUser As DataTable
            Try
                selectedUser = workdayDB.GetDataTable("SELECT * FROM 'Employees' WHERE id='" & id & "'")
            Catch ex As Exception
                simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
                Exit Sub
            End Try

            ' If several rows come back the last one wins. If none come back, the boxes and editID
            ' keep their old values.
            For Each row As DataRow In selectedUser.Rows
                txtName.Text = row("fullname").ToString
                txtSSN.Text = row("ssn").ToString
                ' Val reads the leading number and gives 0 for text that is not numeric.
                editID = Val(row("id").ToString)
            Next row

            'Adjust user interface
            btnAdd.Text = "Update"
            ' Edit mode locks the list and the other buttons so the pending Update keeps the same
            ' editID. btnAdd_Click unlocks the list and btnShowActive again.
            btnTimetable.Enabled = False
            btnDelete.Enabled = False
            btnShowActive.Enabled = False
            lstUsers.Enabled = False

        Else
            ' The sender is passed as Nothing. btnTimetable_Click reads FocusedItem, which the
            ' double-click has just set.
            btnTimetable_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim userData As New Dictionary(Of String, String)

        userData.Add("fullname", txtName.Text)
        ' New users start with the hash of an empty password. The Update branch never changes the
        ' password.
        userData.Add("password", GenerateHash(""))
        userData.Add("ssn", txtSSN.Text)

        'Throw error if user tries to add a user without a name.
        If txtName.Text = "" Then
            ' An empty name exits before any database change and leaves any edit mode as it is.
            simpleMsg("Attention", "You must input a name.", Me, TaskDialogIcon.Information)
            Exit Sub
        End If

        ' The caption picks between insert and update, and Option Compare Text makes the match
        ' ignore case.
        Select Case btnAdd.Text
            Case "Add" ' Will add a new user to the employee database.
                Try
                    workdayDB.Insert("Employees", userData)
                    updateList()
                Catch ex As Exception
                    simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
                End Try

            Case "Update" ' Will change existing user rows in employee database.
                ' Typed text goes through sqlEscape, so a name like O'Brien is sent as O''Brien
                ' and stays inside its string literal.
                Dim updCommand As String = "UPDATE 'Employees' SET fullname='" & sqlEscape(userData("fullname")) & "', ssn='" & sqlEscape(userData("ssn")) & "' WHERE id='" & Str(editID) & "'"
                Try
                    workdayDB.ExecuteNonQuery(updCommand)
                    updateList()
                Catch ex As Exception
                    simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
                End Try

                'Reset UI
                btnAdd.Text = "Add"
                ' The UI leaves edit mode even when the update failed.
                btnShowActive.Enabled = True
                lstUsers.Enabled = True

        End Select

        'Clear typing boxes
        txtName.Text = ""
        ' The boxes are cleared after both branches, including after a failed insert.
        txtSSN.Text = ""

        'Reset edit variables
        editID = Nothing
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim deleteDialog As New TaskDialog
        ' The name is read from the second column and the id from the first, the same layout in
        ' both list views.
        Dim selectionName = lstUsers.FocusedItem.SubItems(1).Text
        Dim id As String = lstUsers.FocusedItem.Text

        deleteDialog.CommonButtons = TaskDialogCommonButtons.Yes Or TaskDialogCommonButtons.No
        deleteDialog.MainInstruction = "Delete?"
        deleteDialog.Content = "Are you sure you want to delete " & selectionName & "?"
        deleteDialog.MainIcon = TaskDialogIcon.Warning
        deleteDialog.WindowTitle = My.Application.Info.AssemblyName

        If deleteDialog.Show(Me) = Windows.Forms.DialogResult.Yes Then
            ' Yes was clicked, delete user
            Try
                ' The employee row is deleted first and then their tracking rows. If the first
                ' statement throws, the second one does not run.
                workdayDB.ExecuteNonQuery("DELETE FROM 'Employees' WHERE id='" & id & "'") 'Removes the user
                workdayDB.ExecuteNonQuery("DELETE FROM 'TimeTracking' WHERE emp_id='" & id & "'") ' Removes traces of user in tracking table
                updateList() 'Update list to prevent user from clicking on user that no longer exists,
            Catch ex As Exception
                simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
            End Try

            'Reset UI
            btnTimetable.Enabled = False
            ' The deleted item no longer exists, so both buttons stay off until another user is
            ' clicked. This also happens after a failed delete.
            btnDelete.Enabled = False

        End If

    End Sub

    Private Sub btnTimetable_Click(sender As Object, e As EventArgs) Handles btnTimetable.Click
        Dim newTimestamp As New frmTimestamp
        ' The id comes from the focused item's first column, and Val gives 0 if it is not numeric.
        Dim id As Integer = Val(lstUsers.FocusedItem.Text)

        ' The user is handed to the timestamp form before it is shown.
        newTimestamp.initiateUser(id)
        newTimestamp.Show()
    End Sub

    Private Sub btnChangeAdmin_Click(sender As Object, e As EventArgs) Handles btnChangeAdmin.Click
        ' The old password, the new one and its confirmation are each asked for in turn.
        ' Cancelling any of them leaves the stored password unchanged.
        Dim oldPass As String = inputDialog.Create("Type your old password:", "", True)

        If oldPass = "%operationCanceled%%" Then Exit Sub

        Dim correctPass As String = workdayDB.ExecuteScalar("SELECT value FROM 'Settings' WHERE setting='password'")
        If Not (GenerateHash(oldPass) = correctPass) Then
            simpleMsg("Wrong password.", "The typed password did not match the old password.", Me, TaskDialogIcon.Information)
            Exit Sub
        Else
            Dim newPass As String = inputDialog.Create("Type your new password:", "", True)
            If newPass = "%operationCanceled%%" Then Exit Sub

            Dim confirm As String = inputDialog.Create("Retype your new password to confirm:", "", True)
            If confirm = "%operationCanceled%%" Then Exit Sub

            'Check if the passwords match
            If newPass = confirm Then
                ' Only the hash of the new password is stored, the same form that Load and this
                ' method compare against.
                Dim updCommand As String = "UPDATE 'Settings' SET value='" & GenerateHash(newPass) & "'WHERE setting='password'"

                Try
                    workdayDB.ExecuteNonQuery(updCommand)
                    simpleMsg("Password changed!", "", Me, TaskDialogIcon.Information)
                Catch ex As Exception
                    simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
                End Try
            Else
                simpleMsg("The passwords are not identical.", "The new passwords did not match.", Me, TaskDialogIcon.Information)
                Exit Sub
            End If
        End If
    End Sub

    Private Sub btnShowActive_Click(sender As Object, e As EventArgs) Handles btnShowActive.Click
        Select Case btnShowActive.Text
            ' The clocked-in view disables adding, editing and deleting. The caption then names
            ' the other view, and the other handlers test that caption to tell which view is
            ' showing.
            Case "Show active users" : showActiveUsers() : btnAdd.Enabled = False : btnDelete.Enabled = False : txtName.Enabled = False : txtSSN.Enabled = False : btnShowActive.Text = "Show all users"
            ' Going back runs updateList, which also reloads the settings and the projects.
            Case "Show all users" : updateList() : btnAdd.Enabled = True : txtName.Enabled = True : txtSSN.Enabled = True : btnShowActive.Text = "Show active users"
        End Select
        ' The list was just rebuilt with nothing selected, so the timetable button is off in both
        ' directions.
        btnTimetable.Enabled = False
    End Sub
#End Region

#Region "General settings"
    Private Sub chkAllowEdit_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllowEdit.CheckedChanged
        Dim updCommand As String
        Dim state As String
        ' Stored as "y" or "n". updateList checks the box only for "y", and setting the box there
        ' raises this handler again, which writes the same value back.
        If chkAllowEdit.CheckState = CheckState.Checked Then state = "y" Else state = "n"

        updCommand = "UPDATE 'Settings' SET value='" & state & "' WHERE setting='canEditTime'"

        workdayDB.ExecuteNonQuery(updCommand)
    End Sub

    Private Sub pmDefaultBreak_SelectedIndexChanged(sender As Object, e As EventArgs) Handles pmDefaultBreak.SelectedIndexChanged
        ' The combobox text is stored as it is, and updateList restores it by assigning Text.
        Dim updCommand As String = "UPDATE 'Settings' SET value='" & pmDefaultBreak.Text & "' WHERE setting='defaultBreakTime'"

        workdayDB.ExecuteNonQuery(updCommand)
    End Sub

    Private Sub pmRounding_SelectedIndexChanged(sender As Object, e As EventArgs) Handles pmRounding.SelectedIndexChanged
        If allRoundingsLoaded Then
            ' For example, selecting "Quarter" stores "4".
            Dim selectedValue = DirectCast(pmRounding.SelectedItem, KeyValuePair(Of String, Integer))
            Dim updCommand As String
            updCommand = "UPDATE 'Settings' SET value='" & selectedValue.Value.ToString & "' WHERE setting='rounding'"

            workdayDB.ExecuteNonQuery(updCommand)
        End If

    End Sub
#End Region

#Region "Project Management"
    Private Sub lstProjects_KeyDown(sender As Object, e As KeyEventArgs) Handles lstProjects.KeyDown
        ' The Delete key only acts when something is selected, because btnRemoveProj_Click reads
        ' SelectedItems(0).
        If e.KeyCode = Keys.Delete AndAlso lstProjects.SelectedItems.Count > 0 Then
            btnRemoveProj_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lstProjects_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lstProjects.MouseDoubleClick
        ' loadProjects keeps each project id in Tag rather than in a visible column.
        Dim projID As String = lstProjects.SelectedItems(0).Tag 'Gets id


        Dim selectedProj As DataTable
        Try
            selectedProj = workdayDB.GetDataTable("SELECT * FROM 'Projects' WHERE id='" & projID & "'")
        Catch ex As Exception
            simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
            Exit Sub
        End Try

        ' If no row matches, the boxes and editProjId keep their previous values.
        For Each row As DataRow In selectedProj.Rows
            txtProjName.Text = row("name").ToString
            txtProjDesc.Text = row("desc").ToString
            editProjId = Val(row("id").ToString)
        Next row

        'Adjust user interface
        btnAddProj.Text = "Update"
        ' Edit mode locks the list. btnAddProj_Click unlocks it, and the remove button comes back
        ' through lstProjects_SelectedIndexChanged.
        btnRemoveProj.Enabled = False
        lstProjects.Enabled = False

        'Set initial focus
        txtProjName.Focus()
    End Sub

    Private Sub btnAddProj_Click(sender As Object, e As EventArgs) Handles btnAddProj.Click
        Dim projectData As New Dictionary(Of String, String)

        projectData.Add("name", txtProjName.Text)
        projectData.Add("desc", txtProjDesc.Text)

        'Throw error if user tries to add a project without a name.
        If txtProjName.Text = "" Then
            ' A project without a name exits before any database change.
            simpleMsg("Attention", "You must at least specify a name for the project.", Me, TaskDialogIcon.Warning)
            Exit Sub
        End If

        Select Case btnAddProj.Text
            Case "Add" ' Will add a new proect to the project database.
                Try
                    workdayDB.Insert("Projects", projectData)
                    loadProjects()
                Catch ex As Exception
                    simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
                End Try

            Case "Update" ' Will change existing project rows in the project database.
                ' The name and description pass through sqlEscape, and editProjId picks the row to
                ' change.
                Dim updCommand As String = "UPDATE 'Projects' SET name='" & sqlEscape(projectData("name")) & "', desc='" & sqlEscape(projectData("desc")) & "' WHERE id='" & editProjId.ToString & "'"
                Try
                    workdayDB.ExecuteNonQuery(updCommand)
                    loadProjects()
                Catch ex As Exception
                    simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
                End Try

                'Reset UI
                btnAddProj.Text = "Add"
                ' The list is unlocked even if the update failed.
                lstProjects.Enabled = True

        End Select

        'Clear typing boxes
        txtProjName.Text = ""
        ' The boxes are cleared after both branches and after failures too.
        txtProjDesc.Text = ""

        'Reset edit variables
        editProjId = Nothing
    End Sub

    Private Sub btnRemoveProj_Click(sender As Object, e As EventArgs) Handles btnRemoveProj.Click
        Dim deleteDialog As New TaskDialog
        ' The name comes from Text and the id from Tag, as loadProjects sets them.
        Dim selectionName = lstProjects.SelectedItems(0).Text
        Dim projectId As String = lstProjects.SelectedItems(0).Tag

        deleteDialog.CommonButtons = TaskDialogCommonButtons.Yes Or TaskDialogCommonButtons.No
        deleteDialog.MainInstruction = "Delete?"
        deleteDialog.Content = "Are you sure you want to delete """ & selectionName & """?"
        deleteDialog.MainIcon = TaskDialogIcon.Warning
        deleteDialog.WindowTitle = My.Application.Info.AssemblyName

        If deleteDialog.Show(Me) = Windows.Forms.DialogResult.Yes Then
            ' Yes was clicked, delete project
            Try
                ' Only the project row is deleted; no other table is touched here.
                workdayDB.ExecuteNonQuery("DELETE FROM 'Projects' WHERE id='" & projectId & "'") 'Removes the project
                loadProjects() 'Update list
            Catch ex As Exception
                simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
            End Try

            'Reset UI
            btnRemoveProj.Enabled = False
        End If
    End Sub

    Private Sub lstProjects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstProjects.SelectedIndexChanged
        ' The remove button follows the selection, so it comes back once a project is chosen
        ' again.
        If lstProjects.SelectedItems.Count < 1 Then
            btnRemoveProj.Enabled = False
        Else
            btnRemoveProj.Enabled = True
        End If
    End Sub
#End Region

#Region "Functionality"

    ''' <summary>
    ''' Example: Bob's becomes Bob''s, which SQL reads back as Bob's inside quotes.
    ''' </summary>
    Private Function sqlEscape(value As String) As String
        'Doubles single quotes so typed text stays inside its SQL string literal
        Return Replace(value, "'", "''")
    End Function

    Private Sub updateList()
        ' The list is rebuilt from scratch, so leaving the clocked-in view replaces its rows
        ' completely.
        lstUsers.Items.Clear() 'This will remove all items in listview (most likely from showActiveUsers() sub).
        Dim dataTable As DataTable
        Try
            dataTable = workdayDB.GetDataTable("SELECT fullname, id, ssn FROM 'Employees'")
        Catch ex As Exception
            simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
            Exit Sub
        End Try

        For Each row As DataRow In dataTable.Rows 'Creates listview item
            ' The columns are id, name and SSN, the same layout showActiveUsers uses, so the
            ' handlers read the id from Text and the name from SubItems(1) in either view.
            Dim lvi As New ListViewItem(row("id").ToString)
            lvi.SubItems.Add(row("fullname").ToString)
            lvi.SubItems.Add(row("ssn").ToString)
            lstUsers.Items.Add(lvi)
        Next row

        ' The full view uses a regular header font and the clocked-in view a bold one.
        lblHeaderStatus.Text = "Showing all users (" & lstUsers.Items.Count.ToString & " users)"
        lblHeaderStatus.Font = New Font(lblHeaderStatus.Font, FontStyle.Regular)

        ' ===Load other settings===

        'Load settings from database
        Dim canEditTime As String
        Dim dBreakTime As String
        Dim selectRounding As String
        ' Each setting is read by its key. An empty or missing value leaves the break box and
        ' selectedRounding as they were, and any canEditTime other than "y" unchecks the box.
        canEditTime = workdayDB.ExecuteScalar("SELECT value FROM 'Settings' WHERE setting = 'canEditTime'")
        dBreakTime = workdayDB.ExecuteScalar("SELECT value FROM 'Settings' WHERE setting = 'defaultBreakTime'")
        selectRounding = workdayDB.ExecuteScalar("SELECT value FROM 'Settings' WHERE setting = 'rounding'")

        'Toggles edit time if settings has changed
        If canEditTime = "y" Then
            chkAllowEdit.CheckState = CheckState.Checked
        Else
            chkAllowEdit.CheckState = CheckState.Unchecked
        End If

        'Sets the selected default break settings
        If dBreakTime <> "" Then pmDefaultBreak.Text = dBreakTime

        'Sets the selected rounding setting
        If selectRounding <> "" Then selectedRounding = Val(selectRounding)

        ' Projects reload on every user refresh, including after each user add, update or delete.
        loadProjects()
    End Sub

    Private Sub showActiveUsers()
        lstUsers.Items.Clear()
        Dim dataTable As DataTable
        Try
            ' The join keeps employees with a TimeTracking row whose clock_out is NULL. An
            ' employee with several open rows appears once for each of them.
            dataTable = workdayDB.GetDataTable("SELECT Employees.id, Employees.fullname, Employees.ssn FROM 'Employees', 'TimeTracking' WHERE TimeTracking.emp_id = Employees.id AND TimeTracking.clock_out IS NULL")
        Catch ex As Exception
            simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
            Exit Sub
        End Try

        For Each row As DataRow In dataTable.Rows
            Dim lvi As New ListViewItem(row("id").ToString)
            lvi.SubItems.Add(row("fullname").ToString)
            lvi.SubItems.Add(row("ssn").ToString)
            lstUsers.Items.Add(lvi)
        Next row

        lblHeaderStatus.Text = "Showing users currently clocked in (" & lstUsers.Items.Count.ToString & " users)"
        ' The bold header marks that the list is filtered.
        lblHeaderStatus.Font = New Font(lblHeaderStatus.Font, FontStyle.Bold)
    End Sub

    Private Sub loadProjects()
        ' Clearing first means the list mirrors the Projects table after every add, update or
        ' delete.
        lstProjects.Items.Clear()
        Dim dataTable As DataTable
        Try
            dataTable = workdayDB.GetDataTable("SELECT * FROM 'Projects'")
        Catch ex As Exception
            simpleMsg("Database Error: " & ex.Message, "", Me, TaskDialogIcon.Information)
            Exit Sub
        End Try

        For Each row As DataRow In dataTable.Rows 'Creates listview item
            Dim lvi As New ListViewItem(row("name").ToString)
            lvi.SubItems.Add(row("desc").ToString)
            ' The id goes in Tag as its raw value, and the handlers read it back into a String.
            lvi.Tag = row("id")
            lstProjects.Items.Add(lvi)
        Next row
    End Sub
#End Region
End Class
