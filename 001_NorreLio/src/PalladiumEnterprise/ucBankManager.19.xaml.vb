' Handles cell edits in the bank statement grid and matches each statement line against its
' allocation rows. When a cell editor closes, the edit handler corrects the document and account
' type, sets a default tax code, and recalculates amount, tax and total through a clTaxLine for
' General Ledger lines. It then refreshes the line and may add a new row. AutoMatch clears the
' allocations for the focused unposted line and hands off to the receipt or payment matcher, which
' spreads nudReceiptAmt across the allocations that share the line's strKey. Unmatch All clears
' those allocations and recalculates. Both wrap their changes in BeginDataUpdate/EndDataUpdate on
' both grids so the grids redraw once.
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Palladium.Controls
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region "Global/private variables"

#End Region

#Region "Private Subs/Functions"

    ''' <summary>
    ''' Runs when an editor in the bank grid closes. It does nothing while blnFireEvents is False,
    ''' and it stops early when there is no edited row or no current item. Every path that reaches
    ''' the end sets e.Handled to True, including after the type corrections below.
    ''' </summary>
    Private Sub TableView_HiddenEditor(sender As Object, e As DevExpress.Xpf.Grid.EditorEventArgs) Handles TableView.HiddenEditor
        If blnFireEvents = False Then Exit Sub
        If IsNothing(e.Row) Then
            e.Handled = True
            Exit Sub
        End If
        If IsNothing(gcBankManager.CurrentItem) Then
            e.Handled = True
            Exit Sub
        End If

        Dim row As BMSetup = DirectCast(e.Row, BMSetup)
        Dim rowCurrent As BMSetup = gcBankManager.GetFocusedRow
        Dim list As System.ComponentModel.BindingList(Of BMSetup) = gcBankManager.ItemsSource

        If IsNothing(row) Then
            e.Handled = True
            Exit Sub
        End If

        ' A typed value that is not in the row's allowed list is replaced. DocumentType falls back
        ' to the first entry of strDocumentTypes, and AccountType is cleared.
        Select Case e.Column.FieldName.ToLower
            Case "documenttype"
                If row.strDocumentTypes.Contains(e.Value) Then
                Else
                    row.DocumentType = row.strDocumentTypes(0)
                    e.Handled = False
                End If
            Case "accounttype"
                If row.strAccountTypes.Contains(e.Value) Then
                Else
                    row.AccountType = String.Empty
                    e.Handled = False
                End If
        End Select

        ' After leaving AccountName, the account lookup runs without user interaction and focus
        ' jumps to the column at index 6.
        If gcBankManager.CurrentColumn.FieldName = "AccountName" Then
            AccountNameButtonClick(False)
            gcBankManager.CurrentColumn = gcBankManager.Columns(6)
            gcBankManager.CurrentColumn.Focus()
        End If

        ' Only General Ledger lines make TaxCode and Tax editable, and all the tax work below
        ' applies only to them.
        If row.AccountType = "General Ledger" Then
            gcBankManager.Columns("TaxCode").AllowEditing = DevExpress.Utils.DefaultBoolean.True
            gcBankManager.Columns("Tax").AllowEditing = DevExpress.Utils.DefaultBoolean.True

            If row.DocumentType = "Payment" Then
                'set defaults for taxcodes
                If IsNothing(row.TaxObject) Then
                    ' A payment line gets a TaxObject only once. When payment tax codes exist, it
                    ' receives the default payment code and a clTaxLine built from the payment
                    ' codes and vendor exemptions. Otherwise the tax code is blanked and no
                    ' TaxObject is created.
                    If Not oTaxCodesPayments.TaxNotSetup Then
                        row.TaxCode = strDefCBPayments
                        Dim oTaxLine As New clTaxLine(oTaxCodesPayments, oVendorExemptions, Nothing)
                        oTaxLine.InputTaxCode = strDefCBPayments
                        row.TaxObject = oTaxLine
                    Else
                        row.TaxCode = ""
                    End If
                End If

                ' Editing Amount forces it positive and decides whether Total keeps the tax. For
                ' example, with Amount entered as -100, Tax 15 and Total 115, Amount becomes 100,
                ' and since 115 equals 100 + 15, Total stays 115. If the total did not match,
                ' Total becomes 100.
                If gcBankManager.CurrentColumn.FieldName = "Amount" Then
                    row.Amount = Math.Abs(row.Amount)
                    If Math.Abs(row.Total) = (row.Amount + Math.Abs(row.Tax)) Then
                        row.Total = row.Amount + Math.Abs(row.Tax)
                    Else
                        row.Total = row.Amount
                    End If

                    ' In VB, comparing a string to Nothing treats Nothing as an empty string, so
                    ' this test also rejects empty codes. And does not short-circuit, so both
                    ' sides are always evaluated.
                    If Not oTaxCodesPayments.TaxNotSetup And row.TaxCode <> Nothing Then
                        Dim oTaxLine As clTaxLine

                        Try
                            oTaxLine = DirectCast(row.TaxObject, clTaxLine)

                            oTaxLine.InputLineAmount = row.Total
                            oTaxLine.InputTaxCode = row.TaxCode
                            ' For payments, the tax line results are copied back only when the
                            ' line is valid and reports tax as included in the amount.
                            If Not oTaxLine.LineNotValid Then
                                If oTaxLine.ReturnTaxIncluded Then
                                    row.Amount = oTaxLine.ReturnSubTotal
                                    row.Tax = oTaxLine.ReturnTotalTax
                                    row.Total = oTaxLine.ReturnTotal
                                End If
                            End If
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                ElseIf gcBankManager.CurrentColumn.FieldName = "TaxCode" Then
                    ' Editing TaxCode on a payment works from LocalAmount rather than Total. An
                    ' unknown code is reverted to the code the tax line last held, and the tax
                    ' code lookup opens. In every case focus then moves to the column at index 10.
                    If Not oTaxCodesPayments.TaxNotSetup Then
                        Dim strTaxCode As String = row.TaxCode
                        Dim oTaxLine As clTaxLine = DirectCast(row.TaxObject, clTaxLine)

                        If oTaxCodesPayments.CodeExists(strTaxCode) Then
                            oTaxLine.InputLineAmount = row.LocalAmount
                            oTaxLine.InputTaxCode = strTaxCode
                            If Not oTaxLine.LineNotValid Then
                                row.Amount = oTaxLine.ReturnSubTotal
                                row.Tax = oTaxLine.ReturnTotalTax
                                row.Total = oTaxLine.ReturnTotal
                            End If
                        Else
                            row.TaxCode = oTaxLine.ReadTaxCode
                            TaxCodeButtonClick(False)
                        End If
                    End If
                    gcBankManager.CurrentColumn = gcBankManager.Columns(10)
                    gcBankManager.CurrentColumn.Focus()
                End If
            End If

            ' Receipts follow the payment logic but use receipt tax codes and GL exemptions. There
            ' are two differences. Editing Amount compares the signed Total with Amount + Tax,
            ' with no absolute values. Tax line results are written back whenever the line is
            ' valid, whether or not tax is included.
            If row.DocumentType = "Receipt" Then
                'set defaults for taxcodes
                If IsNothing(row.TaxObject) Then
                    If Not oTaxCodesReceipts.TaxNotSetup Then
                        row.TaxCode = strDefCBReceipts
                        Dim oTaxLine As New clTaxLine(oTaxCodesReceipts, oGLExemptions, Nothing)
                        oTaxLine.InputTaxCode = strDefCBReceipts
                        row.TaxObject = oTaxLine
                    Else
                        row.TaxCode = ""
                    End If
                End If

                If gcBankManager.CurrentColumn.FieldName = "Amount" Then
                    row.Amount = Math.Abs(row.Amount)
                    If row.Total = (row.Amount + row.Tax) Then
                        row.Total = row.Amount + row.Tax
                    Else
                        row.Total = row.Amount
                    End If


                    If Not oTaxCodesReceipts.TaxNotSetup And row.TaxCode <> Nothing Then
                        Dim oTaxLine As clTaxLine

                        Try
                            oTaxLine = DirectCast(row.TaxObject, clTaxLine)

                            oTaxLine.InputLineAmount = row.Total
                            oTaxLine.InputTaxCode = row.TaxCode
                            If Not oTaxLine.LineNotValid Then
                                row.Amount = oTaxLine.ReturnSubTotal
                                row.Tax = oTaxLine.ReturnTotalTax
                                row.Total = oTaxLine.ReturnTotal
                            End If
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                ElseIf gcBankManager.CurrentColumn.FieldName = "TaxCode" Then
                    If Not oTaxCodesReceipts.TaxNotSetup Then
                        Dim strTaxCode As String = row.TaxCode
                        Dim oTaxLine As clTaxLine = DirectCast(row.TaxObject, clTaxLine)

                        If oTaxCodesReceipts.CodeExists(strTaxCode) Then
                            oTaxLine.InputLineAmount = row.LocalAmount
                            oTaxLine.InputTaxCode = strTaxCode
                            If Not oTaxLine.LineNotValid Then
                                row.Amount = oTaxLine.ReturnSubTotal
                                row.Tax = oTaxLine.ReturnTotalTax
                                row.Total = oTaxLine.ReturnTotal
                            End If
                        Else
                            row.TaxCode = oTaxLine.ReadTaxCode
                            TaxCodeButtonClick(False)
                        End If
                    End If
                    ' Unlike the payment branch, this moves the current column to index 10 without
                    ' calling Focus.
                    gcBankManager.CurrentColumn = gcBankManager.Columns(10)
                End If

            End If
        End If
        'Check if new row is needed on the grid
        If IsNothing(row.DocumentType) Or IsNothing(row.AccountType) Or IsNothing(row.AccountName) Then
            ' A line whose document type, account type or account name is still Nothing is treated
            ' as incomplete, so nothing is refreshed and no row is added.
            e.Handled = True
            Exit Sub
        End If
        ' A refresh and a possible new blank row happen only once all three fields are non-empty
        ' strings.
        If row.DocumentType.Length > 0 And row.AccountType.Length > 0 And row.AccountName.Length > 0 Then
            RefreshBM(row)
            CheckAddNewRow()
        End If
        e.Handled = True
    End Sub

    Private Sub TableView_ValidateRow(sender As System.Object, e As DevExpress.Xpf.Grid.GridRowValidationEventArgs)
    End Sub

    Private Sub btnAutoMatch_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Me.AutoMatch()
    End Sub

    ''' <summary>
    ''' Refreshes the form first, then exits if there is no current item or it is already posted.
    ''' Otherwise it suspends updates on both grids, clears the line's allocations, and dispatches
    ''' on DocumentType. A type other than Receipt or Payment ends with cleared allocations only.
    ''' </summary>
    Sub AutoMatch()
        RefreshForm()
        If IsNothing(gcBankManager.CurrentItem) OrElse DirectCast(gcBankManager.CurrentItem, BMSetup).Posted Then Exit Sub
        gcBankManager.BeginDataUpdate()
        gcAllocations.BeginDataUpdate()

        Dim row As BMSetup = DirectCast(gcBankManager.CurrentItem, BMSetup)
        'first reset allocations
        Dim vList = From info In DirectCast(gcAllocations.ItemsSource, System.ComponentModel.BindingList(Of BMAllocations)) Where info.strKey = row.strKey Order By info.DueAmountIncl
        ' The LINQ query is lazy, so it runs here and picks up every allocation whose strKey
        ' matches the line. It clears DiscountTaken and ReceiptAmount on each one, and any error
        ' during the clear is ignored.
        Try
            For Each infoAlloc As BMAllocations In vList
                infoAlloc.DiscountTaken = 0
                infoAlloc.ReceiptAmount = 0
            Next
        Catch
        End Try

        Select Case row.DocumentType
            Case "Receipt"
                AutoMatchReceipts(row)
            Case "Payment"
                AutoMatchPayments(row)
        End Select
        gcBankManager.EndDataUpdate()
        gcAllocations.EndDataUpdate()
    End Sub

    ''' <summary>
    ''' Spreads nudReceiptAmt over the line's allocations in list order. This query is unsorted,
    ''' unlike the one in AutoMatch. When blnIsAutomatchRow is True, only the allocation whose ID
    ''' equals intAllocationsRowsId is matched. Whatever cannot be placed ends up in
    ''' nudReceiptUnmatched.
    ''' </summary>
    Sub AutoMatchReceipts(bmRow As BMSetup, Optional blnIsAutomatchRow As Boolean = False, Optional intAllocationsRowsId As Integer = -1)
        Dim vList = (From info In DirectCast(gcAllocations.ItemsSource, System.ComponentModel.BindingList(Of BMAllocations)) Where info.strKey = bmRow.strKey)
        Dim dec As Decimal
        If bmRow.Posted Then
            Exit Sub
        End If
        ' A zero amount exits before the clearing loop, so the allocations keep whatever values
        ' they already had.
        If nudReceiptAmt.Value = 0 Then
            Exit Sub
        End If
        Try

            For Each infoAlloc As BMAllocations In vList
                infoAlloc.DiscountTaken = 0
                infoAlloc.ReceiptAmount = 0
            Next

            dec = nudReceiptAmt.Value
            If dec = 0 Then
                'Do nothing
            Else
                For Each infoAlloc As BMAllocations In vList
                    If blnIsAutomatchRow = False Or intAllocationsRowsId = infoAlloc.ID Then
                        If nudReceiptAmt.Value > 0 Then
                            'INCOME
                            If infoAlloc.DueAmountIncl = 0 Then
                                'Do nothing
                            Else
                                ' For a positive amount, each allocation with positive due takes
                                ' as much as remains. With 500 received and dues of 300 then 400,
                                ' the first takes 300 (leaving 200) and the second takes 200
                                ' (leaving 0). A negative due, such as -50, takes -50 and raises
                                ' the remainder by 50.
                                If (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken) >= dec And infoAlloc.DueAmountIncl > 0 Then
                                    infoAlloc.ReceiptAmount = dec
                                    dec = 0
                                ElseIf (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken) < dec And infoAlloc.DueAmountIncl > 0 Then
                                    infoAlloc.ReceiptAmount = infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken
                                    dec = dec - (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken)
                                ElseIf (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken) < 0 Then
                                    infoAlloc.ReceiptAmount = infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken
                                    dec = dec - (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken)
                                End If
                                ' Runs FlxAfterEditAllocation for every allocation with a non-zero
                                ' due that was matched, using mode 2.
                                FlxAfterEditAllocation(infoAlloc, 2)
                            End If
                        Else
                            'EXPENSE
                            If infoAlloc.DueAmountIncl = 0 Then
                                'Do nothing
                            Else
                                ' For a negative amount, the signs are mirrored and negative dues
                                ' absorb the outflow. With -300 and a due of -100, the allocation
                                ' takes -100 and -200 remains. A due of -400 would take all of
                                ' -300.
                                If (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken) <= dec And infoAlloc.DueAmountIncl < 0 Then
                                    infoAlloc.ReceiptAmount = dec
                                    dec = 0
                                ElseIf (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken) > dec And infoAlloc.DueAmountIncl < 0 Then
                                    infoAlloc.ReceiptAmount = infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken
                                    dec = dec - (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken)
                                ElseIf (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken) > 0 Then
                                    infoAlloc.ReceiptAmount = infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken
                                    dec = dec - (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken)
                                End If
                                FlxAfterEditAllocation(infoAlloc, 2)
                            End If
                        End If
                        ' Stops as soon as the whole amount has been placed, so later allocations
                        ' keep their cleared zero values.
                        If dec = 0 Then Exit For
                    End If
                Next
            End If
            ' A zero remainder clears nudReceiptUnmatched.
            If dec <> 0 Then
                nudReceiptUnmatched.Value = dec
            Else
                nudReceiptUnmatched.Value = 0
            End If
        Catch ex As Exception
            ' Errors are shown with frmBankManager as owner and are not rethrown. Any allocations
            ' already updated keep their new values.
            ErrorDialog.Show(ex, frmBankManager, False)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same matching rules as receipts, without the single-allocation filter. The
    ''' remainder goes into nudDeposit instead of an unmatched field.
    ''' </summary>
    Sub AutoMatchPayments(bmRow As BMSetup)
        Dim vList = (From info In DirectCast(gcAllocations.ItemsSource, System.ComponentModel.BindingList(Of BMAllocations)) Where info.strKey = bmRow.strKey)
        Dim dec As Decimal
        If bmRow.Posted Then
            Exit Sub
        End If
        If nudReceiptAmt.Value = 0 Then
            Exit Sub
        End If
        ' The deposit is cleared only after the posted and zero-amount checks, so an early exit
        ' leaves the previous deposit in place.
        nudDeposit.Value = 0
        Try
            For Each infoAlloc As BMAllocations In vList
                infoAlloc.DiscountTaken = 0
                infoAlloc.ReceiptAmount = 0
            Next

            dec = nudReceiptAmt.Value

            If dec = 0 Then
                'Do nothing
            Else
                ' Any DueAmountIncl of zero is skipped entirely and never reaches
                ' FlxAfterEditAllocation.
                For Each infoAlloc As BMAllocations In vList
                    If nudReceiptAmt.Value > 0 Then
                        'INCOME
                        If infoAlloc.DueAmountIncl = 0 Then
                            'Do nothing
                        Else
                            If (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken) >= dec And infoAlloc.DueAmountIncl > 0 Then
                                infoAlloc.ReceiptAmount = dec
                                dec = 0
                            ElseIf (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken) < dec And infoAlloc.DueAmountIncl > 0 Then
                                infoAlloc.ReceiptAmount = infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken
                                dec = dec - (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken)
                            ElseIf (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken) < 0 Then
                                infoAlloc.ReceiptAmount = infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken
                                dec = dec - (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken)
                            End If
                            FlxAfterEditAllocation(infoAlloc, 2)
                        End If
                    Else
                        'EXPENSE
                        If infoAlloc.DueAmountIncl = 0 Then
                            'Do nothing
                        Else
                            If (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken) <= dec And infoAlloc.DueAmountIncl < 0 Then
                                infoAlloc.ReceiptAmount = dec
                                dec = 0
                            ElseIf (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken) > dec And infoAlloc.DueAmountIncl < 0 Then
                                infoAlloc.ReceiptAmount = infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken
                                dec = dec - (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken)
                            ElseIf (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken) > 0 Then
                                infoAlloc.ReceiptAmount = infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken
                                dec = dec - (infoAlloc.DueAmountIncl - infoAlloc.DiscountTaken)
                            End If
                            FlxAfterEditAllocation(infoAlloc, 2)
                        End If
                    End If
                    If dec = 0 Then Exit For
                Next
            End If
            ' A non-zero remainder becomes the deposit. A full match leaves the deposit at the 0
            ' set earlier.
            If dec <> 0 Then
                nudDeposit.Value = dec
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManager, False)
        End Try
    End Sub

    ''' <summary>
    ''' Clears every allocation of the current statement line. Posted lines are left alone. The
    ''' query is built before the posted check but, being lazy, only runs inside the loop.
    ''' </summary>
    Private Sub btnUnMatchAll_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim row As BMSetup = gcBankManager.CurrentItem

        Dim vList = From info In DirectCast(gcAllocations.ItemsSource, System.ComponentModel.BindingList(Of BMAllocations)) _
                    Where info.strKey = row.strKey _
                    Order By info.DueAmountIncl

        If row.Posted Then Exit Sub


        gcBankManager.BeginDataUpdate()
        gcAllocations.BeginDataUpdate()

        Try
            For Each infoAlloc As BMAllocations In vList
                infoAlloc.DiscountTaken = 0
                infoAlloc.ReceiptAmount = 0
            Next
        Catch ex As Exception
            'Statement already reset
        Finally
            ' Finally runs CalcIT(True, Nothing, 0) to recompute totals even when clearing fails,
            ' and always closes the BeginDataUpdate calls made above.
            CalcIT(True, Nothing, 0)
            gcBankManager.EndDataUpdate()
            gcAllocations.EndDataUpdate()
        End Try

    End Sub

#End Region


End Class
End Namespace
