' Builds an empty data set with one production schedule table. The constructor fixes its columns,
' and the read-only property returns the same instance registered in Tables.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the production schedule summary (arInvProductionScheduleSum): tblProductionSchedule,
''' which frmRptInvProductionSchedule's query fills by name.
''' </summary>
Public Class dsInvProductionScheduleSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblProductionSchedule As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvProductionScheduleSum"
        _tblProductionSchedule = New System.Data.DataTable("tblProductionSchedule")
        With _tblProductionSchedule.Columns
            .Add("strProdNumber", GetType(String))
            .Add("strPartNumber", GetType(String))
            .Add("strDesc", GetType(String))
            ' intReqQty, intManQty and intVariance are typed Decimal despite their prefix, so
            ' fractional quantities from the query fit.
            .Add("intReqQty", GetType(Decimal))
            .Add("strLocName", GetType(String))
            .Add("dteStartDate", GetType(Date))
            .Add("dteDueDate", GetType(Date))
            .Add("strAssemble", GetType(String))
            .Add("blnCompleted", GetType(Boolean))
            .Add("intManQty", GetType(Decimal))
            .Add("strAsmDocID", GetType(String))
            ' This Date column also accepts DBNull by default, which the fill leaves in it where
            ' the query returns no value.
            .Add("dteCompletedDate", GetType(Date))
            .Add("intVariance", GetType(Decimal))
        End With
        Me.Tables.Add(_tblProductionSchedule)
    End Sub

    Public ReadOnly Property tblProductionSchedule As System.Data.DataTable
        Get
            Return _tblProductionSchedule
        End Get
    End Property
End Class
End Namespace
