' Handles the purchase document form's statistics buttons, the document type colour, the approval
' status, revision history, the overall discount and the keyboard and editing rules of the line
' grid. Statistics text boxes carry their numeric value in Tag, and each TextChanged handler
' enables its button only when that value is non-zero. Module codes 4, 5, 6 and 9 stand for
' purchase invoice, order, requisition and returns, and they are shared by the revision report and
' the revision lookup. The grid handlers share blnGridEntered, _lastKeys and the
' ReferenceProcessDocsPurchases mode, and they drive lookups by calling
' flxPurchases_CellButtonClick directly with a built RowColEventArgs.
Imports DevComponents.DotNetBar
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.BOM
Imports NorreLio.Palladium.Common.Extensions
Imports NorreLio.Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports NorreLio.PalladiumEnterprise.PalControls
Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.Controls.TransactionControls

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form


    Private Sub txtStatsOpenQuotes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStatsOpenQuotes.TextChanged

        ' An empty box resets Tag to zero, so the button stays disabled until the box shows text
        ' and Tag holds a non-zero value.
        If txtStatsOpenQuotes.Text.Length = 0 Then
            txtStatsOpenQuotes.Tag = 0D
            btnStatsOpenQuotes.Enabled = False
        Else
            Dim decDecimal As Decimal
            decDecimal = 0
            ' Tag is read rather than the text, so the displayed format has no effect on the test;
            ' a Tag of Nothing converts to 0 and leaves the button disabled.
            decDecimal = CType(txtStatsOpenQuotes.Tag, Decimal)
            btnStatsOpenQuotes.Enabled = (decDecimal <> 0)
        End If

    End Sub

    Private Sub btnStatsOpenQuotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatsOpenQuotes.Click

        ' Quotes are loaded per vendor, so nothing opens until a vendor number is entered.
        If Len(Me.txtVendNumber.Text) = 0 Then Exit Sub

        Dim frmPO As New frmPurchasesDocInfo
        frmPO.LoadQuotes(Me.txtVendNumber.Text)
        frmPO.ShowDialog(Me)

    End Sub

    Private Sub txtStatsCreditAvailable_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStatsCreditAvailable.TextChanged

        ' "N/A" is handled like an empty box: Tag becomes zero and the button is disabled.
        If txtStatsCreditAvailable.Text.Length = 0 Or txtStatsCreditAvailable.Text = "N/A" Then
            Me.txtStatsCreditAvailable.Tag = 0D
            btnStatsCreditAvailable.Enabled = False
        Else
            Dim decDecimal As Decimal
            decDecimal = 0
            decDecimal = CType(txtStatsCreditAvailable.Tag, Decimal)
            btnStatsCreditAvailable.Enabled = (decDecimal <> 0)
        End If

    End Sub

    Private Sub btnStatsCreditAvailable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatsCreditAvailable.Click

        Dim frmCred As New frmCreditInfo
        ' Opens the AP credit view with a zero amount formatted in the vendor's currency, plus the
        ' balance, open orders and credit figures exactly as the statistics boxes display them.
        frmCred.LoadCreditInfo(frmCreditInfo.ModuleType.AP, txtVendNumber.Text, mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(0, strVendCurrencyCode), Me.txtStatsAccBalance.Text, Me.txtStatsOpenOrders.Text, Me.txtStatsCreditAvailable.Text, False, Date.Now)
        frmCred.ShowDialog(Me)

    End Sub

    Private Sub lblDocType_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lblDocType.TextChanged
        'Change the colours depending on if it's a invoice or PO

        Select Case UCase(lblDocType.Text)
            ' UCase makes the match case-insensitive; any label text not listed below is shown in
            ' dark grey.
            Case "PURCHASE INVOICE"
                lblDocType.ForeColor = Color.Black

            Case "PURCHASE ORDER"
                lblDocType.ForeColor = Color.Blue

            Case "PURCHASE REQUISITION"
                lblDocType.ForeColor = Color.Green

            Case "DEBIT NOTE"
                lblDocType.ForeColor = Color.Red

            Case Else
                lblDocType.ForeColor = Color.DarkGray

        End Select

    End Sub

    Private Sub txtDocNumber_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDocNumber.TextChanged
        Dim clPOApp As clPOApprovers

        ' The status panel appears only when PO approvals are switched on and the document is a
        ' posted requisition; every other case goes to the Else branch and hides it.
        If (mSystemVariables.blnUsingPOApprovals = True) And (TransactionType = PurchaseType.Requisition) And (blnPosted = True) Then

            grpStatus.Visible = True
            lblStatus.Visible = True
            lblStatus.AutoSize = False


            clPOApp = New clPOApprovers
            ' The approval status is looked up by document number; an empty result hides the group
            ' box again below.
            lblStatus.Text = clPOApp.CheckforStatus(txtDocNumber.Text)


            If lblStatus.Text = String.Empty Then
                grpStatus.Visible = False
            Else
                grpStatus.Visible = True
            End If

            clPOApp = Nothing

        Else
            'clear the form
            grpStatus.Visible = False
            lblStatus.Visible = False
            lblStatus.AutoSize = False

        End If
    End Sub

    Private Sub btnPurchaseHistory_Click(sender As Object, e As EventArgs) Handles btnPurchaseHistory.Click
        Try
            ' Column 1 of the current grid row is used as the stock code for the history form.
            Dim StockCode As String = flxPurchases.Item(flxPurchases.Row, 1)

            If Len(StockCode) = 0 Then
                Exit Sub
            Else
                Dim frm As New frmPurchasesHistory(StockCode)
                ' Show is modeless, so the history window can stay open while the user keeps
                ' working on the document.
                frm.Show()
            End If

        Catch ex As Exception

            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        End Try

    End Sub

    Private Sub btnRevisionNumberDetails_Click(sender As Object, e As EventArgs) Handles btnRevisionNumberDetails.Click
        ' These module codes match the mapping in cboRevisionNumbers_SelectedIndexChanged: 4
        ' invoice, 5 order, 6 requisition, 9 returns.
        lstModule.Clear()
        lstModule.Add(4)
        lstModule.Add(5)
        lstModule.Add(6)
        lstModule.Add(9)

        Try
            ' LoadQuery fills myDataSet; an empty first table either ends quietly when
            ' blnFlagNoData is set or throws, and the Catch below shows that exception.
            LoadQuery()
            If myDataSet.Tables(0).Rows.Count = 0 Then
                If blnFlagNoData Then Exit Sub
                Throw New Global.Palladium.Common.Helpers.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            aReport = New arOrigInv("frmPurchasesDocumentReport", strHeaderRpt, "Purchase")
            aReport.DsOrigInv1.Merge(myDataSet)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' The report period runs from the first to the last entry of daterange, both written
            ' as yyyy/MM/dd.
            aReport.StartDate.Value = daterange(0).ToString("yyyy/MM/dd")
            aReport.FinishDate.Value = daterange(daterange.Count - 1).ToString("yyyy/MM/dd")
            aReport.DocumentType.Value = "Purchase"
            aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Dim rptReport As RptReportViewer = New RptReportViewer(Nothing) With {
                .objUserControl = Me,
                .objParentForm = Me.ParentForm,
                .strReportFilterName = Common.strPurchaseDocumentsDirect
            }
            rptReport.btnRedo.Visibility = Visibility.Visible
            rptReport.Title = "Original Purchase Document"
            Dim iconUri As New Uri("pack://application:,,,/Resources/Document_Black_List.ico", UriKind.RelativeOrAbsolute)
            rptReport.Icon = System.Windows.Media.Imaging.BitmapFrame.Create(iconUri)
            rptReport.vvReport.LoadDocument(aReport)
            ' The viewer's Closed event fires while ShowDialog is still running, so
            ' RptReportViewerClosed sets the parent's result to Cancel before the lines after
            ' ShowDialog set it to OK.
            AddHandler rptReport.Closed, AddressOf RptReportViewerClosed
            rptReport.ShowDialog()

            If Not IsNothing(Me.ParentForm) Then
                Me.ParentForm.DialogResult = DialogResult.OK
                Me.ParentForm.Hide()
            End If

        Catch ex As Exception
            Dim errorDialog As New DXChildErrorDialog()
            errorDialog.Show(ex, False)
            errorDialog.ShowDialog()
        Finally
            ' Cleanup runs on success and on failure: the connection is closed and both document
            ' tables are emptied so the next report starts empty; any error here is ignored.
            Try
                If Not (cn.State = ConnectionState.Closed) Then
                    cn.Close()
                End If
                myDataSet.tblInvDoc.Clear()
                myDataSet.tblInvDocDT.Clear()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Cancels and closes the hosting parent form when the report viewer closes; nothing happens
    ''' when the form has no parent.
    ''' </summary>
    Private Sub RptReportViewerClosed()
        If Not IsNothing(Me.ParentForm) Then
            Me.ParentForm.DialogResult = DialogResult.Cancel
            Me.ParentForm.Close()
        End If
    End Sub

    Private Sub cboRevisionNumbers_DrawItem(sender As Object, e As DrawItemEventArgs) Handles cboRevisionNumbers.DrawItem
        ' An index of -1 is a draw request with no item, so nothing is drawn.
        If e.Index <> -1 Then
            ' The tooltip sits 30 pixels right of the combo and moves down 10 pixels per item; for
            ' index 2 it appears 105 + 20 = 125 pixels below the combo's bottom edge.
            Dim pointToolTip As System.Drawing.Point = New System.Drawing.Point(cboRevisionNumbers.Location.X + 30, cboRevisionNumbers.Location.Y + cboRevisionNumbers.Height + (105 + (e.Index * 10)))
            If ((e.State And System.Windows.Forms.DrawItemState.Selected) = System.Windows.Forms.DrawItemState.Selected) Then
                ' Revision "1" is labelled as the original document; every other revision shows
                ' its own number.
                If cboRevisionNumbers.Items(e.Index).ToString() = "1" Then

                    ToolTip.Show("Original Document", Me, pointToolTip)
                Else
                    ToolTip.Show(cboRevisionNumbers.Items(e.Index).ToString(), Me, pointToolTip)
                End If
            Else
                ' Items that are not selected hide the tooltip, so only the highlighted entry
                ' shows one.
                ToolTip.Hide(Me.cboRevisionNumbers)
            End If
            ' Owner drawing paints the background and writes the item text in black at the
            ' top-left of its bounds.
            e.DrawBackground()
            e.Graphics.DrawString(cboRevisionNumbers.Items(e.Index).ToString(), e.Font, Brushes.Black, New System.Drawing.Point(e.Bounds.X, e.Bounds.Y))
        End If
    End Sub
    Private Sub cboRevisionNumbers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRevisionNumbers.SelectedIndexChanged

        If Not cboRevisionNumbers.SelectedItem Is Nothing Then


            Dim list As List(Of String) = New List(Of String)()
            Dim isLastItemSelected As Boolean = False

            If cboRevisionNumbers.SelectedIndex <> cboRevisionNumbers.Items.Count - 1 Then
                isLastItemSelected = True
            End If

            ' Only the four purchase types below have revision rows, and each maps to the module
            ' code stored with them.
            If (TransactionType = PurchaseType.PurchaseInvoice) Or (TransactionType = PurchaseType.PurchaseOrder) Or (TransactionType = PurchaseType.Requisition) Or (TransactionType = PurchaseType.PurchaseReturns) Then
                If TransactionType = PurchaseType.PurchaseOrder Then
                    intModule = 5
                ElseIf TransactionType = PurchaseType.PurchaseInvoice Then
                    intModule = 4
                ElseIf TransactionType = PurchaseType.Requisition Then
                    intModule = 6
                ElseIf TransactionType = PurchaseType.PurchaseReturns Then
                    intModule = 9
                End If


                ' The shared connection is opened only when it is not already open.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' Revision numbers are read for this document number and module; the module filter
                ' separates documents of different types that share a number.
                Dim strSQL As String = "SELECT intRevisionNumber FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID AND intModule = @SQModule"
                Dim cmdExistsRead As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, cn)
                cmdExistsRead.Parameters.AddWithValue("@SQDocID", Me.txtDocNumber.Text)
                cmdExistsRead.Parameters.AddWithValue("@SQModule", intModule)

                Using drs As SqlClient.SqlDataReader = cmdExistsRead.ExecuteReader
                    While drs.Read
                        list.Add(CInt(drs.Item(0)))
                    End While
                    drs.Close()
                End Using

            End If

            If isLastItemSelected Then
                ' The selected item text is parsed as the revision number passed to the view form.
                Dim intSelectedRevNumber As Integer = CInt(cboRevisionNumbers.SelectedItem.ToString())
                Dim frmAud As frmPurchaseView

                If TransactionType = PurchaseType.PurchaseInvoice Then
                    ' On an invoice form, a "DEBIT NOTE" whose number starts with "DN" opens as
                    ' purchase returns; other invoices open as purchase invoices.
                    If lblDocType.Text = "DEBIT NOTE" And txtDocNumber.Text.Substring(0, 2) = "DN" Then
                        frmAud = New frmPurchaseView(txtDocNumber.Text, intSelectedRevNumber, "Purchase Returns", txtVendNumber.Text)
                    Else
                        frmAud = New frmPurchaseView(txtDocNumber.Text, intSelectedRevNumber, "Purchase Invoice", txtVendNumber.Text)
                    End If
                ElseIf TransactionType = PurchaseType.PurchaseOrder Then
                    frmAud = New frmPurchaseView(txtDocNumber.Text, intSelectedRevNumber, "Purchase Order", txtVendNumber.Text)
                ElseIf TransactionType = PurchaseType.Requisition Then
                    frmAud = New frmPurchaseView(txtDocNumber.Text, intSelectedRevNumber, "Purchase Requisition", txtVendNumber.Text)
                ElseIf TransactionType = PurchaseType.PurchaseReturns Then
                    frmAud = New frmPurchaseView(txtDocNumber.Text, intSelectedRevNumber, "Purchase Returns", txtVendNumber.Text)
                End If

                frmAud.ShowDialog()
            End If

        End If
    End Sub

    Private Sub cmdExchange_Click(sender As Object, e As EventArgs) Handles cmdExchange.Click
        ' Reloads the exchange rate on demand through LoadExchangeRate.
        LoadExchangeRate()
    End Sub

    Private Sub nudExchange_Enter(sender As Object, e As EventArgs) Handles nudExchange.Enter

        ' Selecting from 0 with a length of 1000 covers the whole value, so typing on entry
        ' replaces it instead of adding to it.
        nudExchange.Select(0, 1000)
    End Sub

    Private Sub nudExchange_ValueChanged(sender As Object, e As EventArgs) Handles nudExchange.ValueChanged

    End Sub

    Private Sub nudDiscountPerc_ValueChanged(sender As Object, e As EventArgs) Handles nudDiscountPerc.ValueChanged
        ' Changes made while the form is being cleared skip authorisation and totals.
        If blnIsClearForm = True Then Exit Sub

        ' Authorisation applies only when the value differs from the last accepted discount in
        ' decOverallDisc and the discount did not come from the vendor.
        If nudDiscountPerc.Value <> decOverallDisc And Not blnIsDiscountSetOnVen Then
            Dim frmAuth As frmAuthorization
            'Check that the user has access to change the price
            If Not mSystemVariables.PL_oCurrentUser.IsAdmin And Not mSystemVariables.PL_oCurrentUser.APPriceChangeAllowed Then
                ' Users who are neither admin nor allowed to change AP prices must have the change
                ' approved by someone who is.
                frmAuth = New frmAuthorization(frmAuthorization.AuthType.Purchases)
                frmAuth.Text = "Overall Discount " & frmAuth.Text

                Try
                    Dim clUs As New clUsers

                    For Each us As cUser In clUs
                        ' Only unlocked users who are admin or allowed to change AP prices are
                        ' offered as authorisers.
                        If us.IsAdmin = True Or us.APPriceChangeAllowed = True Then
                            If us.IsLockedOut = False Then frmAuth.lvwUsers.Items.Add(us.UserName, 0)
                        End If
                    Next

