' Maintains employees. The list shows rows from tblEmployees, and new, edited and deleted
' employees go through a modal frmEmployee dialog. Every database step opens the shared connection
' cn when it is not open and closes it again in a Finally block, so no handler leaves it open for
' the next. The new and edit paths fill the dialog's drop-downs and show it in a loop. Each save
' writes the employee row, cost centre link, item budgets (through SaveEmpItemBudgetData) and
' fingerprint images under one transaction, and the dialog reopens after a failed save. Search,
' sort and the inactive toggle all end in RefreshForm, and the edit path shares the loaded
' fingerprint list with its own save step through fingerprintListData.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports Palladium.Common.Helpers
Imports Palladium.Common.[Shared]

Namespace NorreLio.PalladiumEnterprise
Public Class frmEmployees
    ''' <summary>
    ''' Created on first use by btnAdvSearch_Click and then kept for the life of this form, so the
    ''' same dialog instance is shown on every later advanced search.
    ''' </summary>
    Private myAdvSearchForm As frmEmployeeAdvSearch
    ''' <summary>
    ''' Fingerprint images as loaded from tblEmpFingerprints when the edit dialog was last filled.
    ''' cmdEdit_Click clears and refills it before each showing. Its save step compares the ImageIDs
    ''' held here to decide between updating an existing row and inserting a new one.
    ''' </summary>
    Private fingerprintListData As New List(Of ImageDataDetail)

    Private Sub frmEmployees_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set Current Company Name
        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName

        'Refresh Form
        RefreshForm()

        ' When cboSort starts with no selection, the RefreshForm call above ran with no ORDER BY.
        ' Moving the index to 0 raises SelectedIndexChanged, which lists the employees again,
        ' ordered by employee number.
        cboSort.SelectedIndex = 0

        'Check if DPI (based on OS) is greater than 100, then use this add fix
        Dim dpiX As Integer
        Dim dpiY As Integer
        ' The screen DPI is read from a Graphics object made for this form, and the Using block
        ' releases it straight after.
        Using Graphics1 As Graphics = Me.CreateGraphics
            dpiX = Graphics1.DpiX
            dpiY = Graphics1.DpiY
        End Using
        ' Both bounds are strict, so a DPI of 120 triggers the font change while 96, or anything
        ' from 125 up, leaves the fonts alone. An empty exception list is passed, so the call is
        ' given no controls to leave out.
        If 100 < dpiX And 125 > dpiX Then
            Dim ExceptionList As List(Of String) = New List(Of String)
            Dim FRLocal As FontResize = New FontResize
            FontResize.ChangeFontSize(Me, ExceptionList)
        End If
    End Sub

    Private Sub lvwEmployees_ItemActivate(sender As Object, e As System.EventArgs) Handles lvwEmployees.ItemActivate
        ' Activating a row, by default with a double-click or Enter, opens it for editing through
        ' the Edit button's own handler.
        btnEdit.PerformClick()
    End Sub

    Private Sub lvwEmployees_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lvwEmployees.KeyDown
        ' The Delete key acts only while btnDelete is enabled and a row is selected, and it asks
        ' for confirmation first. cmdDelete_Click itself asks nothing, so this prompt exists only
        ' on the keyboard path.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then
            If lvwEmployees.SelectedItems.Count = 0 Then Exit Sub
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            btnDelete.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lvwEmployees from the search box, the inactive toggle and the sort choice, then
    ''' reselects whatever row now sits at the position that was selected before. The selection is
    ''' kept by index, not by employee number, so after a filter change that position can hold a
    ''' different employee.
    ''' </summary>
    Public Sub RefreshForm(Optional ByVal ExactMatch As Boolean = False)
        'Remember what's selected before refreshing
        Dim SelectedIndex As Integer = -1
        ' Only the first selected row's index is remembered. -1 means nothing was selected, and
        ' the refreshed list then stays unselected.
        If lvwEmployees.SelectedItems.Count > 0 Then SelectedIndex = lvwEmployees.SelectedItems(0).Index

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate stops repainting while the list is cleared and refilled. The matching
            ' EndUpdate sits in Finally so the list repaints even when the query fails.
            lvwEmployees.BeginUpdate()

            'Empty Listview
            lvwEmployees.Items.Clear()

            Dim cmd As New SqlCommand
            cmd.Connection = cn
            ' Unchecked, only active employees (bitInactive = 0) are listed. Checked, the filter
            ' is dropped and active and inactive employees appear together. The search text
            ' matches employee number or first name, never surname. ISNULL turns a missing
            ' surname, phone or email into an empty string so the CStr calls below never meet
            ' DBNull.
            If btnInactive.Checked = False Then
                cmd.CommandText = "SELECT  strEmpNumber, strEmpName, ISNULL(strSurname,'') AS strSurname, ISNULL(strTelNo,'') AS strTelNo, ISNULL(strEmail,'') AS strEmail, bitInactive FROM tblEmployees WHERE bitInactive = 0 AND (strEmpNumber LIKE @SQstrSearchText OR strEmpName LIKE @SQstrSearchText)"
            Else
                cmd.CommandText = "SELECT  strEmpNumber, strEmpName, ISNULL(strSurname,'') AS strSurname, ISNULL(strTelNo,'') AS strTelNo, ISNULL(strEmail,'') AS strEmail, bitInactive FROM tblEmployees WHERE (strEmpNumber LIKE @SQstrSearchText OR strEmpName LIKE @SQstrSearchText)"
            End If

            'Sort By
            Select Case cboSort.SelectedIndex
                ' Index 0 sorts by number and index 1 by name. Any other index, including -1 with
                ' nothing chosen, adds no ORDER BY clause.
                Case 0
                    cmd.CommandText &= " ORDER BY strEmpNumber"
                Case 1
                    cmd.CommandText &= " ORDER BY strEmpName"
            End Select

            'Parameters
            If ExactMatch = True Then
                ' With ExactMatch the trimmed text is the whole LIKE pattern, so "E001" matches
                ' only E001, though a typed % or _ still acts as a wildcard. Otherwise it becomes
                ' "%E001%" and also matches, for example, "E0012" or "XE001".
                cmd.Parameters.AddWithValue("@SQstrSearchText", txtSearch.Text.Trim)
            Else
                cmd.Parameters.AddWithValue("@SQstrSearchText", "%" & txtSearch.Text.Trim & "%")
            End If

            'Execute Reader
            Using dt As SqlDataReader = cmd.ExecuteReader
                While dt.Read = True
                    ' The employee number is the item text, and name, surname, phone and email
                    ' follow as sub-items in that order. Image 1 marks an inactive employee and
                    ' image 0 an active one.
                    Dim lvwResults As ListViewItem = lvwEmployees.Items.Add(CStr(dt.Item("strEmpNumber")), 0)
                    lvwResults.SubItems.Add(CStr(dt.Item("strEmpName")))
                    lvwResults.SubItems.Add(CStr(dt.Item("strSurname")))
                    lvwResults.SubItems.Add(CStr(dt.Item("strTelNo")))
                    lvwResults.SubItems.Add(CStr(dt.Item("strEmail")))
                    If CBool(dt.Item("bitInactive")) = True Then lvwResults.ImageIndex = 1 Else lvwResults.ImageIndex = 0
                End While
                dt.Close()
            End Using
        Catch ex As Exception
            ' A failed query is reported and the method carries on to the reselect step with
            ' whatever rows were added before the failure.
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwEmployees.EndUpdate()
            Try
                ' Closing has its own empty Try so a failure while closing cannot escape this
                ' method after the main error was already handled.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'Select First Item for listview after refresh
        Try
            ' Any error while reselecting is swallowed by the empty Catch below, so a refresh
            ' never fails only because the selection could not be restored.
            If SelectedIndex = -1 Then Return
            If lvwEmployees.Items.Count = 0 Then Exit Sub
            ' Worked example: with row 7 selected before the refresh and only 5 rows after it, the
            ' index is clamped to 4, the last row.
            If SelectedIndex > lvwEmployees.Items.Count - 1 Then SelectedIndex = lvwEmployees.Items.Count - 1
            lvwEmployees.Items(SelectedIndex).Selected = True
            ' Scrolling to the last item first and then back to the selected one makes the list
            ' scroll up only as far as needed, which leaves the selected row near the top of the
            ' visible area.
            lvwEmployees.EnsureVisible(lvwEmployees.Items.Count - 1)
            lvwEmployees.EnsureVisible(SelectedIndex)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Adds employees. The outer loop, labelled 99, builds a fresh frmEmployee and fills its lists.
    ''' The inner loop shows it until the user cancels or a save succeeds. A Retry result after a
    ''' successful save jumps back to 99 for another blank record, while a failure loading any list
    ''' leaves the whole method without showing the dialog.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Do While 1 = 1
