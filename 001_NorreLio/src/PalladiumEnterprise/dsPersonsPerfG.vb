Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the sales person performance per invoice and item category (arPersonsPerfG): table
''' tblPersons in the column order frmRptPersonsPerf fills it.
''' </summary>
Public Class dsPersonsPerfG
    Inherits System.Data.DataSet

    Private ReadOnly _tblPersons As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPersonsPerfG"
        _tblPersons = New System.Data.DataTable("tblPersons")
        _tblPersons.Columns.Add("SalesPerson", GetType(String))
        _tblPersons.Columns.Add("Category", GetType(String))
        _tblPersons.Columns.Add("Date", GetType(Date))
        _tblPersons.Columns.Add("Document", GetType(String))
        _tblPersons.Columns.Add("Customer", GetType(String))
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
