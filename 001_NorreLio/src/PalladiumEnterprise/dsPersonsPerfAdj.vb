' Creates one fourteen-column table and adds it to the data set at construction, so the table
' exists, empty, before any caller fills it; the read-only field means the property always returns
' that same table.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the sales person performance with cost of sales adjusted for stock sold short
''' (arPersonsPerfAdj): table tblPersons in the column order frmRptPersonsPerf fills it.
''' </summary>
Public Class dsPersonsPerfAdj
    Inherits System.Data.DataSet

    Private ReadOnly _tblPersons As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPersonsPerfAdj"
        ' Adding columns in this order fixes their positions; a positional fill with fewer than
        ' fourteen values leaves the trailing adjustment columns null.
        _tblPersons = New System.Data.DataTable("tblPersons")
        _tblPersons.Columns.Add("SalesPerson", GetType(String))
        _tblPersons.Columns.Add("Date", GetType(Date))
        _tblPersons.Columns.Add("Document", GetType(String))
        _tblPersons.Columns.Add("Number", GetType(String))
        ' The quantity, stock and cost columns are all Decimal, so fractional quantities and
        ' currency amounts are held without binary rounding.
        _tblPersons.Columns.Add("QtySold", GetType(Decimal))
        _tblPersons.Columns.Add("OnHand", GetType(Decimal))
        _tblPersons.Columns.Add("TotalShort", GetType(Decimal))
        _tblPersons.Columns.Add("TotalMatched", GetType(Decimal))
        _tblPersons.Columns.Add("Revenue", GetType(Decimal))
        _tblPersons.Columns.Add("COGS", GetType(Decimal))
        _tblPersons.Columns.Add("GP", GetType(Decimal))
        _tblPersons.Columns.Add("AdjustedCOGS", GetType(Decimal))
        _tblPersons.Columns.Add("TotalCOGS", GetType(Decimal))
        _tblPersons.Columns.Add("AdjustedGP", GetType(Decimal))
        Me.Tables.Add(_tblPersons)
    End Sub

    Public ReadOnly Property tblPersons As System.Data.DataTable
        Get
            Return _tblPersons
        End Get
    End Property
End Class
End Namespace
