Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the project tenders report (arProjTenders): table tblTenders, one row per quotation
''' or tender line linked to a project, in the column order frmRptPrjTenders fills it.
''' </summary>
Public Class dsPrjTenders
    Inherits System.Data.DataSet

    Private ReadOnly _tblTenders As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPrjTenders"
        _tblTenders = New System.Data.DataTable("tblTenders")
        _tblTenders.Columns.Add("Project", GetType(String))
        _tblTenders.Columns.Add("ProjectName", GetType(String))
        _tblTenders.Columns.Add("Document", GetType(String))
        _tblTenders.Columns.Add("DocDate", GetType(Date))
        _tblTenders.Columns.Add("CustName", GetType(String))
        _tblTenders.Columns.Add("CustDesc", GetType(String))
        _tblTenders.Columns.Add("Reference", GetType(String))
        _tblTenders.Columns.Add("PartNumber", GetType(String))
        _tblTenders.Columns.Add("PartDesc", GetType(String))
        _tblTenders.Columns.Add("Quantity", GetType(Decimal))
        _tblTenders.Columns.Add("Unit", GetType(String))
        _tblTenders.Columns.Add("LineTotExc", GetType(Decimal))
        Me.Tables.Add(_tblTenders)
    End Sub

    Public ReadOnly Property tblTenders As System.Data.DataTable
        Get
            Return _tblTenders
        End Get
    End Property
End Class
End Namespace
