Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer sales trends graph (arSalesTrendsG.rdlx): table tblSalesTrendsG, one
''' row per customer and month (the month's last day) in the column order frmRptSalesTrendsC fills
''' it.
''' </summary>
Public Class dsSalesTrendsG
    Inherits System.Data.DataSet

    Private ReadOnly _tblSalesTrendsG As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsSalesTrendsG"
        _tblSalesTrendsG = New System.Data.DataTable("tblSalesTrendsG")
        _tblSalesTrendsG.Columns.Add("Customer", GetType(String))
        _tblSalesTrendsG.Columns.Add("Month", GetType(Date))
        _tblSalesTrendsG.Columns.Add("Sales", GetType(Decimal))
        Me.Tables.Add(_tblSalesTrendsG)
    End Sub

    Public ReadOnly Property tblSalesTrendsG As System.Data.DataTable
        Get
            Return _tblSalesTrendsG
        End Get
    End Property
End Class
End Namespace
