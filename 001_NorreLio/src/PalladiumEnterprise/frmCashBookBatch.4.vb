' Handles the payments grid of the cash book batch form. Cell buttons open an account picker in
' column 1, a tax code picker in column 6 and a tax line detail editor in column 7, and each
' writes its result back into the clicked row. The clTaxLine held in column 9 of each row carries
' the tax state, and its subtotal, tax and total are copied into columns 5, 7 and 8. Each button
' path ends by disposing the dialog and calling CalcTotal and ValidateGridAddNewIfNeededPayments.
' Pressing Enter in column 1 reuses the same handler, and deleting a row runs the same two calls.
Imports NorreLio.Palladium.Common
Imports DevComponents.DotNetBar
Imports DevExpress.XtraBars
Imports DevExpress.Pdf
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraEditors
Imports NorreLio.Palladium.Common.Settings
Imports Microsoft.Office.Interop
Imports System.Resources
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.General
Imports Extensions
Imports NorreLio.Palladium.Views
Imports Excel = Microsoft.Office.Interop.Excel
Imports DevExpress
Imports NorreLio.Palladium.Views.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCashBookBatch
    Inherits System.Windows.Forms.Form

#Region "  Stuff for the New Autocomplete Controls "

#End Region

#Region " Declare Entities "



#End Region