99:
            Dim myResponse As DialogResult = Nothing
            Dim myNewForm As New frmEmployee(True)

            'Set drop-down controls to default index
            myNewForm.cboTitle.SelectedIndex = 0

            'Set Defaults
            myNewForm.lblLastUpdated.Text = "Never"
            ' The start date defaults to the session date held in the settings, not to the
            ' computer's clock.
            myNewForm.dtpSince.Value = Settings.mSysVariables.dteSessionDate

            'Add in Departments
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' "- None -" takes index 0, which the save step maps to a NULL department. Each
                ' department follows as its id, a space and its description, the text the save
                ' step splits on the first space.
                myNewForm.cboDepartment.Items.Add("- None -")
                myNewForm.cboDepartment.SelectedIndex = 0
                Dim cmdDept As New SqlCommand("SELECT intDept, strDesc FROM tblDepartments WHERE bitInactive = 0", cn)
                Using dtDept As SqlDataReader = cmdDept.ExecuteReader
                    While dtDept.Read
                        myNewForm.cboDepartment.Items.Add(CStr(dtDept.Item(0)) & " " & CStr(dtDept.Item(1)))
                    End While
                    dtDept.Close()
                End Using

                ' Profiles are bound through a Dictionary keyed by lngId as text, with "0" taken
                ' by "- None -". The BindingSource makes each pair's Key the SelectedValue and its
                ' Value the shown text.
                Dim cmdProfiles As New SqlCommand("SELECT lngId, strName FROM tblEmpMaterialIssueProfile WHERE bitInactive = 0", cn)
                Dim dtProfiles As SqlDataReader = cmdProfiles.ExecuteReader
                Dim ProfileDT As Dictionary(Of String, String)

                Using (dtProfiles)
                    ProfileDT = New Dictionary(Of String, String)
                    ProfileDT.Add("0", "- None -")
                    If dtProfiles.HasRows Then
                        While dtProfiles.Read
                            ' Dictionary.Add throws on a duplicate key, so a profile row whose
                            ' lngId is 0 would end the load through the Catch below.
                            ProfileDT.Add(CStr(dtProfiles.Item(0)), CStr(dtProfiles.Item(1)))
                        End While
                    End If
                    dtProfiles.Close()

                    myNewForm.cboProfile.DataSource = New BindingSource(ProfileDT, Nothing)
                    myNewForm.cboProfile.DisplayMember = "Value"
                    myNewForm.cboProfile.ValueMember = "Key"
                    ' The new record starts on "- None -". The edit path instead picks the entry
                    ' from the stored profile id.
                    myNewForm.cboProfile.SelectedIndex = 0
                End Using

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' Exit Do leaves the outer loop, so the dialog is never shown when a list cannot
                ' be loaded.
                Exit Do
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            'Add in Approvers
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                myNewForm.cboApprover.Items.Add("- None -")
                myNewForm.cboApprover.SelectedIndex = 0
                ' Approvers are users who hold an approval limit of type 1 and may approve
                ' inventory requisitions, listed by user name.
                Dim cmdApp As New SqlCommand("SELECT U.strUserName FROM tblUsers U INNER JOIN tblApprovalsDocLimit ADL ON ADL.strUserName = U.strUserName WHERE ADL.intApproverType = 1 AND U.blnApproveInventoryRequistion = 1 ORDER BY U.strUserName", cn)
                Using dtApp As SqlDataReader = cmdApp.ExecuteReader
                    Dim counter As Integer = 0
                    While dtApp.Read
                        ' Inserting at counter + 1 puts each name after "- None -" in reader
                        ' order, so names A and B give "- None -", A, B and "- None -" stays at
                        ' index 0.
                        myNewForm.cboApprover.Items.Insert(counter + 1, CStr(dtApp.Item(0)))
                        counter += 1
                    End While
                    dtApp.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Do
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            'Assign Temp GUIDs to New Contacts
            myNewForm.guidTempNumber = Guid.NewGuid.ToString

            'Try Save the Record
            Do While 1 = 1
