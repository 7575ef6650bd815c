' Creates, on construction, a data set with one empty table of fifteen columns and exposes it
' through a read-only property; text, decimal, boolean and date columns are mixed in it.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the sales persons list (arListSalesPersons): table tblSalesPersons with the fields
''' frmRptListSalesPersonsSetup fills by name from tblSalesPersons.
''' </summary>
Public Class dsListSalesPersons
    Inherits System.Data.DataSet

    ''' <summary>
    ''' Assigned once in the constructor and already added to Tables, so rows added through the
    ''' property belong to this data set.
    ''' </summary>
    Private ReadOnly _tblSalesPersons As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsListSalesPersons"
        _tblSalesPersons = New System.Data.DataTable("tblSalesPersons")
        _tblSalesPersons.Columns.Add("strSalesName", GetType(String))
        _tblSalesPersons.Columns.Add("strStreet1", GetType(String))
        _tblSalesPersons.Columns.Add("strStreet2", GetType(String))
        _tblSalesPersons.Columns.Add("strCity", GetType(String))
        _tblSalesPersons.Columns.Add("strProvince", GetType(String))
        _tblSalesPersons.Columns.Add("strPostal", GetType(String))
        _tblSalesPersons.Columns.Add("strPhone", GetType(String))
        _tblSalesPersons.Columns.Add("strCellPhone", GetType(String))
        _tblSalesPersons.Columns.Add("strFax", GetType(String))
        _tblSalesPersons.Columns.Add("strEmail", GetType(String))
        ' Unlike the text columns before it, this and the three columns after it are typed, so a
        ' loaded value that cannot be converted to Decimal, Boolean or Date is rejected on
        ' assignment instead of being kept as text.
        _tblSalesPersons.Columns.Add("decYTDSales", GetType(Decimal))
        _tblSalesPersons.Columns.Add("bitInactive", GetType(Boolean))
        _tblSalesPersons.Columns.Add("dteUpdated", GetType(Date))
        _tblSalesPersons.Columns.Add("dteSince", GetType(Date))
        _tblSalesPersons.Columns.Add("strNotes", GetType(String))
        Me.Tables.Add(_tblSalesPersons)
    End Sub

    Public ReadOnly Property tblSalesPersons As System.Data.DataTable
        Get
            Return _tblSalesPersons
        End Get
    End Property
End Class
End Namespace