200:

                    ' Cancelling puts the last accepted discount back; that assignment raises this
                    ' event again, but the value now equals decOverallDisc, so it only
                    ' recalculates totals.
                    If frmAuth.ShowDialog(Me) <> DialogResult.OK Then
                        nudDiscountPerc.Value = decOverallDisc
                        Exit Sub
                    End If

                    ' The password is checked against the user picked in the list; a mismatch
                    ' clears it and the GoTo shows the dialog again, looping until a match or a
                    ' cancel.
                    If clUs(frmAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmAuth.txtPassword.Text) = True Then
                    Else
                        System.Windows.MessageBox.Show("Password Failure!", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        frmAuth.txtPassword.Clear()
                        GoTo 200
                    End If


                    ' Each approved change is logged with the authorising user, the current user,
                    ' the change type and any reason, and it is added to the form's authorisation
                    ' tracking list.
                    Dim clAu As New clAuthTrack
                    clAu.DocType = DocType.Purchases
                    clAu.Adjust = False
                    clAu.AuthUserName = frmAuth.lvwUsers.SelectedItems(0).Text
                    clAu.UserName = mSystemVariables.PL_oCurrentUser.UserName
                    clAu.ChangeType = mEnums.AuthType.Pur_obj_cmdDisc
                    If Len(frmAuth.cboAuthReason.Text) > 0 Then clAu.ReasonCode = frmAuth.cboAuthReason.Text
                    Me.oAuthorizeTracking.Add(clAu)
                    ' Storing the approved value means a later event with the same value does not
                    ' ask again.
                    decOverallDisc = nudDiscountPerc.Value

                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)

                    ' On an error, focus returns to the grid and totals are left unrecalculated.
                    flxPurchases.Focus()
                    Exit Sub
                End Try
            End If
        End If

        CalcTotals()

    End Sub

    Private Sub cboApprovers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboApprovers.SelectedIndexChanged

    End Sub

    Private Sub nudTotal_ValueChanged(sender As Object, e As EventArgs) Handles nudTotal.ValueChanged
        ' Every change to the total re-checks the approvers.
        CheckTheApprovers()
    End Sub


    Private Sub flxPurchases_AfterDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPurchases.AfterDeleteRow

        ' After a delete, the form first makes sure a new-entry row exists, then refreshes budget
        ' information for the current row, then recalculates totals.
        ValidateGridAddNewIfNeeded(False)
        SetBudgetInfo(False, True, False, flxPurchases.Row, False, False, False)
        CalcTotals()

        ' Documents copied from a sales order re-check their copied references after a row is
        ' removed.
        If blnSalesOrderCopy Then CheckReferenceCopied()

        ' Row numbering is corrected using the row number and document number held in
        ' intDeletingRowNo and strDeletingRowDocumentNo.
        CorrectRowNumberForAddDeleteRow(intDeletingRowNo, False, strDeletingRowDocumentNo)
    End Sub

    Private Sub flxPurchases_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPurchases.AfterEdit
        FlxAfterEdit(e.Col, e.Row, False, False, False, False, False)
        ' Tab is recorded as the last key after each edit, so code reading _lastKeys treats a
        ' finished edit as a move to the next cell.
        _lastKeys = Keys.Tab
    End Sub

    Private Sub flxPurchases_StartEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPurchases.StartEdit
        ' Spell checking is attached only to column 2, and only while a dictionary is enabled and
        ' the active editor is a text box.
        If e.Col = 2 Then
            Try
                If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.Disabled Then
                    Dim txt As TextBoxBase = TryCast(Me.flxPurchases.Editor,
                                                     TextBoxBase)
                    If Not txt Is Nothing Then
                        Me.C1SpellChecker1.SetSpellChecking(txt, True)
                    End If
                End If

            Catch ex As Exception
                ' If attaching the spell checker fails, the edit is ended before the error is
                ' shown.
                flxPurchases.FinishEditing()
                mSystemVariables.ErrorDialog.Show(ex, Me, False)

            End Try
        End If
    End Sub
    Private Sub flxPurchases_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPurchases.BeforeEdit

        'if the supplier has not been selected then you cannot add lines
        If Len(Me.txtVendNumber.Text) = 0 Then
            ' Lines cannot be edited until a vendor is entered.
            e.Cancel = True
            Exit Sub
        End If

        ' Row 0 is the header row, so none of these rules apply to it.
        If e.Row <> 0 Then

            If e.Col = 1 Or e.Col = 3 Then
                If Len(CStr(Me.flxPurchases.Item(e.Row, 0))) > 0 Then
                    ' Columns 1 and 3 are locked on rows that have a column 0 value while a PO,
                    ' requisition or GRV conversion is running.
                    If blnConvertingPO Or blnConvertingRQ Or blnConvertingGV Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

                ' With accrual type 0, columns 1 and 3 are locked on every row during a GRV
                ' conversion or adjustment.
                If intGRVAccrualType = 0 Then
                    If blnConvertingGV Or (blnAdjustingGRV) Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            End If

            ' Until column 1 has a value, it is the only column the row allows to be edited.
            If Len(CStr(Me.flxPurchases.Item(e.Row, 1))) = 0 Then
                If e.Col <> 1 Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            If e.Col = 3 Or e.Col = 4 Then
                If Len(CStr(Me.flxPurchases.Item(e.Row, 0))) > 0 Then
                    ' Columns 3 and 4 are locked on invoice rows with a column 0 value while an
                    ' invoice adjustment runs under accrual type 0.
                    If Me.TransactionType = PurchaseType.PurchaseInvoice Then
                        If intGRVAccrualType = 0 Then
                            If blnAdjustingInv Then
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            ' Columns 2, 7, 9 and 11 each check a flag on the current user, and the edit is
            ' refused when that flag is False.
            If e.Col = 2 And mSystemVariables.PL_oCurrentUser.APBlockDescriptions = False Then
                e.Cancel = True
                Exit Sub
            End If

            If e.Col = 7 And mSystemVariables.PL_oCurrentUser.APBlockUnits = False Then
                e.Cancel = True
                Exit Sub
            End If

            If e.Col = 9 And mSystemVariables.PL_oCurrentUser.APBlockUnits = False Then
                e.Cancel = True
                Exit Sub
            End If


            If e.Col = 11 And mSystemVariables.PL_oCurrentUser.APBlockDiscounts = False Then
                e.Cancel = True
                Exit Sub
            End If

            ' Column 12 needs both the user's tax flag and a tax setup.
            If e.Col = 12 Then
                If mSystemVariables.PL_oCurrentUser.APBlockTax = False Then
                    e.Cancel = True
                    Exit Sub
                End If

                If Me.oTaxCodes.TaxNotSetup Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            If e.Col = 13 Then
                If mSystemVariables.PL_oCurrentUser.APBlockTax = False Then
                    e.Cancel = True
                    Exit Sub
                End If

                ' Column 13 also needs column 12 to be filled on the same row.
                If Me.oTaxCodes.TaxNotSetup Or Len(CStr(flxPurchases.Item(e.Row, 12))) = 0 Then
                    e.Cancel = True
                    Exit Sub
                End If

            End If

            ' Column 5 can be edited only when bins are allowed and column 22 of the row holds
            ' exactly 1.
            If e.Col = 5 Then
                If Not mSystemVariables.PL_BinAllow Then
                    e.Cancel = True
                    Exit Sub
                End If

                If CDbl(CStr(flxPurchases.Item(e.Row, 22))) <> 1 Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If


        End If
    End Sub

    Private Sub flxPurchases_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles flxPurchases.KeyDown

        Try
            'Scanner entry
            'check if the user is entering in the barcode column
            If flxPurchases.Selection.c1 = 1 And Not flxPurchases.Selection.ContainsRow(0) Then
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then

                    If flxPurchases.Item(flxPurchases.Selection.r1, 1) = Nothing Then
                        'if the uer is creating a batch that is based on a GRV selections we want to check if the row has been marked as sucessful and only then allow the user to jump to the cost column or cancel out early
                        If intGRVAccrualType = 0 And (blnConvertingGV Or blnAdjustingGRV) Then
                            If e.KeyCode <> Keys.Tab Then e.SuppressKeyPress = True
                            flxPurchases.FinishEditing(True)
                            Exit Sub
                        End If

                        ' blnGridEntered is true only while the lookup runs, and it is reset once
                        ' the call returns.
                        blnGridEntered = True
                        e.SuppressKeyPress = True
                        flxPurchases.FinishEditing(True)

                        Dim obj As New C1.Win.C1FlexGrid.RowColEventArgs(flxPurchases.Selection.r1, flxPurchases.Selection.c1)
                        ' The lookup is started by calling the cell button handler for the current
                        ' cell, as if the button had been clicked.
                        flxPurchases_CellButtonClick(Nothing, obj)
                        blnGridEntered = False
                    End If
                Else
                    'This is used for Lot Serial Entry, if the quantity has been exausted in either Lot or Serial then the user is blocked from adding more rows

                    If AllowSerialLotRowChange(flxPurchases.Selection.r1) = False Then
                        ' Keys other than Enter and Tab are swallowed and the edit committed
                        ' whenever AllowSerialLotRowChange refuses the row.
                        e.SuppressKeyPress = True
                        flxPurchases.FinishEditing(True)
                    End If

                End If
            ElseIf flxPurchases.Selection.c1 = 4 Then
                ' In search-text mode, Enter or Tab in column 4 commits and runs the after-edit
                ' logic at once; only Enter sets blnGridEntered.
                If ReferenceProcessDocsPurchases = mEnums.PL_Processing.refSearch_text Then
                    If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                        If e.KeyCode = Keys.Enter Then blnGridEntered = True
                        flxPurchases.FinishEditing(True)
                        FlxAfterEdit(flxPurchases.Selection.c1, flxPurchases.Selection.r1, False, False, False, False, False)

                    End If
                ElseIf ReferenceProcessDocsPurchases = mEnums.PL_Processing.refScan Then
                    ' In scan mode, Enter or Tab commits column 4, moves to column 1 of the next
                    ' row and starts a lookup there.
                    If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
                        blnGridEntered = True
                        blnGridInvExists = True
                        e.SuppressKeyPress = True
                        Dim intNewRow As Long = 0
                        flxPurchases.FinishEditing(True)

                        ' On the last row a new row is added first: with rows 0–4, the new row
                        ' gets index 5 and is selected.
                        If flxPurchases.Row = flxPurchases.Rows.Count - 1 Then
                            ValidateGridAddNewIfNeeded(False)
                            intNewRow = flxPurchases.Rows.Count - 1
                            flxPurchases.Select(intNewRow, 1, True)
                        Else
                            intNewRow = flxPurchases.Row + 1
                            flxPurchases.Select(intNewRow, 1, True)
                        End If

                        Dim obj As New C1.Win.C1FlexGrid.RowColEventArgs(intNewRow, 1)
                        ' The auto-search text is cleared so the lookup on the new row starts
                        ' empty.
                        strAutoSearch = ""
                        flxPurchases_CellButtonClick(Nothing, obj)
                        blnGridEntered = False
                    End If
                End If
            End If
            _lastKeys = e.KeyCode
            ' Shift+Tab is stored as Left, so later code treats it as a move back rather than
            ' forward.
            If e.Modifiers = Keys.Shift And e.KeyCode = Keys.Tab Then
                _lastKeys = Keys.Left
            End If
        Catch
            'do nothing
        End Try


    End Sub

    Private Sub flxPurchases_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) _
        Handles flxPurchases.KeyDownEdit

        Try
            ' These rules apply to keys pressed while a cell editor is open, and they depend on
            ' the column and the reference mode.
            Select Case flxPurchases.Selection.c1
                Case 1
                    ' In barcode mode, Enter in column 1 sets blnGridEntered so the scanned value
                    ' is handled as a finished grid entry.
                    If ReferenceProcessDocsPurchases = mEnums.PL_Processing.refBarcode_text Then
                        If e.KeyCode = Keys.Enter Then
                            blnGridEntered = True
                        End If
                    Else
                        ' In the other modes, Tab in column 1 is replaced by a sent Enter, so Tab
                        ' commits the cell the way Enter does.
                        If e.KeyCode = Keys.Tab Then
                            e.Handled = True

                            System.Windows.Forms.SendKeys.Send("{ENTER}")
                        End If
                    End If
                Case 4
                    If ReferenceProcessDocsPurchases = mEnums.PL_Processing.refSearch_text Then
                        If e.KeyCode = Keys.Enter Then
                            blnGridEntered = True
                        End If
                    ElseIf ReferenceProcessDocsPurchases = mEnums.PL_Processing.refScan Then
                        ' In scan mode, Enter in column 4 sets blnGridEntered, and Tab is turned
                        ' into Enter so it commits the same way.
                        If e.KeyCode = Keys.Enter Then
                            blnGridEntered = True
                        ElseIf e.KeyCode = Keys.Tab Then
                            e.Handled = True
                            System.Windows.Forms.SendKeys.Send("{ENTER}")
                        End If
                    End If
            End Select
        Catch
            'do nothing
        End Try

    End Sub
End Class
End Namespace
