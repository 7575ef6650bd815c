Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the company log-in history report (arCoHist): table tblCoHist, one row per log-in
''' that frmRptCoHist reads from the history table (user, local/server/session times, machine).
''' </summary>
Public Class dsCoHist
    Inherits System.Data.DataSet

    Private ReadOnly _tblCoHist As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCoHist"
        _tblCoHist = New System.Data.DataTable("tblCoHist")
        With _tblCoHist.Columns
            .Add("User", GetType(String))
            .Add("Local Time", GetType(Date))
            .Add("Server Time", GetType(Date))
            .Add("Session Date", GetType(Date))
            .Add("Machine Name", GetType(String))
        End With
        Me.Tables.Add(_tblCoHist)
    End Sub

    Public ReadOnly Property tblCoHist As System.Data.DataTable
        Get
            Return _tblCoHist
        End Get
    End Property
End Class
End Namespace
