' Supplies zero-based column indexes for the sales, serial/lot and bin grids, and carries out the
' Kenya electronic tax signing of an invoice. CreateListOfDataConverionModelKenya turns sales
' document lines into KenyaLinesEntity records and adds each part's HS code and description from
' tblInv. ProcessESDKenya sends a prepared KenyaCountryTransactionHelperEntity to KenyaTaxHelper
' and stores the signed result through the AddEFDInvoiceDetailsForKenya stored procedure. Both
' methods run their SQL on the form's cn connection inside the transaction they are given. Their
' reads and writes therefore belong to whatever transaction the caller commits or rolls back.
Imports System.ComponentModel
Imports Palladium.BusinessService
Imports Palladium.BusinessService.HelperService
Imports Palladium.Entities
Imports Palladium.DAL
Imports System.Data.Common
Imports Palladium.Common
Imports Palladium.Common.Enums
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Members take implicit consecutive values from 0, so each one is a zero-based column index.
    ''' After strField14 (46) the numbering continues without comments, so decDiscPerc is 47 and
    ''' intLineNo is 53. Inserting or reordering a member shifts every later index.
    ''' </summary>
    Enum SalesGridCols
        Col0 '=0
        strInvDocID '=1
        dteSystemDate '=2
        dteJournalDate '=3
        dteRequired '=4
        bitReservedNumber '=5
        strReservedNumber '=6
        strUserName '=7
        strCustAcct '=8
        strCustName '=9
        strSoldTo '=10
        strShipTo '=11
        strReference '=12
        decSubTotal '=13
        decVAT '=14
        strDeliveryMethod '=15
        decDeliveryCost '=16
        decTotal '=17
        strFromSO '=18
        strSONumber '=19
        bitPrinted '=20
        bitEmailed '=21
        strSalesName '=22
        strAddInfo '=23
        strCurrency '=24
        bitIsForeign '=25
        decSubTotalF '=26
        decVATF '=27
        decDeliveryCostF '=28
        decTotalF '=29
        decExchange '=30
        strTerm '=31
        intDept '=32
        strField1 '=33
        strField2 '=34
        strField3 '=35
        strField4 '=36
        strField5 '=37
        strField6 '=38
        strField7 '=39
        strField8 '=40
        strField9 '=41
        strField10 '=42
        strField11 '=43
        strField12 '=44
        strField13 '=45
        strField14 '=46
        decDiscPerc 'HEADER LEVEL DISCOUNT
        decDiscAmt
        decDiscAmtF
        strFreehandQuoteDocNumber
        statusCode
        strPartExtendedDesc
        intLineNo
        strPartNumber
        strPartDesc
        strLocation
        decQty
        strUnit
        decPriceEaExc
        decLineTotExc
        decLineTaxAmt
        decPriceEaInc
        decLineTotInc
        strTaxCode
        decPriceEaExcF
        decLineTotExcF
        decLineTaxAmtF
        decUnitPriceIncIF
        decLineTotalIncIF
        strInvField1
        strInvField2
        strInvField3
        strInvField4
        strInvField5
        strInvField6
        strLineField1
        strLineField2
        strLineField3
        strLineField4
        strLineField5
        strLineField6
        strLineField7
        strLineField8
        strLineField9
        strLineField10
        strLineField11
        strLineField12
        decLineDiscPerc
        decLineDiscAmt
        decLineDiscAmtF
        bitContainerItem
        decItemWeight
        decVolumetricWeight
        bitPODRequired
    End Enum
    Public Enum Cbotypes
        InvoicesAll
        InvoicesRecurring
        InvoicesStandardTemplate
        OrdersActive
        OrdersAll
        OrdersStandardTemplate
        OrdersCustomTemplate
        OrdersGameTemplate
        OrdersVodacomTemplate
        QuotesActive
        QuotesAll
        QuotesStandardTemplate
    End Enum
    ''' <summary>
    ''' Zero-based column indexes for the serial/lot grid, so strSerialNumber is 3 and dteExpiryDate
    ''' is 6.
    ''' </summary>
    Enum SalesGridColsSerialLot
        col0
        strInvDocID
        intLineNo
        strSerialNumber
        decQty
        bitExpiryDate
        dteExpiryDate
        lngBinCode
        lngBinID
    End Enum
    ''' <summary>
    ''' Bin grid columns, keyed by document and line number like the serial/lot grid: strBinCode is
    ''' 3 and decQty is 4.
    ''' </summary>
    Enum SalesGridColsBin
        Col0
        strInvDocID
        intLineNo
        strBinCode
        decQty
    End Enum
    ''' <summary>
    ''' Builds one KenyaLinesEntity per line whose PartNumber is not Nothing, keeping list order.
    ''' Lines without a part number are dropped, so the result can be shorter than the input. Each
    ''' kept line needs a non-null TaxOject, because its total rate and inclusive flag are read from
    ''' it.
    ''' </summary>
    Private Function CreateListOfDataConverionModelKenya(ByVal flxGrid As List(Of clSalesDocumentLine), ByVal transaction As SqlClient.SqlTransaction) As List(Of KenyaLinesEntity)
        Dim rowIndex As Integer = 0
        Dim ListOfLanguageTranslation As New List(Of KenyaLinesEntity)
        For rowIndex = 0 To flxGrid.Count - 1
            If Not IsNothing(flxGrid.Item(rowIndex).PartNumber) Then
                Dim oCmd As SqlClient.SqlCommand
                Dim kenyaLines As New KenyaLinesEntity()
                kenyaLines.PartNumber = flxGrid.Item(rowIndex).PartNumber
                kenyaLines.Description = flxGrid.Item(rowIndex).PartDesc
                kenyaLines.TaxCode = flxGrid.Item(rowIndex).TaxCode
                kenyaLines.Price = flxGrid.Item(rowIndex).PriceEaInc
                kenyaLines.LineDiscPer = flxGrid.Item(rowIndex).LineDiscPerc
                kenyaLines.LineDiscAmount = flxGrid.Item(rowIndex).LineDiscAmt
                kenyaLines.Qty = flxGrid.Item(rowIndex).Qty
                kenyaLines.LineNo = flxGrid.Item(rowIndex).LineNo
                kenyaLines.Unit = flxGrid.Item(rowIndex).Unit
                Dim TaxDeatils As Palladium.Common.Tax.clTaxLine = flxGrid.Item(rowIndex).TaxOject
                kenyaLines.TaxRate = TaxDeatils.ReturnTotalRate()
                kenyaLines.IsInclusive = TaxDeatils.ReturnTaxIncluded()
                ' Runs one lookup per kept line on cn within the given transaction. ISNULL turns
                ' missing HS values into empty strings, so the assignments below never receive
                ' DBNull.
                oCmd = New SqlClient.SqlCommand("SELECT ISNULL(strHSCode,'') AS strHSCode,ISNULL(strHSDesc,'') AS strHSDesc FROM tblInv (nolock) WHERE strPartNumber=@SQPartNumber", cn, transaction)
                oCmd.Parameters.AddWithValue("@SQPartNumber", flxGrid.Item(rowIndex).PartNumber)
                Using oRs As SqlClient.SqlDataReader = oCmd.ExecuteReader
                    ' Only the first matching row is used. When the part is not in tblInv, HSCode
                    ' and HSDesc keep the default values that KenyaLinesEntity gives them.
                    If oRs.HasRows Then
                        oRs.Read()
                        kenyaLines.HSCode = oRs.Item("strHSCode")
                        kenyaLines.HSDesc = oRs.Item("strHSDesc")
                        oRs.Close()
                    End If
                End Using
                ListOfLanguageTranslation.Add(kenyaLines)

            End If
        Next
        Return ListOfLanguageTranslation
    End Function

    ''' <summary>
    ''' Does nothing unless ESD is enabled and ESDCountry equals "KENYAPhoneCode", because
    ''' Enum.ToString returns the member name.
    ''' </summary>
    Public Sub ProcessESDKenya(ByVal transaction As SqlClient.SqlTransaction, ByVal kenyaTransacton As KenyaCountryTransactionHelperEntity)
        Dim ISEnable As Boolean = DefaultOptions.IsESDEnabled
        Dim ESDCountry As String = "" & DefaultOptions.ESDCountry
        Dim KenyaCountry As String = CountryTeleCodesEnum.KENYAPhoneCode.ToString
        If ISEnable And ESDCountry = KenyaCountry Then
            ' DocNumber is copied before the helper call, and this copy is what gets written as
            ' InvoiceDoc below.
            kenyaTransacton.OriginalDocNumber = kenyaTransacton.DocNumber
            Dim TaxHelper As New KenyaTaxHelper
            Dim rRtn As ReceiptStatusEntity
            ' If KenyaCountryTransaction throws, the error is shown but not rethrown. rRtn then
            ' stays Nothing and the check after this block raises the ESD exception, so every
            ' failure reaches the caller as an exception.
            Try
                rRtn = TaxHelper.KenyaCountryTransaction(kenyaTransacton, False, KenyaTaxHelper.eTIMSDocType.Invoice, Nothing, Nothing)
            Catch ex As Exception
                ErrorDialog.ShowDialog(ex, Me, False)
            End Try

            ' A response that has no invoice number also counts as unsigned.
            If rRtn Is Nothing OrElse String.IsNullOrWhiteSpace(rRtn.InvoiceNum) Then
                Throw New Exception("An error has occurred on the Electronic Signature Device (ESD) and as a result this Document has not been Signed.")
            Else
                If Not IsNothing(rRtn) AndAlso Not IsNothing(kenyaTransacton) Then
                    Dim AddEFDInvoiceDetailsForKenya As New SqlClient.SqlCommand
                    AddEFDInvoiceDetailsForKenya.Connection = cn
                    AddEFDInvoiceDetailsForKenya.Transaction = transaction
                    AddEFDInvoiceDetailsForKenya.CommandText = "AddEFDInvoiceDetailsForKenya"
                    AddEFDInvoiceDetailsForKenya.CommandType = CommandType.StoredProcedure
                    AddEFDInvoiceDetailsForKenya.Parameters.AddWithValue("InvoiceDoc", kenyaTransacton.OriginalDocNumber)
                    ' TransactionType is 0 only when IsInvoice is Nothing, and 1 whenever it holds
                    ' any value.
                    AddEFDInvoiceDetailsForKenya.Parameters.AddWithValue("TransactionType", IIf(IsNothing(kenyaTransacton.IsInvoice), 0, 1))
                    ' Absent response parts are passed as DBNull, so the procedure receives SQL
                    ' NULL.
                    AddEFDInvoiceDetailsForKenya.Parameters.AddWithValue("RequestData", IIf(IsNothing(rRtn.Request), DBNull.Value, rRtn.Request))
                    AddEFDInvoiceDetailsForKenya.Parameters.AddWithValue("ResponseData", IIf(IsNothing(rRtn.Response), DBNull.Value, rRtn.Response))
                    AddEFDInvoiceDetailsForKenya.Parameters.AddWithValue("QRCode", IIf(IsNothing(rRtn.QRcode), DBNull.Value, rRtn.QRcode))
                    AddEFDInvoiceDetailsForKenya.Parameters.AddWithValue("InvoiceNum", IIf(IsNothing(rRtn.InvoiceNum), DBNull.Value, rRtn.InvoiceNum))
                    AddEFDInvoiceDetailsForKenya.ExecuteNonQuery()
                End If
            End If

        End If


    End Sub


End Class
End Namespace
