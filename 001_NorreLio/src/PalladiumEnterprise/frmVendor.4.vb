' Maintains a vendor record form. GoodToGo re-checks every required field, shows a marker beside
' each missing one and puts the first failure's message in lblRequired, and enables cmdOk only
' when all checks pass. The change and pick handlers call it again, and cmdOk.EnabledChanged
' passes its state on to the navigation buttons. Other handlers manage a tax-exemption list, a
' grid of opening history payables with running totals, and an Outlook draft addressed to the
' vendor. File handlers call AddFile, ExtractFile or DeleteFile, and RefreshFiles then rebuilds
' lvwFiles from oFileList; the database handlers open the shared connection cn and close it again
' in Finally.
Imports System.Data.SqlClient
Imports System.IO
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmVendor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after any input change and never stops early, so every marker label is refreshed on
    ''' each call even after the first failure. It also switches some eCommerce controls on and off
    ''' depending on the ERP selection.
    ''' </summary>
    Private Sub GoodToGo()

        ' bTest stays True only if no check fails. bReqFound makes lblRequired keep the text of
        ' the first failed check, so the summary follows the order of the checks below.
        Dim bTest As Boolean = True
        Dim bReqFound As Boolean = False

        ' This is set apart from bTest. btnLocation needs both text boxes, the city, and a
        ' selected province and country whether or not those fields are mandatory.
        btnLocation.Enabled = TextBox2.Text.Length > 0 And TextBox3.Text.Length > 0 And txtCity.Text.Length > 0 And cboProvince.SelectedIndex > -1 And cboCountry.SelectedIndex > -1

        lblTestResult.Visible = False
        lblItemMasterFileCompleted.Visible = False

        ' The number is entered through whichever of the plain or masked box is visible. If
        ' neither is visible, no number is required and its marker is hidden.
        If txtVendorNumber.Visible = True Then
            If Len(Trim(txtVendorNumber.Text)) = 0 Then
                If bReqFound = False Then
                    lblRequired.Text = "* " & mSystemVariables.PL_NameVendors & " Number Required"
                    bReqFound = True
                End If
                lblNumReq.Visible = True
                bTest = False
            Else
                lblNumReq.Visible = False
            End If
        ElseIf mtbVendorNumber.Visible = True Then
            ' MaskCompleted is False while any required mask position is still empty, so a partly
            ' typed number fails.
            If mtbVendorNumber.MaskCompleted = False Then
                If bReqFound = False Then
                    lblRequired.Text = "* " & mSystemVariables.PL_NameVendors & " Number Required"
                    bReqFound = True
                End If
                lblNumReq.Visible = True
                bTest = False
            Else
                lblNumReq.Visible = False
            End If
        Else
            lblNumReq.Visible = False
        End If

        ' Trim means a name made only of spaces counts as empty.
        If Len(Trim(txtVendorName.Text)) = 0 Then
            If bReqFound = False Then
                lblRequired.Text = "* " & mSystemVariables.PL_NameVendors & " Name Required"
                bReqFound = True
            End If
            lblNameReq.Visible = True
            bTest = False
        Else
            lblNameReq.Visible = False
        End If

        ' The city, province, postal and business number checks apply only when the matching
        ' mandatory setting is on. When a setting is off, that field's marker is left as it was.
        If PL_CityProvMandatory = True Then
            If Len(Trim(txtCity.Text)) = 0 Then
                If bReqFound = False Then
                    lblRequired.Text = "* " & mSystemVariables.PL_NameCityProv & " Required (" & mSystemVariables.PL_NameVendors & " Information)"
                    bReqFound = True
                End If
                lblCityReq.Visible = True
                bTest = False
            Else
                lblCityReq.Visible = False
            End If
        End If

        If PL_StateProvMandatory = True Then
            If cboProvince.SelectedIndex = -1 Then
                If bReqFound = False Then
                    lblRequired.Text = "* " & mSystemVariables.PL_NameStateProv & " Required (" & mSystemVariables.PL_NameVendors & " Information)"
                    bReqFound = True
                End If
                lblProvReq.Visible = True
                bTest = False
            Else
                lblProvReq.Visible = False
            End If
        End If

        If PL_PostalMandatory = True Then
            ' Unlike city and name, postal code and business number are not trimmed, so a value of
            ' spaces passes.
            If txtPostal.Text.Length = 0 Then
                If bReqFound = False Then
                    lblRequired.Text = "* " & mSystemVariables.PL_NamePostal & " Required (" & mSystemVariables.PL_NameVendors & " Information)"
                    bReqFound = True
                End If
                lblPostReq.Visible = True
                bTest = False
            Else
                lblPostReq.Visible = False
            End If
        End If

        If PL_BusinessNoMandatory = True Then
            If txtCoReg.Text.Length = 0 Then
                If bReqFound = False Then
                    lblRequired.Text = "* " & mSystemVariables.PL_NameBusinessNo & " Required (" & mSystemVariables.PL_NameVendors & " Information)"
                    bReqFound = True
                End If
                lblCoRegReq.Visible = True
                bTest = False
            Else
                lblCoRegReq.Visible = False
            End If
        End If

        If cboTerms.SelectedIndex < 0 Then
            If bReqFound = False Then
                lblRequired.Text = "* Payment Terms Required (Settings)"
                bReqFound = True
            End If
            lblTermReq.Visible = True
            bTest = False
        Else
            lblTermReq.Visible = False
        End If

        If cboCategory.SelectedIndex < 0 Then
            If bReqFound = False Then
                lblRequired.Text = "* Category Required (Settings)"
                bReqFound = True
            End If
            lblCategoryReq.Visible = True
            bTest = False
        Else
            lblCategoryReq.Visible = False
        End If

        ' A department is required only when departments are enabled. The multicurrency check
        ' below works the same way for currency.
        If cboDepartment.SelectedIndex < 0 And PL_DepartmentsEnabled = True Then
            If bReqFound = False Then
                lblRequired.Text = "* Department Required (Settings)"
                bReqFound = True
            End If
            lblDepartmentReq.Visible = True
            bTest = False
        Else
            lblDepartmentReq.Visible = False
        End If

        If cboCurrency.SelectedIndex < 0 And PL_MulticurrencyEnabled = True Then
            If bReqFound = False Then
                lblRequired.Text = "* Currency Required (Settings)"
                bReqFound = True
            End If
            lblCurrencyReq.Visible = True
            bTest = False
        Else
            lblCurrencyReq.Visible = False
        End If

        ' Only the expense type needs an account. Choosing inventory clears txtAcct1, so this
        ' check then passes.
        If Len(txtAcct1.Text) = 0 And optTypeExpense.Checked = True Then
            If bReqFound = False Then
                lblRequired.Text = "* " & mSystemVariables.PL_NameVendors & " Type Expense Required (Settings)"
                bReqFound = True
            End If
            lblTypeReq.Visible = True
            bTest = False
        Else
            lblTypeReq.Visible = False
        End If

        ' With an empty tax code list nothing can be selected, so the requirement is dropped
        ' rather than blocking OK.
        If cboTaxCode.SelectedIndex < 0 And cboTaxCode.Items.Count > 0 Then
            If bReqFound = False Then
                lblRequired.Text = "* Default Tax Code Required (Taxes)"
                bReqFound = True
            End If
            lblTaxReq.Visible = True
            bTest = False
        Else
            lblTaxReq.Visible = False
        End If

        ' The withholding code is required only when withholding is ticked and codes exist to
        ' choose from.
        If cboWTTaxCode.SelectedIndex < 0 And cboWTTaxCode.Items.Count > 0 And chkWithHoldTax.Checked = True Then
            If bReqFound = False Then
                lblRequired.Text = "* Withhold Tax Code Required (Taxes)"
                bReqFound = True
            End If
            lblWTTaxReq.Visible = True
            bTest = False
        Else
            lblWTTaxReq.Visible = False
        End If

        'ecommerce requirement fields
        If Not IsNothing(strVendNameInDB) Then
            ' The eCommerce checks run only when strVendNameInDB is set, and are skipped entirely
            ' when eCommerce is disabled for this vendor.
            If chkDisableECommerce.Checked = False Then
                If cboERPSystem.SelectedIndex < 0 Then
                    If bReqFound = False Then
                        lblRequired.Text = "* ERP System Required (eCommerce)"
                        bReqFound = True
                    End If
                    lblEComERPSystemReq.Visible = True
                    bTest = False
                Else
                    lblEComERPSystemReq.Visible = False
                    ' Index 3 switches the panel to the Connect workflow: sync and submit options
                    ' are disabled and the customer password becomes editable. Any other choice
                    ' restores test-connection mode, makes the password read-only and empties
                    ' cboCompany. Because this runs on every validation pass, the controls always
                    ' match the current selection.
                    If cboERPSystem.SelectedIndex = 3 Then
                        chkSyncItemBOM.Enabled = False
                        chkSyncCust.Enabled = False
                        chkSyncPO.Enabled = False
                        chkSyncAR.Enabled = False
                        chkEnableDSeSubmit.Enabled = False
                        chkEnableGRVeSubmit.Enabled = False
                        chkEnablePReSubmit.Enabled = False
                        btnConnect.Visible = True
                        cmdTestConnection.Visible = False
                        txtCustomerPassword.ReadOnly = False
                        cboCompany.Enabled = True
                    Else
                        chkSyncItemBOM.Enabled = True
                        chkSyncCust.Enabled = True
                        chkSyncPO.Enabled = True
                        chkSyncAR.Enabled = True
                        chkEnableDSeSubmit.Enabled = True
                        chkEnableGRVeSubmit.Enabled = True
                        chkEnablePReSubmit.Enabled = True
                        btnConnect.Visible = False
                        cmdTestConnection.Visible = True
                        txtCustomerPassword.ReadOnly = True
                        cboCompany.Enabled = False
                        cboCompany.Items.Clear()
                    End If
                End If


                ' The URL, account, ERP password, customer name and customer password are checked
                ' even when no ERP system is chosen, so several markers can appear at once.
                If Len(txtURLAddress.Text) = 0 Then
                    If bReqFound = False Then
                        lblRequired.Text = "* URL / IP Address Required (eCommerce)"
                        bReqFound = True
                    End If
                    lblEComERPUrlReq.Visible = True
                    bTest = False
                Else
                    lblEComERPUrlReq.Visible = False
                End If

                If Len(txtERPAccountNo.Text) = 0 Then
                    If bReqFound = False Then
                        lblRequired.Text = "* ERP Account No Required (eCommerce)"
                        bReqFound = True
                    End If
                    lblEComERPAccountNoReq.Visible = True
                    bTest = False
                Else
                    lblEComERPAccountNoReq.Visible = False
                End If

                If Len(txtERPPassword.Text) = 0 Then
                    If bReqFound = False Then
                        lblRequired.Text = "* ERP Password Required (eCommerce)"
                        bReqFound = True
                    End If
                    lblEComERPPasswordReq.Visible = True
                    bTest = False
                Else
                    lblEComERPPasswordReq.Visible = False
                End If

                If Len(txtCustomerName.Text) = 0 Then
                    If bReqFound = False Then
                        lblRequired.Text = "* " & PL_NameCustomer & " Name Required (eCommerce)"
                        bReqFound = True
                    End If
                    lblEComNameReq.Visible = True
                    bTest = False
                Else
                    lblEComNameReq.Visible = False
                End If

                If Len(txtCustomerPassword.Text) = 0 Then
                    If bReqFound = False Then
                        lblRequired.Text = "* " & PL_NameCustomer & " Password Required (eCommerce)"
                        bReqFound = True
                    End If
                    lblEComPwdReq.Visible = True
                    bTest = False
                Else
                    lblEComPwdReq.Visible = False
                End If
            Else
                ' Hides all eCommerce markers when eCommerce is disabled, so none remain from a
                ' previous pass.
                lblEComERPSystemReq.Visible = False
                lblEComERPUrlReq.Visible = False
                lblEComERPAccountNoReq.Visible = False
                lblEComERPPasswordReq.Visible = False
                lblEComNameReq.Visible = False
                lblEComPwdReq.Visible = False
            End If
        End If

        ' Empty text is set as well as hiding the label, so the previous failure message does not
        ' reappear if the label is shown again.
        If bTest = True Then
            lblRequired.Text = ""
            lblRequired.Visible = False
            cmdOk.Enabled = True
        Else
            lblRequired.Visible = True
            cmdOk.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Clears the expense account and description and disables the picker, so an inventory vendor
    ''' carries no stale expense account.
    ''' </summary>
    Private Sub optTypeInventory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTypeInventory.CheckedChanged
        If optTypeInventory.Checked Then
            txtAcct1.Clear()
            txtDesc1.Clear()
            cmdFind1.Enabled = False
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The picker is usable only while expense is selected; GoodToGo then re-checks the account
    ''' requirement.
    ''' </summary>
    Private Sub optTypeExpense_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTypeExpense.CheckedChanged
        If optTypeExpense.Checked Then
            cmdFind1.Enabled = True
        Else
            cmdFind1.Enabled = False
        End If
        GoodToGo()
    End Sub

    Private Sub cmdFind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind1.Click
        ' Opens the account chooser limited to expense accounts; txtAcct1 receives the picked
        ' account together with its department string.
        Dim frmChart As New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, False, "", "", mEnums.PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)
        ' If the dialog is cancelled, the existing account is kept and no re-validation is needed.
        If frmChart.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcct1.Text = frmChart.strPickedAcctDeptString
            txtDesc1.Text = frmChart.strPickedAccountDesc
            GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' Fills a tax definition picker with every tax name from tblTaxDef that is not already in
    ''' lstExempt. The chosen name is then added, so a tax cannot be listed twice.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim PrevValue As Object
        Dim Temp As String
        Dim sqlCom As SqlCommand
        Dim I As Integer
        Dim frmtaxcode As New frmTaxDefPicker
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            sqlCom = New SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", cn)

            Using sqlRead As SqlDataReader = sqlCom.ExecuteReader
                Do While sqlRead.Read
                    Temp = sqlRead(0)
                    For I = 0 To lstExempt.Items.Count - 1
                        PrevValue = lstExempt.Items.Item(I)
                        ' Text comparison ignores case, so an existing entry "vat" also hides
                        ' "VAT" from the picker.
                        If StrComp(Temp, PrevValue, CompareMethod.Text) = 0 Then
                            '   We've found it.
                            '   Clear the value so we can skip it.
                            Temp = ""
                            '   Stop looking
                            Exit For
                        End If
                    Next
                    ' Temp was blanked when a match was found; only unmatched names reach the
                    ' picker.
                    If Len(Temp) > 0 Then
                        'no point in adding it if value was already found.
                        frmtaxcode.lvwTaxDef.Items.Add(sqlRead(0))
                    End If
                Loop
                sqlRead.Close()
            End Using

        Catch ex As Exception
            ' On a read failure the picker is disposed and never shown, and the exemption list
            ' stays unchanged.
            ErrorDialog.Show(ex, Me, False)
            frmtaxcode.Dispose()
            Exit Sub
        Finally
            ' Errors while closing are swallowed, so a close failure cannot hide the original
            ' error or stop the dialog from opening.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        If frmtaxcode.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Only the first selected tax name is added.
            lstExempt.Items.Add(frmtaxcode.lvwTaxDef.SelectedItems(0).Text)
        End If
        frmtaxcode.Dispose()
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If lstExempt.SelectedItems.Count = 0 Then Exit Sub
        ' Removes the item at SelectedIndex, which is the first selected entry.
        lstExempt.Items.RemoveAt(lstExempt.SelectedIndex)
    End Sub

    Private Sub cboTaxCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTaxCode.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub cmdAddHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddHistory.Click
        ' A visible foreign amount means the vendor is in another currency. A zero local amount
        ' then only asks for confirmation, but a zero foreign amount is refused; in single
        ' currency a zero amount is refused outright.
        If nudHistoryAmountF.Visible = True Then
            If nudHistoryAmount.Value = 0 Then
                If MessageBox.Show("History Payable (Amount) Hasn't Been Captured." & vbNewLine & vbNewLine & _
                                    mSystemVariables.PL_MessageDisplay, _
                                   Application.ProductName, _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
            End If
            If nudHistoryAmountF.Value = 0 Then
                MessageBox.Show("Cannot Enter A Zero Value History Payable (Foreign Amount).", _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            If nudHistoryAmount.Value = 0 Then
                MessageBox.Show("Cannot Enter A Zero Value History Payable.", _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If
        ' An invoice number is always required for a history line, whatever the amounts are.
        If Len(txtHistoryInvNumber.Text) = 0 Then
            MessageBox.Show("Please Enter " & mSystemVariables.PL_NameVendors & " Invoice Number.", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Columns are invoice, date, local amount and, only in foreign mode, foreign amount.
        ' CalcTotals relies on these positions.
        With lvwHistory.Items.Add(txtHistoryInvNumber.Text)
            .SubItems.Add(Format(dtpHistoryDate.Value, "yyyy/MM/dd"))
            .SubItems.Add(Format(nudHistoryAmount.Value, "#,##0.00"))
            If nudHistoryAmountF.Visible = True Then
                .SubItems.Add(Format(nudHistoryAmountF.Value, "#,##0.00"))
            End If
        End With

        ' Resets the inputs and returns focus to the invoice box so the next line can be typed
        ' straight away.
        txtHistoryInvNumber.Clear()
        nudHistoryAmount.Value = 0
        nudHistoryAmountF.Value = 0
        txtHistoryInvNumber.Focus()

        ' Locks the currency group once a history line exists. Deleting lines does not unlock it
        ' here.
        gbxCurrency.Enabled = False
        CalcTotals()
    End Sub

    ''' <summary>
    ''' Recomputes both totals from the grid text instead of keeping running sums, so adds and
    ''' deletes stay consistent. For example, rows "1,000.00" and "250.50" give a total of 1,250.50.
    ''' </summary>
    Private Sub CalcTotals()
        Dim curTotal As Decimal = 0
        Dim curTotalF As Decimal = 0
        For Each itmX As ListViewItem In lvwHistory.Items
            ' CDec parses the grouped text written with "#,##0.00" back to a Decimal, using the
            ' current culture's separators.
            curTotal += CDec(itmX.SubItems(2).Text)
            ' Only rows that have a fourth column count toward the foreign total.
            If itmX.SubItems.Count > 3 Then
                curTotalF += CDec(itmX.SubItems(3).Text)
            End If
        Next
        lblTotal.Text = Format(curTotal, "#,##0.00")
        lblTotalF.Text = Format(curTotalF, "#,##0.00")
    End Sub

    Private Sub cmdDeleteHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteHistory.Click
        If lvwHistory.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Removes only the first selected row, then totals are recalculated.
        lvwHistory.Items.Remove(lvwHistory.SelectedItems.Item(0))
        CalcTotals()
    End Sub

    Private Sub nudHistoryAmount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudHistoryAmount.Enter
        ' Selecting from position 0 with a length of 1000 covers the whole value, so typing
        ' replaces it instead of inserting digits.
        nudHistoryAmount.Select(0, 1000)
    End Sub

    ''' <summary>
    ''' Same whole-value selection for the foreign amount box.
    ''' </summary>
    Private Sub nudHistoryAmountF_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudHistoryAmountF.Enter
        nudHistoryAmountF.Select(0, 1000)
    End Sub

    Private Sub cmdOutlook_Click(ByVal sender As System.Object,
                                ByVal e As System.EventArgs) Handles cmdOutlook.Click

        ' Nothing happens when there is no email address.
        If Len(txtEmail.Text) = 0 Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Reads the company mail options. If several rows exist the last one wins; if none
            ' exist, both flags stay False.
            Dim cmdTmp As New SqlCommand("SELECT bitHighPriority, " & _
                                              "bitReadReceipt " & _
                                         "FROM tblCoOpts", _
                                         cn)
            Dim bHigh As Boolean = False
            Dim bReadReceipt As Boolean = False
            Using rsTmp As SqlDataReader = cmdTmp.ExecuteReader
                Do Until rsTmp.Read = False
                    bHigh = rsTmp.Item(0)
                    bReadReceipt = rsTmp.Item(1)
                Loop
                rsTmp.Close()
            End Using
            Dim oApp As Microsoft.Office.Interop.Outlook.Application
            Dim objMsg As Microsoft.Office.Interop.Outlook.MailItem

            oApp = New Microsoft.Office.Interop.Outlook.Application
            ' Logs on to the MAPI session without a profile name or dialog and without forcing a
            ' new session.
            oApp.GetNamespace("MAPI").Logon(Nothing, Nothing, False, False)

            objMsg = oApp.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)
            objMsg.To = txtEmail.Text
            If bHigh = True Then
                objMsg.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceHigh
            Else
                objMsg.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal
            End If
            objMsg.ReadReceiptRequested = bReadReceipt
            ' Display opens the draft for the user to finish and send; the message is never sent
            ' here.
            objMsg.Display()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Add another, previous and next follow OK, so none of them can leave a record that fails
    ''' validation.
    ''' </summary>
    Private Sub cmdOk_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.EnabledChanged
        'if ok is enabled then can do anothers and prev and next 
        cmdAddAnother.Enabled = cmdOk.Enabled
        cmdPrevious.Enabled = cmdOk.Enabled
        cmdNext.Enabled = cmdOk.Enabled

    End Sub

    Private Sub btnFEncryption_CheckedChanged(ByVal sender As System.Object,
                                              ByVal e As System.EventArgs) Handles btnFEncryption.CheckedChanged
        ' The password box appears only while encryption is ticked.
        If btnFEncryption.Checked = True Then
            lblFPassword.Visible = True
            txtFPassword.Visible = True
        Else
            lblFPassword.Visible = False
            txtFPassword.Visible = False
            ' Clearing the password when encryption is turned off stops a hidden password from
            ' being used later.
            txtFPassword.Clear()
        End If
    End Sub

    Private Sub lvwFiles_DragEnter(ByVal sender As Object,
                                   ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragEnter
        Try
            ' Only file drops are accepted; any other data gets None, which DragDrop then ignores.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub lvwFiles_DragDrop(ByVal sender As Object,
                                  ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragDrop
        ' Ignores drops that DragEnter rejected.
        If e.Effect = DragDropEffects.None Then Exit Sub
        Try
            ' An encrypted store needs its password before any file is added.
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            End If

            ' FileDrop data holds full paths, one per dropped item.
            Dim strFiles() As String = e.Data.GetData(DataFormats.FileDrop)
            Dim i As Integer
            For i = 0 To strFiles.Length - 1
                ' The first path that is not an existing file stops the loop with a message. Files
                ' added before it stay added.
                If Not File.Exists(strFiles(i)) Then
                    If Directory.Exists(strFiles(i)) Then
                        Throw New InvalidUserOperationException("Folders are not allowed to be stored in Palladium. Please use a zip program to compress the folder into a single file and try again.")
                    Else
                        Throw New InvalidUserOperationException("Unable to operate on this file.")
                    End If
                End If
                AddFile(strFiles(i))
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' RefreshFiles runs in Finally, so the list shows any files added before a failure.
            RefreshFiles()
        End Try
    End Sub

    Private Sub btnFAdd_Click(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles btnFAdd.Click
        Try
            ' The same password rule as dropping, checked before the file dialog opens so the user
            ' is not asked for files that would fail.
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' All files chosen in the dialog are added, and the list is refreshed once afterwards.
            For Each strName As String In OpenFileDialog1.FileNames
                AddFile(strName)
            Next
            RefreshFiles()
        End If
    End Sub

    Private Sub btnFExtract_Click(ByVal sender As System.Object,
                                  ByVal e As System.EventArgs) Handles btnFExtract.Click
        ' With nothing selected, neither the password check nor the folder dialog runs.
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Try
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try
        If fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strFile As String = ""
            For Each lviteM As ListViewItem In lvwFiles.SelectedItems
                ' Each file is written under the chosen folder with its stored name, so an
                ' existing file with that name is the target path.
                strFile = fbdFolders.SelectedPath & "\" & lviteM.Text
                ' Extraction passes False as the third argument; the eject handler below is
                ' identical except that it passes True.
                ExtractFile(lviteM.Text, strFile, False)
            Next
            RefreshFiles()
        End If
    End Sub

    Private Sub btnFEject_Click(ByVal sender As System.Object,
                                ByVal e As System.EventArgs) Handles btnFEject.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Try
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try
        If fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strFile As String = ""
            For Each lviteM As ListViewItem In lvwFiles.SelectedItems
                strFile = fbdFolders.SelectedPath & "\" & lviteM.Text
                ' True is the only difference from extract.
                ExtractFile(lviteM.Text, strFile, True)
            Next
            RefreshFiles()
        End If
    End Sub

    Private Sub btnFDelete_Click(ByVal sender As System.Object,
                                 ByVal e As System.EventArgs) Handles btnFDelete.Click
        ' The button deletes without confirmation; only the Delete key asks first.
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        For Each lviteM As ListViewItem In lvwFiles.SelectedItems
            DeleteFile(lviteM.Text)
        Next
        RefreshFiles()
    End Sub

    Private Sub lvwFiles_KeyDown(ByVal sender As Object,
                                 ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwFiles.KeyDown

        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub

        ' The Delete key asks for confirmation once for the whole selection.
        If e.KeyCode = Keys.Delete Then
            If MessageBox.Show("Delete Selected Files?", Application.ProductName, _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            For Each lviteM As ListViewItem In lvwFiles.SelectedItems
                DeleteFile(lviteM.Text)
            Next
            RefreshFiles()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lvwFiles from oFileList, so the view always reflects the list after AddFile,
    ''' ExtractFile or DeleteFile.
    ''' </summary>
    Private Sub RefreshFiles()
        Try
            ' BeginUpdate holds redraws while rows are rebuilt; EndUpdate in Finally makes sure
            ' the list is never left frozen after an error.
            lvwFiles.BeginUpdate()
            lvwFiles.Items.Clear()
            For Each ofile As clFile In oFileList
                With lvwFiles.Items.Add(ofile.strFileName)
                    ' "GENERAL DATE" shows date and time in the current culture's format.
                    .SubItems.Add(Format(ofile.dteModified, "GENERAL DATE"))
                    .SubItems.Add(ofile.strType)
                    Dim longSize As Long = ofile.intSize
                    ' Dividing a Long gives a Double that is rounded back on assignment, to the
                    ' nearest even whole number on a tie. For example, 1536 bytes shows as 2 KB
                    ' and 512 bytes as 0 KB.
                    longSize /= 1024
                    .SubItems.Add(Format(longSize, "#,##0") & " KB")
                    .SubItems.Add(ofile.strUserName)
                    ' Image 0 marks a plain file and image 1 an encrypted one.
                    If ofile.bitEnc = False Then
                        .ImageIndex = 0
                    Else
                        .ImageIndex = 1
                    End If
                End With
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwFiles.EndUpdate()
        End Try
    End Sub

End Class
End Namespace