#Region "Add Payments"
  
    ''' <summary>
    ''' Any exception in a branch clears the row's content and moves the selection back to column 1,
    ''' which discards the partial entry. The Finally block also runs on the early Exit Sub when a
    ''' dialog is cancelled, so totals are refreshed on every path.
    ''' </summary>
    Private Sub flxPayments_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPayments.CellButtonClick

        ' Tracks whichever dialog was created, so the single Finally block can dispose it no
        ' matter which branch ran or failed.
        Dim dlgOpened As System.Windows.Forms.Form = Nothing
        Try
            'open Account picker
            If e.Col = 1 Then
                Dim frm As frmAccountPicker
                ' The four picker variants differ only in two ways: dates before the current
                ' year's start pass True as the second argument, and blnAllowLinkedJE chooses
                ' AllAcctsNoBank over AllGLEntryNoBank.
                If dtpDate.Value < mSysVariables.dteCurrentYearBegan Then
                    If (blnAllowLinkedJE = False) Then
                      frm = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntryNoBank, True, True, cboCurrencyCodes.Text, strAutoSearch, GLRPJDeptRequired, Date.MinValue, False, "", Nothing, False)
                    Else
                        frm = New frmAccountPicker(frmAccountPicker.AcctToFind.AllAcctsNoBank, True, True, cboCurrencyCodes.Text, strAutoSearch, GLRPJDeptRequired, Date.MinValue, False, "", Nothing, False)
                    End If
                Else
                    If blnAllowLinkedJE = False Then
                        frm = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntryNoBank, False, True, cboCurrencyCodes.Text, strAutoSearch, GLRPJDeptRequired, Date.MinValue, False, "", Nothing, False)
                    Else
                        frm = New frmAccountPicker(frmAccountPicker.AcctToFind.AllAcctsNoBank, False, True, cboCurrencyCodes.Text, strAutoSearch, GLRPJDeptRequired, Date.MinValue, False, "", Nothing, False)
                    End If
                End If
                ' Cleared after being passed to the picker, so typed text seeds only this one
                ' search.
                strAutoSearch = ""
                dlgOpened = frm
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    'load acctdeptstring not strpickedacct
                    flxPayments.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                    flxPayments.Item(e.Row, 1) = frm.strPickedAcctDeptString
                    Dim objRowColEventArgs As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
                    ' The flag is set before AfterEdit is called directly with a Nothing sender,
                    ' so that handler can tell the value came from the dialog.
                    blnAcctDialogUsed = True
                    flxPayments_AfterEdit(Nothing, objRowColEventArgs)
                End If
            ElseIf e.Col = 6 Then
                Dim objInputTax As New frmTaxCodePicker
                dlgOpened = objInputTax
                ' Each list item shows a payment tax code, with its description as a subitem; the
                ' chosen item's text becomes the cell value.
                For intCT As Integer = 0 To oTaxCodesPayments.Count - 1
                    With objInputTax.lvwTaxCode.Items.Add(oTaxCodesPayments.Code(intCT).Code)
                        .SubItems.Add(oTaxCodesPayments.Code(intCT).Description)
                    End With
                Next
                If objInputTax.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                Else
                    flxPayments.Item(e.Row, 6) = objInputTax.lvwTaxCode.SelectedItems(0).Text
                    If oTaxCodesPayments.TaxNotSetup = False Then
                        Try
                            Dim lTL As clTaxLine
                            ' The connection is opened only when needed and closed in the inner
                            ' Finally. A rethrown error reaches the outer Catch, which clears the
                            ' row.
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            SaveDefaultPayments(objInputTax.lvwTaxCode.SelectedItems(0).Text)
                            ' Column 9 holds the row's clTaxLine. Setting InputTaxCode recomputes
                            ' it, and amounts are copied only while the line is valid.
                            lTL = flxPayments.Item(e.Row, 9)
                            lTL.InputTaxCode = objInputTax.lvwTaxCode.SelectedItems(0).Text
                            If Not lTL.LineNotValid Then
                                flxPayments.Item(e.Row, 5) = lTL.ReturnSubTotal
                                flxPayments.Item(e.Row, 7) = lTL.ReturnTotalTax
                                flxPayments.Item(e.Row, 8) = lTL.ReturnTotal
                            End If
                        Catch ex As Exception
                            Throw ex
                        Finally
                            Try
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Catch
                            End Try
                        End Try
                    End If
                End If
            ElseIf e.Col = 7 Then
                Dim objInputTaxLines As New frmTaxLine(1D)
                dlgOpened = objInputTaxLines
                Dim lTL As clTaxLine
                lTL = flxPayments.Item(e.Row, 9)
                For intCT As Integer = 0 To lTL.Count - 1
                    With objInputTaxLines.flxTaxLine.Rows.Add
                        .Item(0) = lTL.DetailLine(intCT).DefinitionName
                        ' A status other than these three leaves the status cell empty.
                        Select Case lTL.DetailLine(intCT).Status
                            Case PL_TaxStatus.Exempt
                                .Item(1) = "Exempt"
                            Case PL_TaxStatus.NonTaxable
                                .Item(1) = "Non Taxable"
                            Case PL_TaxStatus.Taxable
                                .Item(1) = "Taxable"
                        End Select
                        .Item(2) = lTL.DetailLine(intCT).Rate
                        .Item(3) = lTL.DetailLine(intCT).Included
                        .Item(4) = lTL.DetailLine(intCT).ItemIsExempt
                        .Item(5) = lTL.DetailLine(intCT).SourceIsExempt
                        .Item(6) = lTL.DetailLine(intCT).ReturnTaxAmount
                    End With
                Next
                If objInputTaxLines.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                Else
                    For intCT As Integer = 0 To lTL.Count - 1
                        ' The edited tax amounts in column 6 are pushed back into the tax line
                        ' before its totals are reread.
                        lTL.DetailLine(intCT).EnterTaxAmount = CDec(objInputTaxLines.flxTaxLine.Item(intCT + 1, 6))
                    Next
                    If lTL.LineNotValid = False Then
                        flxPayments.Item(e.Row, 5) = lTL.ReturnSubTotal
                        flxPayments.Item(e.Row, 7) = lTL.ReturnTotalTax
                        flxPayments.Item(e.Row, 8) = lTL.ReturnTotal
                    End If
                End If
            End If
        Catch ex As Exception
            flxPayments.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            flxPayments.Select(e.Row, 1, True)
        Finally
            If dlgOpened IsNot Nothing Then dlgOpened.Dispose()
            CalcTotal()
            ValidateGridAddNewIfNeededPayments()
        End Try
    End Sub

    Private Sub flxPayments_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxPayments.KeyDown
        Try
            ' This applies only to the account column outside the header row. Enter is suppressed
            ' and the edit is committed first, so the picker sees the typed text; errors are
            ' swallowed.
            If flxPayments.Selection.c1 = 1 And flxPayments.Selection.ContainsRow(0) = False Then
                If e.KeyCode = Windows.Forms.Keys.Enter Then
                    e.SuppressKeyPress = True
                    flxPayments.FinishEditing(True)
                    Dim e2 As New C1.Win.C1FlexGrid.RowColEventArgs(flxPayments.Selection.r1, flxPayments.Selection.c1)
                    flxPayments_CellButtonClick(Nothing, e2)
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub flxPayments_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPayments.AfterDeleteRow
        ' After a delete, the grid is revalidated and then totals are recalculated so the removed
        ' row's amounts drop out.
        ValidateGridAddNewIfNeededPayments()
        CalcTotal()
    End Sub

#End Region

End Class

End Namespace
