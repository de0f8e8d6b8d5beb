''' <summary>
''' Admin screen for binding card IDs and wages to employees, changing or removing those bindings,
''' adding employees and opening a per-employee report. On load it fills the shared
''' [Global].employeeList with all employees and [Global].selectedEmpList with registered ones, then
''' binds them to combo boxes. Register, update and delete each edit the shared cardTable, persist
''' through a connection opened by InitDB and closed right after the EmployeeLib call, then rebuild
''' selectedEmpList and rebind cbEmployees so the list matches the saved state. The register and
''' edit group boxes share one position, and the handlers keep only one of them visible.
''' </summary>
Public Class frmAdmin
    Inherits System.Windows.Forms.Form

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call DoLogout()
        Me.Close()
    End Sub

    Private Sub frmAdmin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A new collection replaces the shared one each time this runs, including the rerun from
        ' btnNewEmployee_Click, so the list holds only what this load adds.
        [Global].employeeList = New EmployeeCollection
        ' Load all employees
        EmployeeLib.LoadEmployeeList("", False, [Global].employeeList)

        ' Load registered employees
        Call EmployeeLib.LoadRegisteredEmployees([Global].selectedEmpList)

        ' Setting SelectedIndex to 0 inside these display methods raises
        ' cbEmployees_SelectedIndexChanged, so the edit panel is filled and shown as soon as the
        ' form loads with at least one registered employee.
        Call DisplayAllEmployeeList([Global].employeeList)
        Call DisplayEmployeeList([Global].selectedEmpList)
    End Sub

    ''' <summary>
    ''' Fills the edit panel from the chosen registered employee, then moves the edit group box onto
    ''' the register box's location and hides the register box.
    ''' </summary>
    Private Sub cbEmployees_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEmployees.SelectedIndexChanged
        lbMessage.Text = String.Empty
        If cbEmployees.SelectedItem Is Nothing Then Exit Sub
        tbEditCardID.Text = CType(cbEmployees.SelectedItem, Employee).GetCardID()
        ' Preselects the same employee as the reassignment target; btnUpdate_Click treats equal
        ' IDs in the two combos as keeping the current owner.
        cbAllEditEmployeeList.SelectedValue = CType(cbEmployees.SelectedItem, Employee).staffID
        tbWage.Text = CType(cbEmployees.SelectedItem, Employee).GetWage()

        gbEditEmployee.Location = gbRegisterNew.Location
        gbEditEmployee.Visible = True
        gbRegisterNew.Visible = False

    End Sub

    Private Sub btnRegisterNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegisterNew.Click
        lbMessage.Text = String.Empty
        gbRegisterNew.Visible = True
        gbEditEmployee.Visible = False
        ' The register combo is bound only here, so it has no items until this button has been
        ' clicked.
        Call DisplayNewAllEmployeeList([Global].employeeList)

    End Sub

    Private Sub btnDoRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDoRegister.Click
        lbMessage.Text = String.Empty
        If DoRegister() Then

        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        lbMessage.Text = String.Empty
        DoDelete()
    End Sub


#Region "Specific Form Methods"

    ''' <summary>
    ''' The function reaches End Function without a Return when the employee is missing or the card
    ''' is taken, and then yields the Boolean default False. It returns True only after the new row
    ''' is added and saved.
    ''' </summary>
    Private Function DoRegister() As Boolean

        Dim err As String = String.Empty
        Dim EmployeeToBeRegistered As Employee
        ' Each validator's message is appended, so an empty result means both the card ID (1 to 50
        ' characters) and the wage passed.
        err = Validatestring("Card ID", Me.txbCardID.Text, 1, 50)
        err += ValidateDouble("Wage", Me.txbWage.Text, False, 0)

        If (err = String.Empty) Or (err.Length = 0) Then
            lbMessage.Text = String.Empty

            EmployeeToBeRegistered = New Employee
            Dim selectedID As Integer = CType(cbAllEmployeeList.SelectedValue, Integer)
            ' An empty name from GetNameByID is taken to mean the selected staff ID has no
            ' employee.
            Dim regName As String = EmployeeToBeRegistered.GetNameByID(CType(selectedID, String))

            ' CheckCardId yields the existing row for this card ID, or Nothing when the card is
            ' free.
            Dim ro As DataRow = CheckCardId(txbCardID.Text)

            If regName.Equals(String.Empty) Then
                lbMessage.Text = "Employee does not exist."
            ElseIf Not ro Is Nothing Then   'Card is already registrated
                lbMessage.Text = "Card is already registered"
            Else
                ' The filter becomes text such as "staffID = 42". Any row found means employee 42
                ' already holds a card and gets the "already been registered" message.
                Dim rows As DataRow() = cardTable.Select("staffID = " & selectedID)
                If ((rows Is Nothing) Or (rows.Length = 0)) And Not (regName.Equals(String.Empty)) Then
                    'Create the new card
                    Dim dR As DataRow = cardTable.NewRow()
                    dR("cardID") = txbCardID.Text
                    dR("staffID") = selectedID
                    dR("lastactionid") = -1
                    dR("wage") = CDbl(txbWage.Text)
                    dR("ischeckedin") = False

                    ' The row goes into the shared cardTable before saving; later CheckCardId and
                    ' Select calls in this form read that table.
                    cardTable.Rows.Add(dR)

                    Dim db As System.Data.IDbConnection
                    InitDB(db)

                    Call EmployeeLib.SaveEmployeesData(db)

                    db.Close()

                    ' RefreshDisplayList selects index 0, which raises SelectedIndexChanged and
                    ' swaps the register panel back to the edit panel.
                    selectedEmpList = New EmployeeCollection
                    Call LoadRegisteredEmployees(selectedEmpList)
                    Call RefreshDisplayList(selectedEmpList)

                    lbMessage.Text() = "Card registered successfully!"

                    Return True

                ElseIf regName.Equals(String.Empty) Then
                    lbMessage.Text = "Employee does not exist or has been registered!"
                    Return False
                Else
                    lbMessage.Text = "Employee has already been registered!"
                    Return False
                End If

            End If
        Else
            ' All validation messages are shown together in one dialog.
            MessageBox.Show(err, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Return False
        End If   '(err .Length = 0)

    End Function

    ''' <summary>
    ''' Needs a selected registered employee, confirms the card ID with the user, deletes that card
    ''' through EmployeeLib, then reloads the registered list. No value is assigned to the String
    ''' result, and the caller ignores it.
    ''' </summary>
    Private Function DoDelete() As String
        lbMessage.Text() = String.Empty

        If cbEmployees.SelectedItem Is Nothing Then
            lbMessage.Text = "Please select an employee first."
            Exit Function
        End If

        ' SelectedValue is the staffID because ValueMember is staffID. Only the first matching
        ' card row is used.
        Dim rows As DataRow() = cardTable.Select("staffID = " & cbEmployees.SelectedValue)

        If (rows Is Nothing) Or (rows.Length = 0) Then
            lbMessage.Text = "Employee is not registered."
            Exit Function
        End If

        Dim msg1 As String = "Account " & rows(0)("cardID") & " will be deleted. Are you sure? (Yes/No)"
        ' With Yes/No buttons, any answer other than No is Yes, so the delete proceeds.
        If MessageBox.Show(msg1, "Delete Account", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Function

        Dim db As System.Data.IDbConnection

        InitDB(db)

        Call EmployeeLib.DeleteCard(db, rows(0))
        db.Close()

        selectedEmpList = New EmployeeCollection
        Call EmployeeLib.LoadRegisteredEmployees(selectedEmpList)
        Call RefreshDisplayList(selectedEmpList)
        lbMessage.Text = "Account deleted successfully!"
    End Function

#End Region

    ''' <summary>
    ''' ValueMember is set before DataSource and DisplayMember after. An empty collection leaves no
    ''' selection, so the edit panel is not filled.
    ''' </summary>
    Public Sub DisplayEmployeeList(ByVal empList As EmployeeCollection)
        Me.cbEmployees.Text() = String.Empty
        cbEmployees.ValueMember = "staffID"
        cbEmployees.DataSource = empList
        cbEmployees.DisplayMember = "FullName"
        If cbEmployees.Items.Count > 0 Then
            cbEmployees.SelectedIndex = 0
        End If
    End Sub

    Public Sub DisplayAllEmployeeList(ByVal empList As EmployeeCollection)
        cbAllEditEmployeeList.Text() = String.Empty
        cbAllEditEmployeeList.ValueMember = "staffID"
        cbAllEditEmployeeList.DataSource = empList
        cbAllEditEmployeeList.DisplayMember = "FullName"

        If cbAllEditEmployeeList.Items.Count > 0 Then
            cbAllEditEmployeeList.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Same binding pattern, for the register panel's employee combo.
    ''' </summary>
    Public Sub DisplayNewAllEmployeeList(ByVal empList As EmployeeCollection)
        cbAllEmployeeList.Text() = String.Empty
        cbAllEmployeeList.ValueMember = "staffID"
        cbAllEmployeeList.DataSource = empList
        cbAllEmployeeList.DisplayMember = "FullName"

        If cbAllEmployeeList.Items.Count > 0 Then
            cbAllEmployeeList.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Rebinds cbEmployees like DisplayEmployeeList but leaves its text as is.
    ''' </summary>
    Public Sub RefreshDisplayList(ByVal selEmpList As EmployeeCollection)

        cbEmployees.ValueMember = "staffID"
        cbEmployees.DataSource = selEmpList
        cbEmployees.DisplayMember = "FullName"
        If cbEmployees.Items.Count > 0 Then
            cbEmployees.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' EmployeeId is the card's current owner, and AllEmployeeId is the chosen owner. Example: the
    ''' card of staff 5 is retargeted to staff 7. If 7 already has a card, the update is refused. If
    ''' 7 has none, the row's staffID becomes 7.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        If cbEmployees.SelectedItem Is Nothing Then
            lbMessage.Text = "Please select an employee first."
        Else
            Dim err As String = String.Empty
            Dim EmployeeId As Integer
            Dim AllEmployeeId As Integer
            lbMessage.Text() = String.Empty
            err = Validatestring("Card ID", Me.tbEditCardID.Text, 1, 50)
            err += ValidateDouble("Wage", Me.tbWage.Text, False, 0)

            If (err = String.Empty) Or (err.Length = 0) Then
                EmployeeId = CType(cbEmployees.SelectedValue, Integer)

                Dim cards As DataRow() = cardTable.Select("staffID = " & EmployeeId)

                ' Card not in the card table.
                If (cards Is Nothing) Or (cards.Length = 0) Then
                    lbMessage.Text = "Employee is not registered."
                Else
                    AllEmployeeId = CType(cbAllEditEmployeeList.SelectedValue, Integer)
                    Dim rows As DataRow() = cardTable.Select("staffID = " & AllEmployeeId)
                    Dim ro As DataRow = CheckCardId(tbEditCardID.Text)

                    ' A card ID match on the very same row as the selected card means the employee
                    ' keeps its own ID, so it is allowed.
                    If Not ro Is Nothing AndAlso Not ro Is cards(0) Then   'Card ID is another employee's
                        lbMessage.Text = "Card is already registered"
                    ElseIf (rows Is Nothing) Or (rows.Length = 0) Or (AllEmployeeId = EmployeeId) Then   ' Card not in the card table.
                        ' The row is changed in memory first; UpdateCard then persists that row.
                        cards(0)("cardID") = tbEditCardID.Text
                        cards(0)("staffID") = AllEmployeeId
                        cards(0)("wage") = CDbl(tbWage.Text)
                        Dim db As System.Data.IDbConnection
                        InitDB(db)
                        lbMessage.Text() = String.Empty
                        EmployeeLib.UpdateCard(db, cards(0))

                        db.Close()

                        selectedEmpList = New EmployeeCollection
                        Call EmployeeLib.LoadRegisteredEmployees(selectedEmpList)
                        Call RefreshDisplayList(selectedEmpList)

                        lbMessage.Text() = "Account updated successfully!"
                    Else
                        lbMessage.Text() = "Employee has already been registered!"
                    End If
                End If
            Else
                MessageBox.Show(err, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If   '(err = String.Empty) Or (err.Length = 0)

        End If
    End Sub

    ''' <summary>
    ''' The dialog is modal, so employee data is reloaded only after it closes; rerunning the load
    ''' handler then rebuilds both lists and rebinds the combos.
    ''' </summary>
    Private Sub btnNewEmployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewEmployee.Click
        Call New frmAdminNewEmp().ShowDialog()
        Dim db As System.Data.IDbConnection
        InitDB(db)
        MainLib.LoadEmployeesData(db)
        db.Close()
        frmAdmin_Load(Me, EventArgs.Empty)
    End Sub

    Private Sub btnViewReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewReport.Click
        If cbEmployees.SelectedIndex() >= 0 Then
            ' The report form gets the position in the registered list, not the staffID.
            Dim f As New frmAdminReport(cbEmployees.SelectedIndex())
            f.ShowDialog()
        Else
            lbMessage.Text = "Please select an employee first!"
        End If
    End Sub
End Class
