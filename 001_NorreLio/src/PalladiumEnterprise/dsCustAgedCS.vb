Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer ageing report (arCustAgedCS): table tblCustomerAgedCS, one row per
''' open transaction line, filled by position by frmRptCustAgedCS: customer, document, dates and
''' type, the amount and its ageing bucket (Amount1 current … Amount5 oldest), then the customer's
''' contact and credit details and the grouping label.
''' </summary>
Public Class dsCustAgedCS
    Inherits System.Data.DataSet

    Private ReadOnly _tblCustomerAgedCS As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCustAgedCS"
        _tblCustomerAgedCS = New System.Data.DataTable("tblCustomerAgedCS")
        With _tblCustomerAgedCS.Columns
            .Add("Name", GetType(String))
            .Add("Reference", GetType(String))
            .Add("DocNumber", GetType(String))
            .Add("Date", GetType(Date))
            .Add("TransType", GetType(Integer))
            .Add("TransTypeDT", GetType(Integer))
            .Add("TransID", GetType(Long))
            .Add("AmountTotal", GetType(Decimal))
            .Add("Amount1", GetType(Decimal))
            .Add("Amount2", GetType(Decimal))
            .Add("Amount3", GetType(Decimal))
            .Add("Amount4", GetType(Decimal))
            .Add("Amount5", GetType(Decimal))
            .Add("Phone", GetType(String))
            .Add("CellPhone", GetType(String))
            .Add("LastReceiptDate", GetType(String))
            .Add("Email", GetType(String))
            .Add("Contact", GetType(String))
            .Add("CreditControl", GetType(String))
            .Add("CreditLimit", GetType(Decimal))
            .Add("CreditHold", GetType(String))
            .Add("Terms", GetType(String))
            .Add("LastReceiptAmount", GetType(Decimal))
            .Add("YTDPurchases", GetType(Decimal))
            .Add("Grouping", GetType(String))
            .Add("ReasonCode", GetType(String))
        End With
        Me.Tables.Add(_tblCustomerAgedCS)
    End Sub

    Public ReadOnly Property tblCustomerAgedCS As System.Data.DataTable
        Get
            Return _tblCustomerAgedCS
        End Get
    End Property
End Class
End Namespace
