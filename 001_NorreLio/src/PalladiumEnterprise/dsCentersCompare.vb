Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the profit-centre comparison (arCentersCompare): table tblCenterAlloc, one row per
''' centre and income or expense account filled by position by ucRptCentersCompareSetup and
''' frmRptCentersCompare (centre, account type, account number and description, actual amount,
''' budget for the chosen periods).
''' </summary>
Public Class dsCentersCompare
    Inherits System.Data.DataSet

    Private ReadOnly _tblCenterAlloc As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCentersCompare"
        _tblCenterAlloc = New System.Data.DataTable("tblCenterAlloc")
        With _tblCenterAlloc.Columns
            .Add("Center", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("Account", GetType(String))
            .Add("AcctDesc", GetType(String))
            .Add("Amount", GetType(Decimal))
            .Add("Budget", GetType(Decimal))
        End With
        Me.Tables.Add(_tblCenterAlloc)
    End Sub

    Public ReadOnly Property tblCenterAlloc As System.Data.DataTable
        Get
            Return _tblCenterAlloc
        End Get
    End Property
End Class
End Namespace
