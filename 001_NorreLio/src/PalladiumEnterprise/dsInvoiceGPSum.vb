Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the gross profit per invoice (arInvoiceGPSum): table tblCOGS in the column order
''' frmRptGPbyInv fills it (date, invoice, customer, revenue, cost of sales).
''' </summary>
Public Class dsInvoiceGPSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblCOGS As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvoiceGPSum"
        _tblCOGS = New System.Data.DataTable("tblCOGS")
        _tblCOGS.Columns.Add("Date", GetType(Date))
        _tblCOGS.Columns.Add("Document", GetType(String))
        _tblCOGS.Columns.Add("Name", GetType(String))
        _tblCOGS.Columns.Add("Revenue", GetType(Decimal))
        _tblCOGS.Columns.Add("Cost", GetType(Decimal))
        Me.Tables.Add(_tblCOGS)
    End Sub

    Public ReadOnly Property tblCOGS As System.Data.DataTable
        Get
            Return _tblCOGS
        End Get
    End Property
End Class
End Namespace
