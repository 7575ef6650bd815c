' Records the purchase document open on the form (requisition, order, invoice or return) after
' running it through a long chain of checks. It then hands the document to the processing routine
' for its type. FileRecord first applies PO-approval rules and budget-reason validation, then
' tidies the grid by dropping blank lines and re-running the per-line edit logic and totals. Next
' come the mandatory and optional fields, header values, duplicate reference and vendor-invoice
' lookups, per-line units, quantities, security and warehouse flags, and budget limits. Most
' failures show a message and return; when called with blnApproval set, those exits also raise
' blnApproverCancelled so the caller can tell nothing was recorded. Each database check opens the
' shared mSystemVariables.cn on entry and closes it in a Finally, and after processing a
' requisition under PO approvals is routed to its approver group.
Option Explicit On

Imports System.Data.SqlClient
Imports Palladium.Common
Imports System.Drawing
Imports C1.Win.C1FlexGrid
Imports Palladium.Common.Helpers
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DataAccess.Repositories

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "Private Methods"

    ''' <summary>
    ''' blnIgnoreClearDocs and strCurrentDocNumber are only passed on to ProcessDocument for new
    ''' requisitions and orders; blnApproval marks a call made as part of an approval and only
    ''' decides whether early exits set blnApproverCancelled.
    ''' </summary>
    Private Sub FileRecord(Optional ByVal blnIgnoreClearDocs As Boolean = False, Optional strCurrentDocNumber As String = "", Optional ByVal blnApproval As Boolean = False)

        ' Set by the per-line loop when a line has zero cost, so the zero-cost question is asked
        ' once after all lines are checked instead of once per line.
        Dim blnMessageShownToClearZeroCost As Boolean = False

        ' Cleared at the start so a value left from an earlier call cannot report a cancel this
        ' call did not make; later exits set it again when blnApproval is true.
        If blnApproval = True Then
            blnApproverCancelled = False
        End If

        Try
            ' A false result ends the call before anything else runs; unlike most exits below,
            ' this one leaves blnApproverCancelled as cleared above.
            If CheckBinQtyandRowIds() = False Then
                Return
            End If
            '2024-04-22: PO Approvals ENH
            If mSystemVariables.blnUsingPOApprovals Then
                ' For requisitions under PO approvals: refuse edits to one already approved,
                ' require an approver, and apply the vendor limit and document limit settings.
                If TransactionType = PurchaseType.Requisition Then
                    If blnAdjustingRQ = True Then
                        ' The already-approved test is made by document number, and only when an
                        ' existing requisition is being adjusted.
                        If New ClPOApprovers().CheckRequisitionAlreadyApproved(txtDocNumber.Text) = True Then
                            Dim ex = New Exception("This Requisition has already been Approved and Converted to a Purchase Order. Further Editing of this document is Prohibited.")
                            mSystemVariables.ErrorDialog.Show(ex, Me, False)
                            If blnApproval = True Then
                                blnApproverCancelled = True
                            End If
                            Exit Sub
                        End If
                    End If
                    ' A SelectedValue of 0 means no approver group was picked; an empty approver
                    ' list fails the same way.
                    If cboApprovers.SelectedValue = 0 Or (cboApprovers.Items.Count = 0) Then
                        Dim ex = New Exception("You have not selected an Approver or there are no Approvers available for selection. Please revise the Approver setup.")
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        If blnApproval = True Then
                            blnApproverCancelled = True
                        End If
                        Exit Sub
                    End If
                    ' The settings dictionary holds strings; comparing them with True below relies
                    ' on Visual Basic converting the string to Boolean, so a value that is not a
                    ' Boolean string throws and lands in the Catch at the end of this block.
                    Dim LimitSettings As Dictionary(Of String, String) = New Dictionary(Of String, String)
                    LimitSettings = GetLimitsPO.POApprovalsSettings

                    If LimitSettings("blnPOApprovalsVenLimitEnable") = True Then
                        ' A True result ends the record; no message for it is shown in this
                        ' method.
                        If CheckPOVendorLimitReached() = True Then
                            If blnApproval = True Then
                                blnApproverCancelled = True
                            End If
                            Exit Sub
                        End If
                    End If


                    ' Reselects the approver chosen last time when that entry is still in the
                    ' list.
                    If strLastApprover <> Nothing And cboApprovers.Items.Contains(strLastApprover) = True Then
                        cboApprovers.SelectedItem = strLastApprover
                    End If

                    ' CheckTheApprovers runs only when the document limit setting is on.
                    If LimitSettings("blnPOApprovalsDocLimit") = True Then
                        Call CheckTheApprovers()
                    End If

                End If

                '2024-04-24: Handling PO conversions against limits
                If TransactionType = PurchaseType.PurchaseOrder And blnAdjustingPO = True Then
                    ' When an existing order is being adjusted, its total is compared with the
                    ' current user's own approver document limit.
                    Dim clPreApp As ClPOApprovers = New ClPOApprovers
                    Dim dblLimit As Decimal = 0
                    dblLimit = clPreApp.GetApproverDocLimit(mSystemVariables.PL_oCurrentUser.UserName, 0)
                    ' E.g. a limit of 5000 and a total of 5250 throws, with 250 formatted in the
                    ' vendor's currency; the throw is caught by the Catch at the end of this
                    ' block.
                    If nudTotal.Value > dblLimit Then
                        Throw New Helpers.InvalidUserOperationException("The Approver Document Limit has been reached - The Amount Over The Set Limit Is: " & mSystemVariables.oCurrencyFormat.FormatNumberToCurrency((nudTotal.Value - dblLimit), strVendCurrencyCode))
                    End If
                End If

            End If

            ''''''''''''Validation CODE ''''''
            '''''''''''''''' Budget implementation
            SetBudgetInfo(False, False, False, 0, True, False, False)
            ' ValidateBudgetGridForReason runs right after SetBudgetInfo; a False result stops the
            ' record.
            If Not ValidateBudgetGridForReason() Then
                If blnApproval = True Then
                    blnApproverCancelled = True
                End If
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception from the approval and budget checks, including the limit overrun
            ' thrown above, is shown here and ends the call.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            If blnApproval = True Then
                blnApproverCancelled = True
            End If
            Exit Sub
        End Try

        ' IsInCRRecord is raised only while the grid is re-edited and the totals recalculated
        ' below for invoices and returns, and lowered straight after, so FlxAfterEdit and
        ' CalcTotals can see they are running inside a record.
        If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
            IsInCRRecord = True
        End If

        'remove rows with null item id
        For i As Int32 = (flxPurchases.Rows.Count - 1) To 1 Step -1
            ' Walks from the bottom so removing a row does not shift the indexes still to visit;
            ' row 0 is the header. A line with an empty column 1 (the item) is dropped.
            If (Len(CStr(flxPurchases(i, 1))) = 0) Then
                flxPurchases.Rows.Remove(i)
            End If
        Next

        For i As Integer = 1 To flxPurchases.Rows.Count - 1
            ' Re-runs the after-edit logic on every line as if column 4 (buy quantity) had just
            ' been edited, then CalcTotals rebuilds the totals, so the later checks on nudSubTotal
            ' and nudTotal see current figures.
            FlxAfterEdit(4, i, False, False, True, False, False)
        Next
        CalcTotals()

        If IsInCRRecord Then
            IsInCRRecord = False
        End If

        ' The Tag is set to Record before FinishEditing commits the cell being edited; if it has
        ' been emptied by the time FinishEditing returns, the record stops.
        btnRecord.Tag = "Record"

        'get rid of focus on the quantity edit cell (when pressing f9 without leaving the cell)
        flxPurchases.FinishEditing()

        If btnRecord.Tag = "" Then
            If blnApproval = True Then
                blnApproverCancelled = True
            End If
            Exit Sub
        End If
        '2023-02-09: No need to do mandatory checks due to PO sync, validation will be done on payload mapping.
        If Not _blnPOSync Then
            '2024-05-09 - New Mandatory Document Fields ENH
            Dim lstMultipleMandatoryFields = New List(Of MandatoryFieldsDetail)
            ' Each key is a control name whose True value marks it mandatory. Its label is found
            ' by putting lbl in place of the first three characters, so cboTerms pairs with
            ' lblTerms; a field is only checked when exactly one control and one label are found.
            For Each KP As KeyValuePair(Of String, Boolean) In dicMandatoryFields
                If KP.Value = True Then
                    Dim ctrSource() = Me.Controls.Find(KP.Key, True)
                    Dim ctrLabel() = Me.Controls.Find(String.Format("lbl{0}", KP.Key.Substring(3)), True)
                    If ctrSource.Length = 1 And ctrLabel.Length = 1 Then
                        ' The match is on the runtime type name, so only controls whose class is
                        ' exactly ComboBox or DateTimePicker are checked. A combo with empty text
                        ' is listed together with a copy of its items, so the dialog can offer
                        ' them.
                        If ctrSource(0).GetType().Name = "ComboBox" Then
                            If ctrSource(0).Text.Length = 0 Then
                                Dim newMandatory As New MandatoryFieldsDetail(ctrLabel(0).Text, ctrSource(0).Name, ctrSource(0).GetType().Name, 0)
                                For i As Integer = 0 To DirectCast(ctrSource(0), ComboBox).Items.Count - 1
                                    newMandatory.ControlItems.Add(DirectCast(ctrSource(0), ComboBox).Items(i))
                                Next
                                lstMultipleMandatoryFields.Add(newMandatory)

                            End If
                        ElseIf ctrSource(0).GetType().Name = "DateTimePicker" Then
                            ' A date picker still equal to the session date counts as not filled
                            ' in.
                            If DirectCast(ctrSource(0), DateTimePicker).Value = mSysVariables.dteSessionDate Then
                                lstMultipleMandatoryFields.Add(New MandatoryFieldsDetail(ctrLabel(0).Text, ctrSource(0).Name, ctrSource(0).GetType().Name, 0))
                            End If
                        End If
                    End If
                End If
            Next
            ' Starts as OK so the no-missing-fields case counts as accepted.
            Dim result As Windows.Forms.DialogResult = Windows.Forms.DialogResult.OK
            ' The dialog opens only when something is missing and the form's own DialogResult is
            ' not Cancel; any field still outstanding, or a cancelled dialog, stops the record.
            If lstMultipleMandatoryFields.Count > 0 And DialogResult <> Windows.Forms.DialogResult.Cancel Then
                Dim multipleMandatoryF As New frmMandatoryFields(lstMultipleMandatoryFields)
                result = multipleMandatoryF.ShowDialog()
                If multipleMandatoryF.OutStandingMandatoryFields > 0 Or result = Windows.Forms.DialogResult.Cancel Then
                    If blnApproval = False Then
                        Exit Sub
                    Else
                        blnApproverCancelled = True
                        Exit Sub
                    End If
                ElseIf result = Windows.Forms.DialogResult.OK Then
                    ' On OK each value entered in the dialog is written back to its control by
                    ' name; an empty date leaves the picker unchanged, and CDate needs the text to
                    ' be a valid date.
                    For Each mandatory In multipleMandatoryF.MandatoryFields
                        Dim ctrSource = Me.Controls.Find(mandatory.ControlName, True)
                        If mandatory.ControlType = "DateTimePicker" Then
                            If mandatory.ControlValue.Length > 0 Then
                                DirectCast(ctrSource(0), DateTimePicker).Value = CDate(mandatory.ControlValue)
                            End If
                        Else
                            ctrSource(0).Text = mandatory.ControlValue
                        End If
                    Next
                End If
            End If
            ' OptionalFields(True) returning Cancel stops the record in the same way.
            If OptionalFields(True) = DialogResult.Cancel Then
                If blnApproval = False Then
                    Exit Sub
                Else
                    blnApproverCancelled = True
                    Exit Sub
                End If
            End If
        End If
        'End ENH
        Try
            '13/04/2016 - Added the check below, as when ENTER is pressed after selecting the Vendor, it skips focus to the SHIPPING field
            If Len(txtVendNumber.Text) = 0 Then
                ' Each header check throws, so the first one that fails is the only one reported;
                ' the single Catch below shows it and ends the call.
                Throw New InvalidUserOperationException("Please select a " + mSystemVariables.PL_NameVendors + " to continue.")
            End If
            ' The wording follows the label: when lblRef reads Vend Inv # (compared without case)
            ' the vendor invoice wording is used, otherwise the label's own text is named.
            If Len(txtVendInvNo.Text) = 0 And (TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns) Then
                If StrComp(lblRef.Text, "Vend Inv #", CompareMethod.Text) = 0 Then
                    Throw New InvalidUserOperationException("Please enter a " + mSystemVariables.PL_NameVendors + " invoice number to continue.")
                Else
                    Throw New InvalidUserOperationException("Please enter a " & lblRef.Text & " to continue.")
                End If
            End If
            If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
                If (cboPayment.SelectedIndex < 0) Then
                    Throw New InvalidUserOperationException("Please select a payment method to continue.")
                End If
                '20130719 - Added the condition below
                If cboPayment.Text = mSystemVariables.PL_NameCheque And Len(txtSource.Text) = 0 Then
                    ' Paying by cheque also needs the cheque number in txtSource.
                    Throw New InvalidUserOperationException("Please enter a source (" & mSystemVariables.PL_NameCheque & " number) to continue.")
                End If
            End If
            ' Every document type needs a delivery location.
            If Len(txtShipTo.Text) = 0 Then
                Throw New InvalidUserOperationException("Please select or enter a delivery location to continue.")
            End If

            ' This check throws a plain Exception rather than InvalidUserOperationException; the
            ' same Catch handles it.
            If Len(txtDocNumber.Text) = 0 Then
                Throw New Exception("Can't Process Without Doc Number.")
            End If
            ' These two checks reject a subtotal and total of opposite signs, e.g. a subtotal of
            ' -10 with a total of 5; a zero on either side passes.
            If nudSubTotal.Value < 0 And nudTotal.Value > 0 Then   '18 Feb 2005
                Throw New InvalidUserOperationException("Subtotal can't be less than zero when total is positive. Please check your tax codes and amounts.")
            End If
            If nudSubTotal.Value > 0 And nudTotal.Value < 0 Then   '18 Feb 2005
                Throw New InvalidUserOperationException("Subtotal can't be greater than zero when total is less than zero. Please check your tax codes and amounts.")
            End If
            ' On-account documents need no GL account; otherwise the payment account must be set.
            If Not blnOnAccount Then
                If Len(txtAcctNumber.Text) = 0 Then
                    Throw New InvalidUserOperationException("Please select a GL Account to process Payment to.")
                End If
            End If
            ' With departments enabled some entry must be selected, and index 0 (none) passes
            ' here; whether none is acceptable is settled later by DepartmentRequired.
            If mSystemVariables.PL_DepartmentsEnabled Then
                If cboDepartment.SelectedIndex < 0 Then
                    Throw New InvalidUserOperationException("Please select a department (or none) to continue.")
                End If
            End If
            If cboTerms.SelectedIndex < 0 Then
                Throw New InvalidUserOperationException("Please select a document term to continue.")
            End If
            ' A return with a total above zero is refused; a total of zero passes this check.
            If TransactionType = PurchaseType.PurchaseReturns And nudTotal.Value > 0 Then
                Throw New InvalidUserOperationException("Returns must have a Total less than zero. Please check your amounts.")
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            If blnApproval = True Then
                blnApproverCancelled = True
            End If
            Exit Sub
        End Try

        ' A blank reference (spaces only also count as blank) is judged by
        ' ReferenceNumberRequired: the warn level asks whether to continue, the stop level
        ' refuses, and any other level lets it through. PO sync skips this.
        If Len(Trim(txtReference.Text)) = 0 And Not _blnPOSync Then
            If ReferenceNumberRequired = PL_RefReq.PL_RefReqWarn Then
                If (System.Windows.MessageBox.Show("Reference Number is Blank." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) <> System.Windows.MessageBoxResult.Yes) Then
                    If blnApproval = True Then
                        blnApproverCancelled = True
                    End If
                    Exit Sub
                End If
            ElseIf ReferenceNumberRequired = PL_RefReq.PL_RefReqStop Then
                System.Windows.MessageBox.Show("Your system administrator has determined that reference numbers cannot be left blank. Please add the appropriate reference number and try again.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                If blnApproval = True Then
                    blnApproverCancelled = True
                End If
                Exit Sub
            End If

        End If

        ' SelectedIndex 0 is the none department; DepartmentRequired chooses between asking and
        ' refusing, as for the reference.
        If cboDepartment.SelectedIndex = 0 And Not _blnPOSync Then
            If DepartmentRequired = PL_DepartmentReq.PL_DepartmentReqWarn Then
                If (System.Windows.MessageBox.Show("Department Not Selected." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) <> System.Windows.MessageBoxResult.Yes) Then
                    If blnApproval = True Then
                        blnApproverCancelled = True
                    End If
                    Exit Sub
                End If
            ElseIf DepartmentRequired = PL_DepartmentReq.PL_DepartmentReqStop Then
                System.Windows.MessageBox.Show("Your System Administrator Has Determined That Department Cannot Be Set To None. Please Select The Appropriate Department And Try Again.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                If blnApproval = True Then
                    blnApproverCancelled = True
                End If
                Exit Sub
            End If
        End If

        'Added the check below so it can be bypassed
        If Not _blnPOSync Then
            ' Dates more than seven days after or before the session date ask for confirmation;
            ' e.g. a session date of the 10th lets the 3rd to the 17th through without asking. The
            ' prompts are skipped while blnVendorChanged is true.
            If (dtpDocDate.Value > DateAdd(DateInterval.Day, 7, mSysVariables.dteSessionDate)) And (blnVendorChanged = False) Then
                If (System.Windows.MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) <> System.Windows.MessageBoxResult.Yes) Then
                    If blnApproval = True Then
                        blnApproverCancelled = True
                    End If
                    Exit Sub
                End If
            End If
            If dtpDocDate.Value < DateAdd(DateInterval.Day, -7, mSysVariables.dteSessionDate) And (blnVendorChanged = False) Then
                If (System.Windows.MessageBox.Show("The transaction date you have selected is more than 7 days before your session date." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) <> System.Windows.MessageBoxResult.Yes) Then

                    If blnApproval = True Then
                        blnApproverCancelled = True
                    End If
                    Exit Sub
                End If
            End If
        End If

        'check if another document with same reference exists
        If Len(txtReference.Text) > 0 And Not _blnPOSync Then
            ' Requisitions are never checked, and PL_RefCheckNone turns the check off.
            If ReferenceCheckEnforced <> PL_RefCheck.PL_RefCheckNone And TransactionType <> PurchaseType.Requisition Then

                Try
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                    Dim strTemp As String = String.Empty
                    If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
                        ' Invoices and returns are searched in tblInvoiceDocP, orders in
                        ' tblOrderDocP with intDocType = 1; both match the reference and compare
                        ' txtVendNumber with strVendName, newest first, at most 10 rows.
                        strTemp = "SELECT TOP 10 strInvPDocID FROM tblInvoiceDocP WHERE (strReference = @SQRef) AND (strVendName = @SQVendName) ORDER BY dteJournalDate DESC"
                    ElseIf TransactionType = PurchaseType.PurchaseOrder Then
                        strTemp = "SELECT TOP 10 strOrdPDocID FROM tblOrderDocP WHERE (strReference = @SQRef) AND (intDocType = 1) AND (strVendName = @SQVendName) ORDER BY dteJournalDate DESC"
                    End If

                    ' Repeats the type test above so no command is built while strTemp is still
                    ' empty.
                    If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Or TransactionType = PurchaseType.PurchaseOrder Then
                        ' Both values go in as parameters, so the reference and vendor text are
                        ' never spliced into the SQL.
                        Dim cmd As New SqlClient.SqlCommand(strTemp, mSystemVariables.cn)
                        cmd.Parameters.AddWithValue("@SQRef", txtReference.Text)
                        cmd.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)
                        Dim i As String = ""
                        Using myReader As SqlClient.SqlDataReader = cmd.ExecuteReader
                            If myReader.HasRows Then
                                While myReader.Read
                                    ' The document's own number is skipped, so saving again a
                                    ' document that already holds this reference is not a
                                    ' duplicate; other numbers are joined with spaces for the
                                    ' message.
                                    If txtDocNumber.Text <> CStr(myReader(0)) Then
                                        i += CStr(myReader(0)) & " "
                                    End If
                                End While
                                myReader.Close()
                            End If
                        End Using

                        If Len(i) > 0 Then
                            ' The warn level lets the user go on with Yes; the stop level always
                            ' refuses.
                            If ReferenceCheckEnforced = PL_RefCheck.PL_RefCheckWarn Then
                                If (System.Windows.MessageBox.Show("Reference Number is also in the following documents: " & i & "." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) <> System.Windows.MessageBoxResult.Yes) Then
                                    If blnApproval = True Then
                                        blnApproverCancelled = True
                                    End If
                                    Exit Sub
                                End If
                            ElseIf ReferenceCheckEnforced = PL_RefCheck.PL_RefCheckStop Then
                                System.Windows.MessageBox.Show("Your system administrator has determined that reference numbers cannot be used twice. This reference number also appears in: " & i & ".", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                                If blnApproval = True Then
                                    blnApproverCancelled = True
                                End If
                                Exit Sub
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' A failed lookup ends the record; the Finally closes the shared connection in
                    ' every case and swallows any error from closing it.
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    If blnApproval = True Then
                        blnApproverCancelled = True
                    End If
                    Exit Sub
                Finally
                    Try
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                    Catch
                    End Try
                End Try

            End If

        End If

        'run a check to ensure that the vendor invoice number isn't already used for the selected vendor
        Try
            ' The connection is opened even for types where no query runs here; the Finally closes
            ' it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Only invoices are checked: a vendor invoice number already used by another invoice
            ' of the same vendor refuses the record, with no setting to relax it. Returns are not
            ' checked.
            If TransactionType = PurchaseType.PurchaseInvoice Then
                Dim strTemp As String = String.Empty
                strTemp = "SELECT strInvPDocID FROM tblInvoiceDocP WHERE (strVendInvNo = @SQVendInvNo) AND (strVendName = @SQVendName)"
                Dim cmd As New SqlClient.SqlCommand(strTemp, mSystemVariables.cn)
                cmd.Parameters.AddWithValue("@SQVendInvNo", txtVendInvNo.Text)
                cmd.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)
                Dim i As String = ""
                Using myReader As SqlClient.SqlDataReader = cmd.ExecuteReader
                    If myReader.HasRows Then
                        While myReader.Read
                            ' As above, the document's own number does not count as a duplicate.
                            If txtDocNumber.Text <> CStr(myReader(0)) Then
                                i += CStr(myReader(0)) & " "
                            End If
                        End While
                        myReader.Close()
                    End If
                End Using
                If Len(i) > 0 Then
                    System.Windows.MessageBox.Show("The " + mSystemVariables.PL_NameVendInv + " cannot be used twice for the selected " + mSystemVariables.PL_NameVendors + ". This " + mSystemVariables.PL_NameVendInv + " also appears in: " & i & ".", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                    If blnApproval = True Then
                        blnApproverCancelled = True
                    End If
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            If blnApproval = True Then
                blnApproverCancelled = True
            End If
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        'run a check to ensure that there is at least 1 item in the grid  '5 July 2001
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            'remove rows with null item id
            Dim blnValid As Boolean = False
            ' Second pass over blank lines, this time also noting whether any line has an item;
            ' blnValid turns True as soon as one does.
            For i As Int32 = (flxPurchases.Rows.Count - 1) To 1 Step -1
                If Len(CStr(flxPurchases(i, 1))) > 0 Then
                    blnValid = True
                Else
                    flxPurchases.Rows.Remove(i)
                End If
            Next

            ' With no line holding an item the record stops here.
            If Not blnValid Then
                Throw New InvalidUserOperationException("Please Enter at Least 1 Valid Line to Continue.")
            End If

            For lngLoopCount As Int32 = 1 To flxPurchases.Rows.Count - 1

                '20101202 - Line tracking
                '20110422 - Stop if an item doesn't have a stock unit or purchasing unit
                If CInt(flxPurchases(lngLoopCount, 22)) = 1 Then
                    ' Lines whose column 22 holds 1 need both a buy unit (column 7) and a stock
                    ' unit (column 9).
                    If Len(CStr(flxPurchases(lngLoopCount, 7))) = 0 Then
                        Throw New InvalidUserOperationException("Line #" & lngLoopCount & " Does Not Have a Buy Unit.")
                    ElseIf Len(CStr(flxPurchases(lngLoopCount, 9))) = 0 Then
                        Throw New InvalidUserOperationException("Line #" & lngLoopCount & " Does Not Have a Stock Unit.")
                    End If
                End If

                ' Buy quantity (column 4) and stock quantity (column 8) must not be zero; negative
                ' values pass.
                If CDec(flxPurchases(lngLoopCount, 4)) = 0 Then
                    Throw New InvalidUserOperationException("Line #" & lngLoopCount & " Does Not Have a Buy Quantity.")
                End If
                If CDec(flxPurchases(lngLoopCount, 8)) = 0 Then
                    Throw New InvalidUserOperationException("Line #" & lngLoopCount & " Does Not Have a Stock Quantity.")
                End If

                ' A tax code is only required once tax is set up.
                If Len(CStr(flxPurchases(lngLoopCount, 12))) = 0 And oTaxCodes.TaxNotSetup = False Then
                    Throw New InvalidUserOperationException("Line #" & lngLoopCount & " does not have a tax code.")
                End If

                If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
                    ' Invoice and return lines flagged in column 48 need serial or lot numbers:
                    ' the row's UserData must be set and column 47 must not read Unassigned. Or
                    ' evaluates both sides of each test.
                    If CBool(flxPurchases(lngLoopCount, 48)) _
                        And (flxPurchases.Rows(lngLoopCount).UserData Is Nothing _
                        Or flxPurchases(lngLoopCount, 47) = "Unassigned") Then

                        Throw New InvalidUserOperationException("Line #" & lngLoopCount & " Does Not Have Serial / Lot Numbers Assigned.")
                    End If

                    '20101202 - Line tracking
                    If mSystemVariables.PL_BinAllow And CInt(flxPurchases(lngLoopCount, 22)) <> 5 Then
                        ' With bins allowed, each invoice or return line whose column 22 is not 5
                        ' needs a bin in column 63.
                        If Len(CStr(flxPurchases(lngLoopCount, 63))) = 0 Then
                            Throw New InvalidUserOperationException("Line #" & lngLoopCount & " Does Not Have a Bin Location.")
                        End If
                    End If
                End If

                '20101202 - Line tracking
                If CDec(flxPurchases(lngLoopCount, 10)) = 0 And Not blnMessageShownToClearZeroCost Then  '2 July 2001
                    ' Only notes that a zero cost (column 10) was seen; the question is asked
                    ' after the loop.
                    blnMessageShownToClearZeroCost = True
                End If

                '15/01/2016 - Need to see if the user can access this warehouse
                Dim CmdSecurity As New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocSec WHERE strLocName = @SQLocName", mSystemVariables.cn)
                ' Warehouse security for the line's warehouse (column 3): the first count says
                ' whether tblInvLocSec lists any users for it. No rows means no restriction;
                ' otherwise the current user must be one of the names listed.
                CmdSecurity.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases(lngLoopCount, 3)))
                'ONLY check if any restrictions have been set for this warehouse
                If CInt(CmdSecurity.ExecuteScalar()) > 0 Then
                    CmdSecurity = New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID", mSystemVariables.cn)
                    CmdSecurity.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases(lngLoopCount, 3)))
                    CmdSecurity.Parameters.AddWithValue("@SQUserID", mSystemVariables.PL_oCurrentUser.UserName)
                    If CInt(CmdSecurity.ExecuteScalar()) = 0 Then
                        Throw New UserPrivilegeException("Warehouse Security Enforced: Warehouse - " & CStr(flxPurchases(lngLoopCount, 3)))
                    End If
                End If

                '20130627 - Check if bin location security applies
                If Not String.IsNullOrEmpty(flxPurchases(lngLoopCount, 5)) Then
                    ' Bin security works the same way in tblInvLocBinSec for the line's bin
                    ' (column 5), and is only checked when the line has a bin.
                    CmdSecurity = New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strBinCode = @SQBinLocCode", mSystemVariables.cn)
                    CmdSecurity.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases(lngLoopCount, 3)))
                    CmdSecurity.Parameters.AddWithValue("@SQBinLocCode", CStr(flxPurchases(lngLoopCount, 5)))
                    'ONLY check if any restrictions have been set for this bin location
                    If CInt(CmdSecurity.ExecuteScalar()) > 0 Then
                        CmdSecurity = New SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID AND strBinCode = @SQBinLocCode", mSystemVariables.cn)
                        CmdSecurity.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases(lngLoopCount, 3)))
                        CmdSecurity.Parameters.AddWithValue("@SQUserID", mSystemVariables.PL_oCurrentUser.UserName)
                        CmdSecurity.Parameters.AddWithValue("@SQBinLocCode", CStr(flxPurchases(lngLoopCount, 5)))
                        If CInt(CmdSecurity.ExecuteScalar()) = 0 Then
                            Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & CStr(flxPurchases(lngLoopCount, 5)))
                        End If
                    End If
                End If


                '17/09/2015 - Fix below, as if the total of the INV is negative and the grid item is positive but the grid LASTPRICE is negative
                'then we were checking the vendor return for the negative price, whereas the check needs to be on vendor receive for the positive price
                If (TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns) And
                    nudTotal.Value < 0 Then

                    ' When an invoice or return has a negative document total, each warehouse must
                    ' allow vendor returns (bitVendReturn); in every other case, orders and
                    ' requisitions included, it must allow vendor receipts (bitVendReceive). The
                    ' choice follows the document total, not the sign of the line.
                    Dim CmdCheckVendorReceive As New SqlClient.SqlCommand("SELECT bitVendReturn FROM tblInvLoc WHERE strLocName = @SQLocName", mSystemVariables.cn)
                    CmdCheckVendorReceive.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases(lngLoopCount, 3)))
                    If CBool(CmdCheckVendorReceive.ExecuteScalar) = False Then
                        Throw New InvalidUserOperationException("The Warehouse Function Has Not Been Activated For Purchase Returns - " & CStr(flxPurchases(lngLoopCount, 3)))
                    End If
                Else
                    Dim CmdCheckVendorReceive As New SqlClient.SqlCommand("SELECT bitVendReceive FROM tblInvLoc WHERE strLocName = @SQLocName", mSystemVariables.cn)
                    CmdCheckVendorReceive.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases(lngLoopCount, 3)))
                    If CBool(CmdCheckVendorReceive.ExecuteScalar) = False Then
                        Throw New InvalidUserOperationException("The Warehouse Function Has Not Been Activated To Purchase Stock - " & CStr(flxPurchases(lngLoopCount, 3)))
                    End If
                End If
            Next

            'prevent purchase invoices from being saved from this screen 06 July '04
            If TransactionType = PurchaseType.PurchaseInvoice Then
                ' With PL_APCreateReturn at 1, invoices are refused when the total is negative, or
                ' when it is zero and the first line's buy quantity is zero or less.
                If (mSystemVariables.PL_APCreateReturn = 1) Then
                    If (nudTotal.Value < 0) Or (nudTotal.Value = 0 And CDec(flxPurchases(1, 4)) <= 0) Then
                        Throw New InvalidUserOperationException("Your system administrator has determined that Returns can only be done within the Return Capture Screen.")
                    End If
                End If
            End If

            ' A grid holding only its header row has no lines to process.
            If flxPurchases.Rows.Count = 1 Then
                Throw New InvalidUserOperationException("Transaction cancelled. No valid items were found to process.")
            End If

        Catch ex As Exception
            ' Errors from the line checks are shown, and ValidateGridAddNewIfNeeded(False) runs on
            ' the grid left after the blank rows were stripped, before the call returns.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ValidateGridAddNewIfNeeded(False)
            If blnApproval = True Then
                blnApproverCancelled = True
            End If
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        'check if all costs are zero  '2 July 2001    '20 Nov 2001
        If Not _blnPOSync Then
            If blnMessageShownToClearZeroCost Then
                If (System.Windows.MessageBox.Show("Warning: Some Items on this Document have a Zero Cost." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) <> System.Windows.MessageBoxResult.Yes) Then
                    If blnApproval = True Then
                        blnApproverCancelled = True
                    End If
                    Exit Sub
                End If
            End If
        End If

        'Budget implementation '16 August 2003
        If (TransactionType = PurchaseType.Requisition Or TransactionType = PurchaseType.PurchaseOrder) And IsBudgetEnable() Then

            ' A new list is built on every record. PeriodStartDate is the first of the document
            ' month, e.g. a date of 17 March gives 1 March; it is passed with the document date
            ' and the current year's start and end.
            listPurchaseTargetBudgetInfo = New List(Of InvPurchaseTargetBudgetInfo)
            Dim PeriodStartDate As New Date(dtpDocDate.Value.Year, dtpDocDate.Value.Month, 1)
            For LoopCount As Int32 = 1 To flxPurchases.Rows.Count - 1
                If Len(CStr(flxPurchases(LoopCount, 1))) > 0 Then
                    Dim PurchaseTargetBudgetInfo As InvPurchaseTargetBudgetInfo = Nothing
                    Try

                        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                        ' intCapexBudgetForDept in tblCoOpts decides whether budgets are taken per
                        ' department; when it is 1 a department must be chosen, and index 0 counts
                        ' as none.
                        Dim Cmd As New SqlClient.SqlCommand("SELECT intCapexBudgetForDept FROM tblCoOpts", mSystemVariables.cn)
                        Dim CapexValue As Int16 = CInt(Cmd.ExecuteScalar())
                        If CapexValue = 1 And cboDepartment.SelectedIndex = 0 Then
                            System.Windows.MessageBox.Show("Please Select Department Before Processing.")
                            If blnApproval = True Then
                                blnApproverCancelled = True
                            End If
                            Exit Sub
                        End If

                        If CapexValue = 0 Then
                            ' CapexValue 0 checks the budget across all departments (-1).
                            ' CapexValue 1 takes the department id from the combo text up to the
                            ' first space, so "12 Sales" gives 12.
                            PurchaseTargetBudgetInfo = dal.CalculatePurchaseTargetBudgetInfo_Select(PeriodStartDate, dtpDocDate.Value, mSysVariables.dteCurrentYearBegan, mSysVariables.dteCurrentYearEnds, flxPurchases(LoopCount, 1), txtDocNumber.Text, strConvertingDocNumber, -1)
                        ElseIf CapexValue = 1 And cboDepartment.SelectedIndex <> 0 Then
                            ' CInt on the first space-separated part throws when the combo text
                            ' does not start with a number; the Catch below reports it.
                            PurchaseTargetBudgetInfo = dal.CalculatePurchaseTargetBudgetInfo_Select(PeriodStartDate, dtpDocDate.Value, mSysVariables.dteCurrentYearBegan, mSysVariables.dteCurrentYearEnds, flxPurchases(LoopCount, 1), txtDocNumber.Text, strConvertingDocNumber, CInt(Split(cboDepartment.Text, " ")(0)))
                        End If

                    Catch ex As Exception
                        ' A failure here stops the record; the Finally closes the connection for
                        ' each line, so every line opens it again.
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        ValidateGridAddNewIfNeeded(False)
                        If blnApproval = True Then
                            blnApproverCancelled = True
                        End If
                        Exit Sub
                    Finally
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                        Catch
                        End Try
                    End Try
                    ' The budget figures returned are stamped with the line's item, line number,
                    ' type code PURQ or PUOR, document number and date.
                    PurchaseTargetBudgetInfo.PartNumber = flxPurchases(LoopCount, 1)
                    PurchaseTargetBudgetInfo.LineNo = LoopCount
                    PurchaseTargetBudgetInfo.TransactionType = If(TransactionType = PurchaseType.Requisition, "PURQ", "PUOR")
                    PurchaseTargetBudgetInfo.DocNumber = txtDocNumber.Text

                    PurchaseTargetBudgetInfo.Date = dtpDocDate.Value

                    ' For a requisition the line amount (column 14) is only counted inside the
                    ' variance, leaving the commitment as returned; for an order it is added to
                    ' the commitment itself. E.g. a period budget of 1000, commitment of 700 and
                    ' amount of 400 gives a variance of -100 either way, but the order also
                    ' records a commitment of 1100.
                    If TransactionType = PurchaseType.Requisition Then
                        PurchaseTargetBudgetInfo.PeriodCommitment = PurchaseTargetBudgetInfo.PeriodCommitment
                        PurchaseTargetBudgetInfo.YearToDateCommitment = PurchaseTargetBudgetInfo.YearToDateCommitment
                        PurchaseTargetBudgetInfo.PeriodVariance = PurchaseTargetBudgetInfo.PeriodBudget - (PurchaseTargetBudgetInfo.PeriodCommitment + CDec(flxPurchases(LoopCount, 14)))
                        PurchaseTargetBudgetInfo.YearToDateVariance = PurchaseTargetBudgetInfo.YearToDateBudget - (PurchaseTargetBudgetInfo.YearToDateCommitment + CDec(flxPurchases(LoopCount, 14)))
                    Else
                        PurchaseTargetBudgetInfo.PeriodCommitment = PurchaseTargetBudgetInfo.PeriodCommitment + CDec(flxPurchases(LoopCount, 14))
                        PurchaseTargetBudgetInfo.YearToDateCommitment = PurchaseTargetBudgetInfo.YearToDateCommitment + CDec(flxPurchases(LoopCount, 14))
                        PurchaseTargetBudgetInfo.PeriodVariance = PurchaseTargetBudgetInfo.PeriodBudget - PurchaseTargetBudgetInfo.PeriodCommitment
                        PurchaseTargetBudgetInfo.YearToDateVariance = PurchaseTargetBudgetInfo.YearToDateBudget - PurchaseTargetBudgetInfo.YearToDateCommitment
                    End If
                    ' Amount keeps the raw line amount from column 14.
                    PurchaseTargetBudgetInfo.Amount = flxPurchases(LoopCount, 14)
                    PurchaseTargetBudgetInfo.Reference = txtReference.Text
                    PurchaseTargetBudgetInfo.VendorName = txtVendNumber.Text
                    ' Reasons are taken from listPurchaseTargetBudgetCalculation by position: line
                    ' n takes entry n-1, and lines past the end of that list get an empty reason.
                    If LoopCount <= listPurchaseTargetBudgetCalculation.Count Then
                        PurchaseTargetBudgetInfo.Reason = listPurchaseTargetBudgetCalculation(LoopCount - 1).Reason
                    Else
                        PurchaseTargetBudgetInfo.Reason = String.Empty
                    End If
                    '2024-04-22 - No need to reset these values in an edit to a requisition
                    If TransactionType = PurchaseType.Requisition And mSystemVariables.blnUsingPOApprovals Then
                        ' Requisitions under approvals store the chosen approver and the document
                        ' date as approval date; otherwise an ApprovedBy already returned is kept
                        ' (Nothing becomes empty) and the approval date is cleared.
                        PurchaseTargetBudgetInfo.ApprovedBy = cboApprovers.SelectedItem.ToString()
                        PurchaseTargetBudgetInfo.DateofApproval = dtpDocDate.Value
                    Else
                        PurchaseTargetBudgetInfo.ApprovedBy = If(String.IsNullOrEmpty(PurchaseTargetBudgetInfo.ApprovedBy), String.Empty, PurchaseTargetBudgetInfo.ApprovedBy)
                        PurchaseTargetBudgetInfo.DateofApproval = Nothing
                    End If

                    listPurchaseTargetBudgetInfo.Add(PurchaseTargetBudgetInfo)
                End If

            Next

            ' Only lines with a year-to-date budget above zero and a negative period or year
            ' variance are flagged. Only for requisitions, and only admins or users with
            ' APPRBudOnPRApproval are asked; any answer but Yes adds a grid row back and stops.
            ' Other users, and orders, pass without a prompt.
            For Each Check As InvPurchaseTargetBudgetInfo In (From x As InvPurchaseTargetBudgetInfo In listPurchaseTargetBudgetInfo Where x.YearToDateBudget > 0 And (x.PeriodVariance < 0 Or x.YearToDateVariance < 0)).ToList()
                If TransactionType = PurchaseType.Requisition Then
                    If (mSystemVariables.PL_oCurrentUser.IsAdmin Or mSystemVariables.PL_oCurrentUser.APPRBudOnPRApproval) Then
                        If (System.Windows.MessageBox.Show("Processing this Purchase Requisition will Exceed the item's (" & Check.PartNumber & ") Budget limit. " & vbCrLf & vbCrLf & " Would you like to continue?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question, System.Windows.MessageBoxResult.No) <> System.Windows.MessageBoxResult.Yes) Then
                            flxPurchases.Rows.Add(1)
                            If blnApproval = True Then
                                blnApproverCancelled = True
                            End If
                            Exit Sub
                        End If
                    End If
                End If
            Next

        End If

        'If the Approvals is enabled then get the username of the current selected Approver
        'then store this in a temp string.
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<<
        Dim strApprover As String = ""
        ' The adjusting flag is copied here, before processing, and this copy is what the approval
        ' step below passes on.
        Dim blnAdjustingReq As Boolean = blnAdjustingRQ
        Select Case TransactionType

            Case PurchaseType.PurchaseInvoice, PurchaseType.PurchaseReturns

                ' Invoices and returns go through ProcessPI when none of blnConvertingPO,
                ' blnConvertingRQ, blnConvertingGV or blnMultiplePORQ is set, and through
                ' ProcessPIConvert otherwise. On both paths invoices first adjust serial numbers
                ' when an existing invoice is being adjusted, or update them otherwise; returns
                ' skip that step.
                If (blnConvertingPO = False) And (blnConvertingRQ = False) And (blnConvertingGV = False) And (blnMultiplePORQ = False) Then

                    If TransactionType = PurchaseType.PurchaseInvoice Then
                        If blnAdjustingInv Then
                            AdjustSerialNumbersIfRequired()
                        Else
                            UpdateSerialNumbersIfRequired()
                        End If
                    End If

                    Call ProcessPI()

                Else
                    If TransactionType = PurchaseType.PurchaseInvoice Then
                        If blnAdjustingInv Then
                            AdjustSerialNumbersIfRequired()
                        Else
                            UpdateSerialNumbersIfRequired()
                        End If
                    End If

                    Call ProcessPIConvert()

                End If

                ' When blnPosted is true the invoice is reloaded from its document number.
                If blnPosted Then
                    LoadPI(txtDocNumber.Text)
                End If

            Case Else

                ' The approver text is saved before processing and selected again afterwards by
                ' exact text, so the choice survives the reload; FindStringExact gives -1 when the
                ' text is gone, which clears the selection.
                If TransactionType = PurchaseType.Requisition Then
                    If mSystemVariables.blnUsingPOApprovals Then
                        strApprover = cboApprovers.Text
                    End If
                End If

                ' The document number is kept before processing for the approval step below.
                strRQApprovalDocNumber = txtDocNumber.Text

                ' An existing order or requisition goes through ProcessDocumentAdjust; a new one
                ' goes through ProcessDocument with the two pass-through arguments.
                If blnAdjustingPO Or blnAdjustingRQ Then
                    Call ProcessDocumentAdjust()
                Else
                    Call ProcessDocument(blnIgnoreClearDocs, strCurrentDocNumber)
                End If

                If blnPosted Then
                    LoadDocument(txtDocNumber.Text)
                End If

                If TransactionType = PurchaseType.Requisition Then
                    If mSystemVariables.blnUsingPOApprovals Then
                        cboApprovers.SelectedIndex = cboApprovers.FindStringExact(strApprover)
                    End If
                End If

        End Select
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<<

        If blnTaxCodeChanged = True Then
            blnTaxCodeChanged = False
        End If

        ' The payment method is stored in the user's settings as PurchPayVia.
        mSysVariables.PL_UserSettings.PurchPayVia = cboPayment.Text

        Try
            'If the POApprovals is enabled then execute this part
            '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
            If TransactionType = PurchaseType.Requisition AndAlso mSystemVariables.blnUsingPOApprovals Then

                ' Reads the document limit rows of the selected approver group. When the group has
                ' exactly one row and its user is the current user, the requisition is recorded
                ' with 1 and approved at once; otherwise its cleared bit is turned off and it is
                ' recorded with 0 and True instead.
                Dim Cmd As New SqlCommand("SELECT * from tblApprovalsDocLimit WHERE intApproverGroupId = @SqlGRoupId", mSystemVariables.cn)
                Cmd.Parameters.AddWithValue("@SqlGRoupId", cboApprovers.SelectedValue)
                Using DA As New SqlDataAdapter(Cmd)
                    Using dt As New DataTable
                        DA.Fill(dt)

                        If dt.Rows.Count <> 0 AndAlso dt.Rows.Count = 1 AndAlso mSystemVariables.PL_oCurrentUser.UserName = dt.Rows(0)("strUserName") Then
                            InsertOrUpdateApprovers(strRQApprovalDocNumber.Trim, 1, False, blnAdjustingReq)
                            ButtonApproveClicked(strRQApprovalDocNumber)
                        Else
                            Dim doc As ClPODocsForPOApproval = New ClPODocsForPOApproval
                            doc.TurnBitClearedOff(strRQApprovalDocNumber)
                            InsertOrUpdateApprovers(strRQApprovalDocNumber.Trim, 0, True, blnAdjustingReq)
                        End If

                        ' The approvers grid is refreshed for the document on both paths.
                        SetApproversGridData(strRQApprovalDocNumber)
                    End Using
                End Using
            End If
            '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<

        Catch ex As Exception
            ' Errors here come after the document has already been processed, so they are only
            ' shown and nothing done above is reversed.
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
        End Try

    End Sub
#End Region

End Class
End Namespace
