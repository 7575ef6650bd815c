' Opens the customer selected in lvwCustomers in a modal frmCustomer dialog and writes the edited
' record back. Before the dialog is shown, two Try blocks on the shared connection cn fill the
' lookup lists and then the customer's stored values, and each block closes cn in its Finally.
' After the dialog closes, cn is reopened, AR and deposit account changes are checked, and one
' transaction writes the customer row, its child tables, any history invoices and any
' account-change journals. The dialog result decides the next step: Cancel refreshes and exits,
' Yes and No save and jump back to start with the next or previous customer selected, and any
' other result saves and refreshes. A failed save rolls back, shows the error and jumps back to
' ShowDialog on the same dialog, so the user's edits are still there.
Imports C1.Win.C1FlexGrid
Imports Palladium.Common.Helpers
Imports Palladium.Common.Shared
Imports Palladium.Controls
Imports Palladium.Entities
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomers
    Inherits System.Windows.Forms.Form

''' <summary>
''' Handles the edit button for the customer list. The old customer key, strAcct, is used for every
''' lookup while loading and as the WHERE key of the main UPDATE. The number typed in txtCustNumber,
''' which may be a rename, becomes the key written to tblCustomers and to most child tables during
''' the save. Both the load steps and the save steps depend on the list item positions and
''' hidden-combo pairs that are set up here, so a change to one side must be matched on the other.
''' </summary>
Private Sub btnEdit_Click(sender As Object, e As EventArgs)

        ' Journal date for an AR account move. It is set only when the AR account was changed and
        ' its balance queried. The date appears in the confirmation message and is passed to the
        ' clGLEntry that posts the move.
        Dim dteJournalBal As Date
        ' Journal date for a deposit account move. It is set and used in the same way as
        ' dteJournalBal, but for the deposit balance.
        Dim dteDepositJournal As Date

        ' With no customer selected there is nothing to edit. The same check does not run again
        ' after GoTo start, because a neighbouring item has just been selected at that point.
        If lvwCustomers.SelectedItems.Count = 0 Then Exit Sub
start:
99:
        ' The selected item's text is the customer key. It is used as the old name in every query
        ' below and as @SQOldName in the main UPDATE, so it must hold the key as it was before any
        ' rename.
        Dim strAcct As String = lvwCustomers.SelectedItems(0).Text

        ' Every pass, including each GoTo start, builds a fresh dialog. Lists filled on an earlier
        ' pass are therefore never added to again.
        Dim frmCust As New frmCustomer(False)
        ' Becomes True once the customer has transactions. The save then writes strCurrencyInit,
        ' the currency as loaded, whatever the currency combo shows.
        Dim blnCurrencyReviewed As Boolean = False
        Dim strCurrencyInit As String = ""
        ' The flag stays raised for the whole population of the dialog and is cleared just before
        ' the dialog is shown. That lets frmCustomer tell loading apart from user edits.
        frmCust.blnIsDataLoading = True

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdCommand As New SqlClient.SqlCommand("SELECT intRecCodeConvention, intRecCodeConSeg1CharCount, " &
                                                       "strRecCodeConSeg1CharType, intRecCodeConSeg2CharCount, " &
                                                       "strRecCodeConSeg2CharType " &
                                                       "FROM tblCoOpts", cn)
            ' Every tblCoOpts row is read and each one overwrites the settings, so the last row
            ' decides. Automatic enables the number box. CategoryBased disables it and shows the
            ' renumber button. Manual only disables it. Any other value leaves the designer
            ' defaults.
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    Dim CodeConvention As mEntEnums.PL_AccountNumberCodeCon = dataRead.Item(0)
                    Select Case CodeConvention
                        Case mEntEnums.PL_AccountNumberCodeCon.Automatic
                            frmCust.txtCustNumber.Enabled = True
                        Case mEntEnums.PL_AccountNumberCodeCon.CategoryBased
                            frmCust.txtCustNumber.Enabled = False
                            frmCust.btnRenumber.Visible = True
                            frmCust.btnRenumber.Enabled = True
                        Case mEntEnums.PL_AccountNumberCodeCon.Manual
                            frmCust.txtCustNumber.Enabled = False
                    End Select
                End While
                dataRead.Close()
            End Using

            ' Counts POS drawers with intStatus 0 or 1 that carry an offline terminal id. Any such
            ' row makes the number box read-only and sets a tooltip. ReadOnly is separate from the
            ' Enabled state set above, so both can apply at once.
            Dim cmdCommand2 As New SqlClient.SqlCommand("SELECT COUNT(*) FROM tblPOSDrs WHERE intStatus in (0,1) and intOfflineTerminalId is not null", cn)
            Dim intCount As Integer = cmdCommand2.ExecuteScalar
            If intCount > 0 Then
                frmCust.txtCustNumber.ReadOnly = True
                frmCust.toolTip.SetToolTip(frmCust.txtCustNumber, "Cannot change Customer Number whilst POS Drawers are Open. Please Cashup the Drawers and then try again.")
            End If
        Catch ex As Exception
            ' If this first block fails, the dialog is never shown. The Finally below still runs
            ' before Exit Sub leaves the method.
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                ' Closing is wrapped in its own Try so that a failure to close cannot replace the
                ' exception already being handled.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Previous and Next are hidden at the ends of the list. With 10 items, index 0 hides
        ' Previous, and index 9 hides Next because 9 + 1 = 10. A single item hides both buttons.
        frmCust.cmdPrevious.Visible = True
        frmCust.cmdNext.Visible = True
        If lvwCustomers.SelectedItems(0).Index = 0 Then frmCust.cmdPrevious.Visible = False
        If lvwCustomers.SelectedItems(0).Index + 1 = lvwCustomers.Items.Count Then frmCust.cmdNext.Visible = False

        Dim blnARPriceF As Boolean = False
        Dim blnDefDeptF As Boolean = False

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' These two company flags are kept only for the tooltips added later on the department
            ' and salesperson groups. They do not change which values are loaded.
            Dim cmdCommand As New SqlClient.SqlCommand("SELECT bitARDefSP, bitARDefDept FROM tblCoOpts", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    blnARPriceF = dataRead.Item(0)
                    blnDefDeptF = dataRead.Item(1)
                End While
                dataRead.Close()
            End Using

            ' Countries are listed by display name. The stored code is later turned back into a
            ' display name so that the matching combo item can be selected.
            cmdCommand = New SqlClient.SqlCommand("SELECT strDisplayName FROM tblCountries ORDER BY strDisplayName", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While (dataRead.Read)
                    frmCust.cboCountry.Items.Add(CStr(dataRead.Item(0)))
                End While
                dataRead.Close()
            End Using

            cmdCommand = New SqlClient.SqlCommand("SELECT strCustCategory " &
                                                  "FROM tblCustomerCat " &
                                                  "WHERE bitInactive = 0 " &
                                                  "ORDER BY strCustCategory", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    frmCust.cboCategory.Items.Add(CStr(dataRead.Item(0)))
                End While
                dataRead.Close()
            End Using

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Each tax code fills two pairs of combos in step. The visible combo gets "code -
            ' description" and the hidden combo gets the bare code at the same index, for both the
            ' VAT and withholding pairs. Selection and save both depend on these indexes matching,
            ' so the four Add calls must stay together.
            cmdCommand = New SqlClient.SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 1 ORDER BY strTaxCode", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While (dataRead.Read)
                    With frmCust
                        'VAT
                        .cboTaxCode.Items.Add(CStr(dataRead.Item(0)))
                        .cboTaxCodeHidden.Items.Add(CStr(dataRead.Item(1)))
                        .cboWTTaxCode.Items.Add(CStr(dataRead.Item(0)))
                        .cboWTTaxCodeHidden.Items.Add(CStr(dataRead.Item(1)))
                    End With
                End While
                dataRead.Close()
            End Using

            ' Only terms with intAllowedIn 0 or 2 are offered, in no set order. Terms whose bitCOD
            ' is set are also recorded in lstCODTermNames for the dialog to use.
            cmdCommand = New SqlClient.SqlCommand("SELECT strTerm, bitCOD FROM tblTerms WHERE (intAllowedIn = 0 OR intAllowedIn = 2)", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While (dataRead.Read)
                    frmCust.cboTerms.Items.Add(CStr(dataRead.Item(0)))
                    If dataRead.Item(1) Then frmCust.lstCODTermNames.Add(dataRead.Item(0))
                End While
                dataRead.Close()
            End Using

            ' Names and codes are added in step, ordered by name, so index i in cboCurrency and
            ' index i in cboCurrencyCodes refer to the same currency. The selection and the save
            ' both rely on that pairing.
            cmdCommand = New SqlClient.SqlCommand("SELECT strCurrency, strCurrName FROM tblCurrency ORDER BY strCurrName", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While (dataRead.Read)
                    frmCust.cboCurrency.Items.Add(CStr(dataRead.Item(1)))
                    frmCust.cboCurrencyCodes.Items.Add(CStr(dataRead.Item(0)))
                End While
                dataRead.Close()
            End Using
            ' Without multicurrency the currency group is hidden, and the save always writes the
            ' home currency code.
            If PL_MulticurrencyEnabled = False Then frmCust.gbxCurrency.Visible = False

            With frmCust
                ' Index 0 is the "- None -" entry. Every other item is the department number, a
                ' space, then the description. Both the selection loop below and the save parse
                ' the number back out of that text.
                .cboDepartment.Items.Add("- None -")
                cmdCommand = New SqlClient.SqlCommand("SELECT intDept, strDesc FROM tblDepartments WHERE bitInactive = 0", cn)
                Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                    While (dataRead.Read)
                        .cboDepartment.Items.Add(CStr(dataRead.Item(0)) & " " & CStr(dataRead.Item(1)))
                    End While
                    dataRead.Close()
                End Using
            End With
            ' With departments disabled the group is hidden, and the save writes NULL for the
            ' department. Otherwise the tooltip only reports the company option.
            If PL_DepartmentsEnabled = False Then
                frmCust.gbxDepartments.Visible = False
            Else
                If blnDefDeptF Then frmCust.toolTip.SetToolTip(frmCust.gbxDepartments, "Default Department is Set to Assign by User")
            End If

            ' Attached files are read by column position 0 to 7 of tblCustomerF into clFile
            ' objects. The save deletes the customer's file rows and bulk-copies this whole list
            ' back, so whatever frmCust leaves in oFileList is what gets stored.
            frmCust.oFileList = New List(Of clFile)
            cmdCommand = New SqlClient.SqlCommand("SELECT * FROM tblCustomerF WHERE strCustName = @SQstrCustName", cn)
            cmdCommand.Parameters.AddWithValue("@SQstrCustName", strAcct)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    Dim oFileCust As New clFile
                    oFileCust.strVendName = dataRead.Item(0)
                    oFileCust.strFileName = dataRead.Item(1)
                    oFileCust.dteModified = dataRead.Item(2)
                    oFileCust.strType = dataRead.Item(3)
                    oFileCust.intSize = dataRead.Item(4)
                    oFileCust.strUserName = dataRead.Item(5)
                    oFileCust.bitEnc = CStr(dataRead.Item(6))
                    oFileCust.imgFile = (CType(dataRead.Item(7), Byte()))
                    frmCust.oFileList.Add(oFileCust)
                End While
            End Using

            cmdCommand = New SqlClient.SqlCommand("SELECT strPricelist FROM tblPriceData WHERE bitInactive = 0 ORDER BY strPricelist", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While (dataRead.Read)
                    frmCust.cboPricelist.Items.Add(CStr(dataRead.Item(0)))
                End While
                dataRead.Close()
            End Using

            ' Each document combo starts with "- None -" at index 0, which the save turns into
            ' NULL. Form sets of type 1 go to the order combo, type 5 to the invoice combo, and
            ' every other type is skipped.
            frmCust.cboInvDocForm.Items.Add("- None -")
            frmCust.cboOrdDocForm.Items.Add("- None -")
            Dim oDefRepSet As New clFormDocSets(True)
            For intCnt As Integer = 0 To oDefRepSet.Count - 1
                Select Case oDefRepSet.Item(intCnt).Type
                    Case 1
                        frmCust.cboOrdDocForm.Items.Add(oDefRepSet.Item(intCnt).Name)
                    Case 5
                        frmCust.cboInvDocForm.Items.Add(oDefRepSet.Item(intCnt).Name)
                End Select
            Next

            cmdCommand = New SqlClient.SqlCommand("SELECT strMatrixType FROM tblTradeDiscMatrix WHERE bitInactive = 0 ORDER BY strMatrixType", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    frmCust.cboMatrixType.Items.Add(CStr(dataRead.Item(0)))
                End While
                dataRead.Close()
            End Using

            ' Index 0, "- None -", stands for no contract pricing and is saved as NULL.
            frmCust.cboContractPricing.Items.Add("- None -")
            cmdCommand = New SqlClient.SqlCommand("SELECT strValueBased FROM tblValueBased WHERE bitInactive = 0 ORDER BY strValueBased", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    frmCust.cboContractPricing.Items.Add(CStr(dataRead.Item(0)))
                End While
                dataRead.Close()
            End Using

            Dim strAccountTenderType As String = ""
            ' All active tender types are listed by name. Those flagged bitAccount are also
            ' collected in lstAccountTenderTypes, and strAccountTenderType keeps the last of them
            ' in name order.
            cmdCommand = New SqlClient.SqlCommand("SELECT strName, bitAccount FROM tblTenderTypes WHERE bitInActive = 0 ORDER BY strName", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    frmCust.cboTenderTypes.Items.Add(CStr(dataRead.Item(0)))
                    If dataRead.Item(1) Then
                        strAccountTenderType = dataRead.Item(0)
                        frmCust.lstAccountTenderTypes.Add(dataRead.Item(0))
                    End If
                End While
                dataRead.Close()
            End Using

            ' Pre-selects the account tender type. If there is none, FindStringExact on an empty
            ' string returns -1 and nothing is selected.
            If frmCust.cboTenderTypes.Items.Count > 0 Then
                frmCust.cboTenderTypes.SelectedIndex = frmCust.cboTenderTypes.FindStringExact(strAccountTenderType)
            End If

            ' The company's bitInvRec flag enables the tender combo. When it is off, the
            ' customer's stored tender type is not selected during loading.
            cmdCommand = New SqlClient.SqlCommand("SELECT bitInvRec FROM tblCoOpts", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    frmCust.cboTenderTypes.Enabled = dataRead.Item(0)
                End While
                dataRead.Close()
            End Using

            Dim strCountry As String = ""
            Dim strCountryCode As String = ""

            ' Lists the customers whose strParentCust is this key. On save, every link to the old
            ' key is cleared and the links are rebuilt from this list under the new number.
            frmCust.strChildren = New List(Of String)
            cmdCommand = New SqlClient.SqlCommand("SELECT strCustName FROM tblCustomers WHERE strParentCust = @SQstrParentCust ORDER BY strCustName", cn)
            cmdCommand.Parameters.AddWithValue("@SQstrParentCust", strAcct)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    frmCust.strChildren.Add(dataRead.Item(0))
                End While
            End Using

            'Load the Delivery Method Drop Downs
            frmCust.cboDeliveryMethod.Items.Add("-- None --")
            ' Index 0, "-- None --", means no delivery method. The customer's stored code is
            ' selected only after the main reader has closed.
            cmdCommand = New SqlClient.SqlCommand("SELECT strDelMethodCode FROM tblDeliveryMethods WHERE bitInactive = 0", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    frmCust.cboDeliveryMethod.Items.Add(CStr(dataRead.Item(0)))
                End While
                dataRead.Close()
            End Using
            ' The flag is raised only around this programmatic selection, matching the other
            ' places where a selection is set during loading.
            frmCust.blnLoadingForm = True
            frmCust.cboDeliveryMethod.SelectedIndex = 0
            frmCust.blnLoadingForm = False

            Dim strDeliveryMethod As String = ""
            ' The main customer query reads SELECT * plus computed columns. Latitude and Longitude
            ' are 0 when geoCoord is NULL, and the AR and deposit account descriptions come from
            ' subqueries only when the GL numbers are set. Table columns are read by position, so
            ' adding or reordering columns in tblCustomers shifts every ordinal read below. The
            ' computed columns come after all table columns and are read by name.
            cmdCommand = New SqlClient.SqlCommand("SELECT *,ISNULL(geoCoord.Lat, 0) 'Latitude', ISNULL(geoCoord.Long, 0) 'Longitude',CASE WHEN intGLNumberAR IS NULL THEN NULL ELSE (SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLNumberAR) END AS strACCDescAR,CASE WHEN intGLNumberDeposit IS NULL THEN NULL ELSE (SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLNumberDeposit) END AS strACCDescDeposit FROM tblCustomers WHERE strCustName = @SQCustID", cn)
            cmdCommand.Parameters.AddWithValue("@SQCustID", strAcct)
            Dim strNationalAcc As String = String.Empty
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                ' Only the first row is read, and no row check is made. Every ordinal read that
                ' follows assumes the customer row exists.
                dataRead.Read()
                With frmCust
                    ' mtbCustNumber gets the key before blnLoadingForm is raised and txtCustNumber
                    ' after it. Later save steps fall back to mtbCustNumber when the number box is
                    ' blank.
                    .mtbCustNumber.Text = dataRead.Item(0)
                    .blnLoadingForm = True
                    .txtCustNumber.Text = dataRead.Item(0)
                    .txtStreet1.Text = dataRead.Item(1)
                    .txtStreet2.Text = dataRead.Item(2)
                    .txtCity.Text = dataRead.Item(3)
                    ' Province and the other text combos are matched exactly. A value not in the
                    ' list gives -1, which leaves the combo with no selection.
                    .cboProvince.SelectedIndex = .cboProvince.FindStringExact(dataRead.Item(4))
                    .TextBox6.Text = dataRead.Item(5)
                    .txtPhone.Text = dataRead.Item(6)
                    .txtCell.Text = dataRead.Item(7)
                    .txtFax.Text = dataRead.Item(8)
                    .txtEmail.Text = dataRead.Item(9)
                    .TextBox10.Text = dataRead.Item(10)
                    .TextBox11.Text = dataRead.Item(11)
                    ' The stored integer is used directly as the combo index, and the save writes
                    ' SelectedIndex back. The item order in cboDelMethod therefore defines what
                    ' each stored value means.
                    .cboDelMethod.SelectedIndex = dataRead.Item(15)
                    .chkUseCredControl.Checked = CBool(dataRead.Item(16))
                    .nudCreditLimit.Value = dataRead.Item(17)
                    .chkCreditHold.Checked = CBool(dataRead.Item(18))
                    .chkInactive.Checked = CBool(dataRead.Item(19))
                    ' "GENERAL DATE" is a Visual Basic named format, which shows date and time in
                    ' the current culture.
                    .lblLastUpdated.Text = Format(CDate(dataRead.Item(20)), "GENERAL DATE")
                    .txtContact.Text = dataRead.Item(21)
                    .txtField1.Text = dataRead.Item(22)
                    .txtField2.Text = dataRead.Item(23)
                    .txtField3.Text = dataRead.Item(24)
                    .txtField4.Text = dataRead.Item(25)
                    .txtField5.Text = dataRead.Item(26)
                    .txtField6.Text = dataRead.Item(27)
                    If dataRead.IsDBNull(28) = False Then
                        Try
                            ' The stored code is searched in the hidden combo and the index found
                            ' is applied to the visible combo, which works because both were
                            ' filled in step. FindString matches by prefix, so the first code that
                            ' starts with the stored text wins. Errors are only printed to Debug
                            ' and loading carries on.
                            .cboTaxCode.SelectedIndex = .cboTaxCodeHidden.FindString(dataRead.Item(28))
                        Catch ex As Exception
                            Debug.Print(ex.Message)
                        End Try
                    End If
                    .dtpSince.Value = dataRead.Item(29)
                    .txtNotes.Text = dataRead.Item(30)
                    .cboPricelist.SelectedIndex = .cboPricelist.FindStringExact(dataRead.Item(31))
                    .nudAPR.Value = dataRead.Item(33)
                    .txtCustomerName.Text = dataRead.Item(34)
                    strCountry = dataRead.Item(35)
                    .cboTerms.SelectedIndex = .cboTerms.FindStringExact(dataRead.Item(36))
                    If dataRead.IsDBNull(37) = False Then
                        For intCnt As Integer = 1 To .cboDepartment.Items.Count - 1
                            ' The department number is read back from the item text up to the first
                            ' space; the text is built as number, space, description, and "1001
                            ' Workshop" gives 1001. Index 0 is "- None -" and is skipped, and when
                            ' no item matches, the selection is left as it was.
                            If CInt(Split(CStr(.cboDepartment.Items(intCnt)), " ")(0)) = CInt(dataRead.Item(37)) Then .cboDepartment.SelectedIndex = intCnt
                        Next
                    Else
                        ' A NULL department selects "- None -". A number with no matching item
                        ' keeps whatever selection was there before.
                        .cboDepartment.SelectedIndex = 0
                    End If
                    ' The stored code is found in the code combo and that index selects the name
                    ' in cboCurrency. strCurrencyInit keeps the original code in case the currency
                    ' turns out to be locked.
                    .cboCurrency.SelectedIndex = .cboCurrencyCodes.FindStringExact(dataRead.Item(38))
                    strCurrencyInit = dataRead.Item(38)
                    .txtField7.Text = dataRead.Item(42)
                    .txtField8.Text = dataRead.Item(43)
                    .txtField9.Text = dataRead.Item(44)
                    .txtField10.Text = dataRead.Item(45)
                    .txtField11.Text = dataRead.Item(46)
                    .txtField12.Text = dataRead.Item(47)
                    .txtEmailInvoice.Text = dataRead.Item(48)
                    .txtEmailStatements.Text = dataRead.Item(49)
                    If Not dataRead.IsDBNull(50) Then .cboCategory.SelectedIndex = .cboCategory.FindStringExact(dataRead.Item(50))
                    If IsDBNull(dataRead.Item(51)) = False Then
                        strCountryCode = dataRead.Item(51)
                    End If
                    ' The stored tender type is applied only when the combo is enabled. Otherwise
                    ' the account tender type chosen earlier stays selected.
                    If .cboTenderTypes.Enabled Then .cboTenderTypes.SelectedIndex = .cboTenderTypes.FindStringExact(dataRead.Item(52))
                    .nudCreditLimitOverride.Value = dataRead.Item(54)
                    .dtpLimitOverrideExpiryDate.Value = dataRead.Item(55)
                    ' Maps the stored backorder setting to one of three option buttons. A value
                    ' matching none of them leaves all three unchecked.
                    Select Case dataRead.Item(56)
                        Case mEnums.PL_ARPartialBackorders.Acceptable
                            .optBackordersAllow.Checked = True
                        Case mEnums.PL_ARPartialBackorders.AcceptWarning
                            .optBackordersWarning.Checked = True
                        Case mEnums.PL_ARPartialBackorders.NotAcceptable
                            .optBackordersCancel.Checked = True
                    End Select
                    .chkWithHoldTax.Checked = CBool(dataRead.Item(57))
                    If dataRead.IsDBNull(58) = False Then
                        Try
                            .cboWTTaxCode.SelectedIndex = .cboWTTaxCodeHidden.FindString(dataRead.Item(58))
                        Catch ex As Exception
                            Debug.Print(ex.Message)
                        End Try
                    End If
                    If Not dataRead.IsDBNull(59) Then
                        .cboInvDocForm.SelectedIndex = .cboInvDocForm.FindStringExact(dataRead.Item(59))
                    Else
                        .cboInvDocForm.SelectedIndex = 0
                    End If
                    If Not dataRead.IsDBNull(60) Then
                        .cboOrdDocForm.SelectedIndex = .cboOrdDocForm.FindStringExact(dataRead.Item(60))
                    Else
                        .cboOrdDocForm.SelectedIndex = 0
                    End If
                    ' One bit drives two options. False checks optFixed and True checks
                    ' optMatrixType, so exactly one of them reflects the stored value. The fixed
                    ' percentage is read from column 53 either way.
                    .optFixed.Checked = (Not CBool(dataRead.Item(61)))
                    .optMatrixType.Checked = CBool(dataRead.Item(61))
                    .nudTradeDiscPerc.Value = CDec(dataRead.Item(53))

                    'Use Default Matrix
                    .cboMatrixType.SelectedIndex = .cboMatrixType.FindStringExact(dataRead.Item(62))

                    ' A NULL contract pricing selects index 0, "- None -", which the save turns
                    ' back into NULL.
                    If Not dataRead.IsDBNull(64) Then
                        .cboContractPricing.SelectedIndex = .cboContractPricing.FindStringExact(dataRead.Item(64))
                    Else
                        .cboContractPricing.SelectedIndex = 0
                    End If

                    .chkInvWorkflowNew.Checked = CBool(dataRead.Item(65))
                    .chkInvWorkflowDA.Checked = CBool(dataRead.Item(66))
                    .chkInvWorkflowSO.Checked = CBool(dataRead.Item(67))

                    .txtWebsite.Text = dataRead.Item(68)
                    .txtRSTSync.Text = dataRead.Item(69)

                    .txtEmailOso.Text = dataRead.Item(72)
                    ' Contact 2 and suburb may be NULL. In that case their boxes keep their
                    ' designer text.
                    If Not IsDBNull(dataRead.Item(70)) Then
                        .txtContact2.Text = dataRead.Item(70)
                    End If
                    If Not IsDBNull(dataRead.Item(71)) Then
                        .txtSuburb.Text = dataRead.Item(71)
                    End If

                    ' An empty website disables the button that opens it.
                    If .txtWebsite.Text.Length = 0 Then .btnWebsite.Enabled = False

                    ' The raw national account value is kept as text so that it can be checked
                    ' after the reader closes, to decide between the label and the linked tab.
                    .lblNationalAccount.Text = String.Format("National Account: {0}", dataRead.Item(63))
                    strNationalAcc = CStr(dataRead.Item(63))

                    .cboNAPrintMethod.SelectedIndex = dataRead.Item(73)

                    ' A stored delivery method is only remembered here and selected after the
                    ' reader closes. NULL selects index 0.
                    If Not dataRead.IsDBNull(74) Then
                        strDeliveryMethod = dataRead.Item(74)
                    Else
                        .cboDeliveryMethod.SelectedIndex = 0
                    End If

                    ' Fields 13 to 16 are read by name as booleans. Fields 17 and 18, Facebook and
                    ' LinkedIn may be NULL, in which case their controls stay unchanged.
                    .chkField13.Checked = CBool(dataRead.Item("strField13"))
                    .chkField14.Checked = CBool(dataRead.Item("strField14"))
                    .chkField15.Checked = CBool(dataRead.Item("strField15"))
                    .chkField16.Checked = CBool(dataRead.Item("strField16"))

                    If Not IsDBNull(dataRead.Item("strField17")) Then
                        .chkField17.Checked = CBool(dataRead.Item("strField17"))
                    End If
                    If Not IsDBNull(dataRead.Item("strField18")) Then
                        .chkField18.Checked = CBool(dataRead.Item("strField18"))
                    End If
                    If Not IsDBNull(dataRead.Item("strFacebook")) Then
                        .txtFacebook.Text = CStr(dataRead.Item("strFacebook"))
                    End If
                    If Not IsDBNull(dataRead.Item("strLinkedIn")) Then
                        .txtLinkedIn.Text = CStr(dataRead.Item("strLinkedIn"))
                    End If

                    .blnLoadingForm = False

                    ' The ecommerce password is decrypted with the ownership key. The save
                    ' encrypts it again with the same helper and key, or writes NULL when the box
                    ' is empty.
                    If Not IsDBNull(dataRead.Item("streComPassword")) Then .txtCustomerPassword.Text = EncryptionHelper.DecryptString(CStr(dataRead.Item("streComPassword")), SystemVariables.PL_EncryptKeyOwnership)
                    ' Customer coordinates land in TextBox1 and TextBox2, with 0 when none are
                    ' stored. After the dialog, blank or zero values lead to a NULL geoCoord.
                    .TextBox1.Text = dataRead.Item("Latitude")
                    .TextBox2.Text = dataRead.Item("Longitude")
                    ' A NULL GL number shows as an empty box. intOldARAcc is captured here and
                    ' captured again after the default accounts are loaded.
                    .txtAcctARc.Text = IIf(IsDBNull(dataRead("intGLNumberAR")) = True, "", dataRead("intGLNumberAR"))
                    intOldARAcc = .txtAcctARc.Text
                    .txtAcctDepositc.Text = IIf(IsDBNull(dataRead("intGLNumberDeposit")) = True, "", dataRead("intGLNumberDeposit"))
                    .txtDescARc.Text = IIf(IsDBNull(dataRead("strACCDescAR")) = True, "", dataRead("strACCDescAR"))
                    .txtDescDepositc.Text = IIf(IsDBNull(dataRead("strACCDescDeposit")) = True, "", dataRead("strACCDescDeposit"))


                    If Not IsDBNull(dataRead.Item("imgPicture")) Then
                        ' One MemoryStream feeds three Image.FromStream calls. The first sizes the
                        ' rectangle, the second builds the scaled copy shown in PictureBox1, and
                        ' the third keeps the full image in CustomerImage for saving. Checking
                        ' chkCustomImage makes the save write the picture back as JPEG.
                        Dim strm As New IO.MemoryStream(CType(dataRead.Item("imgPicture"), Byte()))
                        Dim ResizedRectangle = frmCustomer.GetScaledRectangle(Image.FromStream(strm), .PictureBox1.ClientRectangle)
                        .PictureBox1.Image = frmCustomer.GetResizedImage(Image.FromStream(strm), ResizedRectangle)
                        .CustomerImage = Image.FromStream(strm)
                        .chkCustomImage.Checked = True
                    End If


                    '******Decrypt Document Password*******
                    If Not IsDBNull(dataRead.Item("strDocPassword")) Then
                        Try
                            ' If decryption fails, the stored value is shown as it is rather than
                            ' stopping the load.
                            .txtDocPassword.Text = EncryptionHelper.DecryptString(dataRead.Item("strDocPassword"), SystemVariables.PL_EncryptKeyOwnership)
                        Catch ex As Exception
                            .txtDocPassword.Text = dataRead.Item("strDocPassword")
                        End Try
                    End If
                    ' The webstore email is shown only when sync is on. The save writes NULL for
                    ' the email when sync is off.
                    .chkSynctowebstore.Checked = dataRead.Item("blnIsSynctwebstore")
                    If .chkSynctowebstore.Checked Then .txtWebstoreEmail.Text = dataRead.Item("strWebstoreEmail")
                    ' A NULL PIN shows as an empty box, and the save writes the box's text back as
                    ' it is.
                    .txtCustPin.Text = IIf(IsDBNull(dataRead.Item("strKenyaCustPin")), "", dataRead.Item("strKenyaCustPin"))
                End With
                dataRead.Close()
            End Using
            ' The delivery method is applied now that the combo is filled and the reader is
            ' closed. An unknown code gives -1.
            If strDeliveryMethod <> "" Then
                frmCust.cboDeliveryMethod.SelectedIndex = frmCust.cboDeliveryMethod.FindStringExact(strDeliveryMethod)
            End If
            ' No national account and no children shows "None". No national account but with
            ' children hides the label. Having a national account removes the linked-customers
            ' tab.
            If strNationalAcc = "" Then
                If frmCust.strChildren.Count = 0 Then
                    frmCust.lblNationalAccount.Text = "National Account: None"
                Else
                    frmCust.lblNationalAccount.Visible = False
                End If
            Else
                frmCust.TabControl1.TabPages.Remove(frmCust.tpgLinked)
            End If

            If strCountryCode = "" Then
                ' Runs only when no country code is stored. The free-text country is matched
                ' against code, name or display name, and the first match supplies the code.
                cmdCommand = New SqlClient.SqlCommand("SELECT strCountryCode FROM tblCountries WHERE (strCountryCode = @SQstrCountry) OR (strCountryName = @SQstrCountry) OR (strDisplayName = @SQstrCountry)", cn)
                cmdCommand.Parameters.AddWithValue("@SQstrCountry", strCountry)
                Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                    If dataRead.HasRows Then
                        dataRead.Read()
                        strCountryCode = dataRead.Item(0)
                    End If
                    dataRead.Close()
                End Using
            End If

            ' Turns the code back into a display name and selects the country item that matches
            ' it, ignoring case. The loop visits every item, so with duplicate names the last
            ' match stays selected.
            If strCountryCode <> "" Then
                cmdCommand = New SqlClient.SqlCommand("SELECT strDisplayName FROM tblCountries WHERE strCountryCode = @SQstrCountryCode", cn)
                cmdCommand.Parameters.AddWithValue("@SQstrCountryCode", strCountryCode)
                Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                    If dataRead.HasRows Then
                        dataRead.Read()
                        For intCnt As Integer = 0 To frmCust.cboCountry.Items.Count - 1
                            If StrComp(CStr(frmCust.cboCountry.Items(intCnt)), CStr(dataRead.Item(0)), CompareMethod.Text) = 0 Then
                                frmCust.blnLoadingForm = True
                                frmCust.cboCountry.SelectedIndex = intCnt
                                frmCust.blnLoadingForm = False
                            End If
                        Next
                    End If
                    dataRead.Close()
                End Using
            End If

            ' Any transaction for this customer locks the currency combo and sets
            ' blnCurrencyReviewed. The saved currency then stays as it was loaded.
            Dim cmdCommand2 As New SqlClient.SqlCommand("SELECT COUNT(lngCustTrID) FROM tblCustTrans WHERE strCustName = @SQCustName", cn)
            cmdCommand2.Parameters.AddWithValue("@SQCustName", strAcct)
            Dim intReturn As Integer = cmdCommand2.ExecuteScalar
            If intReturn > 0 Then
                frmCust.cboCurrency.Enabled = False
                blnCurrencyReviewed = True
            Else
                blnCurrencyReviewed = False
            End If

            ' Load Location
            cmdCommand = New SqlClient.SqlCommand("SELECT strCustName, strLocName, strNumber, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry, strDelRouteCode, strCountryCode, strSalesName, strDelMethodCode, decDistance, ISNULL(geoCoord.Lat, 0) 'Latitude', ISNULL(geoCoord.Long, 0) 'Longitude' FROM tblCustomerLoc WHERE strCustName = @SQCustName", cn)
            cmdCommand.Parameters.AddWithValue("@SQCustName", strAcct)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    Dim lviItem As ListViewItem = frmCust.lvwLocations.Items.Add(CStr(dataRead.Item(1)))
                    If dataRead.IsDBNull(2) = True Then
                        lviItem.SubItems.Add("")
                    Else
                        lviItem.SubItems.Add(CStr(dataRead.Item(2)))
                    End If
                    lviItem.SubItems.Add(CStr(dataRead.Item(3)))
                    lviItem.SubItems.Add(CStr(dataRead.Item(4)))
                    lviItem.SubItems.Add(CStr(dataRead.Item(5)))
                    lviItem.SubItems.Add(CStr(dataRead.Item(6)))
                    lviItem.SubItems.Add(CStr(dataRead.Item(7)))
                    lviItem.SubItems.Add(CStr(dataRead.Item(8)))
                    ' Zero coordinates show as blank. On save, a blank coordinate becomes 0, and a
                    ' location without both coordinates is written with a NULL geoCoord.
                    lviItem.SubItems.Add(IIf(CDbl(CStr(dataRead.Item("Latitude"))) = 0, String.Empty, CStr(dataRead.Item("Latitude"))))
                    lviItem.SubItems.Add(IIf(CDbl(CStr(dataRead.Item("Longitude"))) = 0, String.Empty, CStr(dataRead.Item("Longitude"))))
                    If dataRead.IsDBNull(9) Then
                        lviItem.SubItems.Add("")
                    Else
                        lviItem.SubItems.Add(CStr(dataRead.Item(9)))
                    End If
                    If dataRead.IsDBNull(12) Then
                        lviItem.SubItems.Add("")
                    Else
                        lviItem.SubItems.Add(CStr(dataRead.Item(12)))
                    End If
                    If dataRead.IsDBNull(13) Then
                        ' A NULL distance is shown as "1.00". On save, only a blank distance is
                        ' written as "0".
                        lviItem.SubItems.Add("1.00")
                    Else
                        ' Distances are rounded to 2 places for display, so 3.14159 shows as 3.14.
                        ' The rounded text is what the save writes back.
                        lviItem.SubItems.Add(Math.Round(CDec(dataRead.Item(13)), 2))
                    End If
                    If dataRead.IsDBNull(11) Then
                        lviItem.SubItems.Add("")
                    Else
                        lviItem.SubItems.Add(CStr(dataRead.Item(11)))
                    End If
                End While
            End Using
            ' Replaces the country code in subitem 7 with its display name. A code with no match
            ' stays as stored. The save converts the display name back to a code.
            For Each lviItem As ListViewItem In frmCust.lvwLocations.Items
                cmdCommand = New SqlClient.SqlCommand("SELECT strDisplayName FROM tblCountries WHERE (strCountryCode = @SQstrCountryCode)", cn)
                cmdCommand.Parameters.AddWithValue("@SQstrCountryCode", lviItem.SubItems(7).Text)
                Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                    If dataRead.HasRows Then
                        dataRead.Read()
                        lviItem.SubItems(7).Text = dataRead.Item(0)
                    End If
                    dataRead.Close()
                End Using
            Next

            ' With no target row, targets are unchecked. Otherwise columns 1 to 12 fill the twelve
            ' budget boxes and column 0 is skipped. The save deletes the row and inserts it again
            ' only while chkTargets is checked.
            cmdCommand = New SqlClient.SqlCommand("SELECT * FROM tblCustomersT WHERE strCustName = @SQNumber", cn)
            cmdCommand.Parameters.AddWithValue("@SQNumber", strAcct)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                If dataRead.HasRows = False Then
                    frmCust.chkTargets.Checked = False
                Else
                    dataRead.Read()
                    frmCust.blnLoadingForm = True
                    frmCust.nudBudget1.Value = dataRead.Item(1)
                    frmCust.nudBudget2.Value = dataRead.Item(2)
                    frmCust.nudBudget3.Value = dataRead.Item(3)
                    frmCust.nudBudget4.Value = dataRead.Item(4)
                    frmCust.nudBudget5.Value = dataRead.Item(5)
                    frmCust.nudBudget6.Value = dataRead.Item(6)
                    frmCust.nudBudget7.Value = dataRead.Item(7)
                    frmCust.nudBudget8.Value = dataRead.Item(8)
                    frmCust.nudBudget9.Value = dataRead.Item(9)
                    frmCust.nudBudget10.Value = dataRead.Item(10)
                    frmCust.nudBudget11.Value = dataRead.Item(11)
                    frmCust.nudBudget12.Value = dataRead.Item(12)
                    frmCust.chkTargets.Checked = True
                    frmCust.blnLoadingForm = False
                End If
                dataRead.Close()
            End Using

            'Tax exclusions
            cmdCommand = New SqlClient.SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", cn)
            cmdCommand.Parameters.AddWithValue("@SQCustName", strAcct)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    frmCust.lstExempt.Items.Add(CStr(dataRead.Item(0)))
                End While
                dataRead.Close()
            End Using
            'With Withholding Tax
            cmdCommand = New SqlClient.SqlCommand("SELECT strTaxName FROM tblCustomerExWT WHERE strCustName = @SQCustName", cn)
            cmdCommand.Parameters.AddWithValue("@SQCustName", strAcct)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    frmCust.lstWTExempt.Items.Add(CStr(dataRead.Item(0)))
                End While
                dataRead.Close()
            End Using

            'Sales People
            frmCust.cboSalesPerson.Items.Add("-- None --")
            cmdCommand = New SqlClient.SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                While dataRead.Read
                    frmCust.cboSalesPerson.Items.Add(CStr(dataRead.Item(0)))
                End While
                dataRead.Close()
            End Using

            ' Only the first tblCustomerSales row is used. No row selects "-- None --", and the
            ' save inserts a row only when index 0 is not selected.
            frmCust.blnLoadingForm = True
            cmdCommand = New SqlClient.SqlCommand("SELECT strSalesName FROM tblCustomerSales WHERE strCustName = @SQCustID", cn)
            cmdCommand.Parameters.AddWithValue("@SQCustID", strAcct)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                If dataRead.HasRows = True Then
                    dataRead.Read()
                    frmCust.cboSalesPerson.SelectedIndex = frmCust.cboSalesPerson.FindStringExact(dataRead.Item(0))
                Else
                    frmCust.cboSalesPerson.SelectedIndex = 0
                End If
                dataRead.Close()
            End Using
            frmCust.blnLoadingForm = False

            If blnARPriceF Then frmCust.toolTip.SetToolTip(frmCust.gbxSalesPerson, "Default Sales Person is Set to Assign by User")

            'Load Profit Center
            Dim strCentre As String = ""
            ' Builds the profit centre path from its level columns. Tag keeps uidCenterID, which
            ' the save inserts while the text box is not empty.
            cmdCommand = New SqlClient.SqlCommand("SELECT CUST.uidCenterID, CENT.strLvl1, CENT.strLvl2, CENT.strLvl3, CENT.strLvl4, CENT.strLvl5 " &
                                                  "FROM tblCustomerCenter CUST " &
                                                  "INNER JOIN tblCenters CENT ON CUST.uidCenterID = CENT.uidCenterID " &
                                                  "WHERE CUST.strCustName = @SQCustID", cn)
            cmdCommand.Parameters.AddWithValue("@SQCustID", strAcct)
            Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                If dataRead.HasRows = True Then
                    dataRead.Read()
                    frmCust.txtProfitCenter.Tag = dataRead.Item(0)
                    ' Levels 2 to 5 are appended with backslashes, and NULL levels are skipped.
                    ' Levels "North", "Retail", NULL, NULL, NULL give "North\Retail".
                    strCentre = dataRead.Item(1)
                    For intCnt As Integer = 2 To 5
                        If dataRead.IsDBNull(intCnt) = False Then strCentre &= "\" & CStr(dataRead.Item(intCnt))
                    Next
                    frmCust.txtProfitCenter.Text = strCentre
                Else
                    frmCust.txtProfitCenter.Text = ""
                    frmCust.txtProfitCenter.Tag = ""
                End If
                dataRead.Close()
            End Using

            ' Load Monthly Sales Value
            With frmCust
                ' Totals decSubTotal per calendar month from non-history invoices between the
                ' start of last year and the end of the current year. Months without invoices
                ' produce no row, so the chart only shows months that had sales.
                cmdCommand = New SqlClient.SqlCommand("SELECT DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) AS Month, ISNULL(SUM(decSubTotal),0) AS TotalSales FROM tblInvoiceDoc WHERE (strCustName = @SQCust) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0) GROUP BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) ORDER BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate)", cn)
                cmdCommand.Parameters.AddWithValue("@SQCust", strAcct)
                cmdCommand.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                cmdCommand.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)

                Dim ds1Ser As C1.Win.C1Chart.ChartDataSeries
                Dim intCntr As Integer
                Dim dteChartDate As Date

                .C1Chart1.ChartArea.Inverted = False
                .C1Chart1.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar

                With .C1Chart1.ChartGroups(0).ChartData.SeriesList
                    .Clear()
                    ds1Ser = .AddNewSeries()
                End With
                ' The explicit Byte-to-Integer casts only pass the three colour components 173,
                ' 207 and 214 to Color.FromArgb.
                ds1Ser.LineStyle.Color = Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer))
                With .C1Chart1.ChartArea.AxisX
                    .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
                    .Text = ""

                    With frmCust.C1Chart1.ChartArea.AxisY
                        .AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericManual
                        .Text = ""
                    End With

                    ' The query runs twice. The first pass only counts rows so PointData can be
                    ' sized, for example to 18 for 18 months with sales. The second pass fills X
                    ' and Y by position. Both passes must return the same rows.
                    intCntr = 0
                    Using dataRead_Next As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                        While dataRead_Next.Read
                            intCntr += 1
                        End While
                    End Using

                    ds1Ser.PointData.Length = intCntr
                    intCntr = 0
                    Using dataRead_Next As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                        While dataRead_Next.Read
                            ' Each point's X is the first day of its month, and a value label
                            ' formatted as "MMM yy" is added at that date. Y is the month's sales
                            ' total.
                            dteChartDate = New Date(CInt(dataRead_Next.Item(0)), CInt(dataRead_Next.Item(1)), 1)
                            ds1Ser.X(intCntr) = dteChartDate
                            ds1Ser.Y(intCntr) = CDec(dataRead_Next.Item(2))
                            .ValueLabels.Add(dteChartDate, Format(dteChartDate, "MMM yy"))
                            intCntr += 1
                        End While
                        dataRead_Next.Close()
                    End Using
                End With

                ds1Ser.Label = "Sales"
                .C1Chart1.Legend.Visible = False
                .C1Chart1.Legend.Text = ""
                .C1Chart1.Header.Visible = False
                ' The header text is set even though the header is hidden. Only the footer,
                ' showing the home currency name, is displayed.
                .C1Chart1.Header.Text = PL_NameCustomer & " Sales Trends"
                .C1Chart1.Footer.Visible = True
                .C1Chart1.Footer.Text = "Previous & Current Years (" & oCurrencyFormat.ReturnHomeCurrencyName & ")"
            End With

            ' Load Linked Contacts
            With frmCust
                ' The inner join on tblJobTitles drops contacts whose job title has no matching
                ' row. The contact id is the item text and the other six columns follow as
                ' subitems.
                cmdCommand = New SqlClient.SqlCommand("SELECT c.lngID, c.strName, j.strJobTitle, c.strEmail, c.strTel, c.strFax, c.strCell FROM tblCustomerContacts as c INNER JOIN tblJobTitles as j ON c.intJobTitle = j.lngID WHERE c.strCustName = @SQstrCustName", cn)
                cmdCommand.Parameters.AddWithValue("@SQstrCustName", strAcct)

                Using dataRead_Next As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                    While dataRead_Next.Read
                        Dim lstItemMod As New ListViewItem(dataRead_Next.Item(0).ToString)
                        lstItemMod.SubItems.Add(dataRead_Next.Item(1))
                        lstItemMod.SubItems.Add(dataRead_Next.Item(2))
                        lstItemMod.SubItems.Add(dataRead_Next.Item(3))
                        lstItemMod.SubItems.Add(dataRead_Next.Item(4))
                        lstItemMod.SubItems.Add(dataRead_Next.Item(5))
                        lstItemMod.SubItems.Add(dataRead_Next.Item(6))
                        .lvwContacts.Items.Add(lstItemMod)
                    End While
                    dataRead_Next.Close()
                End Using
            End With

            ' Load Linked Items
            With frmCust
                ' Linked items go into the flex grid from row 1 down. Column 1 holds lngID, which
                ' the save uses to choose between an UPDATE of that id and an INSERT when it is 0.
                cmdCommand = New SqlClient.SqlCommand("SELECT lngID, tblInvCustomer.strPartNumber, tblInv.strDesc, strItemCode, strItemDesc " &
                                                      " FROM tblInvCustomer INNER JOIN tblInv ON tblInvCustomer.strPartNumber = tblInv.strPartNumber" &
                                                      " WHERE strCustName = @SQCustName" &
                                                      " ORDER BY tblInvCustomer.strPartNumber", cn)
                cmdCommand.Parameters.AddWithValue("@SQCustName", strAcct)

                Using dataRead_Next As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                    While dataRead_Next.Read
                        With .flxItemCustomers
                            Dim DataRow As Row = .Rows.Add
                            DataRow(1) = CStr(dataRead_Next.Item(0))
                            DataRow(2) = CStr(dataRead_Next.Item(1))
                            DataRow(3) = CStr(dataRead_Next.Item(2))
                            DataRow(4) = CStr(dataRead_Next.Item(3))
                            DataRow(5) = CStr(dataRead_Next.Item(4))
                        End With
                    End While
                    dataRead_Next.Close()
                End Using
            End With

            'Set Customer Enquiry Day and Time Information
            LoadCustomerEnquiryDayAndTimeInformation(strAcct, frmCust)

            'Load Default Accounts if account is blank
            If String.IsNullOrWhiteSpace(frmCust.txtAcctARc.Text) Or String.IsNullOrWhiteSpace(frmCust.txtAcctDepositc.Text) Then
                ' If either account is blank, the defaults are loaded first. The old-account
                ' values are taken only after that, so a filled-in default does not look like a
                ' change.
                LoadDefaultAccounts(frmCust)
            End If
            intOldARAcc = frmCust.txtAcctARc.Text
            intOldDeposit = frmCust.txtAcctDepositc.Text

        Catch ex As Exception
            ' A load failure shows the error and leaves without showing the dialog. The Finally
            ' closes cn either way.
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Cleared before the dialog opens so that user edits are handled as edits.
        frmCust.blnIsDataLoading = False

        ' Called before the dialog opens and again after it closes. The coordinates are read from
        ' TextBox1 and TextBox2 only after the second call.
        frmCust.GetCustomerGeocoordinates()

        ' With history off, the history tab is removed, and the save skips the history invoice
        ' block.
        If PL_HistoryOn = False Then frmCust.TabControl1.TabPages.Remove(frmCust.tpgHistory)

200:    'LOAD ERROR 200
        ' A failed save jumps back to label 200 above this line, so the same dialog, still holding
        ' the user's edits, is shown again.
        Dim dlgResult As DialogResult = frmCust.ShowDialog(Me)

        ' Cancel saves nothing. It only refreshes the open forms, and also this list when
        ' PL_VPNModeOn is set.
        If dlgResult = Windows.Forms.DialogResult.Cancel Then

            frmCust.blnIsDataLoading = False
            MainForm.RefreshAllForms()

            If mSysVariables.PL_VPNModeOn Then RefreshForm(False)

            Exit Sub

        End If

        frmCust.GetCustomerGeocoordinates()

        frmCust.blnIsDataLoading = False


        ' The customer's own coordinates are built here. A blank box counts as 0, and a 0 in
        ' either coordinate makes the save write a NULL geoCoord.
        Dim oCustomerLatitudeLongitude As New CommonEntity.LatitudeLongitudeEntity()


        'Set Customer Geocoordinate
        Dim strLatitude As String = frmCust.TextBox1.Text
        Dim strLongitude As String = frmCust.TextBox2.Text

        If String.IsNullOrWhiteSpace(strLatitude) Then
            oCustomerLatitudeLongitude.Latitude = 0
        Else
            oCustomerLatitudeLongitude.Latitude = CDec(frmCust.TextBox1.Text)
        End If

        If String.IsNullOrWhiteSpace(strLongitude) Then
            oCustomerLatitudeLongitude.Longitude = 0
        Else
            oCustomerLatitudeLongitude.Longitude = CDec(frmCust.TextBox2.Text)
        End If

        ' Reopened because both load blocks closed cn in their Finally.
        If cn.State <> ConnectionState.Open Then cn.Open()

        'ticket 2715
        'While changing AR account in customer screen
        Dim dbvalue As Decimal = 0
        ' blnMultipleAR and blnMultipleDeposit decide whether the new account from the dialog is
        ' stored. The fully-reversed flags record whether the old account equals the company's
        ' linked account.
        Dim blnMultipleAR As Boolean = False
        Dim bitFullyReversedAR As Boolean = False
        Dim dbvaluded As Decimal = 0
        Dim blnMultipleDeposit As Boolean = False
        Dim bitFullyReversedDeposit As Boolean = False

        Dim delAR As String = String.Empty
        Dim deldeposot As String = String.Empty

        ' When the company does not allow per-customer AR control, the checks below are skipped.
        ' The save then writes the company's linked AR and deposit accounts instead.
        Dim ExtractQuery As New SqlClient.SqlCommand("SELECT bitAllowControlAccAR FROM tblCoOpts", cn)
        Dim ControlAccAR As Boolean = ExtractQuery.ExecuteScalar


        If ControlAccAR = True Then
            Try
                ' The account text is parsed with GetAccountNumber before it is compared. An error
                ' anywhere in this block is swallowed by the empty Catch, and blnMultipleAR stays
                ' False.
                If mSysFunctions.GetAccountNumber(frmCust.txtAcctARc.Text) <> intOldARAcc Then
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        ' The AR balance sums unreversed detail amounts for every transaction type
                        ' except 2. The deposit query below sums type 2 only, so between them the
                        ' two queries cover all of the customer's unreversed detail amounts.
                        Dim cmdBalDue As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblCustTransDT.decAmount), 0) AS decBalDue " &
                                                                      "FROM tblCustTransDT " &
                                                                      "INNER JOIN tblCustTrans ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID " &
                                                                      "INNER JOIN tblCustomers ON tblCustTrans.strCustName = tblCustomers.strCustName " &
                                                                      "WHERE(tblCustTransDT.bitReversed = 0) AND (tblCustTrans.intTransType <> 2) AND (tblCustomers.strCustName = @SqlCustName)", cn)
                        cmdBalDue.Parameters.AddWithValue("@SqlCustName", strAcct)

                        dbvalue = cmdBalDue.ExecuteScalar


                        ' Takes the latest journal date on the customer's stored AR account, which
                        ' is still the old one because the update has not run yet. No row, a NULL
                        ' date or any error falls back to the session date.
                        Dim cmdCommand66 As New SqlClient.SqlCommand("SELECT MAX(tblJournal.dteJournalDate) FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumberAR FROM tblCustomers WHERE strCustName = @SQstrCustName)", cn)
                        cmdCommand66.Parameters.AddWithValue("@SQstrCustName", strAcct)

                        Try
                            Using dataRead_Next As SqlClient.SqlDataReader = cmdCommand66.ExecuteReader
                                If dataRead_Next.HasRows Then
                                    dataRead_Next.Read()
                                    If dataRead_Next.IsDBNull(0) = False Then
                                        dteJournalBal = dataRead_Next.Item(0)
                                    Else
                                        dteJournalBal = mSysVariables.dteSessionDate
                                    End If
                                Else
                                    dteJournalBal = mSysVariables.dteSessionDate
                                End If
                                dataRead_Next.Close()
                            End Using

                        Catch
                            dteJournalBal = mSysVariables.dteSessionDate
                        End Try
                    Catch ex As Exception
                        ' A failure while reading the balance shows the error and leaves without
                        ' saving anything.
                        blnMultipleAR = False
                        ErrorDialog.Show(ex, Me)
                        Exit Sub
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try

                    ' A nonzero balance needs confirmation. No zeroes the balance and keeps the
                    ' old account, while Yes allows the new account and the journal. A zero
                    ' balance allows the new account without a journal.
                    If dbvalue <> 0 Then

                        If MessageBox.Show("The AR account for this Customer has been changed. To balance the general ledger a journal entry will be processed:" & vbNewLine & vbNewLine & "Debit:  " & frmCust.txtAcctARc.Text & vbNewLine & "Credit:  " & intOldARAcc & vbNewLine & "Amount:  " & oCurrencyFormat.FormatNumberToCurrency(dbvalue, PL_HomeCurrencyCode) & vbNewLine & "Date:  " & Format(dteJournalBal, "SHORT DATE") & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                            dbvalue = 0
                            blnMultipleAR = False
                        Else
                            blnMultipleAR = True
                        End If
                    Else
                        blnMultipleAR = True
                    End If
                Else
                    ' The account is unchanged, so the linked-account check further down decides
                    ' what gets stored.
                    blnMultipleAR = False
                End If
            Catch ex As Exception
            End Try

            Try
                ' Handled the same way as the AR account, but the balance comes from type 2
                ' transactions and the date from the deposit account's journals.
                If mSysFunctions.GetAccountNumber(frmCust.txtAcctDepositc.Text) <> intOldDeposit Then
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        Dim cmdBalDue As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblCustTransDT.decAmount), 0) AS decBalDue " &
                                                                      "FROM tblCustTransDT " &
                                                                      "INNER JOIN tblCustTrans ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID " &
                                                                      "INNER JOIN tblCustomers ON tblCustTrans.strCustName = tblCustomers.strCustName " &
                                                                      "WHERE(tblCustTransDT.bitReversed = 0) AND (tblCustTrans.intTransType = 2) AND (tblCustomers.strCustName = @SqlCustName)", cn)
                        cmdBalDue.Parameters.AddWithValue("@SqlCustName", strAcct)

                        dbvaluded = cmdBalDue.ExecuteScalar


                        Dim cmdCommand67 As New SqlClient.SqlCommand("SELECT MAX(tblJournal.dteJournalDate) FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN( SELECT intGLNumberDeposit FROM tblCustomers WHERE strCustName = @SqlCustName)", cn)
                        cmdCommand67.Parameters.AddWithValue("@SqlCustName", strAcct)

                        Try
                            Using dataRead_Next As SqlClient.SqlDataReader = cmdCommand67.ExecuteReader
                                If dataRead_Next.HasRows Then
                                    dataRead_Next.Read()
                                    If dataRead_Next.IsDBNull(0) = False Then
                                        dteDepositJournal = dataRead_Next.Item(0)
                                    Else
                                        dteDepositJournal = mSysVariables.dteSessionDate
                                    End If
                                Else
                                    dteDepositJournal = mSysVariables.dteSessionDate
                                End If
                                dataRead_Next.Close()
                            End Using

                        Catch
                            dteDepositJournal = mSysVariables.dteSessionDate
                        End Try
                    Catch ex As Exception
                        blnMultipleDeposit = False
                        ErrorDialog.Show(ex, Me)
                        Exit Sub
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try

                    ' The same confirmation as for AR. No zeroes dbvaluded, so no deposit journal
                    ' is posted.
                    If dbvaluded <> 0 Then

                        If MessageBox.Show("The Deposit account for this Customer has been changed. To balance the general ledger a journal entry will be processed:" & vbNewLine & vbNewLine & "Debit:  " & frmCust.txtAcctDepositc.Text & vbNewLine & "Credit:  " & intOldDeposit & vbNewLine & "Amount:  " & oCurrencyFormat.FormatNumberToCurrency(dbvaluded, PL_HomeCurrencyCode) & vbNewLine & "Date:  " & Format(dteDepositJournal, "SHORT DATE") & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                            dbvaluded = 0
                            blnMultipleDeposit = False
                        Else
                            blnMultipleDeposit = True
                        End If
                    Else
                        blnMultipleDeposit = True
                    End If
                Else
                    blnMultipleDeposit = False
                End If
            Catch ex As Exception
            End Try
        End If

        If cn.State <> ConnectionState.Open Then cn.Open()


        ' Reads the company's linked AR account and compares it with the old one. The save then
        ' writes the new account if blnMultipleAR is set, otherwise the linked account when it
        ' equals the old one, otherwise the old one. With old 8400 and linked 8400, 8400 is
        ' written.
        If blnMultipleAR = False Then
            Dim ExtractQuery22 As New SqlClient.SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkAR = 1", cn)
            delAR = ExtractQuery22.ExecuteScalar

            If intOldARAcc = delAR Then
                bitFullyReversedAR = True
            Else
                bitFullyReversedAR = False
            End If
        End If

        ' The same check as for AR, run against the account flagged bitLinkDeposit.
        If blnMultipleDeposit = False Then
            Dim ExtractQuery33 As New SqlClient.SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkDeposit = 1", cn)
            deldeposot = ExtractQuery33.ExecuteScalar

            If intOldDeposit = deldeposot Then
                bitFullyReversedDeposit = True
            Else
                bitFullyReversedDeposit = False
            End If
        End If

        Dim myTran As SqlClient.SqlTransaction = Nothing

        Try
            ' Blocks a webstore email already used by another customer. The exception is thrown
            ' before the transaction starts, so the Catch finds myTran still Nothing and the
            ' dialog is shown again.
            If frmCust.chkSynctowebstore.Checked Then
                Dim command As New SqlClient.SqlCommand("SELECT COUNT(strWebstoreEmail) FROM tblCustomers WHERE strWebstoreEmail = @SQWebstoreEmail AND strCustName != @SQCustID", cn)
                command.Parameters.AddWithValue("@SQWebstoreEmail", frmCust.txtWebstoreEmail.Text)
                command.Parameters.AddWithValue("@SQCustID", strAcct)

                If Convert.ToInt32(command.ExecuteScalar()) > 0 Then
                    Throw New Exception("Please use a different Webstore Email(" & frmCust.txtWebstoreEmail.Text & "), as it is used by another customer.")
                End If
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every command from here to Commit is built with myTran, so one failure rolls back
            ' the customer row, the child tables, the history rows and the journals together.
            myTran = cn.BeginTransaction()

            Dim cmdCommand As SqlClient.SqlCommand
            Dim strCountryCode As String = ""
            ' The chosen display name is converted back to a country code. No match leaves the
            ' code empty, and the UPDATE then writes NULL for it.
            If frmCust.cboCountry.Text.Length > 0 Then
                cmdCommand = New SqlClient.SqlCommand("SELECT strCountryCode FROM tblCountries WHERE strDisplayName = @SQstrDisplayName", cn, myTran)
                cmdCommand.Parameters.AddWithValue("@SQstrDisplayName", frmCust.cboCountry.Text)
                Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                    If dataRead.HasRows Then
                        dataRead.Read()
                        strCountryCode = dataRead.Item(0)
                    End If
                    dataRead.Close()
                End Using
            End If
            ' The WHERE clause uses the old key @SQOldName while SET writes strCustName from the
            ' number box, so this one statement also renames the customer. Every later statement
            ' in the transaction keys on the new number, except the file delete.
            cmdCommand = New SqlClient.SqlCommand("UPDATE tblCustomers " &
                                                  "SET strCustName = @SQstrCustName," &
                                                  "strStreet1 = @SQstrStreet1," &
                                                  "strStreet2 = @SQstrStreet2," &
                                                  "strCity = @SQstrCity," &
                                                  "strProvince = @SQstrProvince," &
                                                  "strPostal = @SQstrPostal," &
                                                  "strPhone = @SQstrPhone," &
                                                  "strCellPhone = @SQstrCellPhone," &
                                                  "strFax = @SQstrFax," &
                                                  "strEmail = @SQstrEmail," &
                                                  "strVAT = @SQstrVAT," &
                                                  "strCK = @SQstrCK," &
                                                  "intDelMethod = @SQintDelMethod," &
                                                  "bitCreditCtrl = @SQbitCreditCtrl," &
                                                  "decCreditLimit = @SQdecCreditLimit," &
                                                  "bitCreditHold = @SQbitCreditHold," &
                                                  "bitInactive = @SQbitInactive," &
                                                  "dteUpdated = GetDate(), " &
                                                  "strContact = @SQstrContact," &
                                                  "strField1 = @SQstrField1," &
                                                  "strField2 = @SQstrField2," &
                                                  "strField3 = @SQstrField3," &
                                                  "strField4 = @SQstrField4," &
                                                  "strField5 = @SQstrField5," &
                                                  "strField6 = @SQstrField6," &
                                                  "strTaxCode = @SQstrTaxCode," &
                                                  "dteSince = @SQSince," &
                                                  "strNotes = @SQNotes," &
                                                  "strPricelist = @SQPricelist, " &
                                                  "decIntRate = @SQdecIntRate," &
                                                  "strCustDesc = @SQstrCustDesc," &
                                                  "strCountry = @SQstrCountry," &
                                                  "strTerm = @SQstrTerm," &
                                                  "intDept = @SQintDept," &
                                                  "strCurrency = @SQstrCurrency," &
                                                  "strField7 = @SQstrField7," &
                                                  "strField8 = @SQstrField8," &
                                                  "strField9 = @SQstrField9," &
                                                  "strField10 = @SQstrField10," &
                                                  "strField11 = @SQstrField11," &
                                                  "strField12 = @SQstrField12," &
                                                  "strEmailInv = @SQstrEmailInv, " &
                                                  "strEmailStat = @SQstrEmailStat, " &
                                                  "strCustCategory = @SQstrCustCategory, " &
                                                  "strCountryCode = @SQstrCountryCode, " &
                                                  "strTenderType = @SQstrTenderType, " &
                                                  "decTradeDiscPerc = @SQdecTradeDiscPerc, " &
                                                  "decCreditLimitOverride = @SQdecCreditLimitOverride, " &
                                                  "dteCreditLimitExpiryDate = @SQdteCreditLimitExpiryDate, " &
                                                  "intPartialBackorders = @SQintPartialBackorders, " &
                                                  "bitWithholdTax = @SQbitWithholdTax, " &
                                                  "strWithholdTaxCode = @SQstrWithholdTaxCode, " &
                                                  "strINVFormDocName = @SQstrINVFormDocName, " &
                                                  "strORDFormDocName = @SQstrORDFormDocName, " &
                                                  "bitMatrixType = @SQbitMatrixType, " &
                                                  "strMatrixType = @SQstrMatrixType, " &
                                                  "strValueBased = @SQstrValueBased, " &
                                                  "bitInvWorkflowNew = @SQbitInvWorkflowNew, " &
                                                  "bitInvWorkflowDA = @SQbitInvWorkflowDA, " &
                                                  "bitInvWorkflowSO = @SQbitInvWorkflowSO, " &
                                                  "strWebsite = @SQstrWebsite, " &
                                                  "strRSTTerminalSync = @SQstrRSTTerminalSync, " &
                                                  "strContact2 = @SQstrContact2, " &
                                                  "strSuburb = @SQstrSuburb, " &
                                                  "strEmailOso = @SQstrEmailOso, " &
                                                  "intNAPrintMethod = @SQintNAPrintMethod, " &
                                                  "strDelMethodCode = @SQstrDelMethodCode, " &
                                                  "strField13 = @SQstrField13, " &
                                                  "strField14 = @SQstrField14, " &
                                                  "strField15 = @SQstrField15, " &
                                                  "strField16 = @SQstrField16, " &
                                                  "strFacebook = @SQstrFacebook, " &
                                                  "strLinkedIn = @SQstrLinkedIn, " &
                                                  "strField17 = @SQstrField17, " &
                                                  "strField18 = @SQstrField18, " &
                                                  "streComPassword = @SQstreComPassword, " &
                                                  "geoCoord = @SQgeoCord, " &
                                                  "intGLNumberAR = @SQintGLNumberAR, " &
                                                  "intGLNumberDeposit = @SQintGLNumberDeposit," &
                                                  "imgPicture = @SQimgPicture, " &
                                                  "strDocPassword = @SQDocPassword, " &
                                                  "blnIsSynctwebstore = @SQIsSynctowebstore, " &
                                                  "strWebstoreEmail = @SQWebstoreEmail, " &
                                                  "strKenyaCustPin = @SQstrKenyaCustPin " &
                                                  " WHERE strCustName = @SQOldName", cn, myTran)
            With frmCust
                cmdCommand.Parameters.AddWithValue("@SQstrCustName", .txtCustNumber.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrStreet1", .txtStreet1.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrStreet2", .txtStreet2.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrCity", .txtCity.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrProvince", .cboProvince.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrPostal", .TextBox6.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrPhone", .txtPhone.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrCellPhone", .txtCell.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrFax", .txtFax.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrEmail", .txtEmail.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrVAT", .TextBox10.Text)
                cmdCommand.Parameters.AddWithValue("SQstrCK", .TextBox11.Text)
                cmdCommand.Parameters.AddWithValue("@SQintDelMethod", .cboDelMethod.SelectedIndex)
                cmdCommand.Parameters.AddWithValue("@SQbitCreditCtrl", .chkUseCredControl.Checked)
                cmdCommand.Parameters.AddWithValue("@SQdecCreditLimit", .nudCreditLimit.Value)
                cmdCommand.Parameters.AddWithValue("@SQbitCreditHold", .chkCreditHold.Checked)
                cmdCommand.Parameters.AddWithValue("@SQbitInactive", .chkInactive.Checked)
                cmdCommand.Parameters.AddWithValue("@SQstrContact", .txtContact.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrField1", .txtField1.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrField2", .txtField2.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrField3", .txtField3.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrField4", .txtField4.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrField5", .txtField5.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrField6", .txtField6.Text)
                ' The saved tax code is the hidden combo's entry at the visible combo's index.
                ' With no selection, -1, NULL is written.
                If .cboTaxCode.SelectedIndex < 0 Then
                    cmdCommand.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value)
                Else
                    Dim VATCode As String = .cboTaxCodeHidden.Items(.cboTaxCode.SelectedIndex)
                    cmdCommand.Parameters.AddWithValue("@SQstrTaxCode", VATCode)
                End If
                cmdCommand.Parameters.AddWithValue("@SQSince", .dtpSince.Value)
                cmdCommand.Parameters.AddWithValue("@SQNotes", .txtNotes.Text)
                cmdCommand.Parameters.AddWithValue("@SQPricelist", .cboPricelist.Text)
                cmdCommand.Parameters.AddWithValue("@SQdecIntRate", .nudAPR.Value)
                cmdCommand.Parameters.AddWithValue("@SQstrCustDesc", .txtCustomerName.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrCountry", .cboCountry.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrTerm", .cboTerms.Text)
                ' NULL is written when "- None -" is selected or departments are off. Otherwise
                ' the number before the first space is saved, so "1001 Workshop" gives 1001.
                If frmCust.cboDepartment.SelectedIndex = 0 Or PL_DepartmentsEnabled = False Then
                    cmdCommand.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQintDept", CInt(Split(frmCust.cboDepartment.Text, " ")(0)))
                End If
                ' Without multicurrency the home code is written. A customer with transactions
                ' keeps its loaded code. Otherwise the code from the hidden code combo is written.
                If PL_MulticurrencyEnabled = False Then
                    cmdCommand.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
                ElseIf blnCurrencyReviewed Then
                    cmdCommand.Parameters.AddWithValue("@SQstrCurrency", strCurrencyInit)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQstrCurrency", .cboCurrencyCodes.Text)
                End If
                cmdCommand.Parameters.AddWithValue("@SQstrField7", .txtField7.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrField8", .txtField8.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrField9", .txtField9.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrField10", .txtField10.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrField11", .txtField11.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrField12", .txtField12.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrEmailInv", .txtEmailInvoice.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrEmailStat", .txtEmailStatements.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrCustCategory", .cboCategory.Text)

                If strCountryCode <> "" Then
                    cmdCommand.Parameters.AddWithValue("@SQstrCountryCode", strCountryCode)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQstrCountryCode", DBNull.Value)
                End If
                cmdCommand.Parameters.AddWithValue("@SQstrTenderType", .cboTenderTypes.Text)
                cmdCommand.Parameters.AddWithValue("@SQdecCreditLimitOverride", .nudCreditLimitOverride.Value)
                ' The expiry date is sent as text with its time fixed at 23:58:58 on the chosen
                ' day.
                cmdCommand.Parameters.AddWithValue("@SQdteCreditLimitExpiryDate", .dtpLimitOverrideExpiryDate.Value.ToString("yyyy-MM-dd 23:58:58"))
                If .optBackordersAllow.Checked Then
                    cmdCommand.Parameters.AddWithValue("@SQintPartialBackorders", mEnums.PL_ARPartialBackorders.Acceptable)
                ElseIf .optBackordersWarning.Checked Then
                    cmdCommand.Parameters.AddWithValue("@SQintPartialBackorders", mEnums.PL_ARPartialBackorders.AcceptWarning)
                ElseIf .optBackordersCancel.Checked Then
                    cmdCommand.Parameters.AddWithValue("@SQintPartialBackorders", mEnums.PL_ARPartialBackorders.NotAcceptable)
                End If
                cmdCommand.Parameters.AddWithValue("@SQbitWithholdTax", .chkWithHoldTax.Checked)
                If .cboWTTaxCode.SelectedIndex < 0 Then
                    cmdCommand.Parameters.AddWithValue("@SQstrWithholdTaxCode", DBNull.Value)
                Else
                    Dim WTVATCode As String = .cboWTTaxCodeHidden.Items(.cboWTTaxCode.SelectedIndex)
                    cmdCommand.Parameters.AddWithValue("@SQstrWithholdTaxCode", WTVATCode)
                End If
                ' Index 0 is "- None -" in both document combos and is stored as NULL. Any other
                ' index stores the form set name.
                If frmCust.cboInvDocForm.SelectedIndex = 0 Then
                    cmdCommand.Parameters.AddWithValue("@SQstrINVFormDocName", DBNull.Value)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQstrINVFormDocName", frmCust.cboInvDocForm.Text)
                End If
                If frmCust.cboOrdDocForm.SelectedIndex = 0 Then
                    cmdCommand.Parameters.AddWithValue("@SQstrORDFormDocName", DBNull.Value)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQstrORDFormDocName", frmCust.cboOrdDocForm.Text)
                End If
                cmdCommand.Parameters.AddWithValue("@SQbitMatrixType", frmCust.optMatrixType.Checked)

                'Do this if using Matrix Type
                If frmCust.optMatrixType.Checked Then
                    cmdCommand.Parameters.AddWithValue("@SQdecTradeDiscPerc", 0D)

                    'Use Default Matrix
                    cmdCommand.Parameters.AddWithValue("@SQstrMatrixType", frmCust.cboMatrixType.Text)
                Else  'Fixed Trade Discount
                    cmdCommand.Parameters.AddWithValue("@SQdecTradeDiscPerc", frmCust.nudTradeDiscPerc.Value)

                    cmdCommand.Parameters.AddWithValue("@SQstrMatrixType", "DEFAULT")
                End If

                If frmCust.cboContractPricing.SelectedIndex = 0 Then
                    cmdCommand.Parameters.AddWithValue("@SQstrValueBased", DBNull.Value)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQstrValueBased", frmCust.cboContractPricing.Text)
                End If
                cmdCommand.Parameters.AddWithValue("@SQbitInvWorkflowNew", .chkInvWorkflowNew.Checked)
                cmdCommand.Parameters.AddWithValue("@SQbitInvWorkflowDA", .chkInvWorkflowDA.Checked)
                cmdCommand.Parameters.AddWithValue("@SQbitInvWorkflowSO", .chkInvWorkflowSO.Checked)
                cmdCommand.Parameters.AddWithValue("@SQstrWebsite", .txtWebsite.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrRSTTerminalSync", .txtRSTSync.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrContact2", .txtContact2.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrSuburb", .txtSuburb.Text)
                ' The old key for the WHERE clause. It must stay the value from before the dialog
                ' opened, or the UPDATE will match no row.
                cmdCommand.Parameters.AddWithValue("@SQOldName", strAcct)
                cmdCommand.Parameters.AddWithValue("@SQstrEmailOso", .txtEmailOso.Text)
                cmdCommand.Parameters.AddWithValue("@SQintNAPrintMethod", .cboNAPrintMethod.SelectedIndex)
                ' Index 0, "-- None --", and -1 both store NULL.
                If .cboDeliveryMethod.SelectedIndex > 0 Then
                    cmdCommand.Parameters.AddWithValue("@SQstrDelMethodCode", .cboDeliveryMethod.Text)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQstrDelMethodCode", DBNull.Value)
                End If
                cmdCommand.Parameters.AddWithValue("@SQstrField13", .chkField13.Checked)
                cmdCommand.Parameters.AddWithValue("@SQstrField14", .chkField14.Checked)
                cmdCommand.Parameters.AddWithValue("@SQstrField15", .chkField15.Checked)
                cmdCommand.Parameters.AddWithValue("@SQstrField16", .chkField16.Checked)
                cmdCommand.Parameters.AddWithValue("@SQstrFacebook", .txtFacebook.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrLinkedIn", .txtLinkedIn.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrField17", .chkField17.Checked)
                cmdCommand.Parameters.AddWithValue("@SQstrField18", .chkField18.Checked)
                ' An empty password clears the stored value. Otherwise the text is encrypted with
                ' the same key used to decrypt it during loading.
                If Len(.txtCustomerPassword.Text) = 0 Then
                    cmdCommand.Parameters.AddWithValue("@SQstreComPassword", DBNull.Value)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQstreComPassword", EncryptionHelper.EncryptString(.txtCustomerPassword.Text, SystemVariables.PL_EncryptKeyOwnership))
                End If

                ' Both coordinates must be nonzero for a point to be stored. Latitude 0 with
                ' longitude 18.4 writes NULL. The point is built by CreateGeomatry, turned into
                ' text and parsed as a SqlGeography, then sent as a geography UDT parameter.
                If oCustomerLatitudeLongitude.Latitude <> 0 AndAlso oCustomerLatitudeLongitude.Longitude <> 0 Then

                    Dim parGeoCoord As New SqlClient.SqlParameter()
                    parGeoCoord.ParameterName = "@SQgeoCord"
                    parGeoCoord.Value = Microsoft.SqlServer.Types.SqlGeography.Parse(CreateGeomatry(oCustomerLatitudeLongitude.Latitude, oCustomerLatitudeLongitude.Longitude).AsText())
                    parGeoCoord.SqlDbType = SqlDbType.Udt
                    parGeoCoord.UdtTypeName = "geography"
                    cmdCommand.Parameters.Add(parGeoCoord)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQgeoCord", DBNull.Value)
                End If

                ' Without per-customer AR control, the company's linked accounts are written. With
                ' control on, the choice is the one traced where delAR and deldeposot are read.
                If ControlAccAR = False Then
                    cmdCommand.Parameters.AddWithValue("@SQintGLNumberAR", delAR)
                    cmdCommand.Parameters.AddWithValue("@SQintGLNumberDeposit", deldeposot)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQintGLNumberAR", IIf(blnMultipleAR, .txtAcctARc.Text, IIf(bitFullyReversedAR, delAR, intOldARAcc)))
                    cmdCommand.Parameters.AddWithValue("@SQintGLNumberDeposit", IIf(blnMultipleDeposit, .txtAcctDepositc.Text, IIf(bitFullyReversedDeposit, deldeposot, intOldDeposit)))
                End If
                ' A checked image is re-encoded as JPEG into a byte array. An unchecked box writes
                ' NULL, which removes any stored picture.
                If .chkCustomImage.Checked Then
                    Dim imageStream As New System.IO.MemoryStream()
                    .CustomerImage.Save(imageStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                    cmdCommand.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = imageStream.ToArray()
                Else
                    cmdCommand.Parameters.Add("@SQimgPicture", SqlDbType.Image).Value = DBNull.Value
                End If

                ' A blank document password stores NULL. Anything else is encrypted with the
                ' ownership key.
                If String.IsNullOrWhiteSpace(frmCust.txtDocPassword.Text) Then
                    cmdCommand.Parameters.AddWithValue("@SQDocPassword", DBNull.Value)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQDocPassword", EncryptionHelper.EncryptString(frmCust.txtDocPassword.Text, SystemVariables.PL_EncryptKeyOwnership))
                End If

                ' The sync bit is stored as shown, and the webstore email is written only while
                ' sync is on.
                cmdCommand.Parameters.AddWithValue("@SQIsSynctowebstore", frmCust.chkSynctowebstore.Checked)
                If frmCust.chkSynctowebstore.Checked = False Then
                    cmdCommand.Parameters.AddWithValue("@SQWebstoreEmail", DBNull.Value)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQWebstoreEmail", frmCust.txtWebstoreEmail.Text)
                End If

                cmdCommand.Parameters.AddWithValue("@SQstrKenyaCustPin", frmCust.txtCustPin.Text)
                cmdCommand.ExecuteNonQuery()
            End With

            'Replace Bank Mapping Records as necessary
            Dim cmdCommand2 As New SqlClient.SqlCommand("UPDATE tblBankManagerMappings SET strCustName = @SQCustNameNew WHERE strCustName = @SQCustName", cn, myTran)
            cmdCommand2.Parameters.AddWithValue("@SQCustName", strAcct)
            cmdCommand2.Parameters.AddWithValue("@SQCustNameNew", frmCust.txtCustNumber.Text)
            cmdCommand2.ExecuteNonQuery()

            'Update all existing child records if changed
            Dim cmdCommandUpdateChildrenAll As New SqlClient.SqlCommand("UPDATE tblCustomers SET strParentCust = N'' WHERE strParentCust = @SQstrParentCust", cn, myTran)
            cmdCommandUpdateChildrenAll.Parameters.AddWithValue("@SQstrParentCust", strAcct)
            cmdCommandUpdateChildrenAll.ExecuteNonQuery()
            Dim ConcatCustomers = String.Join(",", frmCust.strChildren.ToArray())
            Dim cmdCommandUpdateChildren As New SqlClient.SqlCommand("UPDATE tblCustomers SET strParentCust = @SQstrParentCust WHERE strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQstrCustName,','))", cn, myTran)
            cmdCommandUpdateChildren.Parameters.AddWithValue("@SQstrParentCust", frmCust.txtCustNumber.Text)
            cmdCommandUpdateChildren.Parameters.AddWithValue("@SQstrCustName", ConcatCustomers)
            cmdCommandUpdateChildren.ExecuteNonQuery()

            ' Update Exclusions Table
            Dim cmdCommand10 As New SqlClient.SqlCommand("INSERT INTO tblCustomerEx VALUES (@SQstrCustName,@SQstrTaxName)", cn, myTran)
            ' Exemptions are deleted by the new number and each list entry is then inserted again.
            ' The insert's parameters are cleared on every pass, so each row gets only its own two
            ' values.
            Dim cmdCommand11 As New SqlClient.SqlCommand("DELETE FROM tblCustomerEx WHERE strCustName = @SQstrCustName", cn, myTran)
            cmdCommand11.Parameters.AddWithValue("@SQstrCustName", frmCust.txtCustNumber.Text)
            cmdCommand11.ExecuteNonQuery()
            For intCnt As Integer = 0 To frmCust.lstExempt.Items.Count - 1
                cmdCommand10.Parameters.Clear()
                cmdCommand10.Parameters.AddWithValue("@SQstrCustName", frmCust.txtCustNumber.Text)
                cmdCommand10.Parameters.AddWithValue("@SQstrTaxName", CStr(frmCust.lstExempt.Items(intCnt)))
                cmdCommand10.ExecuteNonQuery()
            Next

            ' Update With Holding Tax Exclusions Table
            Dim cmdCommand10b As New SqlClient.SqlCommand("INSERT INTO tblCustomerExWT VALUES (@SQstrCustName,@SQstrTaxName)", cn, myTran)
            ' The same delete-and-reinsert pattern for the withholding-tax exemption list.
            Dim cmdCommand11b As New SqlClient.SqlCommand("DELETE FROM tblCustomerExWT WHERE strCustName = @SQstrCustName", cn, myTran)
            cmdCommand11b.Parameters.AddWithValue("@SQstrCustName", frmCust.txtCustNumber.Text)
            cmdCommand11b.ExecuteNonQuery()
            For intCnt As Integer = 0 To frmCust.lstWTExempt.Items.Count - 1
                cmdCommand10b.Parameters.Clear()
                cmdCommand10b.Parameters.AddWithValue("@SQstrCustName", frmCust.txtCustNumber.Text)
                cmdCommand10b.Parameters.AddWithValue("@SQstrTaxName", CStr(frmCust.lstWTExempt.Items(intCnt)))
                cmdCommand10b.ExecuteNonQuery()
            Next

            ' The salesperson row is always deleted and inserted again only when a real
            ' salesperson, index above 0, is chosen.
            Dim cmdCommand12 As New SqlClient.SqlCommand("DELETE FROM tblCustomerSales WHERE strCustName = @SQCustID", cn, myTran)
            cmdCommand12.Parameters.AddWithValue("@SQCustID", frmCust.txtCustNumber.Text)
            cmdCommand12.ExecuteNonQuery()
            If frmCust.cboSalesPerson.SelectedIndex > 0 Then
                cmdCommand = New SqlClient.SqlCommand("INSERT INTO tblCustomerSales (strCustName, strSalesName) VALUES (@SQstrCustName,@SQstrSalesName)", cn, myTran)
                cmdCommand.Parameters.AddWithValue("@SQstrCustName", frmCust.txtCustNumber.Text)
                cmdCommand.Parameters.AddWithValue("@SQstrSalesName", frmCust.cboSalesPerson.Text)
                cmdCommand.ExecuteNonQuery()
            End If
            ' Update Center
            Dim cmdCommand13 As New SqlClient.SqlCommand("DELETE FROM tblCustomerCenter WHERE strCustName = @SQCustID", cn, myTran)
            cmdCommand13.Parameters.AddWithValue("@SQCustID", frmCust.txtCustNumber.Text)
            cmdCommand13.ExecuteNonQuery()
            If frmCust.txtProfitCenter.Text.Length > 0 Then
                cmdCommand = New SqlClient.SqlCommand("INSERT INTO tblCustomerCenter VALUES (@SQstrCustName,@SQuidCenterID)", cn, myTran)
                If frmCust.txtCustNumber.Text <> "" Then
                    cmdCommand.Parameters.AddWithValue("@SQstrCustName", frmCust.txtCustNumber.Text)
                Else
                    cmdCommand.Parameters.AddWithValue("@SQstrCustName", frmCust.mtbCustNumber.Text)
                End If
                cmdCommand.Parameters.AddWithValue("@SQuidCenterID", frmCust.txtProfitCenter.Tag)
                cmdCommand.ExecuteNonQuery()
            End If

            ' Update Locations
            Dim cmdCommand14 As New SqlClient.SqlCommand("DELETE FROM tblCustomerLoc WHERE strCustName = @SQCustName", cn, myTran)
            cmdCommand14.Parameters.AddWithValue("@SQCustName", frmCust.txtCustNumber.Text)
            cmdCommand14.ExecuteNonQuery()

            For Each lviItem As ListViewItem In frmCust.lvwLocations.Items
                Dim strCountryCode2 As String = ""
                ' Subitem 7 holds the display name, so it is converted back to a code. With no
                ' match the code stays empty.
                cmdCommand = New SqlClient.SqlCommand("SELECT strCountryCode FROM tblCountries WHERE strDisplayName = @SQstrDisplayName", cn, myTran)
                cmdCommand.Parameters.AddWithValue("@SQstrDisplayName", lviItem.SubItems(7).Text)
                Using dataRead As SqlClient.SqlDataReader = cmdCommand.ExecuteReader
                    If dataRead.HasRows Then
                        dataRead.Read()
                        strCountryCode2 = dataRead.Item(0)
                    End If
                    dataRead.Close()
                End Using

                Dim oLatLong As New CommonEntity.LatitudeLongitudeEntity()
                ' Blank coordinates count as 0. As for the customer, both must be nonzero for
                ' geoCoord to be stored.
                If String.IsNullOrWhiteSpace(lviItem.SubItems(8).Text) Or String.IsNullOrEmpty(lviItem.SubItems(8).Text) Then
                    oLatLong.Latitude = 0
                Else
                    oLatLong.Latitude = CDec(lviItem.SubItems(8).Text)
                End If

                If String.IsNullOrWhiteSpace(lviItem.SubItems(9).Text) Or String.IsNullOrEmpty(lviItem.SubItems(9).Text) Then
                    oLatLong.Longitude = 0
                Else
                    oLatLong.Longitude = CDec(lviItem.SubItems(9).Text)
                End If
                ' The INSERT uses positional VALUES, so the placeholder order must match the
                ' column order of tblCustomerLoc. The order of the Add calls below does not matter
                ' because the parameters are named.
                cmdCommand14 = New SqlClient.SqlCommand("INSERT INTO tblCustomerLoc VALUES (@SQstrCustName,@SQstrLocName,@SQstrStreet1,@SQstrStreet2,@SQstrCity,@SQstrProvince,@SQstrPostal,@SQstrCountry,@SQstrDelRouteCode,@SQstrCountryCode,@SQstrSalesName, @SQstrDelRouteMethod, @SQdecDistance, @SQstrNumber, @SQgeoCord)", cn, myTran)
                cmdCommand14.Parameters.AddWithValue("@SQstrCustName", frmCust.txtCustNumber.Text)
                cmdCommand14.Parameters.AddWithValue("@SQstrLocName", lviItem.Text)
                If lviItem.SubItems(1).Text = "" Then
                    cmdCommand14.Parameters.AddWithValue("@SQstrNumber", DBNull.Value)
                Else
                    cmdCommand14.Parameters.AddWithValue("@SQstrNumber", CStr(lviItem.SubItems(1).Text))
                End If
                cmdCommand14.Parameters.AddWithValue("@SQstrStreet1", lviItem.SubItems(2).Text)
                cmdCommand14.Parameters.AddWithValue("@SQstrStreet2", lviItem.SubItems(3).Text)
                cmdCommand14.Parameters.AddWithValue("@SQstrCity", lviItem.SubItems(4).Text)
                cmdCommand14.Parameters.AddWithValue("@SQstrProvince", lviItem.SubItems(5).Text)
                cmdCommand14.Parameters.AddWithValue("@SQstrPostal", lviItem.SubItems(6).Text)
                cmdCommand14.Parameters.AddWithValue("@SQstrCountry", lviItem.SubItems(7).Text)
                If lviItem.SubItems(7).Text = "" Then
                    cmdCommand14.Parameters.AddWithValue("@SQstrCountryCode", DBNull.Value)
                Else
                    cmdCommand14.Parameters.AddWithValue("@SQstrCountryCode", strCountryCode2)
                End If
                If lviItem.SubItems(10).Text = "" Then
                    cmdCommand14.Parameters.AddWithValue("@SQstrDelRouteCode", DBNull.Value)
                Else
                    cmdCommand14.Parameters.AddWithValue("@SQstrDelRouteCode", CStr(lviItem.SubItems(10).Text))
                End If
                If lviItem.SubItems(11).Text = "" Then
                    cmdCommand14.Parameters.AddWithValue("@SQstrDelRouteMethod", DBNull.Value)
                Else
                    cmdCommand14.Parameters.AddWithValue("@SQstrDelRouteMethod", CStr(lviItem.SubItems(11).Text))
                End If
                ' A blank distance is stored as "0". Any other text is passed on as it is.
                If lviItem.SubItems(12).Text = "" Then
                    cmdCommand14.Parameters.AddWithValue("@SQdecDistance", "0")
                Else
                    cmdCommand14.Parameters.AddWithValue("@SQdecDistance", lviItem.SubItems(12).Text)
                End If
                If lviItem.SubItems(13).Text = "" Then
                    cmdCommand14.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                Else
                    cmdCommand14.Parameters.AddWithValue("@SQstrSalesName", CStr(lviItem.SubItems(13).Text))
                End If
                If oLatLong.Latitude <> 0 AndAlso oLatLong.Longitude <> 0 Then
                    Dim parGeoCoord As New SqlClient.SqlParameter()
                    parGeoCoord.ParameterName = "@SQgeoCord"
                    parGeoCoord.Value = Microsoft.SqlServer.Types.SqlGeography.Parse(CreateGeomatry(oLatLong.Latitude, oLatLong.Longitude).AsText())
                    parGeoCoord.SqlDbType = SqlDbType.Udt
                    parGeoCoord.UdtTypeName = "geography"
                    cmdCommand14.Parameters.Add(parGeoCoord)
                Else
                    cmdCommand14.Parameters.AddWithValue("@SQgeoCord", DBNull.Value)
                End If
                cmdCommand14.ExecuteNonQuery()
            Next

            ' Update Targets Table
            Dim cmdCommand15 As New SqlClient.SqlCommand("DELETE FROM tblCustomersT WHERE strCustName = @SQAcctNo", cn, myTran)
            cmdCommand15.Parameters.AddWithValue("@SQAcctNo", frmCust.txtCustNumber.Text)
            cmdCommand15.ExecuteNonQuery()
            If frmCust.chkTargets.Checked Then
                cmdCommand = New SqlClient.SqlCommand("INSERT INTO tblCustomersT VALUES (@SQstrCustName,@SQPer1,@SQPer2,@SQPer3,@SQPer4,@SQPer5,@SQPer6,@SQPer7,@SQPer8,@SQPer9,@SQPer10,@SQPer11,@SQPer12)", cn, myTran)
                With frmCust
                    cmdCommand.Parameters.AddWithValue("@SQstrCustName", .txtCustNumber.Text)
                    cmdCommand.Parameters.AddWithValue("@SQPer1", CDec(.nudBudget1.Value))
                    cmdCommand.Parameters.AddWithValue("@SQPer2", CDec(.nudBudget2.Value))
                    cmdCommand.Parameters.AddWithValue("@SQPer3", CDec(.nudBudget3.Value))
                    cmdCommand.Parameters.AddWithValue("@SQPer4", CDec(.nudBudget4.Value))
                    cmdCommand.Parameters.AddWithValue("@SQPer5", CDec(.nudBudget5.Value))
                    cmdCommand.Parameters.AddWithValue("@SQPer6", CDec(.nudBudget6.Value))
                    cmdCommand.Parameters.AddWithValue("@SQPer7", CDec(.nudBudget7.Value))
                    cmdCommand.Parameters.AddWithValue("@SQPer8", CDec(.nudBudget8.Value))
                    cmdCommand.Parameters.AddWithValue("@SQPer9", CDec(.nudBudget9.Value))
                    cmdCommand.Parameters.AddWithValue("@SQPer10", CDec(.nudBudget10.Value))
                    cmdCommand.Parameters.AddWithValue("@SQPer11", CDec(.nudBudget11.Value))
                    cmdCommand.Parameters.AddWithValue("@SQPer12", CDec(.nudBudget12.Value))
                End With
                cmdCommand.ExecuteNonQuery()
            End If

            ' ExecuteScalar returns the first tender type flagged bitAccount. It becomes the
            ' PaidBy value of every history invoice written below.
            Dim strARTenderTypeExisting As String = ""
            cmdCommand = New SqlClient.SqlCommand("SELECT strName FROM tblTenderTypes WHERE bitAccount = 1", cn, myTran)
            strARTenderTypeExisting = cmdCommand.ExecuteScalar


            ' update the file table.
            Dim cmdCommand_F As New SqlClient.SqlCommand("DELETE FROM tblCustomerF WHERE strCustName = @SQstrCustName", cn, myTran)
            cmdCommand_F.Parameters.AddWithValue("@SQstrCustName", strAcct)
            cmdCommand_F.ExecuteNonQuery()
            For Each oFileCust As clFile In frmCust.oFileList
                oFileCust.strVendName = frmCust.txtCustNumber.Text
            Next

            Dim dtFile As DataTable = ConvertToDataTable(frmCust.oFileList)

            Using sqlBulk As New SqlClient.SqlBulkCopy(cn, SqlClient.SqlBulkCopyOptions.Default Or SqlClient.SqlBulkCopyOptions.FireTriggers, myTran)
                sqlBulk.DestinationTableName = "tblCustomerF"
                sqlBulk.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strVendName", "strCustName"))
                sqlBulk.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strFileName", "strFileName"))
                sqlBulk.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("dteModified", "dteModified"))
                sqlBulk.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strType", "strType"))
                sqlBulk.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("intSize", "intSize"))
                sqlBulk.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("strUserName", "strUserName"))
                sqlBulk.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("bitEnc", "bitEnc"))
                sqlBulk.ColumnMappings.Add(New SqlClient.SqlBulkCopyColumnMapping("imgFile", "imgFile"))
                sqlBulk.BulkCopyTimeout = 900
                sqlBulk.WriteToServer(dtFile)

            End Using

            ' Each row of the sales history list becomes one history invoice, one AR invoice
            ' transaction and one detail line. Subitem 1 is the date, 2 the home amount and 3 the
            ' foreign amount. The row counts as foreign when the currency code differs from the
            ' home code, ignoring case.
            If PL_HistoryOn Then
                For Each lviHistoryItem As ListViewItem In frmCust.lvwSalesHistory.Items
                    ' The date and amounts are converted implicitly from the list text, so they
                    ' are parsed in the current culture.
                    Dim dteHistory As Date = lviHistoryItem.SubItems(1).Text
                    Dim dHomeAmount As Decimal = lviHistoryItem.SubItems(2).Text
                    Dim dForeignAmount As Decimal = 0
                    Dim blnForeignHist As Boolean
                    If StrComp(frmCust.cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
                        blnForeignHist = False
                    Else
                        blnForeignHist = True
                        dForeignAmount = lviHistoryItem.SubItems(3).Text
                    End If

                    ' The INSERT into tblInvoiceDoc uses positional VALUES. The literal 0, NULL,
                    ' '' and 1 entries fill columns that have no parameter, so this list must
                    ' match the table's column order exactly.
                    Dim cmdCommand31 As New SqlClient.SqlCommand("INSERT INTO tblInvoiceDoc VALUES (" &
                                                                 "@SQstrInvDocID," &
                                                                 "@SQlngInvTrackID," &
                                                                 "@SQlngJourID," &
                                                                 "@SQdteSystemDate," &
                                                                 "@SQdteJournalDate," &
                                                                 "@SQdteRequired," &
                                                                 "@SQstrUserName," &
                                                                 "@SQstrCustName," &
                                                                 "@SQstrSoldTo," &
                                                                 "@SQstrShipTo," &
                                                                 "@SQstrReference," &
                                                                 "@SQdecSubTotal," &
                                                                 "@SQdecVAT," &
                                                                 "@SQdecTotal," &
                                                                 "@SQbitFromSO," &
                                                                 "@SQstrOrdDocID," &
                                                                 "@SQbitHistoryTrans," &
                                                                 "@SQstrNotes," &
                                                                 "@SQbitPrinted," &
                                                                 "@SQbitEmailed," &
                                                                 "@SQintPaidBy," &
                                                                 "@SQintAccount," &
                                                                 "@SQstrSalesName," &
                                                                 "@SQstrAddInfo," &
                                                                 "0," &
                                                                 "@SQstrCurrency," &
                                                                 "@SQbitIsForeign," &
                                                                 "@SQdecSubTotalF," &
                                                                 "@SQdecVATF," &
                                                                 "@SQdecTotalF," &
                                                                 "@SQdecExchange," &
                                                                 "@SQstrTerm," &
                                                                 "@SQintDept," &
                                                                 "@SQstrField1," &
                                                                 "@SQstrField2," &
                                                                 "@SQstrField3," &
                                                                 "@SQstrField4," &
                                                                 "@SQstrField5," &
                                                                 "@SQstrField6," &
                                                                 "@SQstrField7," &
                                                                 "@SQstrField8," &
                                                                 "@SQstrField9," &
                                                                 "@SQstrField10," &
                                                                 "@SQstrField11," &
                                                                 "@SQstrField12," &
                                                                 "@SQstrSubFormated," &
                                                                 "@SQstrVATFormatted," &
                                                                 "@SQstrTotFormatted," &
                                                                 "@SQdteField13," &
                                                                 "@SQdteField14," &
                                                                 "0," &
                                                                 "0," &
                                                                 "0," &
                                                                 "''," &
                                                                 "NULL," &
                                                                 "NULL," &
                                                                 "NULL," &
                                                                 "0," &
                                                                 "@SQdteSystemDate," &
                                                                 "@SQstrPaidBy," &
                                                                 "0," &
                                                                 "@SQstrVAT, " &
                                                                 "@SQstrDelMethodCode," &
                                                                 "0,0,0,0," &
                                                                 "@SQstrDeliveryCostFormatted," &
                                                                 "@SQbitShipmentsAuditTrail," &
                                                                 "1," &
                                                                 "NULL," &
                                                                 "NULL," &
                                                                 "0," &
                                                                 "1," &
                                                                 "0," &
                                                                 "NULL," &
                                                                 "NULL," &
                                                                 "NULL," &
                                                                 "NULL," &
                                                                 "NULL)", cn, myTran)

                    cmdCommand31.Parameters.AddWithValue("@SQstrInvDocID", lviHistoryItem.Text)
                    cmdCommand31.Parameters.AddWithValue("@SQlngInvTrackID", DBNull.Value)
                    cmdCommand31.Parameters.AddWithValue("@SQlngJourID", DBNull.Value)
                    ' The system date is today, while the journal, required and field 13 and 14
                    ' dates all take the history date.
                    cmdCommand31.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                    cmdCommand31.Parameters.AddWithValue("@SQdteJournalDate", dteHistory)
                    cmdCommand31.Parameters.AddWithValue("@SQdteRequired", dteHistory)
                    cmdCommand31.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                    cmdCommand31.Parameters.AddWithValue("@SQstrCustName", frmCust.txtCustNumber.Text)
                    cmdCommand31.Parameters.AddWithValue("@SQstrSoldTo", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrShipTo", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrReference", "")
                    cmdCommand31.Parameters.AddWithValue("@SQdecSubTotal", dHomeAmount)
                    cmdCommand31.Parameters.AddWithValue("@SQdecVAT", 0D)
                    cmdCommand31.Parameters.AddWithValue("@SQdecTotal", dHomeAmount)
                    cmdCommand31.Parameters.AddWithValue("@SQbitFromSO", False)
                    cmdCommand31.Parameters.AddWithValue("@SQstrOrdDocID", DBNull.Value)
                    cmdCommand31.Parameters.AddWithValue("@SQbitHistoryTrans", True)
                    cmdCommand31.Parameters.AddWithValue("@SQstrNotes", "History Transaction")
                    cmdCommand31.Parameters.AddWithValue("@SQbitPrinted", True)
                    cmdCommand31.Parameters.AddWithValue("@SQbitEmailed", True)
                    cmdCommand31.Parameters.AddWithValue("@SQintPaidBy", 0)
                    cmdCommand31.Parameters.AddWithValue("@SQintAccount", DBNull.Value)
                    cmdCommand31.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                    cmdCommand31.Parameters.AddWithValue("@SQstrAddInfo", "")
                    If blnForeignHist Then
                        cmdCommand31.Parameters.AddWithValue("@SQstrCurrency", frmCust.cboCurrencyCodes.Text)
                        cmdCommand31.Parameters.AddWithValue("@SQbitIsForeign", True)
                        cmdCommand31.Parameters.AddWithValue("@SQdecSubTotalF", dForeignAmount)
                        cmdCommand31.Parameters.AddWithValue("@SQdecVATF", 0D)
                        cmdCommand31.Parameters.AddWithValue("@SQdecTotalF", dForeignAmount)
                        Dim dExchange As Decimal = 1
                        ' The rate is home per foreign unit, rounded to 6 places: home 1500.00
                        ' over foreign 100.00 gives 15.000000. A zero foreign amount keeps the rate
                        ' at 1.
                        If dForeignAmount <> 0 Then dExchange = Math.Round(dHomeAmount / dForeignAmount, 6)
                        cmdCommand31.Parameters.AddWithValue("@SQdecExchange", dExchange)
                    Else
                        cmdCommand31.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
                        cmdCommand31.Parameters.AddWithValue("@SQbitIsForeign", False)
                        cmdCommand31.Parameters.AddWithValue("@SQdecSubTotalF", 0D)
                        cmdCommand31.Parameters.AddWithValue("@SQdecVATF", 0D)
                        cmdCommand31.Parameters.AddWithValue("@SQdecTotalF", 0D)
                        cmdCommand31.Parameters.AddWithValue("@SQdecExchange", 1D)
                    End If
                    cmdCommand31.Parameters.AddWithValue("@SQstrTerm", frmCust.cboTerms.Text)
                    If frmCust.cboDepartment.SelectedIndex = 0 Or PL_DepartmentsEnabled = False Then
                        cmdCommand31.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                    Else
                        cmdCommand31.Parameters.AddWithValue("@SQintDept", CInt(Split(frmCust.cboDepartment.Text, " ")(0)))
                    End If
                    cmdCommand31.Parameters.AddWithValue("@SQstrField1", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrField2", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrField3", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrField4", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrField5", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrField6", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrField7", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrField8", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrField9", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrField10", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrField11", "")
                    cmdCommand31.Parameters.AddWithValue("@SQstrField12", "")
                    If Not blnForeignHist Then
                        ' A home-currency row formats the home amount. A foreign row formats the
                        ' foreign amount. Both use the code in cboCurrencyCodes.
                        cmdCommand31.Parameters.AddWithValue("@SQstrSubFormated", oCurrencyFormat.FormatNumberToCurrency(dHomeAmount, frmCust.cboCurrencyCodes.Text))
                        cmdCommand31.Parameters.AddWithValue("@SQstrVATFormatted", oCurrencyFormat.FormatNumberToCurrency(0D, frmCust.cboCurrencyCodes.Text))
                        cmdCommand31.Parameters.AddWithValue("@SQstrTotFormatted", oCurrencyFormat.FormatNumberToCurrency(dHomeAmount, frmCust.cboCurrencyCodes.Text))
                    Else
                        cmdCommand31.Parameters.AddWithValue("@SQstrSubFormated", oCurrencyFormat.FormatNumberToCurrency(dForeignAmount, frmCust.cboCurrencyCodes.Text))
                        cmdCommand31.Parameters.AddWithValue("@SQstrVATFormatted", oCurrencyFormat.FormatNumberToCurrency(0D, frmCust.cboCurrencyCodes.Text))
                        cmdCommand31.Parameters.AddWithValue("@SQstrTotFormatted", oCurrencyFormat.FormatNumberToCurrency(dForeignAmount, frmCust.cboCurrencyCodes.Text))
                    End If
                    cmdCommand31.Parameters.AddWithValue("@SQstrDeliveryCostFormatted", oCurrencyFormat.FormatNumberToCurrency(0, frmCust.cboCurrencyCodes.Text))

                    cmdCommand31.Parameters.AddWithValue("@SQdteField13", dteHistory)
                    cmdCommand31.Parameters.AddWithValue("@SQdteField14", dteHistory)

                    ' The account tender type read earlier in the transaction. It is Nothing if no
                    ' tender type has bitAccount set.
                    cmdCommand31.Parameters.AddWithValue("@SQstrPaidBy", strARTenderTypeExisting) 'Current Tender Code.
                    cmdCommand31.Parameters.AddWithValue("@SQstrVAT", frmCust.TextBox10.Text) 'Customer VAT.
                    cmdCommand31.Parameters.AddWithValue("@SQstrDelMethodCode", DBNull.Value)
                    cmdCommand31.Parameters.AddWithValue("@SQbitShipmentsAuditTrail", False)
                    cmdCommand31.ExecuteNonQuery()

                    Dim intDays As Integer = 0
                    Dim dTradeDisc As Decimal = 0
                    Dim intSettleDays As Integer = 0
                    Dim intNetcalcBy As mEntEnums.PL_TermsNetCalculatedFrom
                    Dim intSettleCalcBy As mEntEnums.PL_TermsSettleCalculatedFrom
                    Dim intStatementDay As mEntEnums.PL_TermsStatementDateIs
                    Dim intTermType As mEntEnums.PL_TermType
                    Dim intCalCalcBy As mEntEnums.PL_TermsCalNetCalculatedBy
                    ' Reads the chosen payment terms for the discount and due dates. Missing terms
                    ' throw, which rolls back the whole save and shows the dialog again.
                    Dim cmdCommand30 As New SqlClient.SqlCommand("SELECT intNetDue, intNetCalcBy, decSettleDisc, intSettleDays, intSettleCalcBy, intStatCalculated, intTermType, intCalCalcBy FROM tblTerms WHERE strTerm = @SQTermName", cn, myTran)
                    cmdCommand30.Parameters.AddWithValue("@SQTermName", frmCust.cboTerms.Text)

                    Using dataRead As SqlClient.SqlDataReader = cmdCommand30.ExecuteReader
                        If dataRead.HasRows = False Then
                            Throw New InvalidUserOperationException("Payment terms not found. Please check it and try again.")
                        End If
                        dataRead.Read()
                        intDays = dataRead.Item(0)
                        intNetcalcBy = dataRead.Item(1)
                        dTradeDisc = dataRead.Item(2)
                        intSettleDays = dataRead.Item(3)
                        intSettleCalcBy = dataRead.Item(4)
                        intStatementDay = dataRead.Item(5)
                        intTermType = dataRead.Item(6)
                        intCalCalcBy = dataRead.Item(7)
                        dataRead.Close()
                    End Using


                    ' Turns the stored percentage into a fraction, so 2.5 becomes 0.025. The
                    ' Double result is converted back into the Decimal variable.
                    dTradeDisc = CDbl(dTradeDisc) * 0.01
                    ' figure out the next ar transaction no.
                    Dim lngTranID As Long
                    ' The next transaction id is the current maximum plus one, read inside the
                    ' transaction. An empty table gives 1 and a maximum of 4520 gives 4521. Each
                    ' history row reads it again.
                    cmdCommand = New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngCustTrID),0) + 1 FROM tblCustTrans", cn, myTran)
                    lngTranID = cmdCommand.ExecuteScalar

                    ' INVOICE
                    Dim cmd1 As New SqlClient.SqlCommand("INSERT INTO tblCustTrans VALUES (@lngCustTrID,@strCustID,@dteSystemDate,@dteJournalDate,@strUserName,@strInvDocID,@strInvDepNumber,@strSoNumber,@intTransType,@decInvAmount,@SQdecInvAmountF,@SQstrCurrency,@SQbitIsForeign,@SQdecExchange,@SQbitDocReRated,@SQdteReRated,@SQdecReRateCumltveValue,@SQbitSettled,@SQdecDiscAvail,@SQdecDiscAvailF,@SQdteDiscExpires,@SQdteDueDate,@SQstrJEDocID,@SQstrOrdDocID)", cn, myTran)
                    cmd1.Parameters.AddWithValue("@lngCustTrID", lngTranID)
                    cmd1.Parameters.AddWithValue("@strCustID", frmCust.txtCustNumber.Text)
                    cmd1.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                    cmd1.Parameters.AddWithValue("@dteJournalDate", dteHistory)
                    cmd1.Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                    cmd1.Parameters.AddWithValue("@strInvDocID", lviHistoryItem.Text)
                    cmd1.Parameters.AddWithValue("@strInvDepNumber", "History")
                    cmd1.Parameters.AddWithValue("@strSoNumber", "")
                    cmd1.Parameters.AddWithValue("@intTransType", mEnums.PL_CustTransType.tt_Invoice) ' 1 tt_Invoice
                    cmd1.Parameters.AddWithValue("@decInvAmount", dHomeAmount)

                    If blnForeignHist Then
                        Dim dExchange As Decimal = 1
                        If dForeignAmount <> 0 Then dExchange = Math.Round(dHomeAmount / dForeignAmount, 6)

                        cmd1.Parameters.AddWithValue("@SQdecInvAmountF", dForeignAmount)
                        cmd1.Parameters.AddWithValue("@SQstrCurrency", frmCust.cboCurrencyCodes.Text)
                        cmd1.Parameters.AddWithValue("@SQbitIsForeign", True)
                        cmd1.Parameters.AddWithValue("@SQdecExchange", dExchange)
                    Else
                        cmd1.Parameters.AddWithValue("@SQdecInvAmountF", 0D)
                        cmd1.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
                        cmd1.Parameters.AddWithValue("@SQbitIsForeign", False)
                        cmd1.Parameters.AddWithValue("@SQdecExchange", 1D)
                    End If
                    cmd1.Parameters.AddWithValue("@SQbitDocReRated", False)
                    cmd1.Parameters.AddWithValue("@SQdteReRated", DBNull.Value)
                    cmd1.Parameters.AddWithValue("@SQdecReRateCumltveValue", 0D)
                    cmd1.Parameters.AddWithValue("@SQbitSettled", False)
                    ' The settlement discount is the amount times the fraction, rounded to 2
                    ' places. 1500.00 × 0.025 gives 37.50. For a home-currency row the foreign
                    ' amount is 0, so the foreign discount stored is 0 as well.
                    Dim dDiscount As Decimal = dHomeAmount * dTradeDisc
                    dDiscount = Math.Round(dDiscount, 2)

                    Dim dDiscountF As Decimal = dForeignAmount * dTradeDisc
                    dDiscountF = Math.Round(dDiscountF, 2)

                    If blnForeignHist Then
                        cmd1.Parameters.AddWithValue("@SQdecDiscAvail", dDiscount)
                        cmd1.Parameters.AddWithValue("@SQdecDiscAvailF", dDiscountF)
                    Else
                        cmd1.Parameters.AddWithValue("@SQdecDiscAvail", dDiscount)
                        cmd1.Parameters.AddWithValue("@SQdecDiscAvailF", 0D)
                    End If
                    ' The discount expires a number of settle days after the invoice date, or
                    ' after the statement date from GetStatementDate. With 10 settle days counted
                    ' from the invoice date, it expires 10 days after the history date.
                    If intSettleCalcBy = mEntEnums.PL_TermsSettleCalculatedFrom.InvoiceDate Then 'invoice date
                        Dim dteDate As Date = DateAdd(DateInterval.Day, intSettleDays, dteHistory)
                        cmd1.Parameters.AddWithValue("@SQdteDiscExpires", dteDate)
                    Else
                        Dim dteStatement As Date = mSysFunctions.GetStatementDate(dteHistory, intStatementDay)
                        dteStatement = DateAdd(DateInterval.Day, intSettleDays, dteStatement)
                        cmd1.Parameters.AddWithValue("@SQdteDiscExpires", dteStatement)
                    End If
                    ' Net terms are due intDays after the invoice date or after the statement
                    ' date. Calendar terms are due on the last day of this month, next month or
                    ' the month after. DateAdd clamps the day, so day 31 of month 1 plus one month
                    ' still lands in month 2, whose last day is then used.
                    If intTermType = mEntEnums.PL_TermType.Net Then '0 Net
                        If intNetcalcBy = mEntEnums.PL_TermsNetCalculatedFrom.InvoiceDate Then '0 Net calculated By Invoice Date
                            Dim dteStatement As Date = DateAdd(DateInterval.Day, intDays, dteHistory)
                            cmd1.Parameters.AddWithValue("@SQdteDueDate", dteStatement)
                        Else
                            Dim dteStatement As Date = mSysFunctions.GetStatementDate(dteHistory, intStatementDay)
                            dteStatement = DateAdd(DateInterval.Day, intDays, dteStatement)
                            cmd1.Parameters.AddWithValue("@SQdteDueDate", dteStatement)
                        End If
                    Else
                        Select Case intCalCalcBy
                            Case mEntEnums.PL_TermsCalNetCalculatedBy.ThisMonth
                                Dim dteField14 As New Date(dteHistory.Year, dteHistory.Month, Date.DaysInMonth(dteHistory.Year, dteHistory.Month))
                                cmd1.Parameters.AddWithValue("@SQdteDueDate", dteField14)
                            Case mEntEnums.PL_TermsCalNetCalculatedBy.NextMonth
                                Dim Field14NextMonth As Date = DateAdd(DateInterval.Month, 1, dteHistory)
                                Dim dteField14 As New Date(Field14NextMonth.Year, Field14NextMonth.Month, Date.DaysInMonth(Field14NextMonth.Year, Field14NextMonth.Month))
                                cmd1.Parameters.AddWithValue("@SQdteDueDate", dteField14)
                            Case mEntEnums.PL_TermsCalNetCalculatedBy.NextNextMonth
                                Dim Field14NextMonth As Date = DateAdd(DateInterval.Month, 2, dteHistory)
                                Dim dteField14 As New Date(Field14NextMonth.Year, Field14NextMonth.Month, Date.DaysInMonth(Field14NextMonth.Year, Field14NextMonth.Month))
                                cmd1.Parameters.AddWithValue("@SQdteDueDate", dteField14)
                        End Select

                    End If

                    cmd1.Parameters.AddWithValue("@SQstrJEDocID", DBNull.Value)
                    cmd1.Parameters.AddWithValue("@SQstrOrdDocID", DBNull.Value)
                    cmd1.ExecuteNonQuery()

                    ' The detail line records the whole amount as both the amount and the amount
                    ' owing at that time, unreversed and typed as an invoice. The foreign columns
                    ' are filled only for foreign rows.
                    Dim cmdCommand20 As New SqlClient.SqlCommand("INSERT INTO tblCustTransDT (dteJournalDate,lngCustTrID,lngCustPayID,decAmount,intTransType,decAmtOwingAtTime,bitReversed,dteIntDate,decAmountF,decAmtOwingAtTimeF,bitIsForeign) VALUES (@dteJournalDate,@lngCustTrID,@lngCustPayID,@decAmount,@intTransType,@decAmtOwingAtTime,@bitReversed,NULL,@SQdecAmountF,@SQdecAmtOwingAtTimeF,@SQbitIsForeign)", cn, myTran)
                    cmdCommand20.Parameters.AddWithValue("@dteJournalDate", dteHistory)
                    cmdCommand20.Parameters.AddWithValue("@lngCustTrID", lngTranID)
                    cmdCommand20.Parameters.AddWithValue("@lngCustPayID", DBNull.Value)
                    cmdCommand20.Parameters.AddWithValue("@decAmount", dHomeAmount)
                    cmdCommand20.Parameters.AddWithValue("@decAmtOwingAtTime", dHomeAmount)
                    If blnForeignHist = False Then
                        cmdCommand20.Parameters.AddWithValue("@SQdecAmountF", 0D)
                        cmdCommand20.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", 0D)
                        cmdCommand20.Parameters.AddWithValue("@SQbitIsForeign", False)
                    Else
                        cmdCommand20.Parameters.AddWithValue("@SQdecAmountF", dForeignAmount)
                        cmdCommand20.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", dForeignAmount)
                        cmdCommand20.Parameters.AddWithValue("@SQbitIsForeign", True)
                    End If
                    cmdCommand20.Parameters.AddWithValue("@intTransType", mEnums.PL_CustTransDTType.dtt_Invoice) ' 1 
                    cmdCommand20.Parameters.AddWithValue("@bitReversed", False)
                    cmdCommand20.ExecuteNonQuery()
                Next
                ' Runs once after all history rows. It recomputes the balances, home and foreign,
                ' from unreversed detail lines, and the year-to-date totals from non-history
                ' invoices since the current year began.
                Dim cmdCommand4 As New SqlClient.SqlCommand("UPDATE tblCustomers SET decBalDue = (SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = @SQCustomer AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), " &
                                             "decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), " &
                                             "decBalDueF = (SELECT ISNULL(SUM(tblCustTransDT.decAmountF),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = @SQCustomer AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), " &
                                             "decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), " &
                                             "dteUpdated = GetDate() " &
                                             "WHERE strCustName = @SQCustomer", cn, myTran)

                cmdCommand4.Parameters.AddWithValue("@SQCustomer", frmCust.txtCustNumber.Text)
                cmdCommand4.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                cmdCommand4.ExecuteNonQuery()
            End If

            Dim cmdCommand22 As New SqlClient.SqlCommand("INSERT INTO tblInvCustomer VALUES (@SQstrPartNumber,@SQstrCustName,@SQstrItemCode,@SQstrItemDesc)", cn, myTran)
            ' Grid rows start at 1. A row whose column 1 id is 0 is inserted and any other row
            ' updates its id. The customer key is the number box when txtCustomerName is not
            ' empty, otherwise mtbCustNumber.
            For intCount As Integer = 1 To frmCust.flxItemCustomers.Rows.Count - 1
                If CInt(frmCust.flxItemCustomers(intCount, 1)) = 0 Then
                    cmdCommand22 = New SqlClient.SqlCommand("INSERT INTO tblInvCustomer VALUES (@SQstrPartNumber,@SQstrCustName,@SQstrItemCode,@SQstrItemDesc)", cn, myTran)
                Else
                    cmdCommand22 = New SqlClient.SqlCommand("UPDATE tblInvCustomer SET strPartNumber = @SQstrPartNumber, strCustName = @SQstrCustName, strItemCode = @SQstrItemCode, strItemDesc = @SQstrItemDesc WHERE lngID = @SQlngID", cn, myTran)
                    cmdCommand22.Parameters.AddWithValue("@SQlngID", CInt(frmCust.flxItemCustomers(intCount, 1)))
                End If

                cmdCommand22.Parameters.AddWithValue("@SQstrPartNumber", CStr(frmCust.flxItemCustomers(intCount, 2)))
                If frmCust.txtCustomerName.Text <> "" Then
                    cmdCommand22.Parameters.AddWithValue("@SQstrCustName", frmCust.txtCustNumber.Text)
                Else
                    cmdCommand22.Parameters.AddWithValue("@SQstrCustName", frmCust.mtbCustNumber.Text)
                End If
                cmdCommand22.Parameters.AddWithValue("@SQstrItemCode", CStr(frmCust.flxItemCustomers(intCount, 4)))
                cmdCommand22.Parameters.AddWithValue("@SQstrItemDesc", CStr(frmCust.flxItemCustomers(intCount, 5)))
                cmdCommand22.ExecuteNonQuery()

                ' Each linked part also gets its dteLastUpdated stamped inside the same
                ' transaction.
                Dim cmdCommand23 As New SqlClient.SqlCommand("UPDATE tblInv SET dteLastUpdated = GetDate() WHERE strPartNumber = @SQstrPartNumber", cn, myTran)
                cmdCommand23.Parameters.AddWithValue("@SQstrPartNumber", CStr(frmCust.flxItemCustomers(intCount, 2)))
                cmdCommand23.ExecuteNonQuery()
            Next

            ' Journals are posted only with per-customer AR control, a changed account, a nonzero
            ' balance and a Yes answer. A No answer zeroed the balance earlier, so that case posts
            ' nothing.
            If ControlAccAR = True Then
                If mSysFunctions.GetAccountNumber(frmCust.txtAcctARc.Text) <> intOldARAcc Then

                    If dbvalue <> 0 And blnMultipleAR = True Then

                        ' The entry runs on myTran with the date found for the old AR account, so
                        ' it commits or rolls back together with the customer update.
                        Dim objGLEntryAR As New clGLEntry(myTran, dteJournalBal, PL_HomeCurrencyCode, 1, False)
                        With objGLEntryAR
                            .CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                            .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                            .BankReconType = clGLEntry.BankReconTransModuleTypes.General
                            .CustVendGenInvID = "0"
                            .EntryType = clGLEntry.JournalEntryType.aecjet_General
                            .PayType = clGLEntry.JournalEntryPayType.Unclassifed
                            .Comment = "Customer AR Account Change: " & frmCust.txtCustNumber.Text
                            .Source = "Customers"
                            'debit entry
                            .AddEntry(IIf(dbvalue < 0, mSysFunctions.GetAccountNumber(frmCust.txtAcctARc.Text), intOldARAcc),
                                  IIf(dbvalue < 0, dbvalue * (-1), dbvalue),
                                  True,
                                  "Customer AR Account Change: " & frmCust.txtCustNumber.Text)

                            'credit entry
                            .AddEntry(IIf(dbvalue < 0, intOldARAcc, mSysFunctions.GetAccountNumber(frmCust.txtAcctARc.Text)),
                              IIf(dbvalue < 0, dbvalue * (-1), dbvalue),
                              False,
                              "Customer AR Account Change: " & frmCust.txtCustNumber.Text)


                            .uCommit(False, False)
                        End With
                    End If

                End If
                If mSysFunctions.GetAccountNumber(frmCust.txtAcctDepositc.Text) <> intOldDeposit Then

                    If dbvaluded <> 0 And blnMultipleDeposit = True Then
                        ' Deposit moves use their own journal date and balance. The account order
                        ' is built explicitly below rather than with IIf.
                        Dim objGLEntryAR As New clGLEntry(myTran, dteDepositJournal, PL_HomeCurrencyCode, 1, False)
                        With objGLEntryAR
                            .CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                            .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                            .BankReconType = clGLEntry.BankReconTransModuleTypes.General
                            .CustVendGenInvID = "0"
                            .EntryType = clGLEntry.JournalEntryType.aecjet_General
                            .PayType = clGLEntry.JournalEntryPayType.Unclassifed
                            .Comment = "Customer Deposit Account Change: " & frmCust.txtCustNumber.Text
                            .Source = "Customers"

                            ' A negative balance such as −80.00 posts 80.00 with the old account
                            ' False and the new account True. A positive balance reverses those
                            ' flags.
                            If dbvaluded < 0 Then
                                .AddEntry(intOldDeposit, dbvaluded * (-1), False, "Customer Deposit Account Change: " & frmCust.txtCustNumber.Text)
                                .AddEntry(mSysFunctions.GetAccountNumber(frmCust.txtAcctDepositc.Text), dbvaluded * (-1), True, "Customer Deposit Account Change: " & frmCust.txtCustNumber.Text)
                            Else
                                .AddEntry(intOldDeposit, dbvaluded, True, "Customer Deposit Account Change: " & frmCust.txtCustNumber.Text)
                                .AddEntry(mSysFunctions.GetAccountNumber(frmCust.txtAcctDepositc.Text), dbvaluded, False, "Customer Deposit Account Change: " & frmCust.txtCustNumber.Text)
                            End If


                            .uCommit(False, False)
                        End With
                    End If

                End If


                '' ticket 2715
                '' to update account 

                Dim myTuple As Tuple(Of Integer, Integer) = GetCountOfCustomersByAccount(frmCust.txtAcctARc.Text, frmCust.txtAcctDepositc.Text, myTran)

                ' When the first count for the new accounts is above zero, the new AR account is
                ' flagged bitLinkARCustMast. The extra condition on the flag's current value makes
                ' this a no-op if it is already set.
                If myTuple.Item1 > 0 Then
                    Dim validatequery3 As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkARCustMast = 1 WHERE intGLNumber = @SqlAccountNumber AND bitLinkARCustMast = 0", cn, myTran)
                    validatequery3.Parameters.AddWithValue("@SqlAccountNumber", frmCust.txtAcctARc.Text)
                    validatequery3.ExecuteNonQuery()
                End If

                ' The same rule applies to the second count and the new deposit account's flag.
                If myTuple.Item2 > 0 Then
                    Dim validatequery4 As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkDepositCustMast = 1 WHERE intGLNumber = @SqlAccountNumber AND bitLinkDepositCustMast = 0", cn, myTran)
                    validatequery4.Parameters.AddWithValue("@SqlAccountNumber", frmCust.txtAcctDepositc.Text)
                    validatequery4.ExecuteNonQuery()
                End If

                ' The old accounts are counted again inside the transaction. A zero count clears
                ' their link flags, and a count above zero leaves them set.
                Dim myTuplev2 As Tuple(Of Integer, Integer) = GetCountOfCustomersByAccount(intOldARAcc, intOldDeposit, myTran)

                If myTuplev2.Item1 = 0 Then
                    Dim validatequery5 As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkARCustMast = 0 WHERE intGLNumber = @SqlAccountNumber AND bitLinkARCustMast = 1", cn, myTran)
                    validatequery5.Parameters.AddWithValue("@SqlAccountNumber", intOldARAcc)
                    validatequery5.ExecuteNonQuery()
                End If

                If myTuplev2.Item2 = 0 Then
                    Dim validatequery6 As New SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkDepositCustMast = 0 WHERE intGLNumber = @SqlAccountNumber AND bitLinkDepositCustMast = 1", cn, myTran)
                    validatequery6.Parameters.AddWithValue("@SqlAccountNumber", intOldDeposit)
                    validatequery6.ExecuteNonQuery()
                End If

            End If

            ' Everything above is committed together. The enquiry times and the SQL cache clear
            ' that follow run after the commit and outside the transaction.
            myTran.Commit()

            'Handle Customer Enquiry Day and Time Information
            SaveCustomerEnquiryDayAndTimeInformation(frmCust)

            'Clear SQLs on save
            JSqlCommand.ClearSQLS()

            ' Yes selects the next customer and No the previous one, and both jump to start to
            ' load and show it. Any other result ends editing with a refresh.
            If dlgResult = Windows.Forms.DialogResult.Yes Then
                lvwCustomers.Items(lvwCustomers.SelectedItems(0).Index + 1).Selected = True
                GoTo start
            ElseIf dlgResult = Windows.Forms.DialogResult.No Then
                lvwCustomers.Items(lvwCustomers.SelectedItems(0).Index - 1).Selected = True
                GoTo start
            Else
                MainForm.RefreshAllForms()
                If mSysVariables.PL_VPNModeOn Then RefreshForm(False)
            End If

            ' Leaving here still runs the Finally, which closes cn.
            Exit Sub

        Catch ex As Exception
            Try
                ' The rollback has its own Try so that a rollback failure cannot hide the original
                ' error.
                If myTran IsNot Nothing Then myTran.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            ' Jumps back to ShowDialog with the same dialog and its edits. The Finally closes cn
            ' first, and the save steps open it again.
            GoTo 200
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
End Namespace
