Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory transactions detail (arInvTrans): tblInvTrans, one row per stock
''' movement filled by position by frmRptInvTrans (part number, description, date, module, journal,
''' source, quantity in and out, value in and out, grouping).
''' </summary>
Public Class dsInvTrans
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvTrans As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvTrans"
        _tblInvTrans = New System.Data.DataTable("tblInvTrans")
        With _tblInvTrans.Columns
            .Add("PartNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Date", GetType(Date))
            .Add("Module", GetType(Integer))
            .Add("Journal", GetType(Long))
            .Add("Source", GetType(String))
            .Add("QtyIn", GetType(Decimal))
            .Add("QtyOut", GetType(Decimal))
            .Add("ValueIn", GetType(Decimal))
            .Add("ValueOut", GetType(Decimal))
            .Add("Grouping", GetType(String))
        End With
        Me.Tables.Add(_tblInvTrans)
    End Sub

    Public ReadOnly Property tblInvTrans As System.Data.DataTable
        Get
            Return _tblInvTrans
        End Get
    End Property
End Class
End Namespace
