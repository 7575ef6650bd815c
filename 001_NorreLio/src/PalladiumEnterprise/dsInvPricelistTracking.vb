' Builds an empty data set with one table of price list changes. Its columns are fixed in the
' constructor and exposed through a read-only property that returns the table also registered in
' Tables.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the price list tracking report (arInvPricelistTracking): table tblInvPricelistTracking,
''' one row per price change, in the column order frmRptInvPricelistTracking fills it by position.
''' </summary>
Public Class dsInvPricelistTracking
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvPricelistTracking As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvPricelistTracking"
        _tblInvPricelistTracking = New System.Data.DataTable("tblInvPricelistTracking")
        _tblInvPricelistTracking.Columns.Add("PartNumber", GetType(String))
        _tblInvPricelistTracking.Columns.Add("Description", GetType(String))
        _tblInvPricelistTracking.Columns.Add("UpdatedDate", GetType(Date))
        _tblInvPricelistTracking.Columns.Add("UserName", GetType(String))
        _tblInvPricelistTracking.Columns.Add("Source", GetType(String))
        _tblInvPricelistTracking.Columns.Add("Pricelist", GetType(String))
        _tblInvPricelistTracking.Columns.Add("PricelistDesc", GetType(String))
        ' PriceFrom and PriceTo are Decimal. Adding or removing a column before them shifts their
        ' values when rows are filled by position.
        _tblInvPricelistTracking.Columns.Add("PriceFrom", GetType(Decimal))
        _tblInvPricelistTracking.Columns.Add("PriceTo", GetType(Decimal))
        ' Date is typed String, unlike UpdatedDate, so it holds the text as written and sorts as
        ' text, not by date.
        _tblInvPricelistTracking.Columns.Add("Date", GetType(String))
        Me.Tables.Add(_tblInvPricelistTracking)
    End Sub

    Public ReadOnly Property tblInvPricelistTracking As System.Data.DataTable
        Get
            Return _tblInvPricelistTracking
        End Get
    End Property
End Class
End Namespace
