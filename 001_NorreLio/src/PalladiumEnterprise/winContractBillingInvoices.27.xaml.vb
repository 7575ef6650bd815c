Imports System.Collections.ObjectModel
Imports System.Linq.Expressions
Imports System.Windows
Imports System.Windows.Documents
Imports Palladium.BusinessService
Imports Palladium.DAL
Imports Palladium.DataAccess.Repository
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports PalModals
Imports NorreLio.PalladiumEnterprise.PalMailKit
Imports NorreLio.PalladiumEnterprise.PalOpenPop
Imports Palladium.Entities.Reports


Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

    'Start INC0047629: Expand Country
    'catch any changes to the cboSalesPerson item list
    Private Sub cboSalesPerson_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cboSalesPerson.SelectionChanged
        Try
            'Global will not change while loading a sales document
            If blnLoadingInv Then Return

            'If the salesperson list is disabled then exit event
            If cboSalesPerson.IsEnabled() = False Then Return

            ' Once a customer is selected, the change goes through without the approval prompt.
            If blnCustomerSelected = True Then Return
            'can user change salesperson
            If mSystemVariables.PL_oCurrentUser.ARSalesPersonChangeApproval = False Then
                ' Users without change approval must authorize through this prompt.
                ' blnAbnormalexit reports whether that input was rejected.
                SalesPersonChangeShowAuth()
                'if bad approver input, global salesperson will not change and user is forced to input authorization
                If blnAbnormalexit = True Then
                    Return
                End If
            End If

        Catch ex As Exception
            ' Errors are shown rather than rethrown, and focus returns to the item grid so editing
            ' can continue.
            Call ErrorDialog.Show(ex, parentForm, False)
            dgDocItems.Focus()
        End Try
    End Sub
    'End INC0047629: Expand Country
