' Posts parts of a sales document from the form's current state: stock bin movements for invoice
' lines, electronic payments, signing by a fiscal device (Zambia, Kenya or Uganda) and a customer
' transaction detail row. Values come from the form's grid, numeric boxes and combos, not from
' parameters. Each SQL command runs on the form's connection `cn`, and most methods attach their
' commands to a SqlTransaction supplied by the caller, so a thrown exception lets the caller roll
' back the whole document. Failures show up either as exceptions or as a False return, depending
' on the method. Signing and detail rows use txtDocNumber, so the document number must be set
' before these methods run.
Imports Palladium.Common
Imports Palladium.Common.Validators
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Formatter
Imports Palladium.Common.ReportDataHelper
Imports Palladium.Common.Enums
Imports Palladium.Common.Constants

Imports Palladium.BusinessService.HelperService
Imports Palladium.BusinessService.Services
Imports Palladium.Entities.CommonEntity

Imports Palladium.DAL

Imports Palladium.ViewModels
Imports Palladium.ViewModels.AccountsReceivable
Imports Palladium.Entities
Imports Palladium.Controls
Imports Palladium.DataAccessRepository

Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Extensibility.Printing

Imports System.Data.SqlClient
Imports DevExpress
Imports C1.Win.C1FlexGrid
Imports Palladium.BusinessService
Imports Palladium.BusinessService.BusinessEnums
Imports Palladium.Common.CurrentExchangeRateUtility.CurrentCurrencies
Imports System.Web
Imports System.Collections.ObjectModel

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Form Public Variables"

    ''' <summary>
    ''' Used by ProcessPayment on the split-payment path; it must be assigned before that path runs.
    ''' </summary>
    Dim formSplitPayment As frmSplitPayments

    Private SalesEntities As ObservableCollection(Of SalesEntity)
    ''' <summary>
    ''' Filled by ProcessESD for Zambian documents and kept on the form after the call returns.
    ''' </summary>
    Private zambiaCountryTransactionHelperEntity As Global.Palladium.Entities.CommonEntity.ZambiaCountryTransactionHelperEntity

    ''' <summary>
    ''' Copied into the Zambia sales view model when the document is signed.
    ''' </summary>
    Public LPO As String
#End Region

#Region "Inventory Procedures"

    ''' <summary>
    ''' Adds bin movements for one invoice line to oInvEntries. Type 1 parts with the auto-build
    ''' flag are expanded into their bill-of-materials components, each with its own default bin.
    ''' Every other part is posted as it stands, using the caller's BinId. Components are added one
    ''' at a time, so an exception partway through leaves the earlier components already in
    ''' oInvEntries.
    ''' </summary>
    Private Sub AddBinQty(ByVal PartNumber As String, ByVal Location As String, ByVal LineNumber As Integer, ByVal decLineSubTotal As Decimal, ByVal Quantity As Decimal, ByVal BinId As Long, ByVal Trans As SqlTransaction, ByVal oInvEntries As clInvEntry)
        Dim SQLS As String
        Dim cmd As SqlCommand
        Dim sCostCentre As String
        Dim bitAutoBuild As Boolean = False
        Dim blnAutoBuildSameLoc As Boolean = False

        ' Quotes, credit notes and other types add no bin entries.
        If TransactionType <> SalesType.Invoice Then
            Exit Sub
        End If

        ' The blank check reads the grid row at LineNumber, not the PartNumber argument. A blank
        ' row is skipped without error.
        If Not String.IsNullOrWhiteSpace(CStr(flxSales.Item(LineNumber, PL_SalesLines.PartNumber))) Then

            ' A row whose location is NULL also matches, so the lookup can succeed without a
            ' location-specific record. The third column is the account set's revenue GL, or 0
            ' when no account set joins.
            SQLS = "SELECT intType, bitAutoBuild, ISNULL(intGLRevenue,0), bitAutoBuildSameLoc FROM fnTblInvForLocJoin() tblInv " & _
                        "LEFT JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName " _
                        & "LEFT JOIN tblAccountSets ON  tblInvExt.strAcctSet = tblAccountSets.strAcctSet " & _
                    "WHERE tblInv.strPartNumber = @SQPartNumber AND (tblInv.strLocName = @SQstrLocName OR tblInv.strLocName IS NULL)"

            cmd = New SqlCommand(SQLS, cn, Trans)
            cmd.Parameters.AddWithValue("@SQPartNumber", PartNumber)
            cmd.Parameters.AddWithValue("@SQstrLocName", Location)

            Using rd As SqlDataReader = cmd.ExecuteReader
                ' A part with no matching row aborts the line with InventoryNotFoundException.
                If rd.HasRows = False Then
                    Throw New NorreLio.Palladium.Common.Settings.InventoryNotFoundException("Part: " & PartNumber)
                Else
                    rd.Read()
                    ' The auto-build flags are honoured only when intType is 1. Every other type
                    ' is posted directly, whatever its flags.
                    If CInt(rd(0)) = 1 Then
                        bitAutoBuild = CBool(rd(1))
                        blnAutoBuildSameLoc = CBool(rd(3))
                    Else
                        bitAutoBuild = False
                        blnAutoBuildSameLoc = False
                    End If
                    ' The revenue GL value becomes RevenueAccount on each stock component below.
                    sCostCentre = CStr(rd(2))
                    rd.Close()
                End If
            End Using
            If bitAutoBuild = True Then
                Dim BOMCollection As New Collection
                Dim isFirst As Boolean = True
                ' AutoBuild
                SQLS = "SELECT strPartItemNumber, intQtyToUse, strLocName," & _
                        " ISNULL((SELECT IE.bitInactive FROM tblInvExt IE WHERE IE.strPartNumber = tblInvBOM.strPartItemNumber AND IE.strLocName = @SQLocName),0) FROM tblInvBOM WHERE strPartNumber = @SQPart"

                cmd = New SqlCommand(SQLS, cn, Trans)
                cmd.Parameters.AddWithValue("@SQPart", PartNumber)
                cmd.Parameters.AddWithValue("@SQLocName", Location)
                Using rd As SqlDataReader = cmd.ExecuteReader
                    If rd.HasRows = False Then
                        ' An auto-build part with no BOM rows cannot be expanded, so it raises
                        ' NoBillOfMaterialsException.
                        Throw New NorreLio.Palladium.Common.Settings.NoBillOfMaterialsException("Part: " & PartNumber)
                    End If
                    While (rd.Read())
                        Dim collectionObject As clInvEntryLine = New clInvEntryLine()
                        collectionObject.PartNumber = CStr(rd(0))
                        ' With the same-location option, a component takes the grid row's location
                        ' unless it is inactive there. In that case, or without the option, it
                        ' keeps the location stored on its BOM row.
                        If blnAutoBuildSameLoc = True And Not CBool(rd(3)) Then
                            collectionObject.Location = CStr(flxSales.Item(LineNumber, PL_SalesLines.Location))
                        Else
                            collectionObject.Location = CStr(rd(2))
                        End If
                        ' Component quantity is the per-unit usage times the sold quantity,
                        ' rounded to 2 places. For example, intQtyToUse 3 and Quantity 2.5 give
                        ' 7.5.
                        collectionObject.Qty = Math.Round(CDec(rd(1)) * Quantity, 2)
                        collectionObject.LineNo = LineNumber
                        ' Only the first component carries the line subtotal as its selling price
                        ' and the rest get 0. The line's revenue is therefore counted once, not
                        ' once per component.
                        If isFirst Then
                            collectionObject.SellingPrice = decLineSubTotal
                            isFirst = False
                        Else
                            collectionObject.SellingPrice = 0
                        End If
                        BOMCollection.Add(collectionObject)
                    End While
                    rd.Close()
                End Using
                ' The VB Collection is 1-based, so the loop runs from 1 to Count.
                For i As Integer = 1 To BOMCollection.Count
                    Dim collectionObject As clInvEntryLine = CType(BOMCollection.Item(i), clInvEntryLine)

                    ' The type lookup is by part number only, across all locations. Its error
                    ' message names the parent part, not the component.
                    SQLS = "SELECT intType FROM tblInv WHERE strPartNumber = @SQPartNumber"
                    cmd = New SqlCommand(SQLS, cn, Trans)
                    cmd.Parameters.AddWithValue("@SQPartNumber", collectionObject.PartNumber)
                    Using rd As SqlDataReader = cmd.ExecuteReader
                        If rd.HasRows = False Then
                            Throw New NorreLio.Palladium.Common.Settings.InventoryNotFoundException("Part: " & CStr(flxSales.Item(LineNumber, PL_SalesLines.PartNumber)))
                        End If
                        rd.Read()
                        collectionObject.Type = rd(0)
                        rd.Close()
                    End Using

                    Dim sCostCentre1 As String
                    Dim BinId1 As Long
                    ' Reads the component's default bin ID, bin code and bin location at
                    ' @SQLocName through three matching subqueries. The vbTab fragments act as
                    ' whitespace between SQL tokens.
                    SQLS = "SELECT inv.intType," + _
                               "(SELECT IB.lngID" & vbTab + _
                               "FROM tblInvExt IE " + _
                               "INNER JOIN tblInvExtBin IEB ON IEB.strLocName = IE.strLocName AND IEB.bitDefault = 1 " & vbTab + _
                               "AND IEB.strPartNumber = IE.strPartNumber " + _
                               "INNER JOIN tblInvLocBin IB ON IEB.strLocName = IB.strLocName AND IEB.lngBinID = IB.lngID " & vbTab + _
                               "WHERE IE.strPartNumber = inv.strPartNumber and IB.strLocName=@SQLocName" & vbTab + _
                               ") AS BinId," + _
                               "(SELECT IB.strBinCode " + _
                               "FROM tblInvExt IE" & vbTab + _
                               "INNER JOIN tblInvExtBin IEB ON IEB.strLocName = IE.strLocName AND IEB.bitDefault = 1 " + _
                               "AND IEB.strPartNumber = IE.strPartNumber " + _
                               "INNER JOIN tblInvLocBin IB ON IEB.strLocName = IB.strLocName AND IEB.lngBinID = IB.lngID " & vbTab + _
                               "WHERE IE.strPartNumber = inv.strPartNumber  and IB.strLocName=@SQLocName " + _
                               ") AS BinCode ," + _
                               "( " + _
                               "SELECT IB.strLocName FROM tblInvExt IE" & vbTab + _
                               "INNER JOIN tblInvExtBin IEB ON IEB.strLocName = IE.strLocName AND IEB.bitDefault = 1 " + _
                               "AND IEB.strPartNumber = IE.strPartNumber " + _
                               "INNER JOIN tblInvLocBin IB ON IEB.strLocName = IB.strLocName AND IEB.lngBinID = IB.lngID" & vbTab + _
                               "WHERE IE.strPartNumber = inv.strPartNumber  and IB.strLocName=@SQLocName) AS StrLocation,inv.strPartNumber " + _
                        "FROM tblInv inv WHERE inv.strPartNumber = @SQPart"


                    cmd = New SqlCommand(SQLS, cn, Trans)
                    cmd.Parameters.AddWithValue("@SQPart", collectionObject.PartNumber)
                    ' Without the same-location option the bin is looked up at the component's own
                    ' location. With it, the bin is looked up at the Location argument.
                    If blnAutoBuildSameLoc = False Then
                        cmd.Parameters.AddWithValue("@SQLocName", collectionObject.Location)
                    Else
                        cmd.Parameters.AddWithValue("@SQLocName", Location)
                    End If
                    Using rd As SqlDataReader = cmd.ExecuteReader
                        ' No tblInv row for the component raises NoBillOfMaterialsException,
                        ' naming the component.
                        If rd.HasRows = False Then
                            Throw New NorreLio.Palladium.Common.Settings.NoBillOfMaterialsException("Part: " & collectionObject.PartNumber)
                        End If
                        rd.Read()
                        ' sCostCentre1 receives the bin code column and BinId1 the bin ID. The
                        ' component needs a default bin at the chosen location, because a NULL
                        ' subquery result makes these conversions throw.
                        sCostCentre1 = CStr(rd(2))
                        BinId1 = CInt(rd(1))
                        rd.Close()
                    End Using

                    ' Only stock components are accepted. Buyout raises one message, and any other
                    ' type raises the service-item message, stopping the expansion at that
                    ' component.
                    Select Case collectionObject.Type
                        Case PL_InvItemType.Stock
                            collectionObject.RevenueAccount = sCostCentre
                        Case PL_InvItemType.Buyout
                            Throw New ArgumentException("Buyout Items are not allowed in bill of materials lists.")
                        Case Else
                            Throw New ArgumentException("Service Items are not allowed in bill of materials lists.")
                    End Select

                    ' The bin entry uses the component's own Location. With the same-location
                    ' option this can differ from the Location argument used for the bin lookup
                    ' when the grid location and the argument are not the same.
                    oInvEntries.AddBinEntries(collectionObject.PartNumber, collectionObject.Location, collectionObject.Qty, collectionObject.LineNo, BinId1, Nothing)
                Next
            Else
                ' Non-auto-build parts post the full line quantity against the bin the caller
                ' chose.
                oInvEntries.AddBinEntries(PartNumber, Location, Quantity, LineNumber, BinId, Nothing)
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Sends electronic payments for invoices and credit notes. Returns False when a payment fails
    ''' or any exception occurs, and True otherwise, including for other document types.
    ''' </summary>
    Private Function ProcessPayment(ByVal trans As SqlTransaction) As Boolean
        If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
            Try
                Dim documentNumber As String = txtDocNumber.Text
                ' When the credit button was used, the original document number is sent as the
                ' payment reference.
                If blnCreditBtnSelected Then
                    documentNumber = strOrigDocNumber
                End If

                ' Split payments, whether invoked automatically for COD customers or picked from
                ' the combo, are handed to the split-payment form with a credit-note flag.
                If (blnAutoInvokeSplitPmt And blnIsCODCustomer) Or cboPayment.Text = "Split Payment" Then
                    Dim processed As Boolean = formSplitPayment.ProceFEFTPayment(documentNumber, If(TransactionType = SalesType.CreditNote, True, False))
                    If Not processed Then
                        Return False
                    End If
                Else
                    ' A zero total sends no payment request and the method returns True.
                    If nudTotal.Value <> 0 Then

                        Dim appendCurrencyCode As String = ""
                        ' Builds a single tender for the whole total, named by the payment combo,
                        ' and prepares the request from it with an empty currency suffix.
                        Dim feftPayment As New Global.Palladium.ViewModels.SplitPaymentsViewModel(False)
                        Dim tenderList As ObservableCollection(Of TenderTypesEntity) = New ObservableCollection(Of TenderTypesEntity)
                        Dim tenderTypeEntity As New TenderTypesEntity
                        tenderTypeEntity.MethodAmount = nudTotal.Value
                        tenderTypeEntity.Name = cboPayment.Text
                        tenderList.Add(tenderTypeEntity)
                        Dim feftPaymentsList As List(Of FEFTPaymentEntity) = feftPayment.PrepairFEFTServiceRequest(tenderList, documentNumber, If(TransactionType = SalesType.CreditNote, True, False), appendCurrencyCode)

                        Dim client As FEFTPaymentHelperService = New FEFTPaymentHelperService
                        ' A failed transaction shows the provider's payment method and exception
                        ' details before returning False.
                        If (Not client.ProcessFEFTTransaction(feftPaymentsList, DocumentSourceModules.None)) Then
                            MessageBox.Show(client.PaymentMethod & " Payment Transaction Failed." & System.Environment.NewLine & "Details: " & client.ExceptionDetails, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return False
                        End If
                    End If


                End If

            Catch ex As Exception
                ' Any exception is reported, btnRecord.Tag is cleared and JSqlCommand.ClearSQLS is
                ' called before returning False.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                btnRecord.Tag = ""
                JSqlCommand.ClearSQLS()
                Return False
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Signs the document on a Zambian device and does nothing for any other country or when ESD is
    ''' off. Form values and grid lines go into the view model, which is converted into a helper
    ''' entity and passed to ZambiaTaxHelper. A failure throws. A successful Zambian transaction
    ''' stores its request and response in the caller's transaction.
    ''' </summary>
    Public Sub ProcessESD(ByVal transaction As SqlClient.SqlTransaction, ByVal salesViewModel As Global.Palladium.ViewModels.AccountsReceivable.SalesViewModel)
        If DefaultOptions.IsESDEnabled Then
            Select Case DefaultOptions.ESDCountry
                Case CountryTeleCodesEnum.ZMB.ToString

                    salesViewModel.DiscountPercent = nudDiscountPerc.Value
                    salesViewModel.Total = nudTotal.Value
                    salesViewModel.Reference = txtReference.Text
                    ' Whether an order number is needed is decided from the customer's tax code.
                    salesViewModel.IsOrderNumberRequired = salesViewModel.isOrederNumberRequiredForVB(salesViewModel.RetrieveCustomerSetting.TaxCode)

                    salesViewModel.LPO = LPO
                    salesViewModel.CustName = txtCustNumber.Text
                    salesViewModel.VATNoText = txtVATNo.Text
                    ' A returns invoice is referenced only for a negative total on a document that
                    ' is not being converted; otherwise it is an empty string.
                    salesViewModel.ReturnsInvoiceNo = IIf(blnIsConvertingDoc = False And nudTotal.Value < 0, PickedDocumentNumber, String.Empty)
                    salesViewModel.SelectedCreditNote = cboCNReason.Text

                    Dim blnIsForeign As Boolean = False
                    ' The document is foreign only when multicurrency is on and the customer's
                    ' currency differs from home, compared case-insensitively. A customer in the
                    ' home currency is home even with multicurrency enabled.
                    If (PL_MulticurrencyEnabled = True And StrComp(strCustCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0) Then
                        blnIsForeign = True
                    Else
                        blnIsForeign = False
                    End If

                    salesViewModel.IsForeign = blnIsForeign

                    salesViewModel.CustomerCurrencyCode = strCustCurrencyCode
                    salesViewModel.ExchangeValue = nudExchange.Value

                    salesViewModel.IsWorkshop = False
                    ' Grid rows are converted to SalesEntity objects so the helper works from the
                    ' lines as they stand at signing time.
                    Dim SalesEntitiesList As List(Of SalesEntity) = clDataConversion.FromFlxGridToEntity(CreateListOfDataConverionModel(flxSales))
                    Dim ObsSalesEntities As ObservableCollection(Of SalesEntity) = New ObservableCollection(Of SalesEntity)(SalesEntitiesList)
                    salesViewModel.SalesEntities = ObsSalesEntities
                    zambiaCountryTransactionHelperEntity = clDataConversion.FillDataInZambiaCountryTransactionHelperEntity(salesViewModel, TransactionType)

                    zambiaCountryTransactionHelperEntity.SelectedTenderType = New TenderTypesEntity
                    ' On the split-payment path the drawer is blanked and the tender name is left
                    ' unset. Otherwise the tender name is the payment combo text.
                    If (blnAutoInvokeSplitPmt And blnIsCODCustomer) Or cboPayment.Text = "Split Payment" Then
                        zambiaCountryTransactionHelperEntity.posDrawer = ""
                    Else
                        zambiaCountryTransactionHelperEntity.SelectedTenderType.Name = cboPayment.Text
                    End If

                    ' A false result throws, so the exception reaches the caller in place of a
                    ' normal return.
                    If Not ZambiaTaxHelper.ZambiaCountryTransaction(zambiaCountryTransactionHelperEntity) Then
                        Throw New Exception("An error has occurred on the Electronic Signature Device (ESD) and as a result this Document has not been Signed.")
                    Else
                        ' Details are saved only when the helper returned invoice data flagged as
                        ' a Zambian transaction.
                        If Not IsNothing(zambiaCountryTransactionHelperEntity) AndAlso
                           Not IsNothing(zambiaCountryTransactionHelperEntity.EFDInvoiceData) AndAlso
                           zambiaCountryTransactionHelperEntity.EFDInvoiceData.IsZambiaTransaction Then
                            Dim cmd As SqlCommand = New SqlCommand
                            cmd.Connection = cn
                            cmd.Transaction = transaction
                            cmd.CommandText = "AddEFDInvoiceDetails"
                            cmd.CommandType = CommandType.StoredProcedure
                            cmd.Parameters.AddWithValue("InvoiceDoc", txtDocNumber.Text)
                            cmd.Parameters.AddWithValue("TransactionType", zambiaCountryTransactionHelperEntity.EFDInvoiceData.TransactionType)
                            ' Missing request or response data is stored as database NULL.
                            cmd.Parameters.AddWithValue("RequestData", IIf(IsNothing(zambiaCountryTransactionHelperEntity.EFDInvoiceData.RequestData), DBNull.Value, zambiaCountryTransactionHelperEntity.EFDInvoiceData.RequestData))
                            cmd.Parameters.AddWithValue("ResponseData", IIf(IsNothing(zambiaCountryTransactionHelperEntity.EFDInvoiceData.ResponseData), DBNull.Value, zambiaCountryTransactionHelperEntity.EFDInvoiceData.ResponseData))
                            cmd.ExecuteNonQuery()
                        End If
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Signs an invoice through KenyaTaxHelper and records the result with
    ''' AddEFDInvoiceDetailsForKenya. It returns the receipt status, or Nothing when ESD is off or
    ''' the country is not Kenya. The helper runs on cnn, while the detail insert uses the form's
    ''' connection with the same transaction.
    ''' </summary>
    Public Function ProcessESDKenya(ByVal cnn As SqlConnection, ByVal transaction As SqlTransaction, kenyaTransacton As KenyaCountryTransactionHelperEntity) As ReceiptStatusEntity
        If DefaultOptions.IsESDEnabled Then

            Select Case DefaultOptions.ESDCountry
                Case CountryTeleCodesEnum.KEN.ToString()
                    ' The original and current document numbers are both set to the form's
                    ' document number.
                    kenyaTransacton.OriginalDocNumber = txtDocNumber.Text 'Original Doc Number
                    kenyaTransacton.DocNumber = txtDocNumber.Text
                    Dim taxHelper As KenyaTaxHelper = New KenyaTaxHelper()

                    Dim resonseCode As ReceiptStatusEntity
                    Try
                        resonseCode = taxHelper.KenyaCountryTransaction(kenyaTransacton, True, KenyaTaxHelper.eTIMSDocType.SAL, cnn, transaction)
                    Catch ex As Exception
                        Throw ex
                    End Try

                    ' A null response, or one without an invoice number, is returned unsaved, so
                    ' callers must check InvoiceNum themselves.
                    If resonseCode Is Nothing OrElse String.IsNullOrWhiteSpace(resonseCode.InvoiceNum) Then
                        Return resonseCode
                    End If

                    If Not IsNothing(resonseCode) AndAlso Not IsNothing(kenyaTransacton) Then
                        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand
                        cmd.Connection = cn
                        cmd.Transaction = transaction
                        cmd.CommandText = "AddEFDInvoiceDetailsForKenya"
                        cmd.CommandType = CommandType.StoredProcedure
                        cmd.Parameters.AddWithValue("InvoiceDoc", kenyaTransacton.OriginalDocNumber)
                        ' TransactionType is stored as 1 for invoices and 0 for anything else.
                        cmd.Parameters.AddWithValue("TransactionType", If(kenyaTransacton.IsInvoice, 1, 0))
                        cmd.Parameters.AddWithValue("RequestData", IIf(IsNothing(resonseCode.Request), DBNull.Value, resonseCode.Request))
                        cmd.Parameters.AddWithValue("ResponseData", IIf(IsNothing(resonseCode.Response), DBNull.Value, resonseCode.Response))
                        cmd.Parameters.AddWithValue("QRCode", IIf(IsNothing(resonseCode.QRcode), DBNull.Value, resonseCode.QRcode))
                        cmd.Parameters.AddWithValue("InvoiceNum", IIf(IsNothing(resonseCode.InvoiceNum), DBNull.Value, resonseCode.InvoiceNum))
                        cmd.ExecuteNonQuery()
                    End If
                    Return resonseCode
            End Select

        End If
    End Function
    ''' <summary>
    ''' Sends invoices, credit notes and credit requests to Uganda EFRIS. It returns True when ESD
    ''' is off or the country is not Uganda, and False for an unsupported type or an unsuccessful
    ''' response.
    ''' </summary>
    Public Function ProcessESDUgandaEFRIS(ByVal transaction As SqlTransaction) As Boolean
        If DefaultOptions.IsESDEnabled Then

            Select Case DefaultOptions.ESDCountry
                Case CountryTeleCodesEnum.UGA.ToString()

                    Dim ugEfrisTaxHelper As UgandaEFRISTaxHelper = New UgandaEFRISTaxHelper(cn, transaction, False)
                    Try
                        Dim resp As UgandaEFRISReturnEntity
                        Select Case TransactionType
                            Case SalesType.Invoice
                                resp = ugEfrisTaxHelper.ProcessUgandaEFRISTransactions(UgandaEFRISTransactionType.Sales, txtDocNumber.Text, "")
                            Case SalesType.CreditNote
                                'Credit Note generates Sale from Palladium
                                resp = ugEfrisTaxHelper.ProcessUgandaEFRISTransactions(UgandaEFRISTransactionType.CreditNote, txtDocNumber.Text, If(nudTotal.Value < 0, PickedDocumentNumber, String.Empty))
                            Case SalesType.CreditRequest
                                resp = ugEfrisTaxHelper.ProcessUgandaEFRISTransactions(UgandaEFRISTransactionType.CreditRequest, txtDocNumber.Text, If(nudTotal.Value < 0, PickedDocumentNumber, String.Empty))
                            Case Else
                                Return False
                        End Select

                        ' No response at all throws. A response with IsSuccess False shows the
                        ' device's error message as a warning and returns False.
                        If resp Is Nothing Then
                            Throw New Exception("An error has occurred on the Electronic Signature Device (ESD) and as a result this Document has not been Signed.")
                        End If
                        If resp IsNot Nothing AndAlso Not resp.IsSuccess Then
                            MessageBox.Show("An error has occurred on the Electronic Signature Device (ESD) and as a result this Document has not been Signed." + Environment.NewLine + resp.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return False
                        End If

                    Catch ex As Exception
                        Throw
                    End Try

            End Select
        End If
        Return True
    End Function

    ''' <summary>
    ''' Inserts one invoice-type detail row for the customer transaction. The amount owing equals
    ''' the amount, the row is not reversed, and there is no payment ID or interest date.
    ''' </summary>
    Private Sub WriteToTblCustTransDT(ByRef cn As SqlConnection, ByRef Trans As SqlTransaction,
                                      ByVal lngCustTrans As Long, ByVal blnIsForeign As Boolean)
        Dim SQLS As String
        Dim cmd As SqlCommand

        'Check Amount here
        SQLS = "INSERT INTO tblCustTransDT (dteJournalDate,lngCustTrID,lngCustPayID,decAmount,intTransType,decAmtOwingAtTime," & _
               "bitReversed,dteIntDate,decAmountF,decAmtOwingAtTimeF,bitIsForeign) " & _
               "VALUES (@dteJournalDate,@lngCustTrID,@lngCustPayID,@decAmount,@intTransType,@decAmtOwingAtTime," & _
               "@bitReversed,NULL,@SQdecAmountF,@SQdecAmtOwingAtTimeF,@SQbitIsForeign)"
        cmd = New SqlCommand(SQLS, cn, Trans)
        cmd.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
        cmd.Parameters.AddWithValue("@lngCustTrID", lngCustTrans)
        cmd.Parameters.AddWithValue("@lngCustPayID", DBNull.Value)

        ' Home-currency documents store nudTotal as the amount and zero in the foreign columns.
        If blnIsForeign = False Then
            cmd.Parameters.AddWithValue("@decAmount", nudTotal.Value)
            cmd.Parameters.AddWithValue("@decAmtOwingAtTime", nudTotal.Value)
            cmd.Parameters.AddWithValue("@SQdecAmountF", 0D)
            cmd.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", 0D)
            cmd.Parameters.AddWithValue("@SQbitIsForeign", False)
        Else
            ' Foreign documents rebuild the home amount from subtotal, discount and VAT, each
            ' multiplied by the exchange rate and rounded to 2 places, then added. For example,
            ' subtotal 100, discount 0, VAT 16 and rate 13.5 give 1350 + 0 + 216 = 1566. The
            ' foreign columns take nudTotal unchanged.
            Dim decSubTotal As Decimal = Math.Round(nudSubTotal.Value * nudExchange.Value, 2)
            Dim decDiscount As Decimal = nudDiscount.Value * nudExchange.Value
            decDiscount = Math.Round(decDiscount, 2)
            Dim decVAT As Decimal = nudVAT.Value * nudExchange.Value
            decVAT = Math.Round(decVAT, 2)
            Dim decTotal As Decimal = decSubTotal + decDiscount + decVAT
            cmd.Parameters.AddWithValue("@decAmount", decTotal)
            cmd.Parameters.AddWithValue("@decAmtOwingAtTime", decTotal)
            cmd.Parameters.AddWithValue("@SQdecAmountF", nudTotal.Value)
            cmd.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", nudTotal.Value)
            cmd.Parameters.AddWithValue("@SQbitIsForeign", True)
        End If

        cmd.Parameters.AddWithValue("@intTransType", PL_CustTransDTType.Invoice)
        cmd.Parameters.AddWithValue("@bitReversed", False)
        cmd.ExecuteNonQuery()
    End Sub
End Class
End Namespace
