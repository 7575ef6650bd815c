Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the SMS log report (arSMSLog): table tblSMSLog with the fields the report binds, in
''' the order frmRptSMSLog fills them (sender, date, cell number, message, reply flag).
''' </summary>
Public Class dsSMSLog
    Inherits System.Data.DataSet

    Private ReadOnly _tblSMSLog As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsSMSLog"
        _tblSMSLog = New System.Data.DataTable("tblSMSLog")
        _tblSMSLog.Columns.Add("User", GetType(String))
        _tblSMSLog.Columns.Add("Date", GetType(Date))
        _tblSMSLog.Columns.Add("CellNumber", GetType(String))
        _tblSMSLog.Columns.Add("Message", GetType(String))
        _tblSMSLog.Columns.Add("Reply", GetType(Boolean))
        Me.Tables.Add(_tblSMSLog)
    End Sub

    Public ReadOnly Property tblSMSLog As System.Data.DataTable
        Get
            Return _tblSMSLog
        End Get
    End Property
End Class
End Namespace
