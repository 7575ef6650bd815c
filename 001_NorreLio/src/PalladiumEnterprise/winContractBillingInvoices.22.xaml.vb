' Handles grid edits and header controls on the contract billing invoice window. The tax-code
' validator on the document item grid (dgDocItems with view tableView1) checks a typed code
' against the oTaxCodes list. It writes the accepted code back to the focused row, records it in
' strNewAllocatedTaxCode and passes it to CalculateTax. Moving focus between rows refreshes column
' enablement and the warehouse label. Changing the exchange rate re-runs the margin totals, and
' the discount spinner selects its whole value when clicked.
Imports System.Data.Odbc
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports System.Linq

Imports RennoLia
Imports System.Windows
Imports System.Windows.Input

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

#Region "Variables"
#End Region

#Region "User Input (Key press field management (Enter Key))"

    ''' <summary>
    ''' Validates the tax-code cell for the focused row and falls back to the cell's previous value
    ''' whenever no listed code is obtained; rows whose strNumbers cell is empty or blank are
    ''' ignored entirely.
    ''' </summary>
    Private Sub strTaxCodes_Validate(sender As Object, e As GridCellValidationEventArgs)
        ' The strNumbers check guards every path, so a row without a number never commits edits or
        ' recalculates tax.
        If dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers")) Is Nothing = False AndAlso String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strNumbers"))) = False Then
            If e.Column.FieldName = "strTaxCodes" Then
                Dim strNewTaxCode = CStr(e.Value)
                If String.IsNullOrWhiteSpace(strNewTaxCode) = False Then
                    ' An unchanged code skips the lookup and goes straight to the commit and
                    ' recalculation at the end.
                    If strNewTaxCode.Equals(Convert.ToString(e.CellValue)) = False Then
                        Dim strTaxCodeTemp As String = String.Empty
                        ' The lookup uses String.Equals, so it is exact and case-sensitive: with
                        ' "V1" in oTaxCodes, typing "V1" is accepted, while "v1" takes the
                        ' fallback path below.
                        For i As Integer = 0 To oTaxCodes.Count - 1
                            If oTaxCodes.Code(i).Code.Equals(strNewTaxCode) Then
                                strTaxCodeTemp = strNewTaxCode
                                Exit For
                            End If
                        Next
                        If String.IsNullOrWhiteSpace(strTaxCodeTemp) = False Then
                            If strTaxCodeTemp.Equals(strNewTaxCode) = False Then
                                dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"), strTaxCodeTemp)
                                tableView1.CommitEditing()
                                strNewAllocatedTaxCode = strTaxCodeTemp
                                CalculateTax(strTaxCodeTemp)
                            Else
                                ' Writing the cell and committing before CalculateTax makes the
                                ' row hold the new code when tax is recalculated, and
                                ' strNewAllocatedTaxCode keeps it for later use by the class.
                                dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"), strNewTaxCode)
                                tableView1.CommitEditing()
                                strNewAllocatedTaxCode = strNewTaxCode
                                CalculateTax(strNewTaxCode)
                            End If
                        Else
                            ' An unknown code is first undone in the active editor, and then
                            ' TaxCode() is called. The cell is read back afterwards because its
                            ' value may differ from what was typed.
                            DirectCast(tableView1.ActiveEditor, TextEdit).Text = Convert.ToString(e.CellValue) ' reset the formula in my control
                            TaxCode()
                            Dim strTaxCodeCheck As String = dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"))
                            ' If the cell is blank after TaxCode(), the old value is restored in
                            ' the cell, the field and the editor, and validation stops without
                            ' recalculating tax.
                            If String.IsNullOrWhiteSpace(strTaxCodeCheck) Then
                                dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"), Convert.ToString(e.CellValue))
                                tableView1.CommitEditing()
                                strNewAllocatedTaxCode = Convert.ToString(e.CellValue)
                                DirectCast(tableView1.ActiveEditor, TextEdit).Text = Convert.ToString(e.CellValue)
                                Exit Sub
                            Else
                                For i As Integer = 0 To oTaxCodes.Count - 1
                                    ' A non-blank cell value is accepted only if it also matches
                                    ' an entry in oTaxCodes. Otherwise the old value is restored
                                    ' as above.
                                    If oTaxCodes.Code(i).Code.Equals(strTaxCodeCheck) Then
                                        strTaxCodeTemp = strTaxCodeCheck
                                        Exit For
                                    End If
                                Next
                                If String.IsNullOrWhiteSpace(strTaxCodeTemp) Then
                                    dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"), Convert.ToString(e.CellValue))
                                    tableView1.CommitEditing()
                                    strNewAllocatedTaxCode = Convert.ToString(e.CellValue)
                                    DirectCast(tableView1.ActiveEditor, TextEdit).Text = Convert.ToString(e.CellValue)
                                    Exit Sub
                                Else
                                    ' A listed code is recorded and shown in the editor, and the
                                    ' handler exits before the final CalculateTax.
                                    strNewAllocatedTaxCode = strTaxCodeTemp
                                    DirectCast(tableView1.ActiveEditor, TextEdit).Text = strTaxCodeTemp
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                Else
                    ' A blank or whitespace entry follows the same fallback as an unknown code:
                    ' reset the editor, call TaxCode(), then accept or restore what the cell
                    ' holds.
                    DirectCast(tableView1.ActiveEditor, TextEdit).Text = Convert.ToString(e.CellValue) ' reset the formula in my control
                    TaxCode()
                    Dim strTaxCodeCheck As String = dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"))
                    If String.IsNullOrWhiteSpace(strTaxCodeCheck) Then
                        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"), Convert.ToString(e.CellValue))
                        tableView1.CommitEditing()
                        strNewAllocatedTaxCode = Convert.ToString(e.CellValue)
                        DirectCast(tableView1.ActiveEditor, TextEdit).Text = Convert.ToString(e.CellValue)
                        Exit Sub
                    Else
                        Dim strTaxCodeTemp As String = String.Empty
                        For i As Integer = 0 To oTaxCodes.Count - 1
                            If oTaxCodes.Code(i).Code.Equals(strTaxCodeCheck) Then
                                strTaxCodeTemp = strTaxCodeCheck
                                Exit For
                            End If
                        Next
                        If String.IsNullOrWhiteSpace(strTaxCodeTemp) Then
                            dgDocItems.SetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"), Convert.ToString(e.CellValue))
                            tableView1.CommitEditing()
                            strNewAllocatedTaxCode = Convert.ToString(e.CellValue)
                            DirectCast(tableView1.ActiveEditor, TextEdit).Text = Convert.ToString(e.CellValue)
                            Exit Sub
                        Else
                            strNewAllocatedTaxCode = strTaxCodeTemp
                            DirectCast(tableView1.ActiveEditor, TextEdit).Text = strTaxCodeTemp
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' This point is reached for columns other than strTaxCodes, for an unchanged code, and
            ' after a listed code has been written above. Tax is then recalculated from whatever
            ' code the row's cell now holds.
            tableView1.CommitEditing()
            Dim strtxcode As String = dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("strTaxCodes"))
            CalculateTax(strtxcode)
        End If
    End Sub

    ''' <summary>
    ''' Each row change re-evaluates which columns are editable and updates the warehouse label;
    ''' False is passed through to SetWarehouseDetailsInLabel.
    ''' </summary>
    Private Sub tableView1_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs)
        EnableOrDisableColumns()
        SetWarehouseDetailsInLabel(False)
    End Sub

#End Region

    ''' <summary>
    ''' Recalculates margin totals when the exchange rate changes. It does nothing while no grid row
    ''' is current or while the spinner is hidden. Any exception from the recalculation is caught
    ''' and not reported further.
    ''' </summary>
    Private Sub nudExchange_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles nudExchange.EditValueChanged
        Try
            If Me.dgDocItems.CurrentItem Is Nothing Then
                Exit Sub
            End If
            If nudExchange.Visibility = Windows.Visibility.Hidden Then
                Exit Sub
            End If
            CalcMarginTotals()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdExchange_Click(sender As Object, e As RoutedEventArgs) Handles cmdExchange.Click
        ' The button only triggers LoadExchangeRate. Any change that call makes to nudExchange
        ' reaches the handler above.
        Call LoadExchangeRate()
    End Sub

    ''' <summary>
    ''' Selecting on both mouse press and release keeps the whole discount value selected after a
    ''' click, so typing replaces the value.
    ''' </summary>
    Private Sub nudDiscount_PreviewMouseUp(sender As Object, e As MouseButtonEventArgs) Handles nudDiscount.PreviewMouseUp
        Dim c = TryCast(sender, SpinEdit)
        If c IsNot Nothing Then
            c.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' The press handler does the same as the release handler; TryCast skips any sender that is not
    ''' a SpinEdit.
    ''' </summary>
    Private Sub nudDiscount_PreviewMouseDown(sender As Object, e As MouseButtonEventArgs) Handles nudDiscount.PreviewMouseDown
        Dim c = TryCast(sender, SpinEdit)
        If c IsNot Nothing Then
            c.SelectAll()
        End If
    End Sub
End Class
End Namespace
