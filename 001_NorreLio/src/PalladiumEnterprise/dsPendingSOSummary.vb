Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the pending sales orders summary (arPendingSOSummary): table tblPendingSO, one row
''' per open sales order or branch transfer with its total, the value still open, the amount before
''' discount, the discount and the tax, in the column order frmRptPendingSO fills it.
''' </summary>
Public Class dsPendingSOSummary
    Inherits System.Data.DataSet

    Private ReadOnly _tblPendingSO As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPendingSOSummary"
        _tblPendingSO = New System.Data.DataTable("tblPendingSO")
        _tblPendingSO.Columns.Add("Name", GetType(String))
        _tblPendingSO.Columns.Add("DocNumber", GetType(String))
        _tblPendingSO.Columns.Add("Date", GetType(Date))
        _tblPendingSO.Columns.Add("Required", GetType(Date))
        _tblPendingSO.Columns.Add("Total", GetType(Decimal))
        _tblPendingSO.Columns.Add("Remain", GetType(Decimal))
        _tblPendingSO.Columns.Add("SubTotal", GetType(Decimal))
        _tblPendingSO.Columns.Add("DocumentDisc", GetType(Decimal))
        _tblPendingSO.Columns.Add("Tax", GetType(Decimal))
        Me.Tables.Add(_tblPendingSO)
    End Sub

    Public ReadOnly Property tblPendingSO As System.Data.DataTable
        Get
            Return _tblPendingSO
        End Get
    End Property
End Class
End Namespace
