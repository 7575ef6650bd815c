' Lets a user change the header details of a posted sales document (reference, notes, additional
' info, sales person, status, credit reason, twelve optional text fields, two optional dates,
' bookmark and POD flag) through a modal dialog, then writes them to the database. The handler
' fills the dialog's lists from lookup tables over the shared connection `cn`, copies the form's
' current values in, and shows the dialog. After OK, an optional duplicate-reference check may
' send the user back to the dialog. The header update, an optional line-level sales person update
' and the authorisation-tracking rows are then saved in one transaction. Only after the commit are
' the values copied back onto this form and other open forms refreshed.
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports OpenPop
Imports NorreLio.Palladium.Common.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.DataAccessRepository
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves both the Edit menu item and the change-document-info button. The whole body runs only
    ''' when `blnPosted` is set, so it does nothing for unposted documents. The dialog instance
    ''' lives for the whole `Using` block, so re-showing it through `TryAgain` keeps whatever the
    ''' user last typed.
    ''' </summary>
    Private Sub mnuEditChangeReferenceNotes_Click(sender As System.Object, e As System.EventArgs) Handles mnuEditChangeReferenceNotes.Click, btnChangeDocInfo.Click
        ' Guards the whole handler: an unposted document gets no dialog and no database access.
        If blnPosted Then
            Using fChgRef As New frmDocumentRefChg
            fChgRef.txtReference.Text = txtReference.Text
            fChgRef.txtAddInfo.Text = txtAddInfo.Text
            fChgRef.txtVendorInv.Visible = False
            fChgRef.txtNotes.Text = txtNotes.Text
            ' The dialog's checkbox is the positive "POD required" flag; the value saved later is
            ' its negation in `bitNoPODRequired`.
            fChgRef.chkPODRequired.Checked = chkPODRequired.Checked

            ' Either the transaction type or a "CN"/"CR" document-number prefix marks a credit
            ' document. For those, the reason picker is shown and the bookmark is hidden and
            ' forced to unchecked, so a credit document always saves `bitBookmark` as False.
            If Me.TransactionType = SalesType.CreditNote Or txtDocNumber.Text.StartsWith("CN") Or Me.TransactionType = SalesType.CreditRequest Or txtDocNumber.Text.StartsWith("CR") Then
                fChgRef.lblCNReason.Visible = True
                fChgRef.cboCNReason.Visible = True
                fChgRef.chkBookmark.Visible = False
                fChgRef.chkBookmark.Checked = False
            Else
                fChgRef.lblCNReason.Visible = False
                fChgRef.cboCNReason.Visible = False
                fChgRef.chkBookmark.Visible = True
                fChgRef.chkBookmark.Checked = chkBookmark.Checked
            End If

            Try
                ' `cn` is a connection shared by the form. Each phase of this handler opens it
                ' only when needed and closes it in its own `Finally`.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                'Get all the sales persons
                Dim cmdSPerson As New SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)
                Using rdr = cmdSPerson.ExecuteReader()
                    While rdr.Read
                        ' Only active sales persons who are not workshop technicians are offered.
                        ' The list order matters later, because selection is matched by prefix
                        ' search.
                        fChgRef.cboSalesPerson.Items.Add(CStr(rdr(0)))
                    End While
                    rdr.Close()
                End Using

                'Get Response Time Status List
                Dim dtTimeStatus As DataTable = GetDBRecordsasDataset("SELECT strStatusTypeCode,strStatusTypeDesc FROM tblStatusTypes WHERE bitInactive = 0 ORDER BY strStatusTypeCode")
                ' The list is cleared before binding. If the status table returns no rows, no data
                ' source is set, the combo stays empty, and its index of -1 later saves
                ' `strStatusTypeCode` as NULL.
                fChgRef.cboStatusType.Items.Clear()
                If dtTimeStatus.Rows.Count > 0 Then
                    fChgRef.cboStatusType.DataSource = dtTimeStatus
                    fChgRef.cboStatusType.DisplayMember = "strStatusTypeDesc"
                    fChgRef.cboStatusType.ValueMember = "strStatusTypeCode"
                End If

                'Get Credit Note Reason
                Dim cmdCreditReason As New SqlCommand("SELECT strCNReasonCode FROM tblCreditNoteReasons WHERE bitInactive = 0 ORDER BY strCNReasonCode", cn)
                Using rdr = cmdCreditReason.ExecuteReader()
                    While rdr.Read
                        ' Active credit-note reason codes are loaded for every document type, even
                        ' when the picker is hidden, so a stored reason can still be re-selected
                        ' and saved unchanged.
                        fChgRef.cboCNReason.Items.Add(CStr(rdr(0)))
                    End While
                    rdr.Close()
                End Using

                ' The twelve optional-field combos are emptied of items and text before being
                ' refilled. Without this, the autocomplete rows from the next query would not be
                ' the only entries.
                fChgRef.cboField1.Items.Clear()
                fChgRef.cboField2.Items.Clear()
                fChgRef.cboField3.Items.Clear()
                fChgRef.cboField4.Items.Clear()
                fChgRef.cboField5.Items.Clear()
                fChgRef.cboField6.Items.Clear()
                fChgRef.cboField7.Items.Clear()
                fChgRef.cboField8.Items.Clear()
                fChgRef.cboField9.Items.Clear()
                fChgRef.cboField10.Items.Clear()
                fChgRef.cboField11.Items.Clear()
                fChgRef.cboField12.Items.Clear()

                fChgRef.cboField1.ResetText()
                fChgRef.cboField2.ResetText()
                fChgRef.cboField3.ResetText()
                fChgRef.cboField4.ResetText()
                fChgRef.cboField5.ResetText()
                fChgRef.cboField6.ResetText()
                fChgRef.cboField7.ResetText()
                fChgRef.cboField8.ResetText()
                fChgRef.cboField9.ResetText()
                fChgRef.cboField10.ResetText()
                fChgRef.cboField11.ResetText()
                fChgRef.cboField12.ResetText()

                Dim cmdATComplete As New SqlCommand("SELECT intField, strValue FROM tblAutoComplete WHERE intModule = @SQModule ORDER BY strValue", cn)
                ' `AddWithValue` returns the new parameter, so its type is narrowed to TinyInt in
                ' the same statement. The sales-quote autocomplete module is queried for every
                ' document type.
                cmdATComplete.Parameters.AddWithValue("@SQModule", mEntEnums.PL_AutoCompleteModule.SalesQuote).SqlDbType = SqlDbType.TinyInt
                Using rdr = cmdATComplete.ExecuteReader()
                    While rdr.Read
                        ' `intField` routes each stored value to its combo: 1 goes to `cboField1`,
                        ' 12 to `cboField12`. A row with any other field number is read and
                        ' dropped.
                        Select Case CInt(rdr(0))
                            Case 1
                                fChgRef.cboField1.Items.Add(CStr(rdr(1)))
                            Case 2
                                fChgRef.cboField2.Items.Add(CStr(rdr(1)))
                            Case 3
                                fChgRef.cboField3.Items.Add(CStr(rdr(1)))
                            Case 4
                                fChgRef.cboField4.Items.Add(CStr(rdr(1)))
                            Case 5
                                fChgRef.cboField5.Items.Add(CStr(rdr(1)))
                            Case 6
                                fChgRef.cboField6.Items.Add(CStr(rdr(1)))
                            Case 7
                                fChgRef.cboField7.Items.Add(CStr(rdr(1)))
                            Case 8
                                fChgRef.cboField8.Items.Add(CStr(rdr(1)))
                            Case 9
                                fChgRef.cboField9.Items.Add(CStr(rdr(1)))
                            Case 10
                                fChgRef.cboField10.Items.Add(CStr(rdr(1)))
                            Case 11
                                fChgRef.cboField11.Items.Add(CStr(rdr(1)))
                            Case 12
                                fChgRef.cboField12.Items.Add(CStr(rdr(1)))
                        End Select
                    End While
                    rdr.Close()
                End Using

                ' These session-date defaults are replaced at 186 by the form's own date values
                ' whenever loading succeeds.
                fChgRef.dtpField13.Value = mSysVariables.dteSessionDate
                fChgRef.dtpField14.Value = mSysVariables.dteSessionDate

            Catch ex As Exception
                ' A load failure reports the error and leaves before the dialog is shown. The
                ' `Finally` still closes the connection and `Using` disposes the dialog.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub

            Finally
                Try
                    ' Errors while closing are swallowed so that a close failure cannot hide the
                    ' original error or stop the handler.
                    If cn.State <> ConnectionState.Closed Then cn.Close()

                Catch

                End Try
            End Try

            ' `Tag` carries the index to select. -1 means no sales person. Otherwise `FindString`
            ' does a prefix match: with "ANN" and "ANNA" in sorted order, the text "ANNA" skips
            ' "ANN" because "ANN" does not start with "ANNA", and index 1 is chosen.
            If cboSalesPerson.SelectedIndex < 0 Then
                fChgRef.cboSalesPerson.Tag = -1
            Else
                fChgRef.cboSalesPerson.Tag = fChgRef.cboSalesPerson.FindString(cboSalesPerson.Text)
            End If
            fChgRef.cboSalesPerson.SelectedIndex = fChgRef.cboSalesPerson.Tag

            ' The status combo is data-bound, so it is matched by its code (`SelectedValue`)
            ' rather than by display text.
            If cboStatusType.SelectedIndex >= 0 Then fChgRef.cboStatusType.SelectedValue = cboStatusType.SelectedValue
            ' The reason is matched by prefix, like the sales person. It is copied only when the
            ' form has a reason selected; otherwise the dialog starts with none.
            If cboCNReason.SelectedIndex >= 0 Then fChgRef.cboCNReason.SelectedIndex = fChgRef.cboCNReason.FindString(cboCNReason.Text)

            fChgRef.lblField1.Text = lblField1.Text
            fChgRef.lblField2.Text = lblField2.Text
            fChgRef.lblField3.Text = lblField3.Text
            fChgRef.lblField4.Text = lblField4.Text
            fChgRef.lblField5.Text = lblField5.Text
            fChgRef.lblField6.Text = lblField6.Text
            fChgRef.lblField7.Text = lblField7.Text
            fChgRef.lblField8.Text = lblField8.Text
            fChgRef.lblField9.Text = lblField9.Text
            fChgRef.lblField10.Text = lblField10.Text
            fChgRef.lblField11.Text = lblField11.Text
            fChgRef.lblField12.Text = lblField12.Text
            fChgRef.lblField13.Text = lblField13.Text
            fChgRef.lblField14.Text = lblField14.Text

            ' Both date pickers are enabled here whatever their state in the dialog's designer.
            fChgRef.dtpField13.Enabled = True
            fChgRef.dtpField14.Enabled = True

            ' `FindStringExact` selects a field only when the form's text is an exact entry of the
            ' autocomplete list. A value not in the list leaves that combo with no item selected.
            fChgRef.cboField1.SelectedIndex = fChgRef.cboField1.FindStringExact(cboField1.Text)
            fChgRef.cboField2.SelectedIndex = fChgRef.cboField2.FindStringExact(cboField2.Text)
            fChgRef.cboField3.SelectedIndex = fChgRef.cboField3.FindStringExact(cboField3.Text)
            fChgRef.cboField4.SelectedIndex = fChgRef.cboField4.FindStringExact(cboField4.Text)
            fChgRef.cboField5.SelectedIndex = fChgRef.cboField5.FindStringExact(cboField5.Text)
            fChgRef.cboField6.SelectedIndex = fChgRef.cboField6.FindStringExact(cboField6.Text)
            fChgRef.cboField7.SelectedIndex = fChgRef.cboField7.FindStringExact(cboField7.Text)
            fChgRef.cboField8.SelectedIndex = fChgRef.cboField8.FindStringExact(cboField8.Text)
            fChgRef.cboField9.SelectedIndex = fChgRef.cboField9.FindStringExact(cboField9.Text)
            fChgRef.cboField10.SelectedIndex = fChgRef.cboField10.FindStringExact(cboField10.Text)
            fChgRef.cboField11.SelectedIndex = fChgRef.cboField11.FindStringExact(cboField11.Text)
            fChgRef.cboField12.SelectedIndex = fChgRef.cboField12.FindStringExact(cboField12.Text)

            fChgRef.dtpField13.Value = dtpField13.Value
            fChgRef.dtpField14.Value = dtpField14.Value

            ' The dialog works on the same tracking collection, so authorisation entries it adds
            ' are the ones saved inside the transaction at 379.
            fChgRef.oAuthorizeTracking = oAuthorizeTracking