#Region "Tax Distribution Changes"

    '/*Start | 14 Nov 2023 | Get the Item data from the selected grid row and assigns to Data conversion model.*/
    Private Function CreateDataConversionModel(ByVal row As Integer) As clDataConversionModel
        Dim dataConversionModel As New clDataConversionModel
        ' A row with a blank number gives back a model left at its defaults, not Nothing, so
        ' callers always receive an object.
        If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDocItems.GetCellValue(row, dgDocItems.Columns("strNumbers")))) Then
            dataConversionModel.Number = dgDocItems.GetCellValue(row, dgDocItems.Columns("strNumbers")).ToString()
            ' Text cells are read with ToString, so discount, description and IsUseMTV
            ' must not be Nothing on a numbered row.
            dataConversionModel.TaxCode = Convert.ToString(dgDocItems.GetCellValue(row, dgDocItems.Columns("strTaxCodes")))

            ' An empty or missing amount is read as 0. The same rule applies below to tax,
            ' quantity, price and minimum tax amount, so a blank quantity gives Qty = 0.
            If IsNothing(dgDocItems.GetCellValue(row, dgDocItems.Columns("strAmount"))) OrElse String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(row, dgDocItems.Columns("strAmount"))) Then
                dataConversionModel.Amount = 0
            Else
                dataConversionModel.Amount = dgDocItems.GetCellValue(row, dgDocItems.Columns("strAmount"))
            End If
            dataConversionModel.TaxObject = dgDocItems.GetCellValue(row, dgDocItems.Columns("strTaxObject"))

            If IsNothing(dgDocItems.GetCellValue(row, dgDocItems.Columns("strTaxs"))) OrElse String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(row, dgDocItems.Columns("strTaxs"))) Then
                dataConversionModel.Tax = 0
            Else
                dataConversionModel.Tax = dgDocItems.GetCellValue(row, dgDocItems.Columns("strTaxs"))
            End If
            dataConversionModel.Discount = dgDocItems.GetCellValue(row, dgDocItems.Columns("strDiscount")).ToString()

            If IsNothing(dgDocItems.GetCellValue(row, dgDocItems.Columns("strQty"))) OrElse String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(row, dgDocItems.Columns("strQty"))) Then
                dataConversionModel.Qty = 0
            Else
                dataConversionModel.Qty = dgDocItems.GetCellValue(row, dgDocItems.Columns("strQty"))
            End If

            If IsNothing(dgDocItems.GetCellValue(row, dgDocItems.Columns("strPrice"))) OrElse String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(row, dgDocItems.Columns("strPrice"))) Then
                dataConversionModel.Price = 0
            Else
                dataConversionModel.Price = dgDocItems.GetCellValue(row, dgDocItems.Columns("strPrice"))
            End If
            dataConversionModel.Description = dgDocItems.GetCellValue(row, dgDocItems.Columns("strDescription")).ToString()
            dataConversionModel.IsUseMTV = dgDocItems.GetCellValue(row, dgDocItems.Columns("IsUseMTV")).ToString()
            If IsNothing(dgDocItems.GetCellValue(row, dgDocItems.Columns("MinTaxAmount"))) OrElse String.IsNullOrWhiteSpace(dgDocItems.GetCellValue(row, dgDocItems.Columns("MinTaxAmount"))) Then
                dataConversionModel.MinTaxAmount = 0
            Else
                dataConversionModel.MinTaxAmount = dgDocItems.GetCellValue(row, dgDocItems.Columns("MinTaxAmount"))
            End If
        End If

        Return dataConversionModel
    End Function
    '/*End | 14 Nov 2023 | Get the Item data from the selected grid row and assigns to Data conversion model.*/

    '/*Start | 14 Nov 2023 | Builds the list of data conversion models from the grid items.*/
    Private Function CreateListOfDataConverionModel() As List(Of clDataConversionModel)
        Dim intCount As Integer = 0
        ' ItemsSource must be an ObservableCollection(Of TestObject), because CType fails on any
        ' other source. The loop below also needs it to be non-Nothing.
        Dim collectionsDataConversion = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
        Dim listDataConversionModel = New List(Of clDataConversionModel)

        For intCount = 0 To collectionsDataConversion.Count - 1
            ' Rows with a blank number are skipped. An index in the returned list therefore
            ' matches a grid item index only while no blank rows come before it.
            If Not IsNothing(collectionsDataConversion(intCount).strNumbers) AndAlso Not String.IsNullOrWhiteSpace(collectionsDataConversion(intCount).strNumbers) Then
                Dim dataConversionModel As New clDataConversionModel
                dataConversionModel.Number = collectionsDataConversion(intCount).strNumbers
                dataConversionModel.TaxCode = collectionsDataConversion(intCount).strTaxCodes
                ' As in CreateDataConversionModel, blank text is turned into 0 here. Other text
                ' in amount, tax, quantity and price must be numeric for CDec.
                dataConversionModel.Amount = If(String.IsNullOrWhiteSpace(collectionsDataConversion(intCount).strAmount), 0D, CDec(collectionsDataConversion(intCount).strAmount))
                dataConversionModel.TaxObject = collectionsDataConversion(intCount).strTaxObject
                dataConversionModel.Tax = If(String.IsNullOrWhiteSpace(collectionsDataConversion(intCount).strTaxs), 0D, CDec(collectionsDataConversion(intCount).strTaxs))
                dataConversionModel.Discount = collectionsDataConversion(intCount).strDiscount
                dataConversionModel.Qty = If(String.IsNullOrWhiteSpace(collectionsDataConversion(intCount).strQty), 0D, CDec(collectionsDataConversion(intCount).strQty))
                dataConversionModel.Price = If(String.IsNullOrWhiteSpace(collectionsDataConversion(intCount).strPrice), 0D, CDec(collectionsDataConversion(intCount).strPrice))
                dataConversionModel.Description = collectionsDataConversion(intCount).strDescription
                dataConversionModel.IsUseMTV = collectionsDataConversion(intCount).IsUseMTV
                dataConversionModel.MinTaxAmount = collectionsDataConversion(intCount).MinTaxAmount
                listDataConversionModel.Add(dataConversionModel)
            End If
        Next
        Return listDataConversionModel

    End Function
    '/*End | 14 Nov 2023 | Builds the list of data conversion models from the grid items.*/

    '/*Start | 14 Nov 2023 | Convert the Sales entity value to Doc grid values using 
    ' this function in the Cell editor Selection changed event.*/
    Private Sub FromEntityToGrid(salesEntity As Global.Palladium.Entities.SalesEntity)
        ' Only the focused row is written, so the caller must move focus to the target row first.
        Dim intFocusedRowHandle = tableView1.FocusedRowHandle
        dgDocItems.SetCellValue(intFocusedRowHandle, dgDocItems.Columns("strTaxCodes"), salesEntity.TaxCode)
        dgDocItems.SetCellValue(intFocusedRowHandle, dgDocItems.Columns("strTaxObject"), salesEntity.TaxObject)
        dgDocItems.SetCellValue(intFocusedRowHandle, dgDocItems.Columns("strTaxs"), salesEntity.Tax)
        dgDocItems.SetCellValue(intFocusedRowHandle, dgDocItems.Columns("IsUseMTV"), salesEntity.IsUseMTV)
        dgDocItems.SetCellValue(intFocusedRowHandle, dgDocItems.Columns("MinTaxAmount"), salesEntity.MinTaxAmount)
        dgDocItems.SetCellValue(intFocusedRowHandle, dgDocItems.Columns("strAmount"), salesEntity.Amount)

    End Sub
    '/*End | 14 Nov 2023 | Convert the Sales entity value to Doc grid values using 
    'this function in the Cell editor Selection changed event.*/

    '/*Start | 14 Nov 2023 | Convert the Sales Entity value to sales Grid using this function 
    'in the remove tax event.*/
    Private Sub FromEntityToFlxGrid(lstSalesEntity As ObservableCollection(Of Global.Palladium.Entities.SalesEntity))
        Dim lstAccounting = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
        If lstAccounting IsNot Nothing Then
            ' Count - 1 makes the loop run zero times when the collection is empty.
            Dim intTotalCount = lstAccounting.Count - 1
            For iRows As Integer = 0 To intTotalCount
                ' Entities are matched to rows by position: entry iRows is written to row handle
                ' iRows, which follows the grid's displayed order. With 3 items, handles 0 to 2
                ' are written, so lstSalesEntity needs at least 3 entries in that same order.
                dgDocItems.SetCellValue(iRows, "strTaxCodes", lstSalesEntity(iRows).TaxCode)
                dgDocItems.SetCellValue(iRows, "strTaxObject", lstSalesEntity(iRows).TaxObject)
                dgDocItems.SetCellValue(iRows, "strTaxs", lstSalesEntity(iRows).Tax)
                dgDocItems.SetCellValue(iRows, "IsUseMTV", lstSalesEntity(iRows).IsUseMTV)
                dgDocItems.SetCellValue(iRows, "MinTaxAmount", lstSalesEntity(iRows).MinTaxAmount)
                dgDocItems.SetCellValue(iRows, "strAmount", lstSalesEntity(iRows).Amount)
            Next
        End If
    End Sub
    '/*End | 14 Nov 2023 | Convert the Sales Entity value to sales Grid using this function 
    'in the remove tax event.*/


#End Region
End Class
End Namespace
