Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the sales person performance summary per item category (arPersonsPerfGSum): table
''' tblPersons in the column order frmRptPersonsPerf fills it.
''' </summary>
Public Class dsPersonsPerfGSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblPersons As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPersonsPerfGSum"
        _tblPersons = New System.Data.DataTable("tblPersons")
        _tblPersons.Columns.Add("SalesPerson", GetType(String))
        _tblPersons.Columns.Add("Category", GetType(String))
        _tblPersons.Columns.Add("Revenue", GetType(Decimal))
        _tblPersons.Columns.Add("COGS", GetType(Decimal))
        _tblPersons.Columns.Add("GP", GetType(Decimal))
        _tblPersons.Columns.Add("Margin", GetType(Decimal))
        Me.Tables.Add(_tblPersons)
    End Sub

    Public ReadOnly Property tblPersons As System.Data.DataTable
        Get
            Return _tblPersons
        End Get
    End Property
End Class
End Namespace