TryAgain:
220:        If fChgRef.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Everything after OK runs inside this `Try`. Any unexpected error reports and
                ' leaves without copying values back to the form.
                Try
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    ' The duplicate-reference check runs only for a non-empty reference, only when
                    ' the check is not deactivated, and only for invoices and credit notes.
                    If Len(fChgRef.txtReference.Text) > 0 Then
                        If ReferenceCheckEnforced <> mEnums.PL_RefCheck.Deactivated And (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote) Then
                            Try
                                ' Matches are other documents with the same reference for the same
                                ' customer text, newest journal date first and at most ten. For
                                ' example, two hits give `strDocs` "INV100 INV087 ", listed in the
                                ' message.
                                Dim cmdRefCheck As New SqlCommand("SELECT TOP 10 strInvDocID FROM tblInvoiceDoc WHERE (strReference = @SQRef) AND (strCustName = @SQCustName) AND (strInvDocID <> @SQDocID) ORDER BY dteJournalDate DESC", cn)
                                cmdRefCheck.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                                cmdRefCheck.Parameters.AddWithValue("@SQRef", fChgRef.txtReference.Text)
                                cmdRefCheck.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
                                Dim strDocs As String = ""

                                Using rdr = cmdRefCheck.ExecuteReader()
                                    ' With no matching rows, `Exit Try` jumps straight to the
                                    ' `Finally`. That closes the connection and the save goes
                                    ' ahead.
                                    If rdr.HasRows = False Then Exit Try
                                    While rdr.Read
                                        If txtDocNumber.Text <> CStr(rdr(0)) Then
                                            strDocs += CStr(rdr(0)) & " "
                                        End If
                                    End While
                                    rdr.Close()
                                End Using

                                If Len(strDocs) > 0 Then
                                    ' In this mode the user may accept the duplicate: Yes carries
                                    ' on to the save, and any other answer re-shows the dialog
                                    ' with the typed values intact.
                                    If ReferenceCheckEnforced = mEnums.PL_RefCheck.queryRefNoWarn Then
                                        If MessageBox.Show("Reference Number is also in the following documents: " & strDocs & "." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                                            GoTo TryAgain
                                        End If
                                    ElseIf ReferenceCheckEnforced = mEnums.PL_RefCheck.queryRefShowWarn Then
                                        ' In this mode a duplicate is never accepted. The user is
                                        ' told and sent back to the dialog until the reference is
                                        ' unique or they cancel.
                                        MessageBox.Show("Your system administrator has determined that reference numbers cannot be used twice. This reference number also appears in: " & strDocs & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        GoTo TryAgain
                                    End If
                                End If

                            Catch ex As Exception
                                ' A failure of the check itself does not abort. It reports the
                                ' error and re-shows the dialog, so the user can retry or cancel.
                                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                                GoTo TryAgain
                            Finally
                                Try
                                    ' This `Finally` closes the connection after the check, so the
                                    ' code below must reopen it before starting the transaction.
                                    If cn.State <> ConnectionState.Closed Then cn.Close()
                                Catch

                                End Try
                            End Try
                        End If
                    End If

                    Dim trn As SqlClient.SqlTransaction = Nothing
                    ' Records whether the line-level update ran. Only then are the grid lines
                    ' updated after the commit.
                    Dim blnSPAllLines As Boolean = False
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    Try
                        ' From here on, the header, line and tracking writes share one
                        ' transaction. A failure in any of them rolls back all of them.
                        trn = cn.BeginTransaction
                        ' Line-level sales persons are handled only when that mode is on. The
                        ' prompt needs a case-insensitive difference between the dialog's sales
                        ' person and the form's current one.
                        If blnSPLineLevel = True Then
                            Dim SSpers As Boolean = False
                            If StrComp(fChgRef.cboSalesPerson.Text, Me.cboSalesPerson.SelectedItem, CompareMethod.Text) <> 0 Then
                                Dim nRow As Integer
                                For nRow = 1 To flxSales.Rows.Count - 1
                                    If StrComp(fChgRef.cboSalesPerson.Text, Me.cboSalesPerson.SelectedItem, CompareMethod.Text) <> 0 Then
                                        SSpers = True
                                        Exit For
                                    End If
                                Next
                            End If
                            If SSpers = True Then
                                If MessageBox.Show("Apply Sales Person change to All Lines?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                    ' Invoices and credit notes update tblInvoiceDocDT by
                                    ' strInvDocID. Every other type updates tblOrderDocDT by strOrdDocID.
                                    Dim cmdSPLine As New SqlCommand(If(Me.TransactionType = SalesType.Invoice Or Me.TransactionType = SalesType.CreditNote, "UPDATE tblInvoiceDocDT SET strSalesName = @SQstrSalesName WHERE strInvDocID = @SQDocID", "UPDATE tblOrderDocDT SET strSalesName = @SQstrSalesName WHERE strOrdDocID = @SQDocID"), cn, trn)
                                    cmdSPLine.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                                    ' With no sales person picked in the dialog, the line values
                                    ' are set to NULL rather than to an empty string.
                                    If fChgRef.cboSalesPerson.SelectedIndex < 0 Then
                                        cmdSPLine.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                                    Else
                                        cmdSPLine.Parameters.AddWithValue("@SQstrSalesName", fChgRef.cboSalesPerson.Text)
                                    End If
                                    cmdSPLine.ExecuteNonQuery()
                                    blnSPAllLines = True
                                End If
                            End If
                        End If

                        'Sales
                        Select Case Me.TransactionType
                            Case SalesType.Invoice, SalesType.CreditNote
                                ' Rewrites the header fields of an invoice or credit note, keyed
                                ' by document number. The credit reason and POD columns exist only
                                ' on this path's table.
                                Dim cmdUpdtRefText As New SqlCommand("UPDATE tblInvoiceDoc SET strReference = @SQReference, strNotes = @SQNotes,strSalesName = @SQstrSalesName,strAddInfo = @SQstrAddInfo,strStatusTypeCode = @SQstrStatusTypeCode,strCNReasonCode = @SQstrCNReasonCode,strField1 = @SQstrField1,strField2 = @SQstrField2,strField3 = @SQstrField3,strField4 = @SQstrField4,strField5 = @SQstrField5,strField6 = @SQstrField6,strField7 = @SQstrField7,strField8 = @SQstrField8,strField9 = @SQstrField9,strField10 = @SQstrField10,strField11 = @SQstrField11,strField12 = @SQstrField12,dteField13 = @SQdteField13,dteField14 = @SQdteField14,bitBookmark = @SQbitBookmark, bitNoPODRequired = @SQbitNoPODRequired WHERE strInvDocID = @SQDocID", cn, trn) 'Sets the SQL command
                                cmdUpdtRefText.Parameters.AddWithValue("@SQReference", fChgRef.txtReference.Text) 'Updates the Reference
                                cmdUpdtRefText.Parameters.AddWithValue("@SQNotes", fChgRef.txtNotes.Text) 'Updates the Notes
                                If fChgRef.cboSalesPerson.SelectedIndex < 0 Then
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                                Else
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrSalesName", fChgRef.cboSalesPerson.Text)
                                End If
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrAddInfo", fChgRef.txtAddInfo.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

                                ' A cleared status or credit reason is stored as NULL. The status
                                ' stores the bound code; the reason stores the visible code text.
                                If fChgRef.cboStatusType.SelectedIndex < 0 Then
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrStatusTypeCode", DBNull.Value)
                                Else
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrStatusTypeCode", fChgRef.cboStatusType.SelectedValue)
                                End If

                                If fChgRef.cboCNReason.SelectedIndex < 0 Then
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrCNReasonCode", DBNull.Value)
                                Else
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrCNReasonCode", fChgRef.cboCNReason.Text)
                                End If

                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField1", fChgRef.cboField1.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField2", fChgRef.cboField2.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField3", fChgRef.cboField3.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField4", fChgRef.cboField4.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField5", fChgRef.cboField5.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField6", fChgRef.cboField6.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField7", fChgRef.cboField7.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField8", fChgRef.cboField8.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField9", fChgRef.cboField9.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField10", fChgRef.cboField10.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField11", fChgRef.cboField11.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField12", fChgRef.cboField12.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQdteField13", fChgRef.dtpField13.Value)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQdteField14", fChgRef.dtpField14.Value)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQbitBookmark", fChgRef.chkBookmark.Checked)
                                If cboDelMethods.Visible = True And cboDelMethods.SelectedIndex >= 0 Then
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrDelMethodCode", cboDelMethods.Text)
                                Else
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrDelMethodCode", DBNull.Value)
                                End If

                                ' The column holds the opposite of the checkbox: ticking "POD
                                ' required" stores `bitNoPODRequired` = False.
                                cmdUpdtRefText.Parameters.AddWithValue("@SQbitNoPODRequired", Not fChgRef.chkPODRequired.Checked)

                                cmdUpdtRefText.ExecuteNonQuery() 'Executes the query
                                ' The customer-transaction rows of the same invoice or credit note
                                ' take the new reference as their `strInvDepNumber`, inside the
                                ' same transaction, so both tables stay in step.
                                Dim cmdCTransText As New SqlCommand("UPDATE tblCustTrans SET strInvDepNumber = @strInvDepNumber WHERE strInvDocID = @SQDocID", cn, trn) 'Sets the SQL command
                                cmdCTransText.Parameters.AddWithValue("@strInvDepNumber", fChgRef.txtReference.Text) 'Updates the Reference
                                cmdCTransText.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                                cmdCTransText.ExecuteNonQuery() 'Executes the query
                            Case Else

                                ' All non-invoice types update the order header. This update has
                                ' no POD column and touches no customer transactions.
                                Dim cmdUpdtRefText As New SqlCommand("UPDATE tblOrderDoc SET strReference = @SQReference, strNotes = @SQNotes,strSalesName = @SQstrSalesName,strAddInfo = @SQstrAddInfo,strStatusTypeCode = @SQstrStatusTypeCode, strField1 = @SQstrField1,strField2 = @SQstrField2,strField3 = @SQstrField3,strField4 = @SQstrField4,strField5 = @SQstrField5,strField6 = @SQstrField6,strField7 = @SQstrField7,strField8 = @SQstrField8,strField9 = @SQstrField9,strField10 = @SQstrField10,strField11 = @SQstrField11,strField12 = @SQstrField12,dteField13 = @SQdteField13,dteField14 = @SQdteField14,bitBookmark = @SQbitBookmark,strCNReasonCode = @SQstrCNReasonCode WHERE strOrdDocID = @SQDocID", cn, trn) 'Sets the SQL command
                                cmdUpdtRefText.Parameters.AddWithValue("@SQReference", fChgRef.txtReference.Text) 'Updates the Reference
                                cmdUpdtRefText.Parameters.AddWithValue("@SQNotes", fChgRef.txtNotes.Text) 'Updates the Notes
                                If fChgRef.cboSalesPerson.SelectedIndex < 0 Then
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                                Else
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrSalesName", fChgRef.cboSalesPerson.Text)
                                End If
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrAddInfo", fChgRef.txtAddInfo.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                                If fChgRef.cboStatusType.SelectedIndex < 0 Then
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrStatusTypeCode", DBNull.Value)
                                Else
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrStatusTypeCode", fChgRef.cboStatusType.SelectedValue)
                                End If
                                If fChgRef.cboCNReason.SelectedIndex < 0 Then
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrCNReasonCode", DBNull.Value)
                                Else
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrCNReasonCode", fChgRef.cboCNReason.Text)
                                End If

                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField1", fChgRef.cboField1.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField2", fChgRef.cboField2.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField3", fChgRef.cboField3.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField4", fChgRef.cboField4.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField5", fChgRef.cboField5.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField6", fChgRef.cboField6.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField7", fChgRef.cboField7.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField8", fChgRef.cboField8.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField9", fChgRef.cboField9.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField10", fChgRef.cboField10.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField11", fChgRef.cboField11.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQstrField12", fChgRef.cboField12.Text)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQdteField13", fChgRef.dtpField13.Value)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQdteField14", fChgRef.dtpField14.Value)
                                cmdUpdtRefText.Parameters.AddWithValue("@SQbitBookmark", fChgRef.chkBookmark.Checked)
                                If cboDelMethods.Visible = True And cboDelMethods.SelectedIndex >= 0 Then
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrDelMethodCode", cboDelMethods.Text)
                                Else
                                    cmdUpdtRefText.Parameters.AddWithValue("@SQstrDelMethodCode", DBNull.Value)
                                End If

                                cmdUpdtRefText.ExecuteNonQuery() 'Executes the query
                        End Select

                        Dim FChgUL As clAuthTrack
                        ' Each tracking entry is saved against this document number within `trn`.
                        ' A failing save rolls back the header changes as well.
                        For Each FChgUL In oAuthorizeTracking
                            oAuthorizeTracking.Save(trn, txtDocNumber.Text, FChgUL.DocType, FChgUL.Adjust, FChgUL.AuthUserName, FChgUL.UserName, FChgUL.ChangeType, FChgUL.ReasonCode, FChgUL.PartNumber, FChgUL.OverdueValue, FChgUL.TransactionValue)
                        Next
                        ' The commit is reached only after every write above has succeeded.
                        trn.Commit()

                    Catch ex As Exception
                        Try
                            If Not trn Is Nothing Then
                                ' `trn` is Nothing if `BeginTransaction` itself failed. Rollback
                                ' errors are ignored so that the first error is the one shown.
                                trn.Rollback()
                            End If
                        Catch

                        End Try
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        ' Leaving here keeps the form showing the old values, which match what the
                        ' rolled-back database still holds.
                        Exit Sub

                    End Try

                    ' The new values are copied back onto the form only after a successful commit.
                    txtReference.Text = fChgRef.txtReference.Text
                    txtNotes.Text = fChgRef.txtNotes.Text
                    txtAddInfo.Text = fChgRef.txtAddInfo.Text
                    chkBookmark.Checked = fChgRef.chkBookmark.Checked
                    chkPODRequired.Checked = fChgRef.chkPODRequired.Checked

                    If blnSPAllLines Then
                        Dim nRow As Integer
                        ' Row 0 is the grid's header row and is skipped. Only rows with something
                        ' in column 1 take the new sales person, in both columns 52 and 63,
                        ' matching the database lines updated at 264.
                        For nRow = 1 To flxSales.Rows.Count - 1
                            If flxSales(nRow, 1) IsNot Nothing Then
                                If CStr(flxSales(nRow, 1)).Length > 0 Then
                                    flxSales(nRow, 52) = fChgRef.cboSalesPerson.SelectedItem
                                    flxSales(nRow, 63) = fChgRef.cboSalesPerson.SelectedItem
                                End If
                            End If
                        Next
                    End If

                    If fChgRef.cboSalesPerson.SelectedIndex < 0 Then
                        cboSalesPerson.Tag = -1
                    Else
                        ' The form's own list is searched by prefix, as at 148. -1 clears the
                        ' selection when the dialog had no sales person.
                        cboSalesPerson.Tag = cboSalesPerson.FindString(fChgRef.cboSalesPerson.Text)
                    End If
                    cboSalesPerson.SelectedIndex = cboSalesPerson.Tag

                    If fChgRef.cboStatusType.SelectedIndex < 0 Then
                        cboStatusType.SelectedIndex = -1
                    Else
                        ' Status is restored by its bound code and the reason by prefix text. A
                        ' cleared value in the dialog clears the form's selection.
                        cboStatusType.SelectedValue = fChgRef.cboStatusType.SelectedValue
                    End If
                    If fChgRef.cboCNReason.SelectedIndex < 0 Then
                        cboCNReason.SelectedIndex = -1
                    Else
                        cboCNReason.SelectedIndex = cboCNReason.FindString(fChgRef.cboCNReason.Text)
                    End If

                    ' Text is copied first so that typed values not in any list are kept, and so
                    ' that the save at 448 sees the new values.
                    cboField1.Text = fChgRef.cboField1.Text
                    cboField2.Text = fChgRef.cboField2.Text
                    cboField3.Text = fChgRef.cboField3.Text
                    cboField4.Text = fChgRef.cboField4.Text
                    cboField5.Text = fChgRef.cboField5.Text
                    cboField6.Text = fChgRef.cboField6.Text
                    cboField7.Text = fChgRef.cboField7.Text
                    cboField8.Text = fChgRef.cboField8.Text
                    cboField9.Text = fChgRef.cboField9.Text
                    cboField10.Text = fChgRef.cboField10.Text
                    cboField11.Text = fChgRef.cboField11.Text
                    cboField12.Text = fChgRef.cboField12.Text
                    dtpField13.Value = fChgRef.dtpField13.Value
                    dtpField14.Value = fChgRef.dtpField14.Value

                    ' New field values are saved to the autocomplete store and the lists are
                    ' reloaded. The fields are then matched again below so that selection points
                    ' at items in the refreshed lists.
                    SaveOptionalFieldsAutoComplete(Nothing)
                    LoadOptionalFieldsAutoComplete()

                    cboField1.SelectedIndex = cboField1.FindStringExact(fChgRef.cboField1.Text)
                    cboField2.SelectedIndex = cboField2.FindStringExact(fChgRef.cboField2.Text)

                    cboField3.SelectedIndex = cboField3.FindStringExact(fChgRef.cboField3.Text)
                    cboField4.SelectedIndex = cboField4.FindStringExact(fChgRef.cboField4.Text)
                    cboField5.SelectedIndex = cboField5.FindStringExact(fChgRef.cboField5.Text)

                    cboField6.SelectedIndex = cboField6.FindStringExact(fChgRef.cboField6.Text)
                    cboField7.SelectedIndex = cboField7.FindStringExact(fChgRef.cboField7.Text)
                    cboField8.SelectedIndex = cboField8.FindStringExact(fChgRef.cboField8.Text)
                    cboField9.SelectedIndex = cboField9.FindStringExact(fChgRef.cboField9.Text)
                    cboField10.SelectedIndex = cboField10.FindStringExact(fChgRef.cboField10.Text)
                    cboField11.SelectedIndex = cboField11.FindStringExact(fChgRef.cboField11.Text)
                    cboField12.SelectedIndex = cboField12.FindStringExact(fChgRef.cboField12.Text)

                    ' The dates are assigned again after the autocomplete reload, as the text
                    ' fields are.
                    dtpField13.Value = fChgRef.dtpField13.Value
                    dtpField14.Value = fChgRef.dtpField14.Value

                    ' Other open forms are refreshed so that they show the changed header details.
                    mSystemVariables.MainForm.RefreshAllForms()

                Catch ex As Exception
                    ' The outer catch covers the reopen and the copy-back. The error is reported
                    ' and the handler ends with the dialog disposed by `Using`.
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    Exit Sub

                Finally
                    Try
                        ' Runs on every exit of the outer `Try`, including after a rollback, so
                        ' the shared connection is left closed.
                        If cn.State <> ConnectionState.Closed Then cn.Close()

                    Catch

                    End Try
                End Try

            End If
            End Using
        End If
    End Sub

End Class
End Namespace
