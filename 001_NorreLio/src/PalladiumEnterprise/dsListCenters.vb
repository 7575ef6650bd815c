Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the profit centre list report (arListCenters): table tblCenters with the five
''' levels and the budget/inactive flags, in the order frmRptListCenters fills them by index.
''' </summary>
Public Class dsListCenters
    Inherits System.Data.DataSet

    Private ReadOnly _tblCenters As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsListCenters"
        _tblCenters = New System.Data.DataTable("tblCenters")
        _tblCenters.Columns.Add("Level1", GetType(String))
        _tblCenters.Columns.Add("Level2", GetType(String))
        _tblCenters.Columns.Add("Level3", GetType(String))
        _tblCenters.Columns.Add("Level4", GetType(String))
        _tblCenters.Columns.Add("Level5", GetType(String))
        _tblCenters.Columns.Add("BudgetR", GetType(Boolean))
        _tblCenters.Columns.Add("BudgetE", GetType(Boolean))
        _tblCenters.Columns.Add("Inactive", GetType(Boolean))
        Me.Tables.Add(_tblCenters)
    End Sub

    Public ReadOnly Property tblCenters As System.Data.DataTable
        Get
            Return _tblCenters
        End Get
    End Property
End Class
End Namespace
