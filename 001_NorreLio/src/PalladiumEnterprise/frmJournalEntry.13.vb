' Handles cell-button clicks in the journal entry grid flxEntries. It picks a dialog from the
' clicked column and the module text in column 1, then writes the user's choice back into the same
' row. Account, vendor and customer picks are passed on to flxEntries_AfterEdit as if they had
' been typed. GL and contra account picks also store the account class in column 25 or 24, which
' the tax-code path later reads to choose the account to search and how to filter codes. The apply
' path stores a clJEApplied collection in the row's UserData and nets the applied amounts into
' columns 8 to 12. The tax path stores a clTaxLine in column 18 and fills columns 15, 16 and 20,
' and each database step opens the shared connection cn on demand and closes it in a Finally.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.ViewModels
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports NorreLio.Palladium.Common.BankRec
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise

Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

#Region "Flexgrid Methods & Properties"

    ''' <summary>
    ''' Routes a cell-button click by column and by the module text in column 1. Column 2 picks a GL
    ''' account, vendor or customer, column 6 on AP and AR rows applies documents, column 13 picks a
    ''' contra account, column 14 picks a tax code and column 26 opens attached files. The column
    ''' checks are separate If blocks, so the later column tests still run after the module branch,
    ''' but one click matches only one column.
    ''' </summary>
    Private Sub flxEntries_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)

        ' Errors that the inner handlers do not catch land in the final Catch, which shows them.
        ' The Finally always calls ValidateGridAddNewIfNeeded, even after an Exit Sub from a
        ' cancelled dialog.
        Try

            ' Column 1 is tested with Contains in the order GL, AP, AR, so a text holding more
            ' than one of these takes the first matching branch. When column 1 is empty the cast
            ' yields Nothing and Contains throws, and the outer Catch shows that error.
            If CType(flxEntries.Item(e.Row, 1), String).Contains("GL") Then

                If e.Col = 2 Then

                    ' When no search text is pending, the account already in the cell seeds the
                    ' picker's search. Nothing and whitespace both count as empty here.
                    If strAutoSearch Is Nothing Or String.IsNullOrWhiteSpace(strAutoSearch) Then
                        strAutoSearch = CType(flxEntries.Item(e.Row, e.Col), String)
                    End If

                    Dim frmAcctPicker As frmAccountPicker

                    ' Entry dates before the start of the current year pass True as the picker's
                    ' second argument. blnAllowLinkedJE widens the account list from AllGLEntry to
                    ' All, and the four constructions differ only in these two choices.
                    If dtpDate.Value < mSysVariables.dteCurrentYearBegan Then
                        If Not blnAllowLinkedJE Then
                            frmAcctPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntry, True, , cboCurrencyCodes.Text, strAutoSearch)
                        Else
                            frmAcctPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.All, True, , cboCurrencyCodes.Text, strAutoSearch)
                        End If
                    Else
                        If Not blnAllowLinkedJE Then
                            frmAcctPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntry, , , cboCurrencyCodes.Text, strAutoSearch)
                        Else
                            frmAcctPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.All, , , cboCurrencyCodes.Text, strAutoSearch)
                        End If
                    End If

                    ' The pending search text is used once and then cleared, so the next button
                    ' click starts again from the cell value.
                    strAutoSearch = ""

                    ' Cancelling leaves the cell unchanged, and the Exit Sub still runs the outer
                    ' Finally.
                    If Not frmAcctPicker.ShowDialog(Me) = DialogResult.OK Then
                        Exit Sub
                    Else
                        flxEntries.Item(e.Row, e.Col) = frmAcctPicker.strPickedAcctDeptString

                        Dim e2 As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
                        ' The flag is set before the direct call to flxEntries_AfterEdit so that
                        ' handler can tell the value came from the dialog. The new event arguments
                        ' point at the same row and column, and the sender is Nothing.
                        blnAcctDialogUsed = True
                        flxEntries_AfterEdit(Nothing, e2)

                        Try

                            Dim sqlCmd As SqlCommand

                            ' The shared connection is opened only when it is not already open and
                            ' is closed in the Finally below, so each lookup leaves cn closed.
                            If cn.State <> ConnectionState.Open Then cn.Open()

                            ' The account table follows the same date test as the picker:
                            ' tblAccountsLY for entry dates before dteCurrentYearBegan,
                            ' tblAccounts otherwise. The class of the column 2 account lands in
                            ' column 25, which the tax-code path reads later.
                            If dtpDate.Value < mSysVariables.dteCurrentYearBegan Then
                                sqlCmd = New SqlCommand("SELECT intAccClass FROM tblAccountsLY WHERE intGLNumber = @SQGLNumber", cn)
                                sqlCmd.Parameters.AddWithValue("@SQGLNumber", CType(flxEntries.Item(e.Row, e.Col), String))
                                ' A missing account makes ExecuteScalar return Nothing, which
                                ' CType turns into 0. A database error also ends with 0, through
                                ' the Catch.
                                flxEntries.Item(e.Row, 25) = CType(sqlCmd.ExecuteScalar(), Integer)
                            Else
                                sqlCmd = New SqlCommand("SELECT intAccClass FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
                                sqlCmd.Parameters.AddWithValue("@SQGLNumber", CType(flxEntries.Item(e.Row, e.Col), String))
                                flxEntries.Item(e.Row, 25) = CType(sqlCmd.ExecuteScalar(), Integer)
                            End If

                        Catch ex As Exception
                            flxEntries.Item(e.Row, 25) = 0
                        Finally
                            Try
                                ' A failure while closing is swallowed, so it cannot hide the
                                ' class value already written.
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Catch
                            End Try
                        End Try
                    End If

                End If

            ElseIf CType(flxEntries.Item(e.Row, 1), String).Contains("AP") Then

                If e.Col = 2 Then

                    ' Unlike the GL path, the vendor picker takes any pending search text as it is
                    ' and does not seed it from the cell.
                    Dim frmVendPicker As New frmVendorPickerNew(True, , strAutoSearch)

                    strAutoSearch = ""

                    If Not frmVendPicker.ShowDialog(Me) = DialogResult.OK Then
                        Exit Sub
                    Else
                        ' Column 2 receives the picked vendor number. The tax-code path later
                        ' looks up exemptions by whatever text column 2 holds.
                        flxEntries.Item(e.Row, e.Col) = frmVendPicker.strVendNumberPicked
                        Dim e2 As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)

                        blnAcctDialogUsed = True

                        flxEntries_AfterEdit(Nothing, e2)

                    End If
                End If

                ' Column 6 on an AP row opens the apply dialog for payables. The currency passed
                ' defaults to the home currency and is replaced by column 10 whenever that cell is
                ' not Nothing, so even an empty string there replaces it.
                If e.Col = 6 Then
                    Dim strHomeCurr As String = mSystemVariables.PL_HomeCurrencyCode
                    If flxEntries.Item(e.Row, 10) IsNot Nothing Then
                        strHomeCurr = CType(flxEntries.Item(e.Row, 10), String)
                    End If

                    ' Open picker here
                    Using frmApplyJE As New frmJournalEntryApply(frmJournalEntryApply.TypeToFind.AccountsPayable, dtePickerStartDate, dtePickerEndDate, strHomeCurr, flxEntries.Rows.Item(e.Row).UserData)

                        ' The dialog receives the picker date range and the row's UserData, which
                        ' this method sets to a clJEApplied collection after an earlier apply.
                        ' Using disposes the dialog on every exit path, including Exit Sub on
                        ' cancel.
                        frmApplyJE.txtVendName.Text = CType(flxEntries.Item(e.Row, 2), String)

                        If Not frmApplyJE.ShowDialog(Me) = DialogResult.OK Then
                            Exit Sub
                        Else
                            With frmApplyJE
                                ' Create new instance here
                                Dim clApplyHeader As New clJEApplied()

                                ' Keep track of what was done to set the amounts
                                Dim dblLineDebit As Decimal = 0.0
                                ' These four running totals feed the netting for several documents
                                ' below. The Orig totals sum column 10 of the applied grid, the
                                ' value stored as LocalAmount.
                                Dim dblLineDebitOrig As Decimal = 0.0
                                Dim dblLineCredit As Decimal = 0.0
                                Dim dblLineCreditOrig As Decimal = 0.0

                                ' Rows are read from index 1 to the last, so row 0 of the applied
                                ' grid is skipped. Every other row becomes one clJEApply in the
                                ' new collection.
                                For i = 1 To .flxAPARApplied.Rows.Count - 1

                                    ' Create Header
                                    Dim clApply As New clJEApply
                                    clApply.CuVeNumber = CType(.flxAPARApplied.Item(i, 1), String)
                                    clApply.CuVeName = CType(.flxAPARApplied.Item(i, 2), String)
                                    clApply.DocDate = CType(.flxAPARApplied.Item(i, 3), DateTime)
                                    clApply.Document = CType(.flxAPARApplied.Item(i, 4), String)
                                    clApply.Reference = CType(.flxAPARApplied.Item(i, 5), String)
                                    clApply.Debit = CType(.flxAPARApplied.Item(i, 6), Decimal)
                                    clApply.Credit = CType(.flxAPARApplied.Item(i, 7), Decimal)
                                    clApply.Currency = CType(.flxAPARApplied.Item(i, 8), String)
                                    clApply.Exchange = CType(.flxAPARApplied.Item(i, 9), Decimal)
                                    clApply.LocalAmount = CType(.flxAPARApplied.Item(i, 10), Decimal)
                                    clApply.OriginalAmount = CType(.flxAPARApplied.Item(i, 11), Decimal)
                                    clApplyHeader.Add(clApply)

                                    ' A row with a positive debit adds to the debit totals. Any
                                    ' other row, including one with zero debit and zero credit,
                                    ' adds its credit to the credit totals.
                                    If CType(.flxAPARApplied.Item(i, 6), Decimal) > 0 Then
                                        dblLineDebit += CType(.flxAPARApplied.Item(i, 6), Decimal)
                                        dblLineDebitOrig += CType(.flxAPARApplied.Item(i, 10), Decimal)
                                    Else
                                        dblLineCredit += CType(.flxAPARApplied.Item(i, 7), Decimal)
                                        dblLineCreditOrig += CType(.flxAPARApplied.Item(i, 10), Decimal)
                                    End If

                                Next

                                ' The new collection replaces whatever the row held, so an earlier
                                ' apply is discarded only once the user confirms with OK.
                                flxEntries.Rows.Item(e.Row).UserData = clApplyHeader

                                ' In single mode, or when only one document was applied, the row
                                ' copies the last applied row directly. The document goes to
                                ' column 6, debit and credit go to columns 8 and 9, and for
                                ' foreign entries the currency, rate and column 10 amount go to
                                ' columns 10 to 12. Column 8 reads the applied grid's column
                                ' e.Col, which is 6 here, the debit.
                                If .cboMultipleSelect.SelectedIndex = 0 Or clApplyHeader.Count = 1 Then ' Just one transaction or only 1 record selected

                                    flxEntries.Item(e.Row, 6) = CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 4), String)

                                    flxEntries.Item(e.Row, 8) = CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, e.Col), Decimal)
                                    flxEntries.Item(e.Row, 9) = CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 7), Decimal)

                                    If frmApplyJE.blnForeign Then
                                        flxEntries.Item(e.Row, 10) = CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 8), String)
                                        flxEntries.Item(e.Row, 11) = CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 9), Decimal)
                                        flxEntries.Item(e.Row, 12) = CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 10), Decimal)
                                    End If

                                    ' Columns 22 and 23 are flags set from the copied amounts.
                                    ' Both are set when debit and credit are zero, column 22 for a
                                    ' positive debit and column 23 for a positive credit. Neither
                                    ' flag is cleared here, so a flag set earlier stays.
                                    If CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 6), Decimal) = 0.0 And CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 7), Decimal) = 0.0 Then
                                        flxEntries.Item(e.Row, 22) = True
                                        flxEntries.Item(e.Row, 23) = True
                                    ElseIf flxEntries.Item(e.Row, 8) > 0 Then
                                        flxEntries.Item(e.Row, 22) = True
                                    ElseIf flxEntries.Item(e.Row, 9) > 0 Then
                                        flxEntries.Item(e.Row, 23) = True
                                    End If
                                Else
                                    ' With several documents the row shows the marker text and
                                    ' carries the net amount on one side only. For example, debits
                                    ' of 500 and 200 against a credit of 300 give 400 in column 8,
                                    ' 0 in column 9, and set flag 22.
                                    flxEntries.Item(e.Row, 6) = "<<MULTIPLE>>"
                                    If dblLineDebit = 0.0 And dblLineCredit = 0.0 Then
                                        flxEntries.Item(e.Row, 22) = True
                                        flxEntries.Item(e.Row, 23) = True
                                    ElseIf dblLineDebit > dblLineCredit Then
                                        flxEntries.Item(e.Row, 8) = dblLineDebit - dblLineCredit
                                        flxEntries.Item(e.Row, 9) = 0D
                                        If frmApplyJE.blnForeign Then
                                            flxEntries.Item(e.Row, 12) = dblLineDebitOrig - dblLineCreditOrig
                                            flxEntries.Item(e.Row, 11) = Math.Round(flxEntries.Item(e.Row, 12) / flxEntries.Item(e.Row, 8), 4)
                                        End If
                                        flxEntries.Item(e.Row, 22) = True
                                    ElseIf dblLineCredit > dblLineDebit Then
                                        ' The credit side mirrors this. A debit of 300 against
                                        ' credits of 700 puts 0 in column 8 and 400 in column 9
                                        ' and sets flag 23, and a foreign rate divides column 12
                                        ' by column 9.
                                        flxEntries.Item(e.Row, 8) = 0D
                                        flxEntries.Item(e.Row, 9) = dblLineCredit - dblLineDebit
                                        If frmApplyJE.blnForeign Then
                                            flxEntries.Item(e.Row, 12) = dblLineCreditOrig - dblLineDebitOrig
                                            flxEntries.Item(e.Row, 11) = Math.Round(flxEntries.Item(e.Row, 12) / flxEntries.Item(e.Row, 9), 4)
                                        End If
                                        flxEntries.Item(e.Row, 23) = True
                                    Else
                                        ' When the debit and credit totals are equal and not zero,
                                        ' the side is chosen from the Orig totals instead. For
                                        ' example, 1,000 against 1,000 with Orig totals of 950 and
                                        ' 1,000 writes 0 to columns 8 and 9, -50 to column 12, and
                                        ' sets flag 22. If the Orig totals are also equal, no
                                        ' amount or flag is written. Column 11 is not rebuilt in
                                        ' either case.
                                        If dblLineDebitOrig < dblLineCreditOrig Then
                                            flxEntries.Item(e.Row, 8) = dblLineDebit - dblLineCredit
                                            flxEntries.Item(e.Row, 9) = 0D
                                            If frmApplyJE.blnForeign Then
                                                flxEntries.Item(e.Row, 12) = dblLineDebitOrig - dblLineCreditOrig
                                            End If
                                            flxEntries.Item(e.Row, 22) = True
                                        ElseIf dblLineCreditOrig < dblLineDebitOrig Then
                                            ' Here column 9 gets credit minus debit, which is 0.
                                            ' Column 12 gets debit Orig minus credit Orig, a
                                            ' positive value because the credit Orig total is the
                                            ' smaller one.
                                            flxEntries.Item(e.Row, 8) = 0D
                                            flxEntries.Item(e.Row, 9) = dblLineCredit - dblLineDebit
                                            If frmApplyJE.blnForeign Then
                                                flxEntries.Item(e.Row, 12) = dblLineDebitOrig - dblLineCreditOrig
                                            End If
                                            flxEntries.Item(e.Row, 23) = True
                                        End If
                                    End If
                                End If

                                ' Approvers are rebound only when the row ends with a positive
                                ' amount on either side. A cell holding Nothing converts to 0 and
                                ' does not trigger it.
                                If CType(flxEntries.Item(e.Row, 8), Decimal) > 0 Or CType(flxEntries.Item(e.Row, 9), Decimal) > 0 Then
                                    Call BindApprovers(, CType(e.Row, Int16))
                                End If

                            End With

                            ' The selection then moves to the row's debit column, unless column 8
                            ' is already the selection column.
                            If flxEntries.ColSel <> 8 Then
                                flxEntries.Select(e.Row, 8, True)
                            End If

                        End If
                    End Using
                End If

            ElseIf CType(flxEntries.Item(e.Row, 1), String).Contains("AR") Then

                If e.Col = 2 Then

                    ' The AR path mirrors the AP one. The customer picker takes any pending search
                    ' text, the picked number goes to column 2, and flxEntries_AfterEdit runs for
                    ' that cell.
                    Dim frmCustPicker As New frmCustomerPickerNew(True, , , strAutoSearch)

                    strAutoSearch = ""

                    If Not frmCustPicker.ShowDialog(Me) = DialogResult.OK Then
                        Exit Sub
                    Else
                        flxEntries.Item(e.Row, e.Col) = frmCustPicker.strCustNumberPicked
                        Dim e2 As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)

                        blnAcctDialogUsed = True

                        flxEntries_AfterEdit(Nothing, e2)
                    End If

                End If

                ' This works the same as the AP apply, where a netted foreign line also
                ' rebuilds its exchange rate in column 11.
                If e.Col = 6 Then
                    ' Same currency default as the AP branch: the home currency unless column 10
                    ' holds a value.
                    Dim strHomeCurr As String = mSystemVariables.PL_HomeCurrencyCode
                    If flxEntries.Item(e.Row, 10) IsNot Nothing Then
                        strHomeCurr = CType(flxEntries.Item(e.Row, 10), String)
                    End If

                    ' Open picker here
                    Using frmApplyJE As New frmJournalEntryApply(frmJournalEntryApply.TypeToFind.AccountsReceivable, dtePickerStartDate, dtePickerEndDate, strHomeCurr, flxEntries.Rows.Item(e.Row).UserData)

                        ' The AR dialog takes the receivables type and fills the customer name box
                        ' from column 2. Everything after OK repeats the AP apply logic.
                        frmApplyJE.txtCustName.Text = CType(flxEntries.Item(e.Row, 2), String)

                        If Not frmApplyJE.ShowDialog(Me) = DialogResult.OK Then
                            Exit Sub
                        Else
                            With frmApplyJE
                                ' Create new instance here
                                Dim clApplyHeader As New clJEApplied()

                                ' Keep track of what was done to set the amounts
                                Dim dblLineDebit As Decimal = 0.0
                                Dim dblLineDebitOrig As Decimal = 0.0
                                Dim dblLineCredit As Decimal = 0.0
                                Dim dblLineCreditOrig As Decimal = 0.0

                                ' Same collection build and debit/credit split as the AP loop
                                ' above.
                                For i = 1 To .flxAPARApplied.Rows.Count - 1

                                    ' Create Header
                                    Dim clApply As New clJEApply
                                    clApply.CuVeNumber = CType(.flxAPARApplied.Item(i, 1), String)
                                    clApply.CuVeName = CType(.flxAPARApplied.Item(i, 2), String)
                                    clApply.DocDate = CType(.flxAPARApplied.Item(i, 3), DateTime)
                                    clApply.Document = CType(.flxAPARApplied.Item(i, 4), String)
                                    clApply.Reference = CType(.flxAPARApplied.Item(i, 5), String)
                                    clApply.Debit = CType(.flxAPARApplied.Item(i, 6), Decimal)
                                    clApply.Credit = CType(.flxAPARApplied.Item(i, 7), Decimal)
                                    clApply.Currency = CType(.flxAPARApplied.Item(i, 8), String)
                                    clApply.Exchange = CType(.flxAPARApplied.Item(i, 9), Decimal)
                                    clApply.LocalAmount = CType(.flxAPARApplied.Item(i, 10), Decimal)
                                    clApply.OriginalAmount = CType(.flxAPARApplied.Item(i, 11), Decimal)
                                    clApplyHeader.Add(clApply)

                                    If CType(.flxAPARApplied.Item(i, 6), Decimal) > 0 Then
                                        dblLineDebit += CType(.flxAPARApplied.Item(i, 6), Decimal)
                                        dblLineDebitOrig += CType(.flxAPARApplied.Item(i, 10), Decimal)
                                    Else
                                        dblLineCredit += CType(.flxAPARApplied.Item(i, 7), Decimal)
                                        dblLineCreditOrig += CType(.flxAPARApplied.Item(i, 10), Decimal)
                                    End If

                                Next

                                flxEntries.Rows.Item(e.Row).UserData = clApplyHeader

                                ' Single-document copy and flag setting work as in the AP branch.
                                If .cboMultipleSelect.SelectedIndex = 0 Or clApplyHeader.Count = 1 Then ' Just one transaction or only one record selected
                                    flxEntries.Item(e.Row, 6) = CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 4), String)

                                    flxEntries.Item(e.Row, 8) = CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, e.Col), Decimal)
                                    flxEntries.Item(e.Row, 9) = CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 7), Decimal)

                                    If frmApplyJE.blnForeign Then
                                        flxEntries.Item(e.Row, 10) = CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 8), String)
                                        flxEntries.Item(e.Row, 11) = CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 9), Decimal)
                                        flxEntries.Item(e.Row, 12) = CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 10), Decimal)
                                    End If

                                    If CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 6), Decimal) = 0.0 And CType(frmApplyJE.flxAPARApplied.Item(frmApplyJE.flxAPARApplied.Rows.Count - 1, 7), Decimal) = 0.0 Then
                                        flxEntries.Item(e.Row, 22) = True
                                        flxEntries.Item(e.Row, 23) = True
                                    ElseIf flxEntries.Item(e.Row, 8) > 0 Then
                                        flxEntries.Item(e.Row, 22) = True
                                    ElseIf flxEntries.Item(e.Row, 9) > 0 Then
                                        flxEntries.Item(e.Row, 23) = True
                                    End If
                                Else
                                    ' Netting for several documents works as in the AP branch: the
                                    ' larger side keeps the difference and its flag.
                                    flxEntries.Item(e.Row, 6) = "<<MULTIPLE>>"
                                    If dblLineDebit = 0.0 And dblLineCredit = 0.0 Then
                                        flxEntries.Item(e.Row, 22) = True
                                        flxEntries.Item(e.Row, 23) = True
                                    ElseIf dblLineDebit > dblLineCredit Then
                                        flxEntries.Item(e.Row, 8) = dblLineDebit - dblLineCredit
                                        flxEntries.Item(e.Row, 9) = 0D
                                        If frmApplyJE.blnForeign Then
                                            flxEntries.Item(e.Row, 12) = dblLineDebitOrig - dblLineCreditOrig
                                            ' The exchange rate is rebuilt from the two netted amounts
                                            ' and rounded to four places. For example, 1,100.00 in
                                            ' column 12 over 1,000.00 in column 8 gives 1.1000. Column
                                            ' 8 is above zero in this branch, so the division cannot
                                            ' be by zero. The AP branch rebuilds column 11 the same way.
                                            flxEntries.Item(e.Row, 11) = Math.Round(flxEntries.Item(e.Row, 12) / flxEntries.Item(e.Row, 8), 4)
                                        End If
                                        flxEntries.Item(e.Row, 22) = True
                                    ElseIf dblLineCredit > dblLineDebit Then
                                        flxEntries.Item(e.Row, 8) = 0D
                                        flxEntries.Item(e.Row, 9) = dblLineCredit - dblLineDebit
                                        If frmApplyJE.blnForeign Then
                                            flxEntries.Item(e.Row, 12) = dblLineCreditOrig - dblLineDebitOrig
                                            flxEntries.Item(e.Row, 11) = Math.Round(flxEntries.Item(e.Row, 12) / flxEntries.Item(e.Row, 9), 4)
                                        End If
                                        flxEntries.Item(e.Row, 23) = True
                                    Else
                                        ' Equal totals fall back to comparing the Orig totals,
                                        ' with the same outcome as in the AP branch, including no
                                        ' change when those are equal too.
                                        If dblLineDebitOrig < dblLineCreditOrig Then
                                            flxEntries.Item(e.Row, 8) = dblLineDebit - dblLineCredit
                                            flxEntries.Item(e.Row, 9) = 0D
                                            If frmApplyJE.blnForeign Then
                                                flxEntries.Item(e.Row, 12) = dblLineDebitOrig - dblLineCreditOrig
                                            End If
                                            flxEntries.Item(e.Row, 22) = True
                                        ElseIf dblLineCreditOrig < dblLineDebitOrig Then
                                            flxEntries.Item(e.Row, 8) = 0D
                                            flxEntries.Item(e.Row, 9) = dblLineCredit - dblLineDebit
                                            If frmApplyJE.blnForeign Then
                                                flxEntries.Item(e.Row, 12) = dblLineDebitOrig - dblLineCreditOrig
                                            End If
                                            flxEntries.Item(e.Row, 23) = True
                                        End If
                                    End If
                                End If

                                ' Same approver rebinding rule as the AP branch.
                                If CType(flxEntries.Item(e.Row, 8), Decimal) > 0 Or CType(flxEntries.Item(e.Row, 9), Decimal) > 0 Then
                                    Call BindApprovers(, CType(e.Row, Int16))
                                End If

                            End With

                            If flxEntries.ColSel <> 8 Then
                                flxEntries.Select(e.Row, 8, True)
                            End If

                        End If
                    End Using
                End If

            Else
                ' A row whose column 1 names none of the three modules raises an error that the
                ' outer Catch shows. The column 13, 14 and 26 handlers below are then skipped for
                ' that click.
                Throw New System.ArgumentException("No Module was found at row: " & e.Row)
            End If

            ' Column 13 picks the contra account for any module row. It uses the same picker
            ' choices and search-text handling as the column 2 GL path.
            If e.Col = 13 Then

                If strAutoSearch Is Nothing Or String.IsNullOrWhiteSpace(strAutoSearch) Then
                    strAutoSearch = CType(flxEntries.Item(e.Row, e.Col), String)
                End If

                Dim frmAcctPicker As frmAccountPicker

                If dtpDate.Value < mSysVariables.dteCurrentYearBegan Then
                    If Not blnAllowLinkedJE Then
                        frmAcctPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntry, True, , cboCurrencyCodes.Text, strAutoSearch)
                    Else
                        frmAcctPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.All, True, , cboCurrencyCodes.Text, strAutoSearch)
                    End If
                Else
                    If Not blnAllowLinkedJE Then
                        frmAcctPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntry, , , cboCurrencyCodes.Text, strAutoSearch)
                    Else
                        frmAcctPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.All, , , cboCurrencyCodes.Text, strAutoSearch)
                    End If
                End If

                strAutoSearch = ""

                If Not frmAcctPicker.ShowDialog(Me) = DialogResult.OK Then
                    Exit Sub
                Else
                    ' Besides the account, the picked description is stored in column 21 and shown
                    ' in the contra label.
                    flxEntries.Item(e.Row, e.Col) = frmAcctPicker.strPickedAcctDeptString
                    flxEntries.Item(e.Row, 21) = frmAcctPicker.strPickedAccountDesc

                    lblGLContraInfo.Text = "GL Contra Account Description: " & frmAcctPicker.strPickedAccountDesc

                    Dim e2 As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
                    blnAcctDialogUsed = True
                    flxEntries_AfterEdit(Nothing, e2)

                    Try

                        Dim sqlCmd As SqlCommand

                        If cn.State <> ConnectionState.Open Then cn.Open()

                        ' The contra account's class goes to column 24, looked up in the table
                        ' that matches the entry date. Any failure stores 0.
                        If dtpDate.Value < mSysVariables.dteCurrentYearBegan Then
                            sqlCmd = New SqlCommand("SELECT intAccClass FROM tblAccountsLY WHERE intGLNumber = @SQGLNumber", cn)
                            sqlCmd.Parameters.AddWithValue("@SQGLNumber", CType(flxEntries.Item(e.Row, e.Col), String))
                            flxEntries.Item(e.Row, 24) = CType(sqlCmd.ExecuteScalar(), Integer)
                        Else
                            sqlCmd = New SqlCommand("SELECT intAccClass FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
                            sqlCmd.Parameters.AddWithValue("@SQGLNumber", CType(flxEntries.Item(e.Row, e.Col), String))
                            flxEntries.Item(e.Row, 24) = CType(sqlCmd.ExecuteScalar(), Integer)
                        End If

                    Catch ex As Exception
                        flxEntries.Item(e.Row, 24) = 0
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try

                    ' Totals are recalculated after the lookup whether or not it succeeded, but
                    ' only when the dialog was confirmed.
                    Call CalcGLTotals()


                End If


            End If

            If e.Col = 14 Then

                ' An exception thrown outside the inner Try blocks ends in the Catch below,
                ' which shows it. Its Finally still closes cn.
                Try

                    ' The GL case relies on this open. The AP and AR cases open cn again if
                    ' needed, and every case closes mSystemVariables.cn in its own Finally.
                    If cn.State <> ConnectionState.Open Then Call cn.Open()

                    ' Select Case needs column 1 to be exactly GL, AP or AR, while the branch
                    ' above used Contains. Any other text passes through with no dialog.
                    Select Case CType(flxEntries.Item(e.Row, 1), String)

                        Case "GL"

                            Dim frmPickTaxCode As New frmTaxCodePicker
                            Dim strTaxName As String = ""
                            Dim iModuleApp As Integer = 0

                            Try

                                ' The query asks whether the account is a purchase or sales
                                ' account on a tax definition. It tags each result with the AP or
                                ' AR module value passed as parameters, and only the first
                                ' returned row is read.
                                Dim sqlCmd As New SqlCommand("SELECT TOP 1 strTaxName, @SQModuleAP AS Module FROM tblTaxDef WHERE intPurchAcct = @SQGLContrAccount UNION ALL SELECT TOP 1 strTaxName, @SQModuleAR AS Module FROM tblTaxDef WHERE intSalesAcct = @SQGLContrAccount", cn)

                                ' TU-248 : If it's a journal line entered previously then the GL Contra and GL Acct would be on the same line - check this.
                                If CType(flxEntries.Item(e.Row, 25), Integer) = 15 Then
                                    ' Column 25 holds the class found for the column 2 account.
                                    ' When it is 15 the column 2 account is searched, otherwise
                                    ' the contra account in column 13.
                                    sqlCmd.Parameters.AddWithValue("@SQGLContrAccount", CType(flxEntries.Item(e.Row, 2), String))
                                Else
                                    sqlCmd.Parameters.AddWithValue("@SQGLContrAccount", CType(flxEntries.Item(e.Row, 13), String))
                                End If

                                sqlCmd.Parameters.AddWithValue("@SQModuleAP", PL_JournalEntryModules.AccountsPayable)
                                sqlCmd.Parameters.AddWithValue("@SQModuleAR", PL_JournalEntryModules.AccountsReceivable)

                                Using sqlDR As SqlDataReader = sqlCmd.ExecuteReader()

                                    ' With no matching tax definition, iModuleApp stays 0 and
                                    ' strTaxName stays empty, and the tax columns are cleared
                                    ' further down.
                                    If sqlDR.HasRows Then
                                        sqlDR.Read()
                                        strTaxName = CType(sqlDR.Item(0), String)
                                        iModuleApp = CType(sqlDR.Item(1), Integer)
                                    End If

                                    sqlDR.Close()

                                End Using

                                If Not iModuleApp = 0 Then

                                    ' tblTaxCodes, tblTaxCodeExt
                                    frmPickTaxCode.lvwTaxCode.Items.Add("<None>").SubItems.Add("Exclude VAT Transaction")
                                    ' The list always starts with the <None> entry, followed by
                                    ' codes for the found tax name whose status is 0. Module 1
                                    ' allows journal value 2 or 0, and module 2 allows 1 or 0.
                                    Dim cmd As New SqlCommand
                                    cmd.Connection = cn

                                    Select Case iModuleApp
                                        Case 1
                                            cmd.CommandText = "SELECT tblTaxCodes.strTaxCode, tblTaxCodes.strDescription FROM tblTaxCodeExt INNER JOIN tblTaxCodes ON tblTaxCodeExt.strTaxCode = tblTaxCodes.strTaxCode WHERE ((tblTaxCodes.intAllowedJournals = 2) OR (tblTaxCodes.intAllowedJournals = 0)) AND (tblTaxCodeExt.strTaxName = @SQTaxDef) AND (tblTaxCodeExt.intStatus = 0)"
                                            ' Unless the class in column 24 or 25 is 15, only
                                            ' codes with bitIncluded set are offered.
                                            If Not CType(Me.flxEntries.Item(e.Row, 24), Integer) = 15 And Not CType(Me.flxEntries.Item(e.Row, 25), Integer) = 15 Then
                                                cmd.CommandText &= " AND (tblTaxCodeExt.bitIncluded) = 1"
                                            End If
                                            cmd.Parameters.AddWithValue("@SQTaxDef", strTaxName)
                                        Case 2
                                            cmd.CommandText = "SELECT tblTaxCodes.strTaxCode, tblTaxCodes.strDescription FROM tblTaxCodeExt INNER JOIN tblTaxCodes ON tblTaxCodeExt.strTaxCode = tblTaxCodes.strTaxCode WHERE ((tblTaxCodes.intAllowedJournals = 1) OR (tblTaxCodes.intAllowedJournals = 0)) AND (tblTaxCodeExt.strTaxName = @SQTaxDef) AND (tblTaxCodeExt.intStatus = 0)"
                                            If Not CType(Me.flxEntries.Item(e.Row, 24), Integer) = 15 And Not CType(Me.flxEntries.Item(e.Row, 25), Integer) = 15 Then
                                                cmd.CommandText &= " AND (tblTaxCodeExt.bitIncluded) = 1"
                                            End If
                                            cmd.Parameters.AddWithValue("@SQTaxDef", strTaxName)
                                    End Select

                                    Using sqlDR As SqlDataReader = cmd.ExecuteReader
                                        Do While sqlDR.Read
                                            With frmPickTaxCode
                                                .lvwTaxCode.Items.Add(CType(sqlDR.Item(0), String)).SubItems.Add(CType(sqlDR.Item(1), String))
                                            End With
                                        Loop
                                        sqlDR.Close()
                                    End Using

                                End If

                            Catch ex As Exception
                                ' A lookup failure is shown and ends the method, and the Finally
                                ' closes the connection first.
                                mSystemVariables.ErrorDialog.Show(ex, Me)
                                Exit Sub
                            Finally
                                Try
                                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                                Catch
                                End Try
                            End Try

                            ' Without a module, no picker is shown. The code, the amounts, the tax
                            ' line object and the hidden columns 19 and 20 are cleared, and the
                            ' method ends before CalcGLTotals. Column 17 is left as it is.
                            If Not iModuleApp = 0 Then
                                If frmPickTaxCode.ShowDialog(Me) = DialogResult.OK Then
                                    ' Choosing OK with nothing selected makes SelectedItems(0)
                                    ' throw, and the outer Catch shows that error.
                                    If frmPickTaxCode.lvwTaxCode.SelectedItems(0).Text = "<None>" Then
                                        flxEntries.Item(e.Row, 14) = Nothing

                                        ' Reset GL Columns
                                        flxEntries.Item(e.Row, 15) = Nothing
                                        flxEntries.Item(e.Row, 16) = Nothing
                                        flxEntries.Item(e.Row, 18) = Nothing

                                        ' And also hidden columns
                                        flxEntries.Item(e.Row, 19) = Nothing
                                        flxEntries.Item(e.Row, 20) = Nothing
                                        Exit Sub
                                    Else
                                        ' The chosen code goes to column 14 and the module number
                                        ' to column 19. flxEntries_AfterEdit then runs for column
                                        ' 15, not column 14.
                                        flxEntries.Item(e.Row, 14) = frmPickTaxCode.lvwTaxCode.SelectedItems(0).Text
                                        flxEntries.Item(e.Row, 19) = iModuleApp
                                        Dim e2 As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, 15)
                                        flxEntries_AfterEdit(Nothing, e2)
                                    End If

                                Else
                                    Exit Sub
                                End If
                            Else
                                flxEntries.Item(e.Row, 14) = Nothing

                                ' Reset GL Columns
                                flxEntries.Item(e.Row, 15) = Nothing
                                flxEntries.Item(e.Row, 16) = Nothing
                                flxEntries.Item(e.Row, 18) = Nothing

                                ' And also hidden columns
                                flxEntries.Item(e.Row, 19) = Nothing
                                flxEntries.Item(e.Row, 20) = Nothing
                                Exit Sub
                            End If

                            ' Totals are recalculated only when a GL tax code was actually chosen,
                            ' because every other exit above ends the method first.
                            Call CalcGLTotals()
                            Exit Select

                        Case "AP"

                            Try

                                If cn.State <> ConnectionState.Open Then cn.Open()

                                ' If there are vendor Exemptions get them
                                oVendorExemptions = New clTaxExemptions

                                ' Vendor exemptions are reloaded on every click from tblVendorEx,
                                ' matched on the text in column 2. They replace the shared
                                ' oVendorExemptions field used by the tax lines below.
                                Dim sqlCmd As New SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)

                                sqlCmd.Parameters.AddWithValue("@SQVendName", CType(Me.flxEntries.Item(e.Row, 2), String))

                                Using oDR As SqlDataReader = sqlCmd.ExecuteReader()

                                    Do While oDR.Read
                                        oVendorExemptions.Add(CType(oDR.Item(0), String))
                                    Loop

                                    oDR.Close()

                                End Using

                            Catch ex As Exception
                                mSystemVariables.ErrorDialog.Show(ex, Me)
                                Exit Sub
                            Finally
                                Try
                                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                                Catch
                                End Try
                            End Try

                            Dim frmPickTaxCode As New frmTaxCodePicker

                            frmPickTaxCode.lvwTaxCode.Items.Add("<None>").SubItems.Add("Exclude VAT Transaction")

                            ' Each purchase code is tried against the vendor's exemptions. It is
                            ' offered only when the line is valid and the code is either
                            ' tax-included or has a total rate of 0.
                            For iIndex As Integer = 0 To oTaxCodesPurchases.Count - 1
                                Dim oTaxLine As New clTaxLine(oTaxCodesPurchases, oVendorExemptions)
                                oTaxLine.InputTaxCode = oTaxCodesPurchases.Code(iIndex).Code
                                If Not oTaxLine.LineNotValid Then
                                    If oTaxLine.ReturnTaxIncluded() Or oTaxLine.ReturnTotalRate() = 0.0 Then
                                        frmPickTaxCode.lvwTaxCode.Items.Add(oTaxCodesPurchases.Code(iIndex).Code).SubItems.Add(oTaxCodesPurchases.Code(iIndex).Description)
                                    End If
                                End If
                            Next

                            If frmPickTaxCode.ShowDialog(Me) = DialogResult.OK Then

                                ' <None> clears the same columns as the GL case and ends the
                                ' method.
                                If frmPickTaxCode.lvwTaxCode.SelectedItems(0).Text = "<None>" Then
                                    flxEntries.Item(e.Row, 14) = Nothing

                                    ' Reset GL Columns
                                    flxEntries.Item(e.Row, 15) = Nothing
                                    flxEntries.Item(e.Row, 16) = Nothing
                                    flxEntries.Item(e.Row, 18) = Nothing

                                    ' And also hidden columns
                                    flxEntries.Item(e.Row, 19) = Nothing
                                    flxEntries.Item(e.Row, 20) = Nothing
                                    Exit Sub
                                Else
                                    flxEntries.Item(e.Row, 14) = frmPickTaxCode.lvwTaxCode.SelectedItems(0).Text
                                    flxEntries.Item(e.Row, 19) = PL_JournalEntryModules.AccountsPayable

                                    ' Now we want to recalculate line total - Just like it was originally

                                    Dim oTaxLine As New clTaxLine(oTaxCodesPurchases, oVendorExemptions)

                                    ' The module value is already in column 19. A new clTaxLine
                                    ' with the chosen code is stored in column 18 before its
                                    ' amount is set.
                                    oTaxLine.InputTaxCode = CType(Me.flxEntries.Item(e.Row, 14), String)

                                    flxEntries.Item(e.Row, 18) = oTaxLine

                                    ' The base amount comes from column 12 only when both sides
                                    ' are zero, otherwise from the debit, otherwise from the
                                    ' credit. For example, debit 0 and credit 250 with column 12
                                    ' at 300 uses 250, while debit and credit at 0 with column 12
                                    ' at 300 uses 300. When all three are zero, no amount is set.
                                    If CType(Me.flxEntries.Item(e.Row, 8), Decimal) = 0.0 _
                                                And CType(Me.flxEntries.Item(e.Row, 9), Decimal) = 0.0 _
                                                And CType(Me.flxEntries.Item(e.Row, 12), Decimal) <> 0.0 Then
                                        oTaxLine.InputLineAmount = CType(Me.flxEntries.Item(e.Row, 12), Decimal)
                                    ElseIf Not CType(Me.flxEntries.Item(e.Row, 8), Decimal) = 0.0 Then
                                        oTaxLine.InputLineAmount = CType(Me.flxEntries.Item(e.Row, 8), Decimal)
                                    ElseIf Not CType(Me.flxEntries.Item(e.Row, 9), Decimal) = 0.0 Then
                                        oTaxLine.InputLineAmount = CType(Me.flxEntries.Item(e.Row, 9), Decimal)
                                    End If

                                    If Not oTaxLine.LineNotValid Then
                                        ' Column 15 gets the net amount as total less tax, column
                                        ' 16 the tax and column 20 the total. For a total of 120
                                        ' with tax of 20, column 15 becomes 100. An invalid line
                                        ' leaves these columns as they were.
                                        flxEntries.Item(e.Row, 15) = oTaxLine.ReturnTotal - oTaxLine.ReturnTotalTax
                                        flxEntries.Item(e.Row, 16) = oTaxLine.ReturnTotalTax
                                        flxEntries.Item(e.Row, 20) = oTaxLine.ReturnTotal
                                    End If
                                End If

                            End If

                            ' Unlike the GL case, no totals recalculation runs here.
                            Exit Select

                        Case "AR"

                            Try

                                If cn.State <> ConnectionState.Open Then cn.Open()

                                ' If there are Customer Exemptions get them
                                oCustomerExemptions = New clTaxExemptions

                                ' Customer exemptions are reloaded the same way, from
                                ' tblCustomerEx into oCustomerExemptions.
                                Dim sqlCmd As New SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", cn)

                                sqlCmd.Parameters.AddWithValue("@SQCustName", CType(Me.flxEntries.Item(e.Row, 2), String))

                                Using oDR As SqlDataReader = sqlCmd.ExecuteReader()

                                    Do While oDR.Read
                                        oCustomerExemptions.Add(CType(oDR.Item(0), String))
                                    Loop

                                    oDR.Close()

                                End Using

                            Catch ex As Exception
                                mSystemVariables.ErrorDialog.Show(ex, Me)
                                Exit Sub
                            Finally
                                Try
                                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                                Catch
                                End Try
                            End Try

                            Dim frmPickTaxCode As New frmTaxCodePicker

                            frmPickTaxCode.lvwTaxCode.Items.Add("<None>").SubItems.Add("Exclude VAT Transaction")

                            ' Sales codes are filtered by the same rule as purchase codes: the
                            ' line must be valid, and the code must be tax-included or have a zero
                            ' rate.
                            For iIndex As Integer = 0 To oTaxCodesSales.Count - 1
                                Dim oTaxLine As New clTaxLine(oTaxCodesSales, oCustomerExemptions)
                                oTaxLine.InputTaxCode = oTaxCodesSales.Code(iIndex).Code
                                If Not oTaxLine.LineNotValid Then
                                    If oTaxLine.ReturnTaxIncluded() Or oTaxLine.ReturnTotalRate() = 0.0 Then
                                        frmPickTaxCode.lvwTaxCode.Items.Add(oTaxCodesSales.Code(iIndex).Code).SubItems.Add(oTaxCodesSales.Code(iIndex).Description)
                                    End If
                                End If
                            Next

                            If frmPickTaxCode.ShowDialog(Me) = DialogResult.OK Then

                                If frmPickTaxCode.lvwTaxCode.SelectedItems(0).Text = "<None>" Then
                                    flxEntries.Item(e.Row, 14) = Nothing

                                    ' Reset GL Columns
                                    flxEntries.Item(e.Row, 15) = Nothing
                                    flxEntries.Item(e.Row, 16) = Nothing
                                    flxEntries.Item(e.Row, 18) = Nothing

                                    ' And also hidden columns
                                    flxEntries.Item(e.Row, 19) = Nothing
                                    flxEntries.Item(e.Row, 20) = Nothing
                                    Exit Sub
                                Else
                                    flxEntries.Item(e.Row, 14) = frmPickTaxCode.lvwTaxCode.SelectedItems(0).Text
                                    ' The AR module value is stored, and the line total is rebuilt
                                    ' from the sales codes with the same base amount choice as in
                                    ' the AP case.
                                    flxEntries.Item(e.Row, 19) = PL_JournalEntryModules.AccountsReceivable

                                    ' Now we want to recalculate line total - just like it was originally
                                    Dim oTaxLine As New clTaxLine(oTaxCodesSales, oCustomerExemptions)

                                    oTaxLine.InputTaxCode = CType(Me.flxEntries.Item(e.Row, 14), String)

                                    flxEntries.Item(e.Row, 18) = oTaxLine

                                    If CType(Me.flxEntries.Item(e.Row, 8), Decimal) = 0.0 _
                                                And CType(Me.flxEntries.Item(e.Row, 9), Decimal) = 0.0 _
                                                And CType(Me.flxEntries.Item(e.Row, 12), Decimal) <> 0.0 Then
                                        oTaxLine.InputLineAmount = CType(Me.flxEntries.Item(e.Row, 12), Decimal)
                                    ElseIf Not CType(Me.flxEntries.Item(e.Row, 8), Decimal) = 0.0 Then
                                        oTaxLine.InputLineAmount = CType(Me.flxEntries.Item(e.Row, 8), Decimal)
                                    ElseIf Not CType(Me.flxEntries.Item(e.Row, 9), Decimal) = 0.0 Then
                                        oTaxLine.InputLineAmount = CType(Me.flxEntries.Item(e.Row, 9), Decimal)
                                    End If

                                    ' Same split into net, tax and total as the AP case.
                                    If Not oTaxLine.LineNotValid Then
                                        flxEntries.Item(e.Row, 15) = oTaxLine.ReturnTotal - oTaxLine.ReturnTotalTax
                                        flxEntries.Item(e.Row, 16) = oTaxLine.ReturnTotalTax
                                        flxEntries.Item(e.Row, 20) = oTaxLine.ReturnTotal
                                    End If
                                End If

                            End If
                            Exit Select

                    End Select

                Catch ex As Exception
                    ' Shows errors from this column's work. The Finally closes cn and ignores any
                    ' error from closing.
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

            End If

            ' Column 26 opens the file browser for this entry line. A recalled entry is identified
            ' by strREName with bitPosted False; otherwise strTempGuid is used with bitPosted
            ' True.
            If e.Col = 26 Then
                Dim frmFiles As New frmFileBrowser

                frmFiles.TransactionType = frmFileBrowser.eTransactionTypes.GLJournalEntry

                If blnRecall Then
                    frmFiles.TransactionID = strREName
                    frmFiles.bitPosted = False
                Else
                    frmFiles.TransactionID = strTempGuid
                    frmFiles.bitPosted = True
                End If

                frmFiles.LineNo = e.Row
                frmFiles.IsItemLine = True

                frmFiles.ShowDialog(Me)

                ' The cell takes intFilesCount whatever the dialog returned.
                flxEntries.Item(e.Row, 26) = frmFiles.intFilesCount

            End If

        Catch ex As Exception
            ' Shows any error not handled inside, including the unknown-module error thrown above.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally

            ' Runs on every exit from the handler, including cancelled dialogs and errors.
            Call ValidateGridAddNewIfNeeded()

        End Try


    End Sub

#End Region


End Class

End Namespace
