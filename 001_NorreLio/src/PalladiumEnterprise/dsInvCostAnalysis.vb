Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory cost analysis report (arInvCostAnalysis): table tblInvCostAnalysis, one row
''' per item (and location), its on-hand value at average, last and standard cost, in the column order
''' frmRptInvCA fills it by position.
''' </summary>
Public Class dsInvCostAnalysis
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvCostAnalysis As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvCostAnalysis"
        _tblInvCostAnalysis = New System.Data.DataTable("tblInvCostAnalysis")
        _tblInvCostAnalysis.Columns.Add("Number", GetType(String))
        _tblInvCostAnalysis.Columns.Add("Description", GetType(String))
        _tblInvCostAnalysis.Columns.Add("OnHand", GetType(Decimal))
        _tblInvCostAnalysis.Columns.Add("acUnitCost", GetType(Decimal))
        _tblInvCostAnalysis.Columns.Add("acValue", GetType(Decimal))
        _tblInvCostAnalysis.Columns.Add("lrcUnitCost", GetType(Decimal))
        _tblInvCostAnalysis.Columns.Add("lrcValue", GetType(Decimal))
        _tblInvCostAnalysis.Columns.Add("scUnitCost", GetType(Decimal))
        _tblInvCostAnalysis.Columns.Add("scValue", GetType(Decimal))
        _tblInvCostAnalysis.Columns.Add("Location", GetType(String))
        _tblInvCostAnalysis.Columns.Add("Grouping", GetType(String))
        Me.Tables.Add(_tblInvCostAnalysis)
    End Sub

    Public ReadOnly Property tblInvCostAnalysis As System.Data.DataTable
        Get
            Return _tblInvCostAnalysis
        End Get
    End Property
End Class
End Namespace
