' Backs an editor that defines one bank manager mapping: a name, a document type (Receipt or
' Payment), an account type and account, a tax code, a priority and an import-comment flag. Load
' fills the two combos from a single BMSetup. Leaving the account or tax box, or clicking its
' button, runs a lookup over the shared connection cn, which fills the fields from an exact match
' or falls back to a picker dialog. The account-type validator enables the tax code only for
' General Ledger, and TaxCodeButtonClick likewise looks up codes only for that type. btnOK_Click
' writes the row in one transaction, replacing any row with the same name and document type, then
' closes the host form with OK.
Imports NorreLio.Palladium.Common.Settings.mSettings
Imports DevExpress.Xpf.Editors.Validation
Imports DevExpress.Xpf.Editors
Imports System.Windows.Controls
Imports DevExpress.Xpf.LayoutControl
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManagerMapping
    ''' <summary>
    ''' Set by Load; when True, btnOK_Click skips the overwrite prompt and always deletes the
    ''' existing name/document-type row before inserting.
    ''' </summary>
    Public blnIsEdit As Boolean = False
    ''' <summary>
    ''' Starts True, which makes both combo Validate handlers do nothing; the hosting code must set
    ''' it False for typed-in values to be checked.
    ''' </summary>
    Public blnIsLoading As Boolean = True
    ''' <summary>
    ''' The strings added here are the same literals the Select Case blocks below compare against,
    ''' so renaming one here means changing every Case label and the validators' Contains checks
    ''' too.
    ''' </summary>
    Public Sub Load(Optional blnIsEditMode As Boolean = False)
        blnIsEdit = blnIsEditMode
        Dim setup As New ComponentModel.BindingList(Of BMSetup)
        Dim _setupItem As New BMSetup
        _setupItem.strAccountTypes.Add(PL_NameCustomer)
        _setupItem.strAccountTypes.Add(PL_NameVendors)
        _setupItem.strAccountTypes.Add("Bank Transfer")
        _setupItem.strAccountTypes.Add("General Ledger")
        _setupItem.strDocumentTypes.Add("Receipt")
        _setupItem.strDocumentTypes.Add("Payment")
        setup.Add(_setupItem)

        ' Only the first and only BMSetup in the list feeds the combos; the BindingList itself is
        ' not kept.
        cboAccountTypes.ItemsSource = setup(0).strAccountTypes
        cboDocumentTypes.ItemsSource = setup(0).strDocumentTypes
        txtMappingName.Focus()
    End Sub
    Private Sub UserControl_Loaded(sender As Object, e As Windows.RoutedEventArgs)
    End Sub
    Private Sub txtAccountName_LostFocus(sender As Object, e As Windows.RoutedEventArgs)
        ' Skipped when focus has only moved to a part inside the editor, such as its button, so
        ' the lookup runs once on a real exit.
        If txtAccountName.IsKeyboardFocusWithin = False Then AccountNameButtonClick()
    End Sub
    Private Sub txtAccountName_DefaultButtonClick(sender As Object, e As Windows.RoutedEventArgs) Handles txtAccountName.DefaultButtonClick
        ' True forces the picker dialog even when the typed text matches exactly.
        AccountNameButtonClick(True)

    End Sub
    ''' <summary>
    ''' Resolves the typed account text. With blFromButtonClick False, an exact match on code or
    ''' description fills the name and description; otherwise, or with no match, the type-specific
    ''' picker opens seeded with the typed text. Example: typing a customer's description and
    ''' tabbing out puts its strCustName in txtAccountName.
    ''' </summary>
    Sub AccountNameButtonClick(Optional blFromButtonClick As Boolean = False)
        Try
            ' No account type means no table to search, so the text is cleared.
            If cboAccountTypes.SelectedIndex = -1 Then
                txtAccountName.Text = ""
                Exit Sub
            End If
            Dim _strsql As String
            Dim strinput As String = txtAccountName.Text
            ' Cleared up front so that a failed lookup or a cancelled picker leaves the box empty,
            ' not the unverified input.
            txtAccountName.Text = ""
            _strsql = ""
            ' cn is a shared connection; it is opened here and closed both at the end and in the
            ' Catch.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Select Case cboAccountTypes.SelectedItem
                Case PL_NameCustomer
                    _strsql = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE strCustName = @strText OR strCustDesc = @strText"
                Case PL_NameVendors
                    _strsql = "SELECT strVendName, strVendDesc FROM tblVendors WHERE strVendName = @strText OR strVendDesc = @strText"
                Case "General Ledger"
                    _strsql = "SELECT intGLNumber , strDesc FROM tblAccounts WHERE intGLNumber = @strText OR strDesc = @strText"
                Case "Bank Transfer"
                    ' Bank Transfer restricts matches to active accounts with none of the AP, AR,
                    ' deposit, prepay or inventory link flags set, and only the group and class
                    ' codes listed.
                    _strsql = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc FROM tblAccounts LEFT OUTER JOIN tblInv ON tblInv.intExpAcct = tblAccounts.intGLNumber WHERE tblAccounts.bitLinkAP = 0 AND tblAccounts.bitLinkAR = 0 AND tblAccounts.bitLinkDeposit = 0 AND tblAccounts.bitLinkPrePay = 0 AND tblAccounts.bitInventory = 0 AND (tblAccounts.intGroupCode = 1 OR tblAccounts.intGroupCode = 2) AND (tblAccounts.intAccClass = 1 OR tblAccounts.intAccClass = 2 OR tblAccounts.intAccClass = 11 OR tblAccounts.intAccClass = 12) AND (tblAccounts.bitInactive = 0)   AND ( tblAccounts.intGLNumber = @strText OR tblAccounts.strDesc = @strText)"
            End Select
            Dim cmd As New SqlClient.SqlCommand(_strsql, cn)

            If cboAccountTypes.SelectedItem = "General Ledger" Or cboAccountTypes.SelectedItem = "Bank Transfer" Then
                Try
                    ' For account types the input goes through GetAccountNumber first; if that
                    ' throws, the raw text is searched instead.
                    cmd.Parameters.AddWithValue("@strText", NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(strinput))
                Catch ex As Exception
                    cmd.Parameters.AddWithValue("@strText", strinput)
                End Try
            Else
                cmd.Parameters.AddWithValue("@strText", strinput)
            End If

            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader
            ' Only the first returned row is used when several match.
            If dr.HasRows And blFromButtonClick = False Then
                dr.Read()
                txtAccountName.Text = dr.GetString(0)
                txtAccountDesc.Text = dr.GetString(1)
                dr.Close()
                ' A 14-character GL input carries a department in its last four characters
                ' (Substring(10, 4)); if that department exists, it is appended as the account
                ' text plus "/" plus the department number.
                If cboAccountTypes.SelectedItem = "General Ledger" And strinput.Length = 14 Then
                    'GL get second part from the acount number
                    _strsql = "SELECT intDept FROM tblDepartments WHERE intDept = @intDept"
                    Dim cmdDept As New SqlClient.SqlCommand(_strsql, cn)

                    cmdDept.Parameters.AddWithValue("@intDept", strinput.Substring(10, 4))
                    Dim drDept As SqlClient.SqlDataReader = cmdDept.ExecuteReader
                    If drDept.HasRows Then
                        drDept.Read()
                        txtAccountName.Text = txtAccountName.Text & "/" & drDept.GetInt32(0)
                        drDept.Close()
                    Else
                        If Not drDept.IsClosed Then drDept.Close()
                    End If


                End If
            Else
                ' The reader must be closed before any further command runs on cn.
                If dr.IsClosed = False Then dr.Close()
                txtAccountName.Text = ""
                txtAccountDesc.Text = ""

                Select Case cboAccountTypes.SelectedItem
                    Case PL_NameCustomer
                        Dim frmPicker As New frmCustomerPickerNew()
                        frmPicker.txtSearch.Text = strinput
                        ' Pickers are shown with frmBankManagerMappings as owner; a cancelled
                        ' picker leaves both boxes blank.
                        If frmPicker.ShowDialog(frmBankManagerMappings) = Windows.Forms.DialogResult.OK Then
                            txtAccountName.Text = frmPicker.strCustNumberPicked
                            txtAccountDesc.Text = frmPicker.strCustNamePicked
                        End If
                    Case PL_NameVendors
                        Dim frmPicker As New frmVendorPickerNew
                        frmPicker.txtSearch.Text = strinput

                        If frmPicker.ShowDialog(frmBankManagerMappings) = Windows.Forms.DialogResult.OK Then
                            txtAccountName.Text = frmPicker.strVendNumberPicked
                            txtAccountDesc.Text = frmPicker.strVendNamePicked
                        End If
                    Case "General Ledger"
                        'frmAccountPicker
                        Dim frmPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.All, False, True, "", strinput)
                        If frmPicker.ShowDialog(frmBankManagerMappings) = Windows.Forms.DialogResult.OK Then
                            txtAccountName.Text = frmPicker.strPickedAcctDeptString
                            txtAccountDesc.Text = frmPicker.strPickedAccountDesc
                        End If
                    Case "Bank Transfer"
                        'frmAccountPicker
                        Dim frmPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.BankTransfer, False, True, "", strinput)
                        If frmPicker.ShowDialog(frmBankManagerMappings) = Windows.Forms.DialogResult.OK Then
                            txtAccountName.Text = frmPicker.strPickedAcctDeptString
                            txtAccountDesc.Text = frmPicker.strPickedAccountDesc
                        End If
                End Select

            End If
            If cn.State <> ConnectionState.Closed Then cn.Close()

        Catch ex As Exception

            If cn.State <> ConnectionState.Closed Then cn.Close()
            ' Errors are reported against frmBankManagerMapping after the connection is closed.
            ErrorDialog.Show(ex, frmBankManagerMapping)

        End Try
    End Sub
    Private Sub txtTaxCode_DefaultButtonClick(sender As Object, e As Windows.RoutedEventArgs)
        TaxCodeButtonClick(True)

    End Sub
    Private Sub txtTaxCode_LostFocus(sender As Object, e As Windows.RoutedEventArgs)
        ' Same focus check as txtAccountName_LostFocus, validating the tax code on exit.
        If txtTaxCode.IsKeyboardFocusWithin = False Then TaxCodeButtonClick()
    End Sub
    ''' <summary>
    ''' Only General Ledger mappings get a tax code. With blnFromButtonClick False, a typed code
    ''' that matches a listed code and resolves to a valid clTaxLine with tax included or a zero
    ''' rate is accepted, and the method returns. Otherwise the fields are blanked and
    ''' frmTaxCodePicker opens, listing the codes that pass the same included-or-zero-rate test.
    ''' </summary>
    Sub TaxCodeButtonClick(Optional blnFromButtonClick As Boolean = False)
        Dim selectedIndex As Integer
        Try
            If cboDocumentTypes.SelectedIndex = -1 Then
                txtTaxCode.Text = ""
                Exit Sub
            End If
            ' Compares the combo's Text, while the lookups below use SelectedItem.
            If cboAccountTypes.Text = "General Ledger" Then
                Dim txexemp As New NorreLio.Palladium.Common.Tax.clTaxExemptions
                Dim txrecc As New NorreLio.Palladium.Common.Tax.clTaxCodes(NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType.Purchase, cn)
                Dim txpayc As New NorreLio.Palladium.Common.Tax.clTaxCodes(NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType.Receivables, cn)

' selectedIndex is used only as the number in the error message title.
TryGLAgain:     selectedIndex = 200
                Dim picker As New frmTaxCodePicker
                Select Case cboDocumentTypes.SelectedItem
                    Case "Receipt"
                        For x As Integer = 0 To txpayc.Count - 1
                            If blnFromButtonClick = False Then
                                ' Typing just the code fills its description first, so the
                                ' following line's code-and-description test can pass.
                                If txtTaxCode.Text = txpayc.Code(x).Code Then
                                    txtTaxDesc.Text = txpayc.Code(x).Description
                                End If
                                If txtTaxCode.Text = txpayc.Code(x).Code And txtTaxDesc.Text = txpayc.Code(x).Description Then
                                    Dim dummy As New NorreLio.Palladium.Common.Tax.clTaxLine(txpayc, txexemp)
                                    dummy.InputTaxCode = txpayc.Code(x).Code
                                    ' Codes whose clTaxLine is not valid are neither accepted nor
                                    ' offered.
                                    If Not dummy.LineNotValid Then
                                        If dummy.ReturnTaxIncluded Or dummy.ReturnTotalRate = 0 Then
                                            Exit Sub
                                        Else
                                            GoTo Blank
                                        End If
                                    End If
                                End If
                            End If
                            ' Every iteration adds qualifying codes to the picker list, whether or
                            ' not the typed code matched.
                            Dim dummy2 As New NorreLio.Palladium.Common.Tax.clTaxLine(txrecc, txexemp)
                            dummy2.InputTaxCode = txrecc.Code(x).Code
                            If Not dummy2.LineNotValid Then
                                If dummy2.ReturnTaxIncluded Or dummy2.ReturnTotalRate = 0 Then
                                    picker.lvwTaxCode.Items.Add(txrecc.Code(x).Code).SubItems.Add(txrecc.Code(x).Description)
                                End If
                            End If

                        Next
                    Case "Payment"
                        ' Payment does the same with the txrecc codes.
                        For x As Integer = 0 To txrecc.Count - 1
                            If blnFromButtonClick = False Then
                                If txtTaxCode.Text = txrecc.Code(x).Code Then
                                    txtTaxDesc.Text = txrecc.Code(x).Description
                                End If
                                If txtTaxCode.Text = txrecc.Code(x).Code And txtTaxDesc.Text = txrecc.Code(x).Description Then
                                    Dim dummy As New NorreLio.Palladium.Common.Tax.clTaxLine(txrecc, txexemp)
                                    dummy.InputTaxCode = txrecc.Code(x).Code
                                    If Not dummy.LineNotValid Then
                                        If dummy.ReturnTaxIncluded Or dummy.ReturnTotalRate = 0 Then
                                            Exit Sub
                                        Else
                                            GoTo Blank
                                        End If
                                    End If
                                End If
                            End If
                            Dim dummy2 As New NorreLio.Palladium.Common.Tax.clTaxLine(txrecc, txexemp)
                            dummy2.InputTaxCode = txrecc.Code(x).Code
                            If Not dummy2.LineNotValid Then
                                If dummy2.ReturnTaxIncluded Or dummy2.ReturnTotalRate = 0 Then
                                    picker.lvwTaxCode.Items.Add(txrecc.Code(x).Code).SubItems.Add(txrecc.Code(x).Description)
                                End If
                            End If
                        Next
                End Select


' Reached after the loops or by GoTo when a typed code carries non-included tax, so a rejected
' code never stays in the box.
Blank:          txtTaxCode.Text = ""
                txtTaxDesc.Text = ""

                If txtTaxCode.Text = "" Or blnFromButtonClick = True Then


                    picker.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
                    If picker.ShowDialog(frmBankManagerMappings) = Windows.Forms.DialogResult.OK Then
                        ' Takes the first selected row: column 0 is the code, sub-item 1 the
                        ' description.
                        txtTaxCode.Text = picker.lvwTaxCode.SelectedItems(0).Text
                        txtTaxDesc.Text = picker.lvwTaxCode.SelectedItems(0).SubItems(1).Text
                    Else
                        txtTaxCode.Text = ""
                        txtTaxDesc.Text = ""
                    End If
                End If
            Else
                ' Non-GL account types always end with empty tax fields.
                txtTaxCode.Text = ""
                txtTaxDesc.Text = ""
            End If
        Catch ex As Exception

#If PROD Then
            ' Errors are shown only when the PROD compile constant is defined; otherwise they are
            ' swallowed.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error " & selectedIndex)
#End If
        End Try
    End Sub
    Private Sub btnOK_Click(sender As Object, e As Windows.RoutedEventArgs)

        Try

            ' Values are read through frmBankManagerMapping.UcBankManagerMapping1 rather than Me,
            ' so they come from the instance hosted on that form.
            Dim strMappingName As String = frmBankManagerMapping.UcBankManagerMapping1.txtMappingName.Text.Trim
            Dim strComment As String = frmBankManagerMapping.UcBankManagerMapping1.txtComment.Text.Trim
            Dim strAccountType As String = frmBankManagerMapping.UcBankManagerMapping1.cboAccountTypes.Text.Trim
            Dim strDocType As String = frmBankManagerMapping.UcBankManagerMapping1.cboDocumentTypes.Text.Trim
            Dim strAccountName As String = frmBankManagerMapping.UcBankManagerMapping1.txtAccountName.Text.Trim
            Dim strTaxCode As String = frmBankManagerMapping.UcBankManagerMapping1.txtTaxCode.Text.Trim
            ' Implicit String to Long conversion; a blank or non-numeric priority throws and ends
            ' in the Catch before anything is written.
            Dim lngPriority As Long = frmBankManagerMapping.UcBankManagerMapping1.txtPriority.Text.Trim

            Dim strSql As String
            Dim cmd As SqlClient.SqlCommand
            Dim dr As SqlClient.SqlDataReader
            Dim trans As SqlClient.SqlTransaction
            trans = Nothing
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The existence check, delete and insert all run in this one transaction, committed
            ' only after the insert.
            trans = cn.BeginTransaction()
            ' A mapping is keyed by name plus document type, so the same name can have one Receipt
            ' row and one Payment row.
            strSql = "SELECT * FROM tblBankManagerMappings WHERE strMappingName = @strMappingName AND strDocumentType = @strDocumentType"
            cmd = New SqlClient.SqlCommand(strSql, cn, trans)
            cmd.Parameters.AddWithValue("@strMappingName", strMappingName)
            cmd.Parameters.AddWithValue("@strDocumentType", strDocType)

            dr = cmd.ExecuteReader
            If blnIsEdit = False Then

                If dr.HasRows Then
                    If Not dr.IsClosed Then dr.Close()
                    ' Declining the overwrite commits the empty transaction and leaves the
                    ' existing row untouched.
                    If MsgBox("Mapping name already exists, Do you wish to over ride it?", MsgBoxStyle.YesNo, strMappingName & " already exists") <> MsgBoxResult.Yes Then
                        trans.Commit()
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                        Exit Sub
                    End If
                Else
                    ' New name with no existing row, so the delete is skipped.
                    GoTo InsertNoMatterWhat
                End If

            End If

            If Not dr.IsClosed Then dr.Close()
            ' Reached in edit mode or after the user agrees to overwrite; removes the old row so
            ' the insert can replace it.
            Dim cmd2 As New SqlClient.SqlCommand("DELETE FROM tblBankManagerMappings WHERE strMappingName = @strMappingNameQ AND strDocumentType = @strDocumentTypeQ", cn, trans)
            cmd2.Parameters.AddWithValue("strMappingNameQ", strMappingName)
            cmd2.Parameters.AddWithValue("strDocumentTypeQ", strDocType)
            cmd2.ExecuteNonQuery()

InsertNoMatterWhat:

            If Not dr.IsClosed Then dr.Close()
            ' VALUES is positional, so the parameter order in this text must follow the table's
            ' column order; the order of the AddWithValue calls does not matter.
            Dim cmd2_2 As New SqlClient.SqlCommand("INSERT INTO tblBankManagerMappings VALUES (@strMappingNameI, @strDocumentTypeI, @strAccountTypeI, @strCustNameI, @strVendNameI, @intGLNumberI ,@strCommentI, @strTaxCodeI, @lngPriorityI,@bitImportComment)", cn, trans)
            cmd2_2.Parameters.AddWithValue("strMappingNameI", strMappingName)
            cmd2_2.Parameters.AddWithValue("strDocumentTypeI", strDocType)
            cmd2_2.Parameters.AddWithValue("strAccountTypeI", strAccountType)
            cmd2_2.Parameters.AddWithValue("bitImportComment", chkIsImportComment.IsChecked)

            ' Exactly one of the three account columns gets the account text and the others get
            ' DBNull; GL and Bank Transfer both store it in intGLNumberI, including any
            ' "/department" suffix.
            Select Case strAccountType
                Case PL_NameCustomer
                    cmd2_2.Parameters.AddWithValue("strCustNameI", strAccountName)
                    cmd2_2.Parameters.AddWithValue("strVendNameI", DBNull.Value)
                    cmd2_2.Parameters.AddWithValue("intGLNumberI", DBNull.Value)
                Case PL_NameVendors
                    cmd2_2.Parameters.AddWithValue("strCustNameI", DBNull.Value)
                    cmd2_2.Parameters.AddWithValue("strVendNameI", strAccountName)
                    cmd2_2.Parameters.AddWithValue("intGLNumberI", DBNull.Value)
                Case "General Ledger", "Bank Transfer"
                    cmd2_2.Parameters.AddWithValue("strCustNameI", DBNull.Value)
                    cmd2_2.Parameters.AddWithValue("strVendNameI", DBNull.Value)
                    cmd2_2.Parameters.AddWithValue("intGLNumberI", strAccountName)
            End Select
            cmd2_2.Parameters.AddWithValue("strCommentI", strComment)
            cmd2_2.Parameters.AddWithValue("strTaxCodeI", strTaxCode)
            cmd2_2.Parameters.AddWithValue("lngPriorityI", lngPriority)

            cmd2_2.ExecuteNonQuery()
            trans.Commit()
        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManagerMapping)
            If cn.State <> ConnectionState.Closed Then cn.Close()
            Exit Sub


        End Try

        ' Reached only after a commit; the Catch exits before this, leaving the form open.
        frmBankManagerMapping.DialogResult = Windows.Forms.DialogResult.OK
        frmBankManagerMapping.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As Windows.RoutedEventArgs)
        ' Closes the host form without touching the database.
        frmBankManagerMapping.DialogResult = Windows.Forms.DialogResult.Cancel
        frmBankManagerMapping.Close()
    End Sub

    ''' <summary>
    ''' Enables the tax code box only for General Ledger; any other valid type clears and disables
    ''' both tax fields. txtTaxDesc stays disabled in both cases, since only a lookup fills it.
    ''' </summary>
    Private Sub cboAccountTypes_Validate(sender As Object, e As DevExpress.Xpf.Editors.ValidationEventArgs) Handles cboAccountTypes.Validate
        If blnIsLoading = False Then
            If e.Value = "" Then Exit Sub


            ' ItemsSource is the list set in Load, so a typed value must match one of those names
            ' exactly after trimming.
            If cboAccountTypes.ItemsSource.Contains(e.Value.ToString.Trim) Then
                If e.Value <> "General Ledger" Then
                    txtTaxCode.Text = ""
                    txtTaxDesc.Text = ""
                    txtTaxCode.IsEnabled = False
                    txtTaxDesc.IsEnabled = False
                Else
                    txtTaxCode.IsEnabled = True
                    txtTaxDesc.IsEnabled = False
                End If

            Else
                ' An unknown type clears the combo and the account fields, then returns focus to
                ' the combo.
                cboAccountTypes.Text = ""

                txtAccountName.Text = ""
                txtAccountDesc.Text = ""
                cboAccountTypes.Focusable = True
                cboAccountTypes.Focus()
            End If
        End If
    End Sub

    Private Sub cboDocumentTypes_Validate(sender As Object, e As DevExpress.Xpf.Editors.ValidationEventArgs) Handles cboDocumentTypes.Validate

        If blnIsLoading = False Then
            If e.Value = "" Then Exit Sub

            ' Only Receipt and Payment pass; anything else is cleared and focus is returned.
            If Not cboDocumentTypes.ItemsSource.Contains(e.Value.ToString.Trim) Then

                cboDocumentTypes.Text = ""
                cboDocumentTypes.Focusable = True
                cboDocumentTypes.Focus()

            End If
        End If

    End Sub

    Private Sub chkIsImportComment_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs) Handles chkIsImportComment.EditValueChanged
        ' The comment box is disabled while checked, but btnOK_Click still saves its text along
        ' with the flag.
        If chkIsImportComment.IsChecked = True Then
            txtComment.IsEnabled = False
        Else
            txtComment.IsEnabled = True
        End If
    End Sub
End Class
End Namespace
