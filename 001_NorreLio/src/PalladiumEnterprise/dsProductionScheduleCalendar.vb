Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set behind the production schedule calendars (frmManufactureProductionSchedule,
''' frmInvProductionSchedule): tblProductionSchedule holds one appointment a job, filled by column
''' position in this order and mapped by name onto the schedule's body, subject, location, start
''' and end.
''' </summary>
Public Class dsProductionScheduleCalendar
    Inherits System.Data.DataSet

    Private ReadOnly _tblProductionSchedule As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsProductionScheduleCalendar"
        _tblProductionSchedule = New System.Data.DataTable("tblProductionSchedule")
        _tblProductionSchedule.Columns.Add("strProdNumber", GetType(String))
        _tblProductionSchedule.Columns.Add("strPartNumber", GetType(String))
        _tblProductionSchedule.Columns.Add("strLocName", GetType(String))
        _tblProductionSchedule.Columns.Add("dteStart", GetType(Date))
        _tblProductionSchedule.Columns.Add("dteEnd", GetType(Date))
        Me.Tables.Add(_tblProductionSchedule)
    End Sub

    Public ReadOnly Property tblProductionSchedule As System.Data.DataTable
        Get
            Return _tblProductionSchedule
        End Get
    End Property
End Class
End Namespace
