Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the vendor aged detail reports (arVendAgedRG, arVendAgedRGByName): table
''' tblVendorAged, one row per open transaction line with its amount in its ageing band, in the
''' column order frmRptVendorAgedR fills it (term, vendor, document, date, transaction and line
''' type, transaction ID, amount, five bands, description, category or department, reference).
''' </summary>
Public Class dsVendorAgedRG
    Inherits System.Data.DataSet

    Private ReadOnly _tblVendorAged As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsVendorAgedRG"
        _tblVendorAged = New System.Data.DataTable("tblVendorAged")
        _tblVendorAged.Columns.Add("Terms", GetType(String))
        _tblVendorAged.Columns.Add("Name", GetType(String))
        _tblVendorAged.Columns.Add("DocNumber", GetType(String))
        _tblVendorAged.Columns.Add("DueDate", GetType(Date))
        _tblVendorAged.Columns.Add("TransType", GetType(Integer))
        _tblVendorAged.Columns.Add("TransTypeDT", GetType(Integer))
        _tblVendorAged.Columns.Add("TransID", GetType(Long))
        _tblVendorAged.Columns.Add("AmountTotal", GetType(Decimal))
        _tblVendorAged.Columns.Add("Amount1", GetType(Decimal))
        _tblVendorAged.Columns.Add("Amount2", GetType(Decimal))
        _tblVendorAged.Columns.Add("Amount3", GetType(Decimal))
        _tblVendorAged.Columns.Add("Amount4", GetType(Decimal))
        _tblVendorAged.Columns.Add("Amount5", GetType(Decimal))
        _tblVendorAged.Columns.Add("Description", GetType(String))
        _tblVendorAged.Columns.Add("Grouping", GetType(String))
        _tblVendorAged.Columns.Add("Reference", GetType(String))
        Me.Tables.Add(_tblVendorAged)
    End Sub

    Public ReadOnly Property tblVendorAged As System.Data.DataTable
        Get
            Return _tblVendorAged
        End Get
    End Property
End Class
End Namespace
