' Part of the sales-document form. It fills the payment-terms list according to the customer's
' category, starts a blank document, opens an existing quote, order, invoice, credit note or
' credit request through a picker, and steps back to the previous document for the same customer.
' Opening always runs ClearForm first. If original invoices are chosen for any type other than a
' credit note, the lines ticked in a copy dialog are written into flxSales with negated quantities
' and amounts. Most cell writes are passed through FlxAfterEdit, and totals are recalculated once
' at the end. The shared connection cn is opened on demand and closed in Finally blocks. The
' picker's date range is kept in dtePickerStartDate/dtePickerEndDate between openings.
Imports System.Data
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports Palladium.Constants
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common.Localisation
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Variables"
    Private blnDontCalcTotals As Boolean
    ''' <summary>
    ''' Set only when a credit note is opened through the picker. It is True when the picked number
    ''' starts with "IN" and its invoice record is not linked to a "CR" order document. It is reset
    ''' to False when the picker is cancelled.
    ''' </summary>
    Public blnIsCreditNoteFromInvoice As Boolean
#End Region

#Region "Methods"

    ''' <summary>
    ''' Refills cboTerms with the distinct terms flagged for this area (intAllowedIn 0 or 2).
    ''' IsUsrCatIS decides the filter: non-instalment customers get every term except term type 2,
    ''' while instalment customers get only HP terms. If the query fails, the error is shown and the
    ''' whole form closes.
    ''' </summary>
    Friend Sub PopulateCboTerms()

        Dim blnIsUsrCatIS As Object = IsUsrCatIS()
        Dim cMnd As SqlCommand = New SqlCommand("SELECT DISTINCT strTerm FROM tblTerms WHERE (intAllowedIn = 0 OR intAllowedIn = 2)", cn)
        lblRequiredDate.Text = "Required:"

        ' Items are cleared first because DISTINCT only removes duplicates within one query, and
        ' repeated calls would otherwise append the list again.
        cboTerms.Items.Clear()

        ' The extra condition is added after the parenthesised OR, so the OR stays grouped, e.g.
        ' "(intAllowedIn = 0 OR intAllowedIn = 2) AND bitIsHP = 1".
        If blnIsUsrCatIS = False Then
            cMnd.CommandText += " AND intTermType <> 2"
            ToolTip.SetToolTip(cboTerms, "Instalment Sale terms are not listed. Customer category is not Instalment Sales compliant.")
        Else
            cMnd.CommandText += " AND bitIsHP = 1"
            ToolTip.SetToolTip(cboTerms, "Only Instalment Sale terms are listed. Once HP always HP.")
        End If

        Try
            ' The connection is opened only if needed, but the Finally block closes it in every
            ' case, so it ends closed even if it was open on entry.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using rd As SqlDataReader = cMnd.ExecuteReader
                While rd.Read = True
                    cboTerms.Items.Add(CStr(rd(0)))
                End While
                rd.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Empties lstPartNumbers and zeroes the weight and volumetric totals together. When the list
    ''' is already empty, both numeric fields keep their current values.
    ''' </summary>
    Private Sub ClearPartNumbers()
        If lstPartNumbers.Count > 0 Then
            lstPartNumbers.Clear()
            nudWeightCL.Value = 0
            nudVolumetricCL.Value = 0
        End If
    End Sub

#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Number of the document last chosen in the picker. It is set before loading, and the copy
    ''' path uses it to read the original invoice's salesperson.
    ''' </summary>
    Dim PickedDocumentNumber As String

#Region "Toolbar Events"

    ''' <summary>
    ''' Starts a new document: clears the form, reloads revision details, and refreshes both
    ''' attachment buttons for the current GUIDs. It then empties the approvers list and runs the
    ''' customer-lookup handler as if it had been clicked. Any failure is shown in the error dialog.
    ''' </summary>
    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        Try
            ClearForm(False, True)
            GetRevisionDetails()

            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
            Global.Palladium.Controls.General.SetExistingPODFiles(strPODGuid, mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

            'Reset dropdown item source 
            cboApprovers.DataSource = Nothing
            cmdCustLookup_Click(Nothing, Nothing)


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the picker kind from TransactionType, and exits for any other type. Nothing is
    ''' opened when ClearForm returns False.
    ''' </summary>
    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, mnuFileOpen.Click

        blnFixDocNumber = False

        If ClearForm(False, True) Then
            Dim frmPicker As frmSalesDocPicker

            Select Case TransactionType
                Case (SalesType.Quote)
                    frmPicker = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.Quotes, dtePickerStartDate, dtePickerEndDate, False, False, False, "", False, "")
                Case (SalesType.SalesOrder)
                    frmPicker = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.SalesOrders, dtePickerStartDate, dtePickerEndDate, False, False, False, "", False, "")
                Case (SalesType.Invoice)
                    frmPicker = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.Invoices, dtePickerStartDate, dtePickerEndDate, False, False, False, "", False, "")
                Case (SalesType.CreditNote)
                    frmPicker = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.CreditNotes, dtePickerStartDate, dtePickerEndDate, False, False, False, "", False, "")
                Case (SalesType.CreditRequest)
                    frmPicker = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.CreditRequests, dtePickerStartDate, dtePickerEndDate, False, False, False, "", False, "")
                Case Else
                    Exit Sub
            End Select

            If frmPicker.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                'check validations
                If TransactionType = SalesType.CreditNote AndAlso Global.Palladium.Common.Shared.SystemVariables.PL_IsCreditNoteApprovalsActivated Then
                    MessageBox.Show("When Credit Request Approvals is Enabled, Credit Note Creations are not allowed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If


                ' The picker's date range is saved only after the credit-note approval check
                ' passes, so a blocked credit note does not keep its dates.
                dtePickerStartDate = frmPicker.dtpStart.Value
                dtePickerEndDate = frmPicker.dtpEnd.Value
                If TransactionType = SalesType.CreditNote Then
                    ' Finds where a credit note came from. ISNULL turns a null link into "", and a
                    ' missing row gives Nothing; IsNullOrWhiteSpace accepts both. Example:
                    ' "IN1005" with no link gives True; a link of "CR0042" gives False.
                    Dim salesCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT ISNULL(strOrdDocID,'') FROM tblInvoiceDoc WHERE strInvDocID = @strDocNumber", cn)
                    salesCmd.Parameters.AddWithValue("@strDocNumber", frmPicker.strPickedDocNumber)
                    Dim strOrdDoc As String = salesCmd.ExecuteScalar

                    If Not String.IsNullOrWhiteSpace(strOrdDoc) AndAlso strOrdDoc.StartsWith("CR") Then
                        blnIsCreditNoteFromInvoice = False

                    ElseIf frmPicker.strPickedDocNumber.StartsWith("IN") Then
                        blnIsCreditNoteFromInvoice = True
                    Else
                        blnIsCreditNoteFromInvoice = False

                    End If


                End If

                'load existing document from pick list
                blnShowOverdueMessage = False

                ' Copy path: used when original invoices are ticked, for every type except a
                ' credit note. Both conditions are evaluated because And does not short-circuit.
                If frmPicker.chkOrigInvoices.Checked And Not TransactionType = SalesType.CreditNote Then
                    Dim frmCopy As frmPurchasesCopySO = New frmPurchasesCopySO(frmPurchasesCopySO.TranType.CopyINV, dtePickerStartDate, dtePickerEndDate, "", False, False)
                    PickedDocumentNumber = frmPicker.strPickedDocNumber
                    frmCopy.strDocNumber = frmPicker.strPickedDocNumber
                    ' If the copy dialog is cancelled, its date range is kept and the method
                    ' returns with the form already cleared.
                    If frmCopy.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                        dtePickerStartDate = frmCopy.dtpStart.Value
                        dtePickerEndDate = frmCopy.dtpEnd.Value
                        Return
                    Else
                        dtePickerStartDate = frmCopy.dtpStart.Value
                        dtePickerEndDate = frmCopy.dtpEnd.Value

                        ' The customer is taken from the picked row's customer name before its
                        ' settings and description are applied.
                        txtCustNumber.Text = frmPicker.strPickedCustName

                        SetCustomer(False, False, False)

                        GetCustomerDescription()
                        Dim strSalesPerson As String

                        If cn.State <> ConnectionState.Open Then cn.Open()

                        ' Reads the salesperson stored on the original invoice. ISNULL turns a
                        ' null value into an empty string.
                        Dim cmd As SqlCommand = New SqlCommand("SELECT ISNULL(strSalesName,'') FROM tblInvoiceDoc WHERE strInvDocID = @strDocNumber", cn)

                        cmd.Parameters.AddWithValue("@strDocNumber", PickedDocumentNumber)

                        strSalesPerson = cmd.ExecuteScalar

                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try

                        cboSalesPerson.SelectedIndex = cboSalesPerson.FindStringExact(strDefaultSalesPerson)
                        ' The final selection is the original salesperson, or no selection if
                        ' there was none. FindStringExact returns -1 for a name not in the list,
                        ' which also leaves nothing selected.
                        If strSalesPerson.Length > 0 Then
                            cboSalesPerson.SelectedIndex = cboSalesPerson.FindStringExact(strSalesPerson)
                        Else
                            cboSalesPerson.SelectedIndex = -1
                        End If

                        ' Column 6 of the picker's current row supplies the reference text.
                        txtReference.Text = frmPicker.flxPicker(frmPicker.flxPicker.Row, 6)

                        Try
                            ' blnLoading stays True for the whole copy and is reset in Finally,
                            ' even if the copy fails.
                            blnLoading = True
                            Dim blnAssignedSerials As Boolean = False
                            Dim i As Integer
                            blnDontCalcTotals = False
                            flxSales.Redraw = False
                            ' i starts at the grid's last row, which is the row being filled, and
                            ' moves on only after a ticked line has been copied.
                            i = flxSales.Rows.Count - 1
                            For z = 1 To frmCopy.flxCopySO.Rows.Count - 1
                                ' Column 4 of the copy grid is the tick box, and only ticked lines
                                ' are copied.
                                If CBool(frmCopy.flxCopySO(z, 4)) Then
                                    ' The ship-to is replaced whenever a line's ship-to differs,
                                    ' ignoring case, so across several lines the last differing
                                    ' one wins.
                                    If StrComp(txtShipTo.Text, frmCopy.flxCopySO(z, 18), CompareMethod.Text) <> 0 Then
                                        txtShipTo.Text = frmCopy.flxCopySO(z, 18)
                                    End If
                                    'copy items
                                    flxSales.RowSel = i
                                    ' The part number, looked-up location, a quantity of -1 and
                                    ' the default tax code are written first. The after-edit for
                                    ' column 1 then runs, and the original description, location
                                    ' and quantity are written after it so they are what remain.
                                    flxSales(i, 1) = CStr(frmCopy.flxCopySO(z, 5))
                                    flxSales(i, 3) = FetchInvLocation(frmCopy.flxCopySO(z, 5), False, "", False)
                                    flxSales(i, 4) = -1D
                                    flxSales(i, 11) = strTaxCode

                                    ValidateGridAddNewIfNeeded(False, False, False, False)
                                    FlxAfterEdit(1, i, False, False, False, False, False, False, False, False, 1D, False, False, False)
                                    flxSales(i, 2) = CStr(frmCopy.flxCopySO(z, 6))
                                    flxSales(i, 3) = CStr(frmCopy.flxCopySO(z, 21))
                                    ' Quantities are negated, so an original quantity of 3 becomes
                                    ' -3.
                                    flxSales(i, 4) = (CDec(frmCopy.flxCopySO(z, 9)) * -1)
                                    FlxAfterEdit(4, i, False, False, False, False, False, False, False, False, 1D, False, False, False)
                                    ' When the customer's currency differs from the home currency,
                                    ' the original amount is divided by the exchange rate, rounded
                                    ' to a whole number and negated. Example: 1250 / 12.5 = 100
                                    ' gives -100, and 1250 / 11 = 113.64 gives -114. A zero rate
                                    ' or zero amount gives 0, which avoids dividing by zero.
                                    If mSystemVariables.PL_MulticurrencyEnabled And StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                                        If (nudExchange.Value = 0 Or CDec(frmCopy.flxCopySO(z, 19)) = 0) Then
                                            flxSales(i, 8) = CDec(0)
                                        Else
                                            flxSales(i, 8) = (CDec(Math.Round(frmCopy.flxCopySO(z, 19) / nudExchange.Value)) * -1)
                                        End If
                                    Else
                                        flxSales(i, 8) = (CDec(frmCopy.flxCopySO(z, 19)) * -1)
                                    End If
                                    FlxAfterEdit(8, i, False, False, False, False, False, False, False, False, 1D, False, False, False)

                                    ' A discount is copied only when it is non-zero. Column 57 is
                                    ' set True before that discount's after-edit runs.
                                    If CDec(frmCopy.flxCopySO(z, 11)) <> 0 Then
                                        flxSales(i, 9) = CDec(frmCopy.flxCopySO(z, 11))
                                        flxSales(i, 57) = True
                                        FlxAfterEdit(9, i, False, False, False, False, False, False, False, False, 1D, False, False, False)
                                    End If
                                    ' The tax-code after-edit passes True as the ninth argument,
                                    ' unlike the earlier column after-edits.
                                    flxSales(i, 11) = CStr(frmCopy.flxCopySO(z, 12))
                                    FlxAfterEdit(11, i, False, False, False, False, False, False, True, False, 1D, False, False, False)

                                    ' Serial data is carried over only for lines with a positive
                                    ' serial count and only when the type is not a credit request.
                                    ' The copy row's UserData object is attached to the sales row
                                    ' and marked Assigned.
                                    If CInt(frmCopy.flxCopySO(z, 17)) > 0 And Not TransactionType = SalesType.CreditRequest Then
                                        blnAssignedSerials = True
                                        If frmCopy.flxCopySO.Rows(z).UserData IsNot Nothing Then
                                            flxSales.Rows(i).UserData = frmCopy.flxCopySO.Rows(z).UserData
                                        End If
                                        flxSales(i, 42) = "Assigned"
                                        flxSales(i, 43) = True
                                    End If

                                    flxSales(i, 62) = CStr(frmCopy.flxCopySO(z, 22))

                                    ' The quantity after-edit runs again once all columns of the
                                    ' row are set.
                                    FlxAfterEdit(4, i, False, False, False, False, False, False, True, False, 1D, False, False, False)
                                    i += 1
                                End If
                            Next
                            ' Totals are calculated once after the loop, and serial numbers are
                            ' reset only if at least one line carried serials.
                            CalcTotals(False)
                            If blnAssignedSerials Then
                                GridResetSerialNumbers()
                            End If
                            ' Redraw, editing and deletion are switched back on only when the copy
                            ' loop completes.
                            flxSales.Redraw = True
                            flxSales.AllowEditing = True
                            flxSales.AllowDelete = True
                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)
                            Exit Sub
                        Finally
                            blnLoading = False
                        End Try
                    End If

                Else
                    ' Without the copy option, invoices and credit notes load through LoadInv and
                    ' every other type through LoadDocument.
                    Select Case TransactionType
                        Case SalesType.Invoice, SalesType.CreditNote
                            PickedDocumentNumber = frmPicker.strPickedDocNumber
                            LoadInv(frmPicker.strPickedDocNumber)
                        Case Else
                            PickedDocumentNumber = frmPicker.strPickedDocNumber
                            LoadDocument(frmPicker.strPickedDocNumber)
                    End Select
                End If

            Else
                ' When the picker is cancelled, its date range is kept and the credit-note flag is
                ' cleared.
                dtePickerStartDate = frmPicker.dtpStart.Value
                dtePickerEndDate = frmPicker.dtpEnd.Value
                blnIsCreditNoteFromInvoice = False
                Exit Sub
            End If

            ' For users without credit-note item rights, opening a credit request or credit note
            ' leaves only the Qty, Location and Serial / Lot columns editable, and Amount is
            ' locked by name. Column 0 is skipped. An empty trailing row is removed and Insert Row
            ' is hidden, so no new lines can be added.
            If PL_oCurrentUser.ARAllowCreditNotesAndRequestItems = False And (lblDocType.Text = "CREDIT REQUEST" Or lblDocType.Text = "CREDIT NOTE") Then
                For intCol As Integer = 1 To flxSales.Cols.Count - 1
                    If flxSales.Cols(intCol).Caption = "Amount" Then
                        flxSales.Cols(intCol).AllowEditing = False
                    ElseIf flxSales.Cols(intCol).Caption <> "Qty" And flxSales.Cols(intCol).Caption <> "Location" And flxSales.Cols(intCol).Caption <> "Serial / Lot" Then
                        flxSales.Cols(intCol).AllowEditing = False
                    Else
                        flxSales.Cols(intCol).AllowEditing = True
                    End If
                Next
                If IsNothing(flxSales(flxSales.Rows.Count - 1, 1)) Then flxSales.Rows.Remove(flxSales.Rows.Count - 1)
                InsertRowAboveToolStripMenuItem.Visible = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' For posted documents, selects the highest document number below the current one for the same
    ''' customer. The comparison is on strings, e.g. "SO0149" is chosen over "SO0120" when the
    ''' current number is "SO0150".
    ''' </summary>
    Private Sub mnuNavPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavPrevious.Click
        ' get highest value less than current

        If blnPosted = True Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                Select Case TransactionType
                    Case SalesType.Invoice

                        Dim cmd As SqlCommand = Nothing
                        cmd = New SqlCommand()
                        cmd.Connection = cn
                        If PL_ARCreateReturn = 1 Then ' Accounts Receivable can give Return Material Authorization
                            cmd.CommandText = "SELECT MAX(strInvDocID) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND strInvDocID < @SQDocNumber AND strInvDocID NOT LIKE 'CN%' AND bitHistoryTrans = 0"
                        Else
                            cmd.CommandText = "SELECT MAX(strInvDocID) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND strInvDocID < @SQDocNumber AND bitHistoryTrans = 0"
                        End If
                        cmd.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                        cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                        ' When no earlier document matches, MAX returns NULL and converting DBNull
                        ' to String throws, so the Catch shows "No further documents" and the form
                        ' is left uncleared. Any other failure in this block is logged and its own
                        ' message is shown.
                        Dim strDocNumber As String = cmd.ExecuteScalar
                        ' The form is cleared only after the lookup has returned a number, then
                        ' the part numbers are cleared and the document is loaded.
                        ClearForm(True, True)
                        ClearPartNumbers()
                        LoadInv(strDocNumber)

                    Case SalesType.CreditNote

                        ' Credit notes live in tblInvoiceDoc and are told apart from invoices only
                        ' by the CN prefix.
                        Dim cmd As SqlCommand = New SqlCommand("SELECT MAX(strInvDocID) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND strInvDocID < @SQDocNumber AND bitHistoryTrans = 0 AND strInvDocID LIKE 'CN%'", cn)

                        cmd.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                        cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                        Dim strDocNumber As String = cmd.ExecuteScalar
                        ClearForm(True, True)
                        ClearPartNumbers()
                        LoadInv(strDocNumber)

                    Case SalesType.SalesOrder

                        ' Sales orders and quotes are limited to uncleared records, with
                        ' intDocType 1 for orders and 2 for quotes.
                        Dim cmd As SqlCommand = New SqlCommand("SELECT MAX(strOrdDocID) FROM tblOrderDoc WHERE strCustName = @SQCustomer AND strOrdDocID < @SQDocNumber AND intDocType = 1 and bitCleared = 0", cn)
                        cmd.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                        cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                        Dim strDocNumber As String = cmd.ExecuteScalar
                        ClearForm(True, True)
                        ClearPartNumbers()
                        LoadDocument(strDocNumber)

                    Case SalesType.Quote

                        Dim cmd As SqlCommand = New SqlCommand("SELECT MAX(strOrdDocID) FROM tblOrderDoc WHERE strCustName = @SQCustomer AND strOrdDocID < @SQDocNumber AND intDocType = 2 and bitCleared = 0", cn)

                        cmd.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                        cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                        Dim strDocNumber As String = cmd.ExecuteScalar
                        ClearForm(True, True)
                        ClearPartNumbers()
                        LoadDocument(strDocNumber)

                    Case SalesType.CreditRequest
                        ' Credit requests share intDocType 1 with sales orders and are told apart
                        ' by the CR prefix.
                        Dim cmd As SqlCommand = New SqlCommand("SELECT MAX(strOrdDocID) FROM tblOrderDoc WHERE strCustName = @SQCustomer AND strOrdDocID < @SQDocNumber AND strOrdDocID LIKE 'CR%' AND intDocType = 1 and bitCleared = 0", cn)
                        cmd.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                        cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                        Dim strDocNumber As String = cmd.ExecuteScalar
                        ClearForm(True, True)
                        ClearPartNumbers()
                        LoadDocument(strDocNumber)

                End Select
                'Load revision history
                GetRevisionDetails()

                ' Failures while refreshing the attachment buttons are only logged, so the loaded
                ' document stays on screen.
                Try
                    Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
                    Global.Palladium.Controls.General.SetExistingPODFiles(strPODGuid, mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

                Catch ex As Exception
                    Global.Palladium.Controls.InteropHelper.LogError(ex)

                End Try
            Catch ex As InvalidCastException
                MessageBox.Show("No further documents found for this " & PL_NameCustomer & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' Any other failure is logged and its message is shown as an error.
                Global.Palladium.Controls.InteropHelper.LogError(ex)
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Finally
                ' Closing is wrapped so that a failure to close cannot replace an exception
                ' already being handled.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
