Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Tax enumerations and the stored form of a line's tax (the tax object kept with each document
''' line in the database).
''' </summary>
Public Module modTxFunctions

    ''' <summary>
    ''' Which tax codes a list holds: all, the sales side (codes allowed in sales journals, with the
    ''' taxes' sales accounts), purchases, receipts (sales codes) or payments (purchase codes).
    ''' </summary>
    Public Enum PL_TaxType
        FULLTX = 0
        clTX_Standard = 0
        INCLUSIVE = 0
        PL_TaxType_TAXONLY = 0
        Sales = 1
        SalesTax = 1
        AR = 1
        TXI_SALES = 1
        Customer = 1
        TX_Sales = 1
        TaxSales = 1
        ArTax = 1
        SALES_TAX = 1
        SalesAndWholeSalesTax = 1
        PL_SALES_TAX = 1
        PL_AR = 1
        OUTPUT = 1
        Receivables = 1
        IsSales = 1
        PL_Tx_Sales = 1
        INVTaxCodes = 1
        ON_SALES = 1
        PL_TXTYPE_CASH = 1
        Purchase = 2
        Purchases = 2
        TT_PURCHASE = 2
        PL_TAX_AP = 2
        Supplier = 2
        PL_INPUT_TAX = 2
        WithHolding_AP_Tax = 2
        Receipts = 3
        pltReceipts = 3
        RevTaxCodes = 3
        Payments = 4
        pltPayments = 4
        PayTaxCodes = 4
    End Enum

    ''' <summary>Status of one tax of a line (tblTaxCodeExt.intStatus, tblTaxDT.intStatus).</summary>
    Public Enum PL_TaxStatus
        Taxable = 0
        PL_TX_TAXABLE = 0
        TS_STD_TAX_CODE = 0
        TaxableStatus = 0
        PL_TAXABLE = 0
        PL_TX_TXBL = 0
        taxTaxable = 0
        PL_TX_STATUS_TAXABLE = 0
        PL_TaxTaxable = 0
        eTaxable = 0
        TAX_TAXABLE = 0
        pltStatusTaxable = 0
        IsTaxable = 0
        NonTaxable = 1
        PL_TX_NONTXBL = 1
        TS_NON_TAXABLE = 1
        NonTaxableStatus = 1
        PL_NOT_TAXABLE = 1
        PL_TX_NOTXBL = 1
        taxNonTaxable = 1
        PL_TX_STATUS_NONTAXABLE = 1
        PL_TaxNonTaxable = 1
        eNonTaxable = 1
        TAX_NTX = 1
        PL_NonTaxable = 1
        pltStatusNonTaxable = 1
        IsNonTaxable = 1
        Exempt = 2
        PL_TX_EXEMPT = 2
        TS_EXEMPT = 2
        ExemptStatus = 2
        PL_TAX_EXEMPTED = 2
        taxExempt = 2
        PL_TX_STATUS_EXEMPT = 2
        PL_TaxExempt = 2
        eExempt = 2
        TAX_EXEMPT = 2
        PL_Exempt = 2
        pltStatusExempt = 2
        IsExemptTax = 2
    End Enum

    ''' <summary>Module that wrote a tax record (tblTax.intModule).</summary>
    Public Enum PL_TaxModule
        modPurchases = 1
        modSales = 2
        clTXM_SalesAccounting = 2
        modPayments = 3
        modJournalEntries = 4
        modReceipts = 5
        Receipts = 5
    End Enum

    ''' <summary>Journals a tax code may be used in (tblTaxCodes.intAllowedJournals).</summary>
    Public Enum PL_TaxCodeJournalAllowedIn
        All = 0
        Sales = 1
        Purchases = 2
    End Enum

    ''' <summary>The bytes stored for a line's tax object; Nothing for no object.</summary>
    Public Function TaxObjectSerialize(ByVal TaxLine As clTaxLine) As Byte()
        If TaxLine Is Nothing Then Return Nothing
        Using ms As New MemoryStream()
            Dim bf As New BinaryFormatter()
            bf.Serialize(ms, TaxLine)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' The tax object read back from its stored bytes; Nothing for no bytes (a NULL column). Its
    ''' lines, amounts and manual taxes are kept; the tax code list is not.
    ''' </summary>
    Public Function TaxObjectDeserialize(ByVal Data As Object) As clTaxLine
        If Data Is Nothing OrElse TypeOf Data Is DBNull Then Return Nothing
        Dim bytData As Byte() = CType(Data, Byte())
        If bytData.Length = 0 Then Return Nothing
        Using ms As New MemoryStream(bytData)
            Dim bf As New BinaryFormatter()
            Return CType(bf.Deserialize(ms), clTaxLine)
        End Using
    End Function

End Module
