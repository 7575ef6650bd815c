Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer accruals (arCustomerAccrualByCustomer, arCustomerAccrualByItem): table
''' tblCustomerAccrual, one row per delivery advice line still open, in the column order
''' frmRptCustomerAccrual fills it (customer, journal date as text, delivery advice, sales order,
''' reference, item, description, location, quantity still open, unit, line amount, unit price).
''' </summary>
Public Class dsCustomerAccrual
    Inherits System.Data.DataSet

    Private ReadOnly _tblCustomerAccrual As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCustomerAccrual"
        _tblCustomerAccrual = New System.Data.DataTable("tblCustomerAccrual")
        _tblCustomerAccrual.Columns.Add("Customer", GetType(String))
        _tblCustomerAccrual.Columns.Add("JournalDate", GetType(String))
        _tblCustomerAccrual.Columns.Add("DocNumber", GetType(String))
        _tblCustomerAccrual.Columns.Add("SONumber", GetType(String))
        _tblCustomerAccrual.Columns.Add("Reference", GetType(String))
        _tblCustomerAccrual.Columns.Add("InvNumber", GetType(String))
        _tblCustomerAccrual.Columns.Add("InvDescription", GetType(String))
        _tblCustomerAccrual.Columns.Add("Location", GetType(String))
        _tblCustomerAccrual.Columns.Add("Qty", GetType(Decimal))
        _tblCustomerAccrual.Columns.Add("Unit", GetType(String))
        _tblCustomerAccrual.Columns.Add("LineAmount", GetType(Decimal))
        _tblCustomerAccrual.Columns.Add("UnitPrice", GetType(Decimal))
        Me.Tables.Add(_tblCustomerAccrual)
    End Sub

    Public ReadOnly Property tblCustomerAccrual As System.Data.DataTable
        Get
            Return _tblCustomerAccrual
        End Get
    End Property
End Class
End Namespace
