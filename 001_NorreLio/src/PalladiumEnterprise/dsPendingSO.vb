Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the pending sales orders report (arPendingSO): table tblPendingSO, one row per open
''' sales order or branch transfer line (customer or location, document, dates, total, value still
''' open, part, quantity ordered and outstanding, description, quantity on hand), in the column
''' order frmRptPendingSO fills it.
''' </summary>
Public Class dsPendingSO
    Inherits System.Data.DataSet

    Private ReadOnly _tblPendingSO As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPendingSO"
        _tblPendingSO = New System.Data.DataTable("tblPendingSO")
        _tblPendingSO.Columns.Add("Name", GetType(String))
        _tblPendingSO.Columns.Add("DocNumber", GetType(String))
        _tblPendingSO.Columns.Add("Date", GetType(Date))
        _tblPendingSO.Columns.Add("Required", GetType(Date))
        _tblPendingSO.Columns.Add("Total", GetType(Decimal))
        _tblPendingSO.Columns.Add("Remain", GetType(Decimal))
        _tblPendingSO.Columns.Add("PartNumber", GetType(String))
        _tblPendingSO.Columns.Add("Qty", GetType(Decimal))
        _tblPendingSO.Columns.Add("QtyRemaining", GetType(Decimal))
        _tblPendingSO.Columns.Add("PartDesc", GetType(String))
        _tblPendingSO.Columns.Add("QtyOnHand", GetType(Decimal))
        Me.Tables.Add(_tblPendingSO)
    End Sub

    Public ReadOnly Property tblPendingSO As System.Data.DataTable
        Get
            Return _tblPendingSO
        End Get
    End Property
End Class
End Namespace
