Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the profit-centre mis-allocation report (arCenterMisAlloc): table tblCentDocs, one
''' row per sales, purchase or journal document that posted revenue or expense without a profit-centre
''' allocation, filled by position by frmRptCenterMisAlloc.
''' </summary>
Public Class dsCenterMisAlloc
    Inherits System.Data.DataSet

    Private ReadOnly _tblCentDocs As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCenterMisAlloc"
        _tblCentDocs = New System.Data.DataTable("tblCentDocs")
        With _tblCentDocs.Columns
            .Add("Document", GetType(String))
            .Add("Journal", GetType(Long))
            .Add("Date", GetType(Date))
            .Add("User", GetType(String))
            .Add("Comment", GetType(String))
        End With
        Me.Tables.Add(_tblCentDocs)
    End Sub

    Public ReadOnly Property tblCentDocs As System.Data.DataTable
        Get
            Return _tblCentDocs
        End Get
    End Property
End Class
End Namespace
