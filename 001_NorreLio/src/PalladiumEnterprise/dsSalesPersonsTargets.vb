Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the sales person targets report (arSalesPersonsTargets): table tblTargets, one row
''' per sales person with the annual target, the target of the chosen budget periods, the sales of
''' the chosen dates and the difference, in the column order frmRptSalesPersonsTargets fills it.
''' </summary>
Public Class dsSalesPersonsTargets
    Inherits System.Data.DataSet

    Private ReadOnly _tblTargets As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsSalesPersonsTargets"
        _tblTargets = New System.Data.DataTable("tblTargets")
        _tblTargets.Columns.Add("SalesName", GetType(String))
        _tblTargets.Columns.Add("AnnualTarget", GetType(Decimal))
        _tblTargets.Columns.Add("PeriodTarget", GetType(Decimal))
        _tblTargets.Columns.Add("PeriodSales", GetType(Decimal))
        _tblTargets.Columns.Add("Variance", GetType(Decimal))
        Me.Tables.Add(_tblTargets)
    End Sub

    Public ReadOnly Property tblTargets As System.Data.DataTable
        Get
            Return _tblTargets
        End Get
    End Property
End Class
End Namespace
