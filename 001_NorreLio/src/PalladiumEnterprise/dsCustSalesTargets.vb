Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer sales targets report (arCustSalesTargets): table tblTargets, one row per
''' customer that frmRptCustSalesTargets fills: its annual and period targets, period sales and variance.
''' </summary>
Public Class dsCustSalesTargets
    Inherits System.Data.DataSet

    Private ReadOnly _tblTargets As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCustSalesTargets"
        _tblTargets = New System.Data.DataTable("tblTargets")
        With _tblTargets.Columns
            .Add("CustAcct", GetType(String))
            .Add("CustName", GetType(String))
            .Add("Contact", GetType(String))
            .Add("Phone", GetType(String))
            .Add("AnnualTarget", GetType(Decimal))
            .Add("PeriodTarget", GetType(Decimal))
            .Add("PeriodSales", GetType(Decimal))
            .Add("Variance", GetType(Decimal))
        End With
        Me.Tables.Add(_tblTargets)
    End Sub

    Public ReadOnly Property tblTargets As System.Data.DataTable
        Get
            Return _tblTargets
        End Get
    End Property
End Class
End Namespace