100:
                'Show the Form
                myResponse = myNewForm.ShowDialog(Me)

                'User cancelled dialog
                If myResponse = Windows.Forms.DialogResult.Cancel Then
                    ' Cancel ends the add flow without saving. The other forms are still
                    ' refreshed, and in VPN mode this list is also requeried directly.
                    MainForm.RefreshAllForms()
                    If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
                    Exit Do
                End If

                ' trans starts as Nothing so the Catch below can tell whether a transaction had
                ' been begun before the failure.
                Dim trans As SqlTransaction = Nothing
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' The employee row, cost centre, item budgets and fingerprints are all written
                    ' under this one transaction, so a failure at any step rolls back every one of
                    ' them.
                    trans = cn.BeginTransaction

                    'Insert Data
                    Dim cmdInfo As New SqlCommand("INSERT INTO tblEmployees VALUES (@SQEmpNumber,@SQEmpName,@SQTitle,@SQSurname,@SQTagNo,@SQTelNo,@SQEmail,@SQintDeptID,@SQDefaultApprover,@SQInactive,GetDate(),@SQSince, NEWID(),@SQInactiveDate,@SQField1,@SQField2,@SQField3,@SQField4,@SQField5,@SQField6,@SQField7,@SQField8,@SQField9,@SQField10,@SQField11,@SQField12,@SQCustNumber,@SQEmpPhoto,@SQlngProfileId,@SQdteBudgetDate,@SQbitNonBudgetRefNo,@SQstrPinNo)", cn, trans)
                    With myNewForm
                        cmdInfo.Parameters.AddWithValue("@SQEmpNumber", .txtEmployeeNumber.Text)
                        cmdInfo.Parameters.AddWithValue("@SQEmpName", .txtEmployeeName.Text)
                        cmdInfo.Parameters.AddWithValue("@SQTitle", .cboTitle.Text)
                        cmdInfo.Parameters.AddWithValue("@SQSurname", .txtSurname.Text)
                        cmdInfo.Parameters.AddWithValue("@SQTagNo", .txtTagNo.Text)
                        cmdInfo.Parameters.AddWithValue("@SQTelNo", .txtPhone.Text)
                        cmdInfo.Parameters.AddWithValue("@SQEmail", .txtEmail.Text)

                        ' Index 0 is "- None -", which stores a NULL department.
                        If myNewForm.cboDepartment.SelectedIndex = 0 Then
                            cmdInfo.Parameters.AddWithValue("@SQintDeptID", DBNull.Value)
                        Else
                            ' The department id is read back from the text before the first space
                            ' of the "id description" text built when the list was filled. For
                            ' example, "1001 Stores" gives 1001 and "12 Stores" gives 12.
                            cmdInfo.Parameters.AddWithValue("@SQintDeptID", CInt(Split(myNewForm.cboDepartment.Text, " ")(0)))
                        End If

                        ' Only a real approver, at an index above 0, is stored by name. "- None -"
                        ' stores NULL.
                        If .cboApprover.SelectedIndex > 0 Then
                            cmdInfo.Parameters.AddWithValue("@SQDefaultApprover", .cboApprover.Text)
                        Else
                            cmdInfo.Parameters.AddWithValue("@SQDefaultApprover", DBNull.Value)
                        End If
                        cmdInfo.Parameters.AddWithValue("@SQInactive", .chkInactive.Checked)
                        cmdInfo.Parameters.AddWithValue("@SQSince", .dtpSince.Value)
                        cmdInfo.Parameters.AddWithValue("@SQField1", .txtField1.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField2", .txtField2.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField3", .txtField3.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField4", .txtField4.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField5", .txtField5.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField6", .txtField6.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField7", .txtField7.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField8", .txtField8.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField9", .txtField9.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField10", .txtField10.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField11", .txtField11.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField12", .txtField12.Text)

                        If .chkInactive.Checked = True Then
                            ' Every save with Inactive ticked stamps today's date. On edit an
                            ' employee already inactive keeps the earlier inactive date.
                            cmdInfo.Parameters.AddWithValue("@SQInactiveDate", DateTime.Today)
                        Else
                            cmdInfo.Parameters.AddWithValue("@SQInactiveDate", DBNull.Value)
                        End If

                        ' A blank or whitespace-only customer number is stored as NULL rather than
                        ' as an empty string.
                        If Not String.IsNullOrWhiteSpace(.txtCustNumber.Text) Then
                            cmdInfo.Parameters.AddWithValue("@SQCustNumber", .txtCustNumber.Text)
                        Else
                            cmdInfo.Parameters.AddWithValue("@SQCustNumber", DBNull.Value)
                        End If


                        ' Only the first image in imgNavigator is saved as the photo. An empty
                        ' list or an empty first image stores NULL. Setting SqlDbType to Image
                        ' binds both the NULL and the byte array as the image type instead of a
                        ' type inferred by AddWithValue.
                        If .imgNavigator.MultipleImageValue Is Nothing Or .imgNavigator.MultipleImageValue.Count = 0 Then
                            cmdInfo.Parameters.AddWithValue("@SQEmpPhoto", DBNull.Value).SqlDbType = SqlDbType.Image
                        Else
                            If .imgNavigator.MultipleImageValue(0).ImageByte.Length > 0 Then
                                cmdInfo.Parameters.AddWithValue("@SQEmpPhoto", .imgNavigator.MultipleImageValue(0).ImageByte).SqlDbType = SqlDbType.Image
                            Else
                                cmdInfo.Parameters.AddWithValue("@SQEmpPhoto", DBNull.Value).SqlDbType = SqlDbType.Image
                            End If
                        End If


                        'Material Issue Profile
                        If .cboProfile.SelectedValue <> 0 Then
                            cmdInfo.Parameters.AddWithValue("@SQlngProfileId", .cboProfile.SelectedValue)
                        Else
                            cmdInfo.Parameters.AddWithValue("@SQlngProfileId", DBNull.Value)
                        End If

                        cmdInfo.Parameters.AddWithValue("@SQdteBudgetDate", .dtpBudgetDate.Value)
                        cmdInfo.Parameters.AddWithValue("@SQbitNonBudgetRefNo", .chkReferenceNo.Checked)

                        ' The PIN is stored encrypted with the ownership key, and an empty PIN is
                        ' encrypted too. cmdEdit_Click decrypts it with the same key.
                        cmdInfo.Parameters.AddWithValue("@SQstrPinNo", EncryptionHelper.EncryptString(.txtPinNo.Text, SystemVariables.PL_EncryptKeyOwnership))

                    End With
                    cmdInfo.ExecuteNonQuery()

                    'Update Cost Centre
                    Dim cmdCentreDel As New SqlCommand("DELETE FROM tblEmployeeCenter WHERE strEmpNumber = @SQEmpID", cn, trans)
                    cmdCentreDel.Parameters.AddWithValue("@SQEmpID", myNewForm.txtEmployeeNumber.Text)
                    cmdCentreDel.ExecuteNonQuery()
                    If myNewForm.txtProfitCenter.Text.Length > 0 Then
                        Dim cmdCentre As New SqlCommand("INSERT INTO tblEmployeeCenter VALUES (@SQstrEmpNumber,@SQuidCenterID)", cn, trans)
                        If myNewForm.txtEmployeeNumber.Text <> "" Then cmdCentre.Parameters.AddWithValue("@SQstrEmpNumber", myNewForm.txtEmployeeNumber.Text) Else cmdCentre.Parameters.AddWithValue("@SQstrEmpNumber", myNewForm.txtEmployeeNumber.Text)
                        cmdCentre.Parameters.AddWithValue("@SQuidCenterID", myNewForm.txtProfitCenter.Tag)
                        cmdCentre.ExecuteNonQuery()
                    End If

                    'Save Item Budget Data
                    SaveEmpItemBudgetData(myNewForm, trans)

                    ' Every fingerprint image in the navigator is inserted with its image bytes,
                    ' default flag and both template byte arrays. dteRowUpdated is set by the
                    ' server.
                    For Each row As ImageDataDetail In myNewForm.imgFingerprintNavigator.MultipleImageValue
                        Dim cmdFinger As New SqlCommand("INSERT INTO tblEmpFingerprints ([strEmpNumber], [imgData], [bitDefaultImage], [dteRowUpdated], [imgTemplateData1], [imgTemplateData2]) " &
                                                            "VALUES (@SQNewNumber, @SQImageData, @SQbitDefault, GetDate(), @SQImageTemplateData1, @SQImageTemplateData2)", cn, trans)
                        cmdFinger.Parameters.AddWithValue("@SQNewNumber", myNewForm.txtEmployeeNumber.Text)
                        cmdFinger.Parameters.AddWithValue("@SQImageData", row.ImageByte)
                        cmdFinger.Parameters.AddWithValue("@SQbitDefault", row.IsDefaultImage)
                        cmdFinger.Parameters.AddWithValue("@SQImageTemplateData1", row.F1TemplateByte)
                        cmdFinger.Parameters.AddWithValue("@SQImageTemplateData2", row.F2TemplateByte)

                        cmdFinger.ExecuteNonQuery()
                    Next


                    ' Commit is reached only after every statement above has succeeded. After it,
                    ' a Retry result starts the outer loop over with a fresh dialog, and any other
                    ' result refreshes and ends.
                    trans.Commit()

                    'Start again with a new record if requested
                    If myResponse = Windows.Forms.DialogResult.Retry Then GoTo 99

                    MainForm.RefreshAllForms()
                    If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
                    Exit Do
                Catch ex As Exception
                    Try
                        ' Rollback has its own empty Try because the transaction may already be
                        ' unusable after the failure. The error is then shown, the dialog is
                        ' flagged with blnIsOld, and the inner loop reopens the same dialog with
                        ' the user's entries still in it.
                        If trans IsNot Nothing Then trans.Rollback()
                    Catch
                    End Try
                    ErrorDialog.Show(ex, Me, False)
                    Try
                        If myNewForm IsNot Nothing Then myNewForm.blnIsOld = True
                    Catch
                    End Try
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            Loop
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Changing txtSearch.Text raises TextChanged, whose handler calls DoSearch with a partial
    ''' match. So when the text actually changes, the list can be queried twice, and the final query
    ''' uses the ExactMatch passed here.
    ''' </summary>
    Friend Sub DoSearch(Optional ByVal SearchText As String = "", Optional ByVal ExactMatch As Boolean = False)
        txtSearch.Text = SearchText
        RefreshForm(ExactMatch)
    End Sub


    ''' <summary>
    ''' Builds a DataTable with one column per public property of T, named and typed after the
    ''' property, then adds one row per list item, filled by reflection. An empty list gives a table
    ''' with columns but no rows. Column order follows whatever GetProperties returns.
    ''' </summary>
    Public Shared Function ConvertToDataTable(Of T)(ByVal list As IList(Of T)) As DataTable
        Dim table As New DataTable()
        Dim fields() = GetType(T).GetProperties()
        For Each field In fields
            table.Columns.Add(field.Name, field.PropertyType)
        Next
        For Each item As T In list
            Dim row As DataRow = table.NewRow()
            For Each field In fields
                row(field.Name) = field.GetValue(item, Nothing)
            Next
            table.Rows.Add(row)
        Next
        Return table
    End Function

    ''' <summary>
    ''' Edits the selected employee. The outer loop, labelled 99, loads the employee into a new
    ''' frmEmployee, and the inner loop shows it and saves it with an UPDATE under one transaction.
    ''' After a save, Yes moves the selection one row down and No one row up, then jumps to 99 to
    ''' load that employee. Cancel or any other result ends the edit.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lvwEmployees.SelectedItems.Count = 0 Then Exit Sub
        Do While 1 = 1
99:
            ' The number from the selected row keys every read here and the UPDATE's WHERE clause,
            ' which is why the number box is disabled below.
            Dim myEmpID As String = lvwEmployees.SelectedItems(0).Text
            Dim myForm As New frmEmployee(False)
            ' The stored inactive date of an employee who was already inactive when opened.
            Dim objInactiveDate As Object = DBNull.Value

            'Allow Scroll Next/Prev
            myForm.cmdPrevious.Visible = True
            myForm.cmdNext.Visible = True
            ' Example: on a 10-row list, index 0 hides Previous and index 9 hides Next, so the
            ' dialog offers no step past either end of the list.
            If lvwEmployees.SelectedItems(0).Index = 0 Then myForm.cmdPrevious.Visible = False
            If lvwEmployees.SelectedItems(0).Index + 1 = lvwEmployees.Items.Count Then myForm.cmdNext.Visible = False

            'Dissable Editability
            myForm.txtEmployeeNumber.Enabled = False

            'Get Approvers
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                myForm.cboApprover.Items.Add("- None -")
                myForm.cboApprover.SelectedIndex = 0
                ' The same approver query as the add path, with "- None -" kept at index 0.
                Dim cmdApp As New SqlCommand("Select U.strUserName FROM tblUsers U INNER JOIN tblApprovalsDocLimit ADL On ADL.strUserName = U.strUserName WHERE ADL.intApproverType = 1 And U.blnApproveInventoryRequistion = 1 ORDER BY U.strUserName", cn)
                Using dtApp As SqlDataReader = cmdApp.ExecuteReader
                    Dim counter As Integer = 0
                    While dtApp.Read
                        myForm.cboApprover.Items.Insert(counter + 1, CStr(dtApp.Item(0)))
                        counter += 1
                    End While
                    dtApp.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Do
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try


            'Add in Departments
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                myForm.cboDepartment.Items.Add("- None -")
                myForm.cboDepartment.SelectedIndex = 0
                Dim cmdDept As New SqlCommand("Select intDept, strDesc FROM tblDepartments WHERE bitInactive = 0", cn)
                Using dtDept As SqlDataReader = cmdDept.ExecuteReader
                    While dtDept.Read
                        myForm.cboDepartment.Items.Add(CStr(dtDept.Item(0)) & " " & CStr(dtDept.Item(1)))
                    End While
                    dtDept.Close()
                End Using

                ' The same profile list as the add path, but no index is set here. The stored
                ' profile picks the entry further down.
                Dim cmdProfiles As New SqlCommand("Select lngId, strName FROM tblEmpMaterialIssueProfile WHERE bitInactive = 0", cn)
                Dim dtProfiles As SqlDataReader = cmdProfiles.ExecuteReader

                Dim ProfileDT As Dictionary(Of String, String)

                Using (dtProfiles)
                    ProfileDT = New Dictionary(Of String, String)
                    ProfileDT.Add("0", "- None -")
                    If dtProfiles.HasRows Then
                        While dtProfiles.Read
                            ProfileDT.Add(CStr(dtProfiles.Item(0)), CStr(dtProfiles.Item(1)))
                        End While
                    End If
                    dtProfiles.Close()

                    myForm.cboProfile.DataSource = New BindingSource(ProfileDT, Nothing)
                    myForm.cboProfile.DisplayMember = "Value"
                    myForm.cboProfile.ValueMember = "Key"

                End Using

                'Get Current Employee
                Dim cmd As New SqlCommand("Select *,ISNULL((Select strCustDesc FROM tblCustomers WHERE strCustName = strCustNumber),'') As strCustName FROM tblEmployees WHERE strEmpNumber = @SQEmpID", cn)
                cmd.Parameters.AddWithValue("@SQEmpID", myEmpID)
                Using dt As SqlDataReader = cmd.ExecuteReader
                    dt.Read()
                    With myForm
                        .blnIsNew = False
                        ' blnLoadingForm is True while the number, name, contact fields, inactive
                        ' state, approver and department are filled, and is set back to False
                        ' before the remaining fields.
                        .blnLoadingForm = True
                        .txtEmployeeNumber.Text = CStr(dt.Item("strEmpNumber"))
                        .txtEmployeeName.Text = CStr(dt.Item("strEmpName"))
                        If dt.Item("strTitle") IsNot DBNull.Value Then .cboTitle.Text = CStr(dt.Item("strTitle"))
                        If dt.Item("strTagNo") IsNot DBNull.Value Then .txtTagNo.Text = CStr(dt.Item("strTagNo"))
                        If dt.Item("strSurname") IsNot DBNull.Value Then .txtSurname.Text = CStr(dt.Item("strSurname"))
                        If dt.Item("strTelNo") IsNot DBNull.Value Then .txtPhone.Text = CStr(dt.Item("strTelNo"))
                        If dt.Item("strEmail") IsNot DBNull.Value Then .txtEmail.Text = CStr(dt.Item("strEmail"))
                        .chkInactive.Checked = CBool(dt.Item("bitInactive"))
                        ' Trace of the save step: an employee inactive since date D keeps D on
                        ' every later save. An active employee ticked inactive now gets today's
                        ' date, and unticking writes NULL.
                        If CBool(dt.Item("bitInactive")) Then objInactiveDate = dt.Item("dteInactiveDate")
                        .lblLastUpdated.Text = Format(CDate(dt.Item("dteLastUpdated")), "GENERAL Date")
                        .dtpSince.Value = CDate(dt.Item("dteSince"))
                        If dt.Item("strDefaultApprover") IsNot DBNull.Value Then .cboApprover.Text = CStr(dt.Item("strDefaultApprover"))

                        If dt.Item("intDept") IsNot DBNull.Value Then
                            For I = 1 To .cboDepartment.Items.Count - 1
                                ' The same parse of the text before the first space matches the
                                ' stored intDept against each entry. Index 0 is "- None -" and is skipped.
                                If CInt(Split(CStr(.cboDepartment.Items(I)), " ")(0)) = CInt(dt.Item("intDept")) Then .cboDepartment.SelectedIndex = I
                            Next
                        Else
                            ' A NULL department leaves no entry selected (index -1) rather than "-
                            ' None -". On save, -1 is not above 0, so NULL is written back.
                            .cboDepartment.SelectedIndex = -1
                        End If

                        .blnLoadingForm = False

                        If dt.Item("strField1") IsNot DBNull.Value Then .txtField1.Text = CStr(dt.Item("strField1"))
                        If dt.Item("strField2") IsNot DBNull.Value Then .txtField2.Text = CStr(dt.Item("strField2"))
                        If dt.Item("strField3") IsNot DBNull.Value Then .txtField3.Text = CStr(dt.Item("strField3"))
                        If dt.Item("strField4") IsNot DBNull.Value Then .txtField4.Text = CStr(dt.Item("strField4"))
                        If dt.Item("strField5") IsNot DBNull.Value Then .txtField5.Text = CStr(dt.Item("strField5"))
                        If dt.Item("strField6") IsNot DBNull.Value Then .txtField6.Text = CStr(dt.Item("strField6"))
                        If dt.Item("strField7") IsNot DBNull.Value Then .txtField7.Text = CStr(dt.Item("strField7"))
                        If dt.Item("strField8") IsNot DBNull.Value Then .txtField8.Text = CStr(dt.Item("strField8"))
                        If dt.Item("strField9") IsNot DBNull.Value Then .txtField9.Text = CStr(dt.Item("strField9"))
                        If dt.Item("strField10") IsNot DBNull.Value Then .txtField10.Text = CStr(dt.Item("strField10"))
                        If dt.Item("strField11") IsNot DBNull.Value Then .txtField11.Text = CStr(dt.Item("strField11"))
                        If dt.Item("strField12") IsNot DBNull.Value Then .txtField12.Text = CStr(dt.Item("strField12"))

                        If dt.Item("strCustNumber") IsNot DBNull.Value Then
                            .txtCustNumber.Text = CStr(dt.Item("strCustNumber"))
                            ' The customer name is shown only when a customer number is stored.
                            .txtCustName.Text = CStr(dt.Item("strCustName"))
                        End If

                        ' A stored profile selects that key and checks optProfile, and no stored
                        ' profile checks optManual. The UPDATE looks at optProfile, and
                        ' SaveEmpItemBudgetData looks at optManual, to decide whether a profile id
                        ' is written.
                        If dt.Item("lngProfileId") IsNot DBNull.Value Then
                            .cboProfile.SelectedValue = CStr(dt.Item("lngProfileId"))
                            .optProfile.Checked = True
                        Else

                            .optManual.Checked = True
                        End If

                        If dt.Item("imgEmpPhoto") IsNot DBNull.Value Then
                            .imgNavigator.MultipleImageValue.Clear()
                            Dim myImage As New ImageDataDetail
                            myImage.ImageID = 1
                            ' GetBytes with a Nothing buffer returns the field's total length,
                            ' which sizes the array. A 2048-byte photo gives an upper bound of
                            ' 2047, so 2048 bytes. Ordinal 27 is the 28th table column. A
                            ' zero-length value gives an empty array, which is not added to the
                            ' navigator.
                            Dim myImageByte(dt.GetBytes(27, 0, Nothing, 0, Integer.MaxValue) - 1) As Byte

                            dt.GetBytes(27, 0, myImageByte, 0, myImageByte.Length)
                            myImage.ImageByte = myImageByte
                            myImage.IsDefaultImage = True
                            myImage.TempImageID = myImage.ImageID

                            If myImageByte.Length > 0 Then .imgNavigator.MultipleImageValue.Add(myImage)
                        End If

                        .imgNavigator.SetImages()

                        If dt.Item("dteBudgetDate") IsNot DBNull.Value Then
                            .dtpBudgetDate.Value = CDate(dt.Item("dteBudgetDate"))
                        End If

                        .chkReferenceNo.Checked = CBool(dt.Item("bitNonBudgetRefNo"))

                        If dt.Item("strPinNo") IsNot DBNull.Value Then
                            .txtPinNo.Text = EncryptionHelper.DecryptString(CStr(dt.Item("strPinNo")), SystemVariables.PL_EncryptKeyOwnership)
                            ' The decrypted PIN fills both the PIN box and its confirmation box,
                            ' so an unchanged PIN re-saves as the same value.
                            .txtRePinNo.Text = EncryptionHelper.DecryptString(CStr(dt.Item("strPinNo")), SystemVariables.PL_EncryptKeyOwnership)
                        End If

                    End With
                    dt.Close()
                End Using

                'Fetch Employee Fingerprint data
                Dim cmdFinger As New SqlCommand("SELECT * FROM tblEmpFingerprints WHERE strEmpNumber = @SQEmpNumber ORDER BY bitDefaultImage DESC", cn)
                cmdFinger.Parameters.AddWithValue("@SQEmpNumber", myEmpID)

                myForm.imgFingerprintNavigator.MultipleImageValue.Clear()
                ' The navigator and fingerprintListData are refilled with the same ImageDataDetail
                ' objects. This gives the save step the ImageIDs that already exist in the table.
                fingerprintListData.Clear()
                Using dtFinger As SqlDataReader = cmdFinger.ExecuteReader
                    While dtFinger.Read()
                        Dim myImage As New ImageDataDetail

                        myImage.ImageID = dtFinger(0)

                        Dim myImageByte(dtFinger.GetBytes(2, 0, Nothing, 0, Integer.MaxValue) - 1) As Byte 'imgData
                        dtFinger.GetBytes(2, 0, myImageByte, 0, myImageByte.Length)
                        myImage.ImageByte = myImageByte

                        myImage.IsDefaultImage = dtFinger(3) 'bitDefaultImage

                        myImage.TempImageID = myImage.ImageID

                        Dim myImageByte1(dtFinger.GetBytes(5, 0, Nothing, 0, Integer.MaxValue) - 1) As Byte 'imgTemplateData1
                        dtFinger.GetBytes(5, 0, myImageByte1, 0, myImageByte1.Length)
                        myImage.F1TemplateByte = myImageByte1

                        Dim myImageByte2(dtFinger.GetBytes(6, 0, Nothing, 0, Integer.MaxValue) - 1) As Byte 'imgTemplateData2
                        dtFinger.GetBytes(6, 0, myImageByte2, 0, myImageByte2.Length)
                        myImage.F2TemplateByte = myImageByte2

                        myForm.imgFingerprintNavigator.MultipleImageValue.Add(myImage)
                        fingerprintListData.Add(myImage)
                    End While
                    dtFinger.Close()
                End Using
                myForm.imgFingerprintNavigator.SetImages()

                'Cost Center
                Dim strLevel As String = ""
                Dim cmdCentre As New SqlCommand("SELECT EMP.uidCenterID, CENT.strLvl1, CENT.strLvl2, CENT.strLvl3, CENT.strLvl4, CENT.strLvl5 FROM tblEmployeeCenter EMP INNER JOIN tblCenters CENT ON EMP.uidCenterID = CENT.uidCenterID WHERE EMP.strEmpNumber = @SQEmpID", cn)
                cmdCentre.Parameters.AddWithValue("@SQEmpID", myEmpID)
                Using dtCentre As SqlDataReader = cmdCentre.ExecuteReader
                    If dtCentre.HasRows = True Then
                        dtCentre.Read()
                        myForm.txtProfitCenter.Tag = dtCentre.Item(0)
                        strLevel = CStr(dtCentre.Item(1))
                        ' Levels 2 to 5 are appended only when not NULL. Example: "North",
                        ' "Sales", NULL, "East", NULL give "North\Sales\East", with no empty
                        ' segment.
                        For I = 2 To 5
                            If dtCentre.IsDBNull(I) = False Then
                                strLevel &= "\" & CStr(dtCentre.Item(I))
                            End If
                        Next
                        myForm.txtProfitCenter.Text = strLevel
                    Else
                        myForm.txtProfitCenter.Text = ""
                        ' With no linked centre both text and Tag are cleared, so a save without
                        ' choosing a centre only deletes and inserts nothing.
                        myForm.txtProfitCenter.Tag = ""
                    End If
                    dtCentre.Close()
                End Using

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Do
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            Do While 1 = 1
200:
                'Show the Form
                Dim myResponse As DialogResult = myForm.ShowDialog(Me)

                'User Cancelled Dialog
                If myResponse = Windows.Forms.DialogResult.Cancel Then
                    MainForm.RefreshAllForms()
                    If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
                    Exit Do
                End If

                Dim trans As SqlTransaction = Nothing
                'Update Table
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    trans = cn.BeginTransaction
                    ' The UPDATE is keyed by myEmpID through @SQOldName, not by the text box, and
                    ' sets dteLastUpdated on the server with GetDate().
                    Dim cmdInfo As New SqlCommand("UPDATE tblEmployees Set strEmpName = @SQEmpName,strTitle = @SQTitle,strSurname = @SQSurname,strTagNo = @SQTagNo,strTelNo = @SQTelNo,strEmail = @SQEmail,bitInactive = @SQInactive,dteSince = @SQSince,intDept = @SQDept,strDefaultApprover = @SQDefaultApprover,dteInactiveDate= @SQInactiveDate, dteLastUpdated = GetDate() ,strField1=@SQField1 ,strField2=@SQField2 ,strField3=@SQField3 ,strField4=@SQField4 ,strField5=@SQField5 ,strField6=@SQField6 ,strField7=@SQField7 ,strField8=@SQField8 ,strField9=@SQField9 ,strField10=@SQField10 ,strField11=@SQField11 ,strField12=@SQField12 ,strCustNumber=@SQCustNumber ,imgEmpPhoto=@SQEmpPhoto, lngProfileId = @SQlngProfileId, dteBudgetDate = @SQdteBudgetDate, bitNonBudgetRefNo = @SQbitNonBudgetRefNo, strPinNo = @SQstrPinNo WHERE strEmpNumber = @SQOldName", cn, trans)
                    With myForm
                        cmdInfo.Parameters.AddWithValue("@SQEmpName", .txtEmployeeName.Text)
                        cmdInfo.Parameters.AddWithValue("@SQTitle", .cboTitle.Text)
                        cmdInfo.Parameters.AddWithValue("@SQSurname", .txtSurname.Text)
                        cmdInfo.Parameters.AddWithValue("@SQTagNo", .txtTagNo.Text)
                        cmdInfo.Parameters.AddWithValue("@SQTelNo", .txtPhone.Text)
                        cmdInfo.Parameters.AddWithValue("@SQEmail", .txtEmail.Text)
                        cmdInfo.Parameters.AddWithValue("@SQInactive", .chkInactive.Checked)

                        If .chkInactive.Checked = True Then
                            ' objInactiveDate is DBNull unless the employee was inactive when
                            ' opened, so only a newly inactive employee takes today's date here.
                            cmdInfo.Parameters.AddWithValue("@SQInactiveDate", If(objInactiveDate Is DBNull.Value, DateTime.Today, objInactiveDate))
                        Else
                            cmdInfo.Parameters.AddWithValue("@SQInactiveDate", DBNull.Value)
                        End If

                        cmdInfo.Parameters.AddWithValue("@SQSince", .dtpSince.Value)
                        ' The test is "> 0", so both "- None -" and no selection at all (-1) store
                        ' a NULL department.
                        If myForm.cboDepartment.SelectedIndex > 0 Then
                            cmdInfo.Parameters.AddWithValue("@SQDept", CInt(Split(myForm.cboDepartment.Text, " ")(0)))
                        Else
                            cmdInfo.Parameters.AddWithValue("@SQDept", DBNull.Value)
                        End If
                        If (myForm.cboApprover.SelectedIndex > 0) Then
                            cmdInfo.Parameters.AddWithValue("@SQDefaultApprover", myForm.cboApprover.Text)
                        Else
                            cmdInfo.Parameters.AddWithValue("@SQDefaultApprover", DBNull.Value)
                        End If
                        cmdInfo.Parameters.AddWithValue("@SQOldName", myEmpID)
                        cmdInfo.Parameters.AddWithValue("@SQField1", .txtField1.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField2", .txtField2.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField3", .txtField3.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField4", .txtField4.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField5", .txtField5.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField6", .txtField6.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField7", .txtField7.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField8", .txtField8.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField9", .txtField9.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField10", .txtField10.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField11", .txtField11.Text)
                        cmdInfo.Parameters.AddWithValue("@SQField12", .txtField12.Text)

                        If Not String.IsNullOrWhiteSpace(myForm.txtCustNumber.Text) Then
                            cmdInfo.Parameters.AddWithValue("@SQCustNumber", myForm.txtCustNumber.Text)
                        Else
                            cmdInfo.Parameters.AddWithValue("@SQCustNumber", DBNull.Value)
                        End If

                        If myForm.imgNavigator.MultipleImageValue Is Nothing Or myForm.imgNavigator.MultipleImageValue.Count = 0 Then
                            cmdInfo.Parameters.AddWithValue("@SQEmpPhoto", DBNull.Value).SqlDbType = SqlDbType.Image
                        Else
                            If myForm.imgNavigator.MultipleImageValue(0).ImageByte.Length > 0 Then
                                cmdInfo.Parameters.AddWithValue("@SQEmpPhoto", myForm.imgNavigator.MultipleImageValue(0).ImageByte).SqlDbType = SqlDbType.Image
                            Else
                                cmdInfo.Parameters.AddWithValue("@SQEmpPhoto", DBNull.Value).SqlDbType = SqlDbType.Image
                            End If
                        End If

                        ' Unlike the add path, the profile id follows optProfile, not whether the
                        ' selected key is "0".
                        If myForm.optProfile.Checked = True Then
                            cmdInfo.Parameters.AddWithValue("@SQlngProfileId", myForm.cboProfile.SelectedValue)
                        Else
                            cmdInfo.Parameters.AddWithValue("@SQlngProfileId", DBNull.Value)
                        End If

                        cmdInfo.Parameters.AddWithValue("@SQdteBudgetDate", .dtpBudgetDate.Value)
                        cmdInfo.Parameters.AddWithValue("@SQbitNonBudgetRefNo", .chkReferenceNo.Checked)

                        cmdInfo.Parameters.AddWithValue("@SQstrPinNo", EncryptionHelper.EncryptString(.txtPinNo.Text, SystemVariables.PL_EncryptKeyOwnership))

                        cmdInfo.ExecuteNonQuery()
                    End With

                    'Update Cost Centre
                    Dim cmdCentreDel As New SqlCommand("DELETE FROM tblEmployeeCenter WHERE strEmpNumber = @SQEmpID", cn, trans)
                    ' The same delete-then-insert of the cost centre link as the add path.
                    ' txtEmployeeNumber still holds myEmpID because the box is disabled.
                    cmdCentreDel.Parameters.AddWithValue("@SQEmpID", myForm.txtEmployeeNumber.Text)
                    cmdCentreDel.ExecuteNonQuery()
                    If myForm.txtProfitCenter.Text.Length > 0 Then
                        Dim cmdCentre As New SqlCommand("INSERT INTO tblEmployeeCenter VALUES (@SQstrEmpNumber,@SQuidCenterID)", cn, trans)
                        If myForm.txtEmployeeNumber.Text <> "" Then cmdCentre.Parameters.AddWithValue("@SQstrEmpNumber", myForm.txtEmployeeNumber.Text) Else cmdCentre.Parameters.AddWithValue("@SQstrEmpNumber", myForm.txtEmployeeNumber.Text)
                        cmdCentre.Parameters.AddWithValue("@SQuidCenterID", myForm.txtProfitCenter.Tag)
                        cmdCentre.ExecuteNonQuery()
                    End If

                    'Save Item Budget Data
                    SaveEmpItemBudgetData(myForm, trans)

                    'Update Finger Print
                    Dim listID As List(Of Integer) = fingerprintListData.Select(Function(c) c.ImageID).ToList
                    For Each row As ImageDataDetail In myForm.imgFingerprintNavigator.MultipleImageValue

                        Dim cmdFingerPrint As SqlCommand
                        ' When no fingerprints existed at opening, every image in the navigator is
                        ' inserted without checking ids.
                        If fingerprintListData.Count > 0 Then
                            If listID.Contains(row.ImageID) Then
                                cmdFingerPrint = New SqlCommand("UPDATE tblEmpFingerprints SET bitDefaultImage = @SQbitDefault WHERE Image_ID = @SQImage_ID", cn, trans)
                                cmdFingerPrint.Parameters.AddWithValue("@SQbitDefault", row.IsDefaultImage)
                                cmdFingerPrint.Parameters.AddWithValue("@SQImage_ID", row.ImageID)
                            Else
                                cmdFingerPrint = New SqlCommand("INSERT INTO tblEmpFingerprints ([strEmpNumber], [imgData], [bitDefaultImage], [dteRowUpdated], [imgTemplateData1], [imgTemplateData2]) " &
                                                        "VALUES (@SQNewNumber, @SQImageData, @SQbitDefault, GetDate(), @SQImageTemplateData1, @SQImageTemplateData2)", cn, trans)
                                cmdFingerPrint.Parameters.AddWithValue("@SQNewNumber", myForm.txtEmployeeNumber.Text)
                                cmdFingerPrint.Parameters.AddWithValue("@SQImageData", row.ImageByte)
                                cmdFingerPrint.Parameters.AddWithValue("@SQbitDefault", row.IsDefaultImage)
                                cmdFingerPrint.Parameters.AddWithValue("@SQImageTemplateData1", row.F1TemplateByte)
                                cmdFingerPrint.Parameters.AddWithValue("@SQImageTemplateData2", row.F2TemplateByte)
                            End If
                        Else
                            cmdFingerPrint = New SqlCommand("INSERT INTO tblEmpFingerprints ([strEmpNumber], [imgData], [bitDefaultImage], [dteRowUpdated], [imgTemplateData1], [imgTemplateData2]) " &
                                                        "VALUES (@SQNewNumber, @SQImageData, @SQbitDefault, GetDate(), @SQImageTemplateData1, @SQImageTemplateData2)", cn, trans)
                            cmdFingerPrint.Parameters.AddWithValue("@SQNewNumber", myForm.txtEmployeeNumber.Text)
                            cmdFingerPrint.Parameters.AddWithValue("@SQImageData", row.ImageByte)
                            cmdFingerPrint.Parameters.AddWithValue("@SQbitDefault", row.IsDefaultImage)
                            cmdFingerPrint.Parameters.AddWithValue("@SQImageTemplateData1", row.F1TemplateByte)
                            cmdFingerPrint.Parameters.AddWithValue("@SQImageTemplateData2", row.F2TemplateByte)
                        End If
                        cmdFingerPrint.ExecuteNonQuery()
                    Next

                    trans.Commit()

                    'Jump to Next or Previous Employee
                    If myResponse = Windows.Forms.DialogResult.Yes Then
                        ' Example: with index 3 selected, Yes selects index 4 and reloads that
                        ' employee at label 99, while No selects index 2.
                        lvwEmployees.Items(lvwEmployees.SelectedItems(0).Index + 1).Selected = True
                        GoTo 99
                    ElseIf myResponse = Windows.Forms.DialogResult.No Then
                        lvwEmployees.Items(lvwEmployees.SelectedItems(0).Index - 1).Selected = True
                        GoTo 99
                    Else
                        ' Any result other than Cancel, Yes or No ends the edit after refreshing
                        ' the forms.
                        MainForm.RefreshAllForms()
                        If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
                        Exit Do
                    End If
                Catch ex As Exception
                    Try
                        ' Same recovery as the add path: roll back, show the error, flag the
                        ' dialog with blnIsOld, and show the same dialog again with the user's
                        ' changes kept.
                        If trans IsNot Nothing Then trans.Rollback()
                    Catch
                    End Try
                    ErrorDialog.Show(ex, Me, False)
                    Try
                        If myForm IsNot Nothing Then myForm.blnIsOld = True
                    Catch
                    End Try
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            Loop
            'Exit
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Replaces an employee's item budgets inside the caller's transaction. All tblEmpItemBudgetDT
    ''' rows for the number are deleted, then the ticked grid rows are bulk copied in. Trans must
    ''' belong to cn, since both the delete and the bulk copy enlist in it. With only the grid's
    ''' header row, only the delete runs and the employee is left with no budgets.
    ''' </summary>
    Public Sub SaveEmpItemBudgetData(ByVal myForm As frmEmployee, ByVal Trans As SqlClient.SqlTransaction)
        'Clean Up Budgets
        Dim cmdBudgetDel As New SqlCommand("DELETE FROM tblEmpItemBudgetDT WHERE strEmpNumber = @SQEmpID", cn, Trans)
        cmdBudgetDel.Parameters.AddWithValue("@SQEmpID", myForm.txtEmployeeNumber.Text)
        cmdBudgetDel.ExecuteNonQuery()

        ' Row 0 of flxItems is the header, so data starts at row 1 and a count of 1 means there
        ' are no data rows.
        If myForm.flxItems.Rows.Count > 1 Then

            'Get Current Budget Data in DT
            Dim BudgetDatatable As New DataTable
            BudgetDatatable.Columns.Add("strEmpNumber", GetType(String))
            BudgetDatatable.Columns.Add("lngProfileId", GetType(Long))
            BudgetDatatable.Columns.Add("strPartNumber", GetType(String))
            BudgetDatatable.Columns.Add("intBudgetFrequency", GetType(Integer))
            BudgetDatatable.Columns.Add("decBudgetQty", GetType(Decimal))

            For BudgetRow As Integer = 1 To myForm.flxItems.Rows.Count - 1

                ' A row is skipped when its part number in column 2 is blank or its tick box in
                ' column 1 is clear.
                If String.IsNullOrWhiteSpace(CStr(myForm.flxItems(BudgetRow, 2))) Then
                    Continue For
                ElseIf CBool(myForm.flxItems(BudgetRow, 1)) = False Then
                    Continue For
                End If

                Dim newRow() As Object = New Object(4) {}
                newRow(0) = myForm.txtEmployeeNumber.Text

                ' The profile id is written whenever optManual is unchecked, taken from the
                ' profile key converted with CLng. Manual budgets store NULL.
                If myForm.optManual.Checked = False Then
                    newRow(1) = CLng(myForm.cboProfile.SelectedValue)
                Else
                    newRow(1) = DBNull.Value
                End If

                newRow(2) = CStr(myForm.flxItems(BudgetRow, 2))
                ' Frequency text maps to a code: Yearly 0, Half Yearly 1, Quarterly 2, Monthly 3,
                ' Weekly 4, No Budget 5. Example: a ticked row with part "P100", "Monthly" and
                ' quantity 12 becomes (number, profile, "P100", 3, 12).
                Select Case myForm.flxItems(BudgetRow, 6)
                    Case "No Budget"
                        newRow(3) = 5
                    Case "Yearly"
                        newRow(3) = 0
                    Case "Half Yearly"
                        newRow(3) = 1
                    Case "Quarterly"
                        newRow(3) = 2
                    Case "Monthly"
                        newRow(3) = 3
                    Case "Weekly"
                        newRow(3) = 4
                End Select
                newRow(4) = CDec(myForm.flxItems(BudgetRow, 7))


                Dim rowToInsert As DataRow = BudgetDatatable.NewRow()
                rowToInsert.ItemArray = newRow
                BudgetDatatable.Rows.Add(rowToInsert)
            Next

            'Load Datatable use into tble
            Using bulkCopy As SqlBulkCopy = New SqlBulkCopy(cn, SqlBulkCopyOptions.Default Or SqlBulkCopyOptions.FireTriggers, Trans)
                bulkCopy.DestinationTableName = "tblEmpItemBudgetDT"

                bulkCopy.ColumnMappings.Add("strEmpNumber", "strEmpNumber")
                bulkCopy.ColumnMappings.Add("lngProfileId", "lngProfileId")
                bulkCopy.ColumnMappings.Add("strPartNumber", "strPartNumber")
                bulkCopy.ColumnMappings.Add("intBudgetFrequency", "intBudgetFrequency")
                bulkCopy.ColumnMappings.Add("decBudgetQty", "decBudgetQty")

                bulkCopy.BulkCopyTimeout = 900
                bulkCopy.WriteToServer(BudgetDatatable)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected employee only when no internal or issue requisition document refers to
    ''' the number, and asks for no confirmation itself.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwEmployees.SelectedItems.Count = 0 Then Exit Sub

        Dim myEmpNo = lvwEmployees.SelectedItems(0).Text

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' UNION drops duplicate rows, so counts of 2 and 2 collapse to one row and sum to 2,
            ' not 4. The sum is still zero only when both counts are zero, which is all the test
            ' below needs.
            Dim cmd As New SqlCommand("select sum(counts) from ( select count(*) as counts from tblInvIntReqDoc where strEmpNumber=@SQEmpNo union select count(*) as counts from tblInvIssReqDoc where strEmpNumber= @SQEmpNo) referencesCount", cn)

            cmd.Parameters.AddWithValue("@SQEmpNo", myEmpNo)

            If CInt(cmd.ExecuteScalar) = 0 Then

                ' Only the tblEmployees row is deleted, in one statement without a transaction.
                Dim cmdDel = New SqlCommand("DELETE FROM tblEmployees WHERE strEmpNumber = @SQEmpNo", cn)
                cmdDel.Parameters.AddWithValue("@SQEmpNo", myEmpNo)
                cmdDel.ExecuteNonQuery()
                MainForm.RefreshAllForms()
                If Settings.mSysVariables.PL_VPNModeOn Then RefreshForm()
            Else
                MessageBox.Show("You cannot delete this employee..Child record exists of this employee", Application.ProductName, MessageBoxButtons.OK)

            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        BackToHome(Me)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' DoSearch with no arguments empties txtSearch, so the Search button clears the filter and
        ' lists every employee.
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Every keystroke runs a partial-match search on the current text.
        DoSearch(txtSearch.Text)
    End Sub

    Private Sub cboSort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSort.SelectedIndexChanged
        ' Re-sorting keeps the current search text and uses a partial match.
        RefreshForm()
    End Sub

    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        ' Toggling inactive employees requeries with the current search text and a partial match.
        RefreshForm()
    End Sub

    Private Sub btnAdvSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvSearch.Click
        If myAdvSearchForm Is Nothing Then myAdvSearchForm = New frmEmployeeAdvSearch
        Dim myResponse As DialogResult = myAdvSearchForm.ShowDialog(Me)

        If myResponse = Windows.Forms.DialogResult.OK Then
            If myAdvSearchForm.lvwMaster.SelectedItems.Count = 0 Then Exit Sub
            ' Setting txtSearch.Text first raises TextChanged and a partial-match search. The
            ' DoSearch call that follows reruns it as an exact match, and that exact result stays
            ' shown.
            txtSearch.Text = myAdvSearchForm.lvwMaster.SelectedItems(0).Text
            DoSearch(myAdvSearchForm.lvwMaster.SelectedItems(0).Text, True)
        End If
    End Sub

End Class
End Namespace
