Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The tax columns clDataConversion writes back on the sales form's item grid (frmSales'
''' SalesGridCols, where frmSales' own FromEntityToFlxGrid writes them).
''' </summary>
Friend NotInheritable Class SalesFlex
    Friend Enum SalesColumn
        TaxCode = 11
        CTax = 12
        FreeHIT = 13
        CTaxDes = 14
        UseMTV = 95
        MinTaxAmount = 96
    End Enum
End Class

''' <summary>
''' The same columns on the quote form's item grid (where frmSalesQuote's own FromEntityToFlxGrid
''' writes them).
''' </summary>
Friend NotInheritable Class FreehandQuoteFlx
    Friend Enum SalesColumn
        TaxCode = 10
        CTax = 11
        FreeHIT = 12
        CTaxDes = 13
        UseMTV = 57
        MinTaxAmount = 58
    End Enum
End Class
End Namespace
