Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer aged detail reports (arCustAgedRG, arCustAgedRGByName): table
''' tblCustomerAged, one row per open transaction line with its amount in its ageing band, in the
''' column order frmRptCustAgedR fills it (term, customer, document, date, transaction and line
''' type, transaction ID, amount, five bands, description, category or department, reference).
''' </summary>
Public Class dsCustAgedRG
    Inherits System.Data.DataSet

    Private ReadOnly _tblCustomerAged As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCustAgedRG"
        _tblCustomerAged = New System.Data.DataTable("tblCustomerAged")
        _tblCustomerAged.Columns.Add("Terms", GetType(String))
        _tblCustomerAged.Columns.Add("Name", GetType(String))
        _tblCustomerAged.Columns.Add("DocNumber", GetType(String))
        _tblCustomerAged.Columns.Add("DueDate", GetType(Date))
        _tblCustomerAged.Columns.Add("TransType", GetType(Integer))
        _tblCustomerAged.Columns.Add("TransTypeDT", GetType(Integer))
        _tblCustomerAged.Columns.Add("TransID", GetType(Long))
        _tblCustomerAged.Columns.Add("AmountTotal", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount1", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount2", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount3", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount4", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Amount5", GetType(Decimal))
        _tblCustomerAged.Columns.Add("Description", GetType(String))
        _tblCustomerAged.Columns.Add("Grouping", GetType(String))
        _tblCustomerAged.Columns.Add("Reference", GetType(String))
        Me.Tables.Add(_tblCustomerAged)
    End Sub

    Public ReadOnly Property tblCustomerAged As System.Data.DataTable
        Get
            Return _tblCustomerAged
        End Get
    End Property
End Class
End Namespace
