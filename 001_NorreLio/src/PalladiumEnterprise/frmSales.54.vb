' Maintains the bill-of-materials component rows behind each sales grid line, saves them to the
' database, and packs the form's header and grid values into entities for tax, order-number and
' Kenya reporting logic. LoadBOM rebuilds or rescales the components of one grid row into the
' shared lists lstBOM and listInvBinExtRowIdBOM, and may reprice that row from the component
' total. SaveBOMs and SaveBOMsByLine later write those lists on the caller's connection and
' transaction. The builder functions read flxSales by fixed column numbers: 1 part number, 4
' quantity, 8 price, 82 the line key stored on components, and 83 the previous quantity used when
' rescaling. The code shares the cn connection, the dal field and the TransactionType setting
' throughout.
Imports System.Data.SqlClient
Imports System.Collections.ObjectModel
Imports Palladium
Imports Palladium.Common.Enums
Imports Palladium.DataAccess.Repository
Imports Palladium.Entities
Imports Palladium.ViewModels.AccountsReceivable
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' With IsReset True the row's components are fetched fresh and scaled by the line quantity.
    ''' With IsReset False the components already in lstBOM are rescaled in place. Either way, each
    ''' component gets a bin-issue record, and decTotalAmount collects quantity times selling price
    ''' across all components.
    ''' </summary>
    Private Sub LoadBOM(row As Integer, Optional ByVal IsReset As Boolean = True)
        Try
            ' dal is a shared field, so the instance created here is also the one SaveBOMs uses
            ' afterwards.
            dal = New DAL.DAL(PL_CurrentConnectionString)
            Dim decTotalAmount As Decimal = 0
            If IsReset Then
                If lstBOM.FindIndex(Function(p As DAL.InvBOM) p.intMainLineNo = row) >= 0 Then
                    lstBOM.RemoveAll(Function(p As DAL.InvBOM) p.intMainLineNo = row)
                End If

                If listInvBinExtRowIdBOM.FindIndex(Function(p As DAL.InvBinExt) p.intMainRowId = row) >= 0 Then
                    listInvBinExtRowIdBOM.RemoveAll(Function(p As DAL.InvBinExt) p.intMainRowId = row)
                End If
                '# Added in case lstBOM is empty or Nothing to avoid exceptions
                If lstBOM Is Nothing OrElse lstBOM.Count <= 0 Then
                    lstBOM = New List(Of DAL.InvBOM)
                End If

                Dim lstBOMResult As New List(Of DAL.InvBOM)
                lstBOMResult = dal.GetItemBOM(dtpDocDate.Value, flxSales(row, 1), flxSales(row, 3), "", "", 0, GPCalcLPP, GPCalcInvLevel, strCustomerPricelist)

                Dim lineNo As Integer = 1
                For Each bomItem As DAL.InvBOM In lstBOMResult
                    ' GetItemBOM quantities are per unit of the parent item. A component needing 2
                    ' per unit on a line of 3 gets decUsedQty 6, and decQty then holds that total
                    ' rather than the per-unit figure.
                    bomItem.decUsedQty = bomItem.decQty * CDec(flxSales(row, 4))
                    bomItem.decQty = bomItem.decUsedQty
                    bomItem.intMainLineNo = flxSales(row, 82)
                    ' lineNo counts components from 1 within this row and is reused as intRowId on
                    ' the matching bin record.
                    bomItem.intLineNo = lineNo
                    bomItem.strDocId = txtDocNumber.Text

                    Dim decSalesPrice As Decimal? = Nothing
                    ' A failed or empty price lookup is not an error here: the component is priced
                    ' at 0, so it adds nothing to the total.
                    Try
                        decSalesPrice = GetPricebyDocDate(bomItem.strItemPartNumber, Convert.ToString(dtpDocDate.Value), strCustomerPricelist)

                    Catch ex As Exception
                        decSalesPrice = Nothing
                    End Try
                    If decSalesPrice IsNot Nothing Then
                        bomItem.decSelling = decSalesPrice
                    Else
                        bomItem.decSelling = 0
                    End If

                    bomItem.decGLCalc = bomItem.decGLCalc
                    bomItem.decAmount = bomItem.decQty * bomItem.decSelling.Value
                    decTotalAmount += bomItem.decAmount
                    lstBOM.Add(bomItem)

                    ' Each component gets one bin-issue record whose issue quantity equals its
                    ' scaled quantity.
                    Dim invBinExtBOM As New DAL.InvBinExt
                    invBinExtBOM.decIssueQty = bomItem.decQty
                    invBinExtBOM.intMainRowId = flxSales(row, 82)
                    invBinExtBOM.intRowId = lineNo     '' Please note it is line of BOM, NOT sales line
                    invBinExtBOM.lngBinId = bomItem.lngBinId
                    invBinExtBOM.strBinCode = bomItem.strBinCode
                    invBinExtBOM.strLocName = bomItem.strLocName
                    invBinExtBOM.strPartNumber = bomItem.strItemPartNumber
                    invBinExtBOM.strDocId = txtDocNumber.Text
                    listInvBinExtRowIdBOM.Add(invBinExtBOM)
                    lineNo += 1
                Next
            Else
                ' In this branch the bin records for the row are thrown away and rebuilt, but the
                ' BOM entries themselves are kept and updated in place.
                If listInvBinExtRowIdBOM.FindIndex(Function(p As DAL.InvBinExt) p.intMainRowId = row) >= 0 Then
                    listInvBinExtRowIdBOM.RemoveAll(Function(p As DAL.InvBinExt) p.intMainRowId = row)
                End If
                If lstBOM.FindIndex(Function(p As DAL.InvBOM) p.intMainLineNo = row) >= 0 Then
                    For Each lstBOMItem As DAL.InvBOM In lstBOM.Where(Function(p As DAL.InvBOM) p.intMainLineNo = row)
                        ' Entries with no decBOMQty cannot be rescaled, so their used quantity
                        ' simply copies decQty.
                        If lstBOMItem.decBOMQty = 0 Then
                            lstBOMItem.decUsedQty = lstBOMItem.decQty
                        Else
                            ' The old quantity's share (column 83) is removed and the new
                            ' quantity's share (column 4) is added, which keeps any extra beyond
                            ' the scaled amount. Example: decBOMQty 2, decUsedQty 10, old qty 3,
                            ' new qty 5 gives 10 - 6 + 10 = 14.
                            lstBOMItem.decUsedQty = (lstBOMItem.decUsedQty - (lstBOMItem.decBOMQty * CDec(flxSales(row, 83)))) + (lstBOMItem.decBOMQty * CDec(flxSales(row, 4)))
                        End If
                        lstBOMItem.decQty = lstBOMItem.decUsedQty
                        lstBOMItem.intMainLineNo = flxSales(row, 82)
                        lstBOMItem.strDocId = txtDocNumber.Text
                        Dim decSalesPrice As Decimal? = Nothing
                        Try
                            decSalesPrice = GetPricebyDocDate(lstBOMItem.strItemPartNumber, Convert.ToString(dtpDocDate.Value), strCustomerPricelist)
                        Catch ex As Exception
                            decSalesPrice = Nothing
                        End Try
                        If decSalesPrice IsNot Nothing Then
                            lstBOMItem.decSelling = decSalesPrice
                        Else
                            lstBOMItem.decSelling = 0
                        End If
                        lstBOMItem.decGLCalc = lstBOMItem.decGLCalc
                        lstBOMItem.decAmount = lstBOMItem.decQty * lstBOMItem.decSelling.Value
                        decTotalAmount += lstBOMItem.decAmount
                        Dim invBinExtBOM As New DAL.InvBinExt
                        invBinExtBOM.decIssueQty = lstBOMItem.decQty
                        invBinExtBOM.intMainRowId = flxSales(row, 82)
                        invBinExtBOM.lngBinId = lstBOMItem.lngBinId
                        invBinExtBOM.strBinCode = lstBOMItem.strBinCode
                        invBinExtBOM.strLocName = lstBOMItem.strLocName
                        invBinExtBOM.strPartNumber = lstBOMItem.strItemPartNumber
                        invBinExtBOM.strDocId = txtDocNumber.Text
                        listInvBinExtRowIdBOM.Add(invBinExtBOM)
                    Next
                End If
            End If

            ' The shared connection is opened if needed and left open afterwards.
            If cn.State = ConnectionState.Closed Then cn.Open()
            ' A row comes back only for parts that are both auto-build and sum their components.
            ' With no row, ExecuteScalar returns Nothing, which the If treats as False.
            Dim cmd As New SqlCommand("SELECT bitSumComp FROM tblInv (NOLOCK) WHERE strPartNumber=@SQPartNumber AND bitAutoBuild=1 AND bitSumComp=1", cn)
            cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales(row, 1)))

            'Update price in case of kitting is derived from total BOM
            If cmd.ExecuteScalar Then
                ' The unit price becomes the component total spread over the line quantity. For
                ' example, a total of 30 on quantity 3 gives 10. A quantity of 0 raises a division
                ' error, which the handler below shows.
                flxSales(row, 8) = decTotalAmount / CDec(flxSales(row, 4))
                ' Column 8 of this row is passed through the grid's after-edit routine with the
                ' listed flags, after the price changes.
                FlxAfterEdit(8, row, False, False, False, False, False, False, False, False, 1, False, False, False)
            End If

        Catch ex As Exception
            ' Errors are shown but not rethrown, so the lists may be left partly updated.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the caller's connection and transaction. The document type code is "SI" for invoices
    ''' and credit notes, "SO" for sales orders and "QU" for everything else.
    ''' </summary>
    Private Sub SaveBOMs(ByVal cn As SqlConnection, ByVal Trans As SqlTransaction, ByVal blnAdjust As Boolean)
        If blnAdjust Then
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' following is to remove Materials in BOM which has been collected and deleted later.
            dal.DeleteSalesBOM(txtDocNumber.Text, cn, Trans, IIf(TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote, "SI", IIf(TransactionType = SalesType.SalesOrder, "SO", "QU")))
        End If

        '# Prepares the BOM information available in Sales Items grid for storing in database
        If (lstBOM IsNot Nothing AndAlso lstBOM.Count > 0) Then
            ' Every entry is stamped with the current document number, so entries built before the
            ' number changed are saved under the number being saved.
            For Each bomItem In lstBOM
                bomItem.strDocId = txtDocNumber.Text
            Next

            If cn.State <> ConnectionState.Open Then cn.Open()
            dal.SaveSalesBOM(lstBOM, cn, Trans, IIf(TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote, "SI", IIf(TransactionType = SalesType.SalesOrder, "SO", "QU")))
        End If

    End Sub

    ''' <summary>
    ''' Saves only the list it is given. blnAdjust is not read, so nothing is deleted first, unlike
    ''' SaveBOMs.
    ''' </summary>
    Private Sub SaveBOMsByLine(ByVal cn As SqlConnection, ByVal Trans As SqlTransaction, ByVal blnAdjust As Boolean, ByVal lstInvBom As List(Of DAL.InvBOM))

        If (lstInvBom IsNot Nothing AndAlso lstInvBom.Count > 0) Then
            If cn.State <> ConnectionState.Open Then cn.Open()
            dal.SaveSalesBOM(lstInvBom, cn, Trans, IIf(TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote, "SI", IIf(TransactionType = SalesType.SalesOrder, "SO", "QU")))
        End If

    End Sub
    ''' <summary>
    ''' Runs on the shared cn inside the given transaction and does not open the connection itself.
    ''' A missing tender name returns False through the Nothing conversion.
    ''' </summary>
    Private Function GetTenderTypeDetail(ByVal strName As String, ByVal trans As SqlTransaction) As Boolean
        Dim cmd As New SqlCommand("SELECT bitAccount FROM tblTenderTypes WHERE strName=@SqlstrName", cn, trans)
        cmd.Parameters.AddWithValue("@SqlstrName", strName)
        Return cmd.ExecuteScalar
    End Function

    ''' <summary>
    ''' For transaction types other than invoice and credit note, type keeps the enum's default
    ''' value.
    ''' </summary>
    Private Function FillDataInSalesViewModel() As SalesViewModel
        Dim type As ARSalesType
        Dim commonAccessDB As New CommonAccessDB()

        If TransactionType = SalesType.Invoice Then
            type = ARSalesType.Invoice
        ElseIf TransactionType = SalesType.CreditNote Then
            type = ARSalesType.CreditNote
        End If

        Dim vm As New SalesViewModel(type, False, False, False, "", False)

        vm.DiscountPercent = nudDiscountPerc.Value
        vm.Total = nudTotal.Value
        vm.Reference = txtReference.Text

        ' Customer settings are loaded fresh by customer number, and the order-number requirement
        ' is derived from their tax code.
        vm.RetrieveCustomerSetting = commonAccessDB.GetCustomerSettingsForVB(txtCustNumber.Text)
        vm.IsOrderNumberRequired = vm.isOrederNumberRequiredForVB(vm.RetrieveCustomerSetting.TaxCode)
        vm.LPO = LPO

        vm.CustName = txtCustNumber.Text
        vm.VATNoText = txtVATNo.Text
        ' A returns invoice number is given only when the document is not being converted and the
        ' total is negative. Otherwise it is an empty string.
        vm.ReturnsInvoiceNo = IIf(blnIsConvertingDoc = False And nudTotal.Value < 0, PickedDocumentNumber, String.Empty)
        vm.SelectedCreditNote = cboCNReason.Text
        Dim IsForeign As Boolean = False
        ' A document counts as foreign only when multicurrency is on and the customer currency
        ' differs from the home currency, compared without regard to case.
        If PL_MulticurrencyEnabled And StrComp(strCustCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
            IsForeign = True
        Else
            IsForeign = False
        End If
        vm.IsForeign = IsForeign
        vm.CustomerCurrencyCode = strCustCurrencyCode
        vm.ExchangeValue = nudExchange.Value
        vm.IsWorkshop = False
        ' Grid lines pass through CreateListOfDataConverionModel, so rows without a part number in
        ' column 1 never reach the view model.
        Dim salesEntitiesList = clDataConversion.FromFlxGridToEntity(CreateListOfDataConverionModel(flxSales))
        Dim observatbleSalesEntity As New ObservableCollection(Of SalesEntity)(salesEntitiesList)
        vm.SalesEntities = observatbleSalesEntity

        Return vm
    End Function

    ''' <summary>
    ''' The header and lines are gathered for the Kenya transaction entity. Customer address data
    ''' comes from tblCustomers, and any lookup error is swallowed, which leaves those fields empty.
    ''' </summary>
    Private Function FillDataForKenya() As KenyaCountryTransactionHelperEntity
        '# Kenya changes inserted here.
        Dim kenyaAdditional As New KenyaCountryTransactionHelperEntity()
        If TransactionType = SalesType.Invoice Then
            kenyaAdditional.IsInvoice = True
        ElseIf TransactionType = SalesType.CreditNote Then
            kenyaAdditional.IsInvoice = False
            kenyaAdditional.ReturnsInvoiceNo = strOrigDocNumber
        End If

        kenyaAdditional.Address = ""
        kenyaAdditional.Headquarters = ""
        kenyaAdditional.PostalCode = ""
        kenyaAdditional.CustomerDescription = kenyaAdditional.Address
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlCommand("SELECT ISNULL(strCustDesc,'') AS strCustDesc, ISNULL(strStreet1,'') AS strStreet1 ,ISNULL(strStreet2,'') AS strStreet2 , ISNULL(strProvince,'') AS strProvince, ISNULL(strCity,'') AS  strCity, ISNULL(strPostal,'') AS strPostal, ISNULL(strKenyaCustPin,'') AS strKenyaCustPin FROM tblCustomers (nolock) WHERE strCustName=@SQCustName", cn)
            cmd.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
            Using dtr As SqlDataReader = cmd.ExecuteReader
                If dtr.HasRows Then
                    dtr.Read()
                    kenyaAdditional.CustomerDescription = dtr("strCustDesc")
                    ' The parts are always joined with ", ", so blank street or province values
                    ' still leave separators behind.
                    kenyaAdditional.Address = CStr(dtr("strStreet1")) + ", " + CStr(dtr("strStreet2")) + ", " + CStr(dtr("strProvince"))
                    kenyaAdditional.Headquarters = dtr("strCity")
                    kenyaAdditional.PostalCode = dtr("strPostal")
                    kenyaAdditional.KenyaCustPin = dtr("strKenyaCustPin")
                    dtr.Close()
                End If
            End Using
        Catch ex As Exception
        Finally
            ' The shared connection is closed here even if a caller had it open before.
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        kenyaAdditional.CustomerName = txtCustNumber.Text
        kenyaAdditional.DocNumber = txtDocNumber.Text
        kenyaAdditional.ExemptionNo = ""

        kenyaAdditional.IsPOS = False
        Dim IsForeignExchange As Boolean = False
        If PL_MulticurrencyEnabled And StrComp(strCustCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
            IsForeignExchange = True
        End If

        ' Foreign amounts are converted to home currency by the exchange rate, for example a total
        ' of 100 at 1.5 becomes 150. The discount percentage is left unchanged because it is a
        ' ratio.
        If IsForeignExchange Then
            kenyaAdditional.Total = nudTotal.Value * nudExchange.Value
            kenyaAdditional.DiscountAmount = nudDiscount.Value * nudExchange.Value
            kenyaAdditional.DiscountPer = nudDiscountPerc.Value
            kenyaAdditional.SubTotal = nudSubTotal.Value * nudExchange.Value
            kenyaAdditional.TaxAmount = nudVAT.Value * nudExchange.Value
        Else
            kenyaAdditional.Total = nudTotal.Value
            kenyaAdditional.DiscountAmount = nudDiscount.Value
            kenyaAdditional.DiscountPer = nudDiscountPerc.Value
            kenyaAdditional.SubTotal = nudSubTotal.Value
            kenyaAdditional.TaxAmount = nudVAT.Value
        End If

        kenyaAdditional.DocDate = dtpDocDate.Value
        kenyaAdditional.CurrencyCode = strCustCurrencyCode
        ' Lines are built with the same foreign flag, so they are converted consistently with the
        ' header.
        kenyaAdditional.Lines = CreateListOfDataConverionModelKenya(flxSales, IsForeignExchange)

        Return kenyaAdditional


    End Function
    ''' <summary>
    ''' Customer settings are re-read from the database on every call.
    ''' </summary>
    Private Function GetTaxCode() As String
        Dim commonAccessDB As New CommonAccessDB()
        Dim customerSettings = commonAccessDB.GetCustomerSettingsForVB(txtCustNumber.Text)
        Return customerSettings.TaxCode
    End Function

    ''' <summary>
    ''' Unlike FillDataInSalesViewModel, this uses the stored strTaxCode field rather than fetching
    ''' customer settings again.
    ''' </summary>
    Private Function IsOrderNumberRequired() As Boolean
        Dim commonAccessDB As New CommonAccessDB()
        Dim type As ARSalesType
        If TransactionType = SalesType.Invoice Then
            type = ARSalesType.Invoice
        ElseIf TransactionType = SalesType.CreditNote Then
            type = ARSalesType.CreditNote
        End If
        Dim vm As New SalesViewModel(type, False, False, False, "", False)

        Return vm.isOrederNumberRequiredForVB(strTaxCode)
    End Function

    Private Function GetTaxCodeEntity() As TaxCodeEntity
        Dim type As ARSalesType
        If TransactionType = SalesType.Invoice Then
            type = ARSalesType.Invoice
        ElseIf TransactionType = SalesType.CreditNote Then
            type = ARSalesType.CreditNote
        End If
        Dim vm As New SalesViewModel(type, False, False, False, "", False)

        ' The tax code entity is resolved from the stored strTaxCode, with the same invoice or
        ' credit-note type choice as above.
        Return vm.getTaxCodeEntityForVB(strTaxCode)
    End Function

    ''' <summary>
    ''' The column mapping here is the same one applied row by row in
    ''' CreateListOfDataConverionModel. For example, column 11 holds the tax code, 13 the amount and
    ''' 36 the discount.
    ''' </summary>
    Private Function CreateDataConversionModel(flxGridRow As C1.Win.C1FlexGrid.Row) As clDataConversionModel
        Dim dataConversion As New clDataConversionModel()
        dataConversion.Number = flxGridRow(1)
        dataConversion.TaxCode = flxGridRow(11)
        dataConversion.Amount = flxGridRow(13)
        dataConversion.TaxObject = flxGridRow(14)
        dataConversion.Tax = flxGridRow(12)
        dataConversion.Discount = flxGridRow(36)
        dataConversion.Qty = flxGridRow(4)
        dataConversion.Price = flxGridRow(8)
        dataConversion.Description = flxGridRow(2)
        dataConversion.IsUseMTV = flxGridRow(95)
        dataConversion.MinTaxAmount = flxGridRow(96)
        dataConversion.IsDiscountTAX = flxGridRow(37)

        Return dataConversion
    End Function

    '' this function is used for to bypass null line no in line grid row.
    Private Function CreateListOfDataConverionModel(flxGrid As C1.Win.C1FlexGrid.C1FlexGrid) As List(Of clDataConversionModel)
        Dim i As Integer = 0
        Dim listOfDataConverionModel As New List(Of clDataConversionModel)
        ' Reading starts at row 1, so row 0 of the grid is never read.
        For i = 1 To flxGrid.Rows.Count - 1
            ' Only rows whose column 1 is Nothing are skipped. A row holding an empty string is
            ' still included.
            If IsNothing(flxGrid(i, 1)) = False Then
                Dim dataConversion As New clDataConversionModel()
                dataConversion.Number = flxGrid(i, 1)
                dataConversion.TaxCode = flxGrid(i, 11)
                dataConversion.Amount = flxGrid(i, 13)
                dataConversion.TaxObject = flxGrid(i, 14)
                dataConversion.Tax = flxGrid(i, 12)
                dataConversion.Discount = flxGrid(i, 36)
                dataConversion.Qty = flxGrid(i, 4)
                dataConversion.Price = flxGrid(i, 8)
                dataConversion.Description = flxGrid(i, 2)
                dataConversion.IsUseMTV = flxGrid(i, 95)
                dataConversion.MinTaxAmount = flxGrid(i, 96)
                dataConversion.IsDiscountTAX = flxGrid(i, 37)
                listOfDataConverionModel.Add(dataConversion)
            End If
        Next
        Return listOfDataConverionModel
    End Function

End Class
End Namespace
