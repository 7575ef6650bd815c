Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the project allocations report (arProjAlloc): table tblProjects, one row per
''' document line allocated to a project (document kind, number, date, converted flag, part,
''' quantity, price, total, stage), in the column order frmRptPrjAlloc fills it.
''' </summary>
Public Class dsProjAlloc
    Inherits System.Data.DataSet

    Private ReadOnly _tblProjects As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsProjAlloc"
        _tblProjects = New System.Data.DataTable("tblProjects")
        _tblProjects.Columns.Add("ProjectNumber", GetType(String))
        _tblProjects.Columns.Add("ProjectName", GetType(String))
        _tblProjects.Columns.Add("Document", GetType(String))
        _tblProjects.Columns.Add("DocNumber", GetType(String))
        _tblProjects.Columns.Add("DocDate", GetType(Date))
        _tblProjects.Columns.Add("Converted", GetType(Boolean))
        _tblProjects.Columns.Add("PartNumber", GetType(String))
        _tblProjects.Columns.Add("PartDesc", GetType(String))
        _tblProjects.Columns.Add("Quantity", GetType(Decimal))
        _tblProjects.Columns.Add("Each", GetType(Decimal))
        _tblProjects.Columns.Add("Total", GetType(Decimal))
        _tblProjects.Columns.Add("Stage", GetType(String))
        Me.Tables.Add(_tblProjects)
    End Sub

    Public ReadOnly Property tblProjects As System.Data.DataTable
        Get
            Return _tblProjects
        End Get
    End Property
End Class
End Namespace
