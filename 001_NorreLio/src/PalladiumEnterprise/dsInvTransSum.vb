Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory transactions summary (arInvTransSummary): tblInvTrans, one row per
''' item and module filled by position by frmRptInvTrans (part number, description, module, number of
''' transactions, quantity in and out, value in and out, grouping).
''' </summary>
Public Class dsInvTransSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvTrans As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvTransSum"
        _tblInvTrans = New System.Data.DataTable("tblInvTrans")
        With _tblInvTrans.Columns
            .Add("PartNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Module", GetType(Integer))
            .Add("NoTrans", GetType(Integer))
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
