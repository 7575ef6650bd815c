Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the aged stock reports (arInvAgedSum, arInvAgedSumAllLocation): table tblInvAged,
''' one row per item (and location) with its quantity and value on hand split into five age bands,
''' as frmRptInvAged fills it by name.
''' </summary>
Public Class dsInvAgedSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvAged As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvAgedSum"
        _tblInvAged = New System.Data.DataTable("tblInvAged")
        _tblInvAged.Columns.Add("PartNumber", GetType(String))
        _tblInvAged.Columns.Add("Description", GetType(String))
        _tblInvAged.Columns.Add("AmountTotal", GetType(Decimal))
        _tblInvAged.Columns.Add("QtyTotal", GetType(Decimal))
        _tblInvAged.Columns.Add("Amount1", GetType(Decimal))
        _tblInvAged.Columns.Add("Qty1", GetType(Decimal))
        _tblInvAged.Columns.Add("Amount2", GetType(Decimal))
        _tblInvAged.Columns.Add("Qty2", GetType(Decimal))
        _tblInvAged.Columns.Add("Amount3", GetType(Decimal))
        _tblInvAged.Columns.Add("Qty3", GetType(Decimal))
        _tblInvAged.Columns.Add("Amount4", GetType(Decimal))
        _tblInvAged.Columns.Add("Qty4", GetType(Decimal))
        _tblInvAged.Columns.Add("Amount5", GetType(Decimal))
        _tblInvAged.Columns.Add("Qty5", GetType(Decimal))
        _tblInvAged.Columns.Add("Location", GetType(String))
        Me.Tables.Add(_tblInvAged)
    End Sub

    Public ReadOnly Property tblInvAged As System.Data.DataTable
        Get
            Return _tblInvAged
        End Get
    End Property
End Class
End Namespace
