Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the vendor list report (arListVendors): table tblVendors with the fields the
''' report binds and groups on; frmRptListVendors fills it from tblVendors (further columns of
''' SELECT * are added by the adapter).
''' </summary>
Public Class dsListVendors
    Inherits System.Data.DataSet

    Private ReadOnly _tblVendors As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsListVendors"
        _tblVendors = New System.Data.DataTable("tblVendors")
        _tblVendors.Columns.Add("strVendName", GetType(String))
        _tblVendors.Columns.Add("strVendDesc", GetType(String))
        _tblVendors.Columns.Add("strStreet1", GetType(String))
        _tblVendors.Columns.Add("strStreet2", GetType(String))
        _tblVendors.Columns.Add("strCity", GetType(String))
        _tblVendors.Columns.Add("strProvince", GetType(String))
        _tblVendors.Columns.Add("strPostal", GetType(String))
        _tblVendors.Columns.Add("strCountry", GetType(String))
        _tblVendors.Columns.Add("strPhone", GetType(String))
        _tblVendors.Columns.Add("strFax", GetType(String))
        _tblVendors.Columns.Add("strEmail", GetType(String))
        _tblVendors.Columns.Add("bitInventoryVendor", GetType(Boolean))
        Me.Tables.Add(_tblVendors)
    End Sub

    Public ReadOnly Property tblVendors As System.Data.DataTable
        Get
            Return _tblVendors
        End Get
    End Property
End Class
End Namespace
