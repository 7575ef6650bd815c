Namespace NorreLio.PalladiumEnterprise
Friend NotInheritable Class clDataConversion
    Public Shared Function FromFlxGridToEntity(ByVal objConversionModel As clDataConversionModel) As Global.Palladium.Entities.SalesEntity
        Dim _SalesEntity As New Global.Palladium.Entities.SalesEntity

        _SalesEntity.Number = objConversionModel.Number
        _SalesEntity.TaxCode = objConversionModel.TaxCode
        _SalesEntity.Amount = objConversionModel.Amount
        _SalesEntity.TaxObject = objConversionModel.TaxObject
        _SalesEntity.Tax = objConversionModel.Tax
        _SalesEntity.Discount = objConversionModel.Discount
        _SalesEntity.Qty = objConversionModel.Qty
        _SalesEntity.Price = objConversionModel.Price
        _SalesEntity.Description = objConversionModel.Description
        _SalesEntity.IsUseMTV = objConversionModel.IsUseMTV
        _SalesEntity.MinTaxAmount = objConversionModel.MinTaxAmount
        _SalesEntity.IsDiscountTAX = objConversionModel.IsDiscountTAX

        Return _SalesEntity
    End Function

    Public Shared Sub FromEntityToFlxGrid(ByVal salesEntity As Global.Palladium.Entities.SalesEntity, _
                                              ByVal flxGridRow As C1.Win.C1FlexGrid.Row, _
                                              Optional ByVal blnFreehandQuote As Boolean = False)

        If blnFreehandQuote = False Then
            flxGridRow(SalesFlex.SalesColumn.TaxCode) = salesEntity.TaxCode
            flxGridRow(SalesFlex.SalesColumn.CTaxDes) = salesEntity.TaxObject
            flxGridRow(SalesFlex.SalesColumn.CTax) = salesEntity.Tax
            flxGridRow(SalesFlex.SalesColumn.UseMTV) = salesEntity.IsUseMTV
            flxGridRow(SalesFlex.SalesColumn.MinTaxAmount) = salesEntity.MinTaxAmount
            flxGridRow(SalesFlex.SalesColumn.FreeHIT) = salesEntity.Amount
        Else
            flxGridRow(FreehandQuoteFlx.SalesColumn.TaxCode) = salesEntity.TaxCode
            flxGridRow(FreehandQuoteFlx.SalesColumn.CTaxDes) = salesEntity.TaxObject
            flxGridRow(FreehandQuoteFlx.SalesColumn.CTax) = salesEntity.Tax
            flxGridRow(FreehandQuoteFlx.SalesColumn.UseMTV) = salesEntity.IsUseMTV
            flxGridRow(FreehandQuoteFlx.SalesColumn.MinTaxAmount) = salesEntity.MinTaxAmount
            flxGridRow(FreehandQuoteFlx.SalesColumn.FreeHIT) = salesEntity.Amount
        End If

    End Sub

    Public Shared Function FromFlxGridToEntity(ByVal lstConversionModel As List(Of clDataConversionModel)) As List(Of Global.Palladium.Entities.SalesEntity)
        Dim index As Integer = 0
        Dim lstSalesEntity As New List(Of Global.Palladium.Entities.SalesEntity)

        For index = 0 To lstConversionModel.Count - 1
            If Not IsNothing(lstConversionModel(index).Number) Then
                Dim _SalesEntity As New Global.Palladium.Entities.SalesEntity()
                _SalesEntity.Number = lstConversionModel(index).Number
                _SalesEntity.TaxCode = lstConversionModel(index).TaxCode
                _SalesEntity.Amount = lstConversionModel(index).Amount
                _SalesEntity.TaxObject = lstConversionModel(index).TaxObject
                _SalesEntity.Tax = lstConversionModel(index).Tax
                _SalesEntity.Discount = lstConversionModel(index).Discount
                _SalesEntity.Qty = lstConversionModel(index).Qty
                _SalesEntity.Price = lstConversionModel(index).Price
                _SalesEntity.Description = lstConversionModel(index).Description
                _SalesEntity.IsUseMTV = lstConversionModel(index).IsUseMTV
                _SalesEntity.MinTaxAmount = lstConversionModel(index).MinTaxAmount
                _SalesEntity.IsDiscountTAX = lstConversionModel(index).IsDiscountTAX

                lstSalesEntity.Add(_SalesEntity)
            End If
        Next

        Return lstSalesEntity
    End Function

    Public Shared Sub FromEntityToFlxGrid(ByVal lstSalesEntity As ObjectModel.ObservableCollection(Of Global.Palladium.Entities.SalesEntity), _
                                              ByVal flxGrid As C1.Win.C1FlexGrid.C1FlexGrid, _
                                              Optional ByVal blnFreehandQuote As Boolean = False)

        Dim index As Integer = 0
        For index = 0 To lstSalesEntity.Count - 1
            If blnFreehandQuote = False Then
                flxGrid(index + 1, SalesFlex.SalesColumn.TaxCode) = lstSalesEntity(index).TaxCode
                flxGrid(index + 1, SalesFlex.SalesColumn.CTaxDes) = lstSalesEntity(index).TaxObject
                flxGrid(index + 1, SalesFlex.SalesColumn.CTax) = lstSalesEntity(index).Tax
                flxGrid(index + 1, SalesFlex.SalesColumn.UseMTV) = lstSalesEntity(index).IsUseMTV
                flxGrid(index + 1, SalesFlex.SalesColumn.MinTaxAmount) = lstSalesEntity(index).MinTaxAmount
                flxGrid(index + 1, SalesFlex.SalesColumn.FreeHIT) = lstSalesEntity(index).Amount
            Else
                flxGrid(index + 1, FreehandQuoteFlx.SalesColumn.TaxCode) = lstSalesEntity(index).TaxCode
                flxGrid(index + 1, FreehandQuoteFlx.SalesColumn.CTaxDes) = lstSalesEntity(index).TaxObject
                flxGrid(index + 1, FreehandQuoteFlx.SalesColumn.CTax) = lstSalesEntity(index).Tax
                flxGrid(index + 1, FreehandQuoteFlx.SalesColumn.UseMTV) = lstSalesEntity(index).IsUseMTV
                flxGrid(index + 1, FreehandQuoteFlx.SalesColumn.MinTaxAmount) = lstSalesEntity(index).MinTaxAmount
                flxGrid(index + 1, FreehandQuoteFlx.SalesColumn.FreeHIT) = lstSalesEntity(index).Amount
            End If
        Next
    End Sub

    Public Shared Function FillDataInZambiaCountryTransactionHelperEntity(ByVal salesViewmodel As Global.Palladium.ViewModels.AccountsReceivable.SalesViewModel, _
                                                                          ByVal _transactionType As frmSales.SalesType) As Global.Palladium.Entities.CommonEntity.ZambiaCountryTransactionHelperEntity
        Dim salesEntity As New Global.Palladium.Entities.CommonEntity.ZambiaCountryTransactionHelperEntity

        salesEntity.DiscountPerc = salesViewmodel.DiscountPercent
        salesEntity.IsInvoiceChecked = IIf(_transactionType = frmSales.SalesType.Invoice Or _transactionType = frmSales.SalesType.CreditNote, True, False)
        salesEntity.GrandTotal = salesViewmodel.Total
        salesEntity.Reference = salesViewmodel.Reference
        salesEntity.IsOrderNumberRequired = salesViewmodel.IsOrderNumberRequired
        salesEntity.LPO = salesViewmodel.LPO
        salesEntity.Customer = salesViewmodel.CustName
        salesEntity.VATNo = salesViewmodel.VATNoText
        salesEntity.ReturnsInvoiceNo = salesViewmodel.ReturnsInvoiceNo
        salesEntity.CNReason = salesViewmodel.SelectedCreditNote
        salesEntity.RetrieveCustomerSetting = salesViewmodel.RetrieveCustomerSetting
        salesEntity.IsForeignCustomer = salesViewmodel.IsForeign
        salesEntity.CurrencyType = salesViewmodel.CustomerCurrencyCode
        salesEntity.ConversionRate = salesViewmodel.ExchangeValue
        salesEntity.EFDInvoiceData = New Global.Palladium.Entities.CommonEntity.EFDInvoiceEntity()
        salesEntity.SalesEntities = salesViewmodel.SalesEntities
        salesEntity.IsWorkShop = salesViewmodel.IsWorkshop
        salesEntity.Cashier = PL_oCurrentUser.UserName
        salesEntity.UserName = PL_oCurrentUser.UserName
        salesEntity.Customer = salesViewmodel.RetrieveCustomerSetting.CustomerName

        Return salesEntity
    End Function

End Class
End Namespace
