Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog that adds or edits one limit record, with the kind chosen by the shared PL_Setuptype
''' ("Approver", "IRApprover", "Vendor", "Employee") and the mode by PL_NeworEdit ("New" or "Edit").
''' Approver kinds write tblApprovalsDocLimit and vendor or employee kinds write
''' tblApproversVendEmpLimits. In both tables intApproverType separates the pair: 0 for Approver and
''' Vendor, 1 for IRApprover and Employee.
''' </summary>
Public Class frmPOAppoversEditNew
    ''' <summary>
    ''' One ClPOApprovers instance serves every lookup in the form: user and employee lists, default
    ''' limits, and the ExecuteNonQuery writes on save.
    ''' </summary>
    Dim oPOApproverSetup As New ClPOApprovers
    ''' <summary>
    ''' Turns Nothing or DBNull into an empty string, otherwise converts to text and doubles every
    ''' single quote, the SQL literal escape; e.g. O'Neil becomes O''Neil before it is placed
    ''' between quotes in the queries below.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return String.Empty
        Return CStr(value).Replace("'", "''")
    End Function
    ''' <summary>
    ''' Closes without writing anything, so the setup form's lists are not rebound.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills the controls for the current kind and mode, then applies a font adjustment when the
    ''' screen DPI falls in a narrow range.
    ''' </summary>
    Private Sub frmPOAppoversEditNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DisplayResolution_X As Integer
        Dim DisplayResolution_Y As Integer
        Try
            loadthecontrols()
        Catch ex As Exception
            Me.Close()
        End Try
        ' The Graphics object exists only to read DpiX and DpiY and is disposed when the Using
        ' block ends.
        Using graphics As Drawing.Graphics = CreateGraphics()
            'this gets the interior resolution of the screen and how it has been scaled.
            DisplayResolution_X = CInt(graphics.DpiX())
            DisplayResolution_Y = CInt(graphics.DpiY())
        End Using
        ' Both bounds are exclusive, so only 101 to 124 qualify; a DpiX of 120 enters the branch,
        ' while 96 or 144 do not. CtlList is passed to FontResize.ChangeFontSize together with the
        ' form.
        If DisplayResolution_X > 100 And DisplayResolution_X < 125 Then
            Dim CtlList As New List(Of String)
            Dim oResizeSize As New FontResize
            'Add here the name of the controls that needs resize
            FontResize.ChangeFontSize(Me, CtlList)
        End If
    End Sub
    ''' <summary>
    ''' First hides the vendor controls and sets the narrow size, then at most one branch per mode
    ''' and kind reshapes the form. The records loaded here, such as the selected value or the
    ''' vendor text, are the keys that btnaction_Click_1 later uses in its WHERE clauses.
    ''' </summary>
    Private Sub loadthecontrols()
        Try
            cboApprovers.Visible = True
            txtVendorName.Visible = False
            txtVendorDescription.Visible = False
            cmdFind1.Visible = False
            ' 368x210 fits the combo-based layouts; the vendor branches widen the form to 529 to
            ' make room for the two text boxes and the find button.
            Size = New System.Drawing.Size(368, 210)
            If PL_NeworEdit = "New" Then
                If PL_Setuptype = "Approver" Then
                    Text = "New Purchase Order Approver"

                    ' SelectedValue then yields strUserName, and that value is what gets saved in
                    ' tblApprovalsDocLimit.strUserName. Binding the DataSource can also raise
                    ' cboApprovers_SelectedIndexChanged, which rebuilds the notification list.
                    cboApprovers.DataSource = oPOApproverSetup.DsGetAllPOApproversUsers
                    cboApprovers.DisplayMember = "strName"
                    cboApprovers.ValueMember = "strUserName"
                    numDocLimit.Value = oPOApproverSetup.GetDefaultDocLimit()
                    ' These four strings are stored as PreferredNotification and compared
                    ' literally in btnaction_Click_1, so their spelling must match across the
                    ' form.
                    cboNotification.Items.Clear()
                    cboNotification.Enabled = True
                    cboNotification.Items.Add("None")
                    cboNotification.Items.Add("SMS")
                    cboNotification.Items.Add("EMAIL")
                    cboNotification.Items.Add("EMAIL & SMS")

                    cboNotification.Text = "None"

                    lblDocumentLimit.Text = "Document Limit(" & PL_HomeCurrencySymbol & "):"
                End If
                ' Same layout as the PO approver, but the user list comes from DSGetUserNamesForIR
                ' and the default from GetDefaultIRDocLimit. The record is later saved with
                ' intApproverType 1.
                If PL_Setuptype = "IRApprover" Then
                    Text = "New Internal Requisition Approver"

                    cboApprovers.DataSource = oPOApproverSetup.DSGetUserNamesForIR()
                    cboApprovers.DisplayMember = "strName"
                    cboApprovers.ValueMember = "strUserName"
                    numDocLimit.Value = oPOApproverSetup.GetDefaultIRDocLimit()
                    cboNotification.Items.Clear()
                    cboNotification.Enabled = True
                    cboNotification.Items.Add("None")
                    cboNotification.Items.Add("SMS")
                    cboNotification.Items.Add("EMAIL")
                    cboNotification.Items.Add("EMAIL & SMS")

                    cboNotification.Text = "None"
                    lblDocumentLimit.Text = "Document Limit(" & PL_HomeCurrencySymbol & "):"
                End If

                ' Vendors are picked through cmdFind1 into txtVendorName instead of the combo.
                ' While that box is blank the label stays a plain "Amount:", and
                ' txtVendorName_TextChanged adds the symbol once a vendor is set.
                If PL_Setuptype = "Vendor" Then
                    cboApprovers.Visible = False
                    txtVendorName.Visible = True
                    txtVendorDescription.Visible = True
                    cmdFind1.Visible = True
                    Text = "Add " & PL_NameVendors & " Limit"
                    Size = New System.Drawing.Size(529, 210)
                    numDocLimit.Value = oPOApproverSetup.GetDefaultVendorLimit()
                    lblApprovers.Text = "Select " & PL_NameVendors & ":"
                    If Not String.IsNullOrWhiteSpace(txtVendorName.Text) Then
                        ' Joins the vendor to its currency to show the vendor's own currency
                        ' symbol rather than the home one.
                        Dim ds3 As DataTable = ClPOApprovers.GetDBRecordsasDataset("select c.strCurrSymbol from tblVendors V inner join tblCurrency C on c.strCurrency = v.strCurrency where strVendName = '" & SqlText(Me.txtVendorName.Text) & "'")
                        lblDocumentLimit.Text = "Amount: (" & ds3.Rows(0)("strCurrSymbol").ToString & ") "
                    Else
                        lblDocumentLimit.Text = "Amount:"
                    End If

                    ' Disabling the notification combo also makes btnaction_Click_1 skip its
                    ' contact-detail checks, because those checks run only while
                    ' cboNotification.Enabled is true.
                    cboNotification.Enabled = False
                    Label1.Visible = False
                    cboNotification.Visible = False
                End If

                ' The employee list shows LookupStr but saves strEmpNumber, which becomes
                ' strVendorEmpName with intApproverType 1.
                If PL_Setuptype = "Employee" Then
                    Text = "Add Employee Limit"
                    cboApprovers.DataSource = oPOApproverSetup.DsGetAllEmployees
                    cboApprovers.DisplayMember = "LookupStr"
                    cboApprovers.ValueMember = "strEmpNumber"
                    numDocLimit.Value = oPOApproverSetup.GetDefaultIREmpLimit()
                    lblApprovers.Text = "Select Employee:"
                    cboNotification.Enabled = False
                    Label1.Visible = False
                    cboNotification.Visible = False
                End If
            End If
            ' Edit mode depends on the caller having set PL_ApproverEdit: a user name for approver
            ' kinds, or "key | description" text for vendors and employees.
            If PL_NeworEdit = "Edit" Then
                If PL_Setuptype = "Approver" Then
                    Text = "Update Purchase Order Approver"

                    ' The combo holds just the edited user, and SelectedIndex 0 selects it so that
                    ' SelectedValue can key the limit lookup. DocLimitIncl is read from Rows(0),
                    ' so an existing row for this user and type is expected.
                    cboApprovers.DataSource = oPOApproverSetup.DSGetUser(PL_ApproverEdit)
                    cboApprovers.DisplayMember = "strName"
                    cboApprovers.ValueMember = "strUserName"
                    cboApprovers.SelectedIndex = 0
                    Dim ds1 As DataTable = ClPOApprovers.GetDBRecordsasDataset("select DocLimitIncl from  tblApprovalsDocLimit where strusername = '" & SqlText(Me.cboApprovers.SelectedValue) & "' and intApproverType = 0")
                    numDocLimit.Value = CType(ds1.Rows(0)("DocLimitIncl"), Decimal)
                    cboNotification.Items.Clear()
                    cboNotification.Enabled = True
                    cboNotification.Items.Add("None")
                    cboNotification.Items.Add("SMS")
                    cboNotification.Items.Add("EMAIL")
                    cboNotification.Items.Add("EMAIL & SMS")

                    ' Restores the saved preference passed in PL_NotificationMethod, which should
                    ' be one of the four strings added just above.
                    cboNotification.Text = PL_NotificationMethod
                    Dim NotificationOptions As Integer = 0

                    Dim dsUser As DataTable = ClPOApprovers.GetDBRecordsasDataset(String.Format("select * from tblUsers where strusername = '{0}'", SqlText(cboApprovers.SelectedValue)))
                    If Not (IsDBNull(dsUser.Rows(0).Item("strCellNumber")) OrElse dsUser.Rows(0).Item("strCellNumber") = String.Empty) Then
                        NotificationOptions += 1
                    End If
                    If Not (IsDBNull(dsUser.Rows(0).Item("strEmail")) OrElse dsUser.Rows(0).Item("strEmail") = String.Empty) Then
                        NotificationOptions += 1
                    End If

                    cboNotification.Text = PL_NotificationMethod
                    lblDocumentLimit.Text = "Document Limit(" & PL_HomeCurrencySymbol & "):"
                End If
                ' Mirrors the PO approver edit, reading and later updating the intApproverType 1
                ' row.
                If PL_Setuptype = "IRApprover" Then
                    Text = "Update Internal Requisition Approver"

                    cboApprovers.DataSource = oPOApproverSetup.DSGetUser(PL_ApproverEdit)
                    cboApprovers.DisplayMember = "strName"
                    cboApprovers.ValueMember = "strUserName"
                    cboApprovers.SelectedIndex = 0
                    Dim ds1 As DataTable = ClPOApprovers.GetDBRecordsasDataset("select DocLimitIncl from  tblApprovalsDocLimit where strusername = '" & SqlText(Me.cboApprovers.SelectedValue) & "' and intApproverType = 1")
                    numDocLimit.Value = CType(ds1.Rows(0)("DocLimitIncl"), Decimal)
                    cboNotification.Items.Clear()
                    cboNotification.Enabled = True
                    cboNotification.Items.Add("None")
                    cboNotification.Items.Add("SMS")
                    cboNotification.Items.Add("EMAIL")
                    cboNotification.Items.Add("EMAIL & SMS")

                    cboNotification.Text = PL_NotificationMethod
                    Dim NotificationOptions As Integer = 0

                    Dim dsUser As DataTable = ClPOApprovers.GetDBRecordsasDataset(String.Format("select * from tblUsers where strusername = '{0}'", SqlText(cboApprovers.SelectedValue)))
                    If Not (IsDBNull(dsUser.Rows(0).Item("strCellNumber")) OrElse dsUser.Rows(0).Item("strCellNumber") = String.Empty) Then
                        NotificationOptions += 1
                    End If
                    If Not (IsDBNull(dsUser.Rows(0).Item("strEmail")) OrElse dsUser.Rows(0).Item("strEmail") = String.Empty) Then
                        NotificationOptions += 1
                    End If

                    cboNotification.Text = PL_NotificationMethod
                    lblDocumentLimit.Text = "Document Limit(" & PL_HomeCurrencySymbol & "):"
                End If

                If PL_Setuptype = "Vendor" Then
                    cboApprovers.Items.Clear()
                    cboApprovers.Visible = False
                    txtVendorName.Visible = True
                    txtVendorDescription.Visible = True
                    cmdFind1.Visible = True
                    Text = "Update " & PL_NameVendors & " Limit"
                    Size = New System.Drawing.Size(529, 210)
                    ' Splits on " | " exactly, spaces included; e.g. "V001 | Main supplier" gives
                    ' "V001" for the name box and "Main supplier" for the description. Setting
                    ' txtVendorName.Text also fires txtVendorName_TextChanged.
                    Dim Vendor() As String = Split(PL_ApproverEdit, " | ")
                    txtVendorName.Text = Vendor(0)
                    txtVendorDescription.Text = Vendor(1)
                    ' The limit is keyed on the vendor text with intApproverType 0, the same key
                    ' the Vendor edit save updates.
                    Dim ds1 As DataTable = ClPOApprovers.GetDBRecordsasDataset("select MonthlyDeptLimitIncl from  tblApproversVendEmpLimits where strVendorEmpName = '" & SqlText(Me.txtVendorName.Text) & "' and intApproverType = 0")
                    numDocLimit.Value = CType(ds1.Rows(0)("MonthlyDeptLimitIncl"), Decimal)
                    lblApprovers.Text = PL_NameVendors & ":"
                    ds1 = ClPOApprovers.GetDBRecordsasDataset("select c.strCurrSymbol from tblVendors V inner join tblCurrency C on c.strCurrency = v.strCurrency where strVendName = '" & SqlText(Me.txtVendorName.Text) & "'")
                    ' A vendor with no matching currency row falls back to the home currency
                    ' symbol.
                    If ds1.Rows.Count = 0 Then
                        lblDocumentLimit.Text = "Amount:  (" & PL_HomeCurrencySymbol & ") "
                    Else
                        lblDocumentLimit.Text = "Amount:  (" & ds1.Rows(0)("strCurrSymbol").ToString & ") "
                    End If

                    cboNotification.Enabled = False
                    Label1.Visible = False
                    cboNotification.Visible = False
                End If

                ' The combo holds only the PL_ApproverEdit string itself. Selecting it lets the
                ' save pass the SelectedIndex check and split the same text again; part 0, before
                ' " | ", is the employee key.
                If PL_Setuptype = "Employee" Then
                    cboApprovers.Items.Clear()
                    Text = "Update Employee Limit"
                    cboApprovers.Items.Add(PL_ApproverEdit)
                    cboApprovers.SelectedItem = PL_ApproverEdit
                    Dim NewEmp() As String = Split(PL_ApproverEdit, " | ")
                    Dim ds1 As DataTable = ClPOApprovers.GetDBRecordsasDataset("select MonthlyDeptLimitIncl from  tblApproversVendEmpLimits where strVendorEmpName = '" & SqlText(NewEmp(0)) & "' and intApproverType = 1")
                    numDocLimit.Value = CType(ds1.Rows(0)("MonthlyDeptLimitIncl"), Decimal)
                    cboNotification.Enabled = False
                    Label1.Visible = False
                    cboNotification.Visible = False
                End If
            End If
        Catch ex As Exception

        End Try
        ' Runs after the final Size is set, so the centring uses the widened vendor size when that
        ' applies.
        Me.CenterToScreen()
    End Sub
    ''' <summary>
    ''' Order: check that something is selected, then check for a duplicate new vendor or the
    ''' contact details for the notification choice, then the decimal separator check. After that
    ''' one matching kind-and-mode branch writes the record, refreshes frmPOAppSetup and closes.
    ''' </summary>
    Private Sub btnaction_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnaction.Click
        Dim NeworEdit As String
        Dim strDocLimit As Decimal
        ' Vendors need non-blank text; every other kind needs a combo item, and SelectedIndex -1
        ' means none is chosen.
        If PL_Setuptype = "Vendor" Then
            If String.IsNullOrWhiteSpace(Me.txtVendorName.Text) Then
                MessageBox.Show("Please Select an " & PL_NameVendors & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            If Me.cboApprovers.SelectedIndex = -1 Then
                MessageBox.Show("Please Select an Available Approver.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        If PL_Setuptype = "Vendor" Then
            If PL_NeworEdit = "New" Then
                ' Only a new vendor is checked for a duplicate. Count(*) returns one row, so e.g.
                ' a count of 1 shows the message and stops before the insert.
                Dim ds1 As DataTable = ClPOApprovers.GetDBRecordsasDataset("select Count(*) As Count from  tblApproversVendEmpLimits where strVendorEmpName = '" & SqlText(Me.txtVendorName.Text) & "' and intApproverType = 0")
                If ds1.Rows.Count > 0 And CInt(ds1.Rows(0)("Count")) > 0 Then
                    MessageBox.Show(Me.txtVendorName.Text & " " & PL_NameVendors & " is already exist. Please select the diffrent " & PL_NameVendors, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
        Else
            ' Looks the user up by display name (the combo's Text against strname), not by user
            ' name, and reads Rows(0) for the contact fields.
            Dim dsDetail = ClPOApprovers.GetDBRecordsasDataset(String.Format("select * from tblUsers where strname = '{0}'", SqlText(Me.cboApprovers.Text)))

            If Me.cboNotification.Enabled Then
                ' SMS needs a cell number, EMAIL needs an email address, and "EMAIL & SMS" needs
                ' both. These checks only show a dialog; none of them exits, so the save still
                ' follows.
                If Me.cboNotification.SelectedItem = "SMS" AndAlso Trim(Me.cboNotification.SelectedItem) = "SMS" AndAlso (IsDBNull(dsDetail.Rows(0).Item("strCellNumber")) OrElse dsDetail.Rows(0).Item("strCellNumber") = String.Empty) Then
                    mSystemVariables.ErrorDialog.ShowDialog(New Exception("This user has no mobile number setup in their profile."), Me, False)
                End If
                If Trim(Me.cboNotification.SelectedItem) = "EMAIL" AndAlso (IsDBNull(dsDetail.Rows(0).Item("strEmail")) OrElse dsDetail.Rows(0).Item("strEmail") = String.Empty) Then
                    mSystemVariables.ErrorDialog.ShowDialog(New Exception("This user has no Email Address setup in their profile."), Me, False)
                End If
                If Trim(Me.cboNotification.SelectedItem) = "EMAIL & SMS" AndAlso (IsDBNull(dsDetail.Rows(0).Item("strEmail")) OrElse dsDetail.Rows(0).Item("strEmail") = String.Empty OrElse IsDBNull(dsDetail.Rows(0).Item("strCellNumber")) OrElse dsDetail.Rows(0).Item("strCellNumber") = String.Empty) Then
                    mSystemVariables.ErrorDialog.ShowDialog(New Exception("This user Email Address and/or Mobile number setup is incomplete."), Me, False)
                End If

            End If
        End If

        ' The limit is rounded to two decimals through FormatCurrency, and CStr of that value is
        ' concatenated into the SQL below.
        strDocLimit = FormatCurrency(numDocLimit.Value, 2)
        ' A Decimal converted to text has no grouping, so a comma can only be a decimal separator
        ' from the current culture. E.g. 1500.5 under a comma culture becomes "1500,5", and the
        ' method stops before any write.
        If InStr(numDocLimit.Value, ",") > 0 Then
            mSystemVariables.ErrorDialog.Show(New Exception("please ensure your decimal seperator is set correctly."), Me, False)
            Exit Sub
        End If

        ' Inserts the PO approver row (type 0) with the chosen notification. The IR branch that
        ' follows differs only in type 1.
        If PL_Setuptype = "Approver" And PL_NeworEdit = "New" Then
            Dim IString As String
            IString = "Insert into tblApprovalsDocLimit (strUserName, DocLimitIncl, PreferredNotification, intApproverType) values ('" & SqlText(Me.cboApprovers.SelectedValue) & "', " & CStr(strDocLimit) & ", '" & SqlText(Me.cboNotification.SelectedItem()) & "',0)"
            oPOApproverSetup.ExecuteNonQuery(IString)
            frmPOAppSetup.rebindandcheckUsers()
            Me.Close()
        End If
        If PL_Setuptype = "IRApprover" And PL_NeworEdit = "New" Then
            Dim IString As String
            IString = "Insert into tblApprovalsDocLimit (strUserName, DocLimitIncl, PreferredNotification, intApproverType) values ('" & SqlText(Me.cboApprovers.SelectedValue) & "', " & CStr(strDocLimit) & ", '" & SqlText(Me.cboNotification.SelectedItem()) & "',1)"
            oPOApproverSetup.ExecuteNonQuery(IString)
            frmPOAppSetup.rebindandcheckUsers()
            Me.Close()
        End If

        ' The update matches on user name and approver type, so only that user's row of that kind
        ' changes.
        If PL_Setuptype = "Approver" And PL_NeworEdit = "Edit" Then
            NeworEdit = numDocLimit.Value
            oPOApproverSetup.ExecuteNonQuery("Update tblApprovalsDocLimit set DocLimitIncl = " + CStr(strDocLimit) + ", PreferredNotification = '" & SqlText(Me.cboNotification.SelectedItem()) & "' where strusername = '" & SqlText(Me.cboApprovers.SelectedValue) & "' and intApproverType = 0")
            frmPOAppSetup.rebindandcheckUsers()
            Me.Close()
        End If
        If PL_Setuptype = "IRApprover" And PL_NeworEdit = "Edit" Then
            NeworEdit = numDocLimit.Value
            oPOApproverSetup.ExecuteNonQuery("Update tblApprovalsDocLimit set DocLimitIncl = " + CStr(strDocLimit) + ", PreferredNotification = '" & SqlText(Me.cboNotification.SelectedItem()) & "' where strusername = '" & SqlText(Me.cboApprovers.SelectedValue) & "' and intApproverType = 1")
            frmPOAppSetup.rebindandcheckUsers()
            Me.Close()
        End If
        ' Vendor and employee rows carry no notification. Their saves refresh the setup form
        ' through rebindandcheckVendors instead of rebindandcheckUsers.
        If PL_Setuptype = "Vendor" And PL_NeworEdit = "New" Then
            NeworEdit = numDocLimit.Value
            oPOApproverSetup.ExecuteNonQuery("Insert into tblApproversVendEmpLimits (strVendorEmpName, MonthlyDeptLimitIncl, intApproverType) values ('" + SqlText(Me.txtVendorName.Text) + "', " + CStr(strDocLimit) + ",0)")
            frmPOAppSetup.rebindandcheckVendors()
            Me.Close()
        End If
        If PL_Setuptype = "Employee" And PL_NeworEdit = "New" Then
            NeworEdit = numDocLimit.Value
            oPOApproverSetup.ExecuteNonQuery("Insert into tblApproversVendEmpLimits (strVendorEmpName, MonthlyDeptLimitIncl, intApproverType) values ('" & SqlText(Me.cboApprovers.SelectedValue) & "', " & CStr(strDocLimit) & ",1)")
            frmPOAppSetup.rebindandcheckVendors()
            Me.Close()
        End If
        If PL_Setuptype = "Vendor" And PL_NeworEdit = "Edit" Then
            NeworEdit = numDocLimit.Value
            oPOApproverSetup.ExecuteNonQuery("Update tblApproversVendEmpLimits set MonthlyDeptLimitIncl = " + CStr(strDocLimit) + " where strVendorEmpName = '" + SqlText(Me.txtVendorName.Text) + "' and intApproverType = 0")
            frmPOAppSetup.rebindandcheckVendors()
            Me.Close()
        End If
        ' Re-splits the single combo item set during load; if that fails the form closes without
        ' saving.
        If PL_Setuptype = "Employee" And PL_NeworEdit = "Edit" Then
            Dim NewEmp() As String
            Try
                NewEmp = Split(Me.cboApprovers.SelectedItem, " | ")
            Catch ex As Exception
                Me.Close()
                Exit Sub
            End Try
            NeworEdit = numDocLimit.Value
            oPOApproverSetup.ExecuteNonQuery("Update tblApproversVendEmpLimits set MonthlyDeptLimitIncl = " + CStr(strDocLimit) + " where strVendorEmpName = '" + SqlText(NewEmp(0)) + "' and intApproverType = 1")
            frmPOAppSetup.rebindandcheckVendors()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' In New mode for either approver kind, any change of user rebuilds the notification list and
    ''' resets it to "None" (index 0). This also runs when the DataSource is bound during load.
    ''' </summary>
    Private Sub cboApprovers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboApprovers.SelectedIndexChanged
        If PL_NeworEdit = "New" Then
            If PL_Setuptype = "Approver" Then

                cboNotification.Items.Clear()
                cboNotification.Enabled = True
                cboNotification.Items.Add("None")
                cboNotification.Items.Add("SMS")
                cboNotification.Items.Add("EMAIL")
                cboNotification.Items.Add("EMAIL & SMS")
                cboNotification.SelectedIndex = 0
            ElseIf PL_Setuptype = "IRApprover" Then
                cboNotification.Items.Clear()
                cboNotification.Enabled = True
                cboNotification.Items.Add("None")
                cboNotification.Items.Add("SMS")
                cboNotification.Items.Add("EMAIL")
                cboNotification.Items.Add("EMAIL & SMS")
                cboNotification.SelectedIndex = 0
            End If
        End If
        ' Refreshes the vendor currency label the same way txtVendorName_TextChanged does. Lookup
        ' errors leave the label unchanged.
        If PL_Setuptype = "Vendor" Then
            Try
                Dim ds3 As DataTable = ClPOApprovers.GetDBRecordsasDataset("select c.strCurrSymbol from tblVendors V inner join tblCurrency C on c.strCurrency = v.strCurrency where strVendName = '" & SqlText(Me.txtVendorName.Text) & "'")
                If ds3.Rows.Count = 0 Then
                    lblDocumentLimit.Text = "Amount: (" & PL_HomeCurrencySymbol & ") "
                Else
                    lblDocumentLimit.Text = "Amount: (" + ds3.Rows(0)("strCurrSymbol").ToString + ") "
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Opens the vendor picker modally; Cancel or any result other than OK leaves both boxes
    ''' untouched. On OK, txtVendorName receives strVendNumberPicked and txtVendorDescription
    ''' receives strVendNamePicked, and the name change triggers the label refresh.
    ''' </summary>
    Private Sub cmdFind1_Click(sender As Object, e As EventArgs) Handles cmdFind1.Click
        Dim frmVendor As frmVendorPickerNew
        Try
            frmVendor = New frmVendorPickerNew(True, "", "", DateTime.MinValue, False, "", Nothing)
            If Not frmVendor.ShowDialog(Me) = DialogResult.OK Then Exit Sub
            txtVendorName.Text = frmVendor.strVendNumberPicked
            txtVendorDescription.Text = frmVendor.strVendNamePicked
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every text change, typed or set in code. A vendor with no match in the join gets the
    ''' home currency symbol, and lookup errors leave the label as it was.
    ''' </summary>
    Private Sub txtVendorName_TextChanged(sender As Object, e As EventArgs) Handles txtVendorName.TextChanged
        If PL_Setuptype = "Vendor" Then
            Try
                Dim ds3 As DataTable = ClPOApprovers.GetDBRecordsasDataset("select c.strCurrSymbol from tblVendors V inner join tblCurrency C on c.strCurrency = v.strCurrency where strVendName = '" & SqlText(Me.txtVendorName.Text) & "'")
                If ds3.Rows.Count = 0 Then
                    lblDocumentLimit.Text = "Amount: (" & PL_HomeCurrencySymbol & ") "
                Else
                    lblDocumentLimit.Text = "Amount: (" + ds3.Rows(0)("strCurrSymbol").ToString + ") "
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
End Namespace
