Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer aged detail reports in foreign currency (arCustAgedRGF,
''' arCustAgedRGFByName, arCustomerTrans): table tblCustomerAged, one row per open transaction line with
''' its amount in its ageing band and its currency, in the column order frmRptCustAgedR fills it.
''' </summary>
Public Class dsCustAgedRGF
    Inherits System.Data.DataSet

    Private ReadOnly _tblCustomerAged As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCustAgedRGF"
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
        _tblCustomerAged.Columns.Add("Currency", GetType(String))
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
