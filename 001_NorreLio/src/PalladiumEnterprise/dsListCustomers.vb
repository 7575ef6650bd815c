' Creates, when constructed, a data set holding one empty table of eleven text columns and hands
' that table out through a read-only property; no keys, constraints or relations are defined.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer list (arListCustomers): table tblCustomers with the customer columns
''' the report shows.
''' </summary>
Public Class dsListCustomers
    Inherits System.Data.DataSet

    ''' <summary>
    ''' Set once in the constructor, so the property and Tables("tblCustomers") reach the same table
    ''' instance.
    ''' </summary>
    Private ReadOnly _tblCustomers As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsListCustomers"
        _tblCustomers = New System.Data.DataTable("tblCustomers")
        ' Every column is String and allows DBNull by default, so a field left unset stays empty
        ' rather than rejecting the row.
        _tblCustomers.Columns.Add("strCustName", GetType(String))
        _tblCustomers.Columns.Add("strCustDesc", GetType(String))
        _tblCustomers.Columns.Add("strStreet1", GetType(String))
        _tblCustomers.Columns.Add("strStreet2", GetType(String))
        _tblCustomers.Columns.Add("strCity", GetType(String))
        _tblCustomers.Columns.Add("strProvince", GetType(String))
        _tblCustomers.Columns.Add("strPostal", GetType(String))
        _tblCustomers.Columns.Add("strCountry", GetType(String))
        _tblCustomers.Columns.Add("strPhone", GetType(String))
        _tblCustomers.Columns.Add("strFax", GetType(String))
        _tblCustomers.Columns.Add("strEmail", GetType(String))
        Me.Tables.Add(_tblCustomers)
    End Sub

    Public ReadOnly Property tblCustomers As System.Data.DataTable
        Get
            Return _tblCustomers
        End Get
    End Property
End Class
End Namespace
