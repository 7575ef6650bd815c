Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the documents-without-project report (arProjMiss): table tblProject, one row per
''' document that has no project allocation, in the column order frmRptPrjMiss fills it.
''' </summary>
Public Class dsProjMiss
    Inherits System.Data.DataSet

    Private ReadOnly _tblProject As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsProjMiss"
        _tblProject = New System.Data.DataTable("tblProject")
        _tblProject.Columns.Add("DocNumber", GetType(String))
        _tblProject.Columns.Add("DocDate", GetType(Date))
        _tblProject.Columns.Add("UserName", GetType(String))
        _tblProject.Columns.Add("AcctNumber", GetType(String))
        _tblProject.Columns.Add("AcctName", GetType(String))
        _tblProject.Columns.Add("Total", GetType(Decimal))
        Me.Tables.Add(_tblProject)
    End Sub

    Public ReadOnly Property tblProject As System.Data.DataTable
        Get
            Return _tblProject
        End Get
    End Property
End Class
End Namespace
