Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the project resource reports (arProjResources, arProjCashFlow, arProjCheckList,
''' arProjFinInfo): table tblProjectResources, one row per asset assigned to a project with its
''' dates, in the column order frmRptPrjResources, frmRptPrjCashFlow, frmRptPrjCheckList and
''' frmRptPrjFinInfo fill it.
''' </summary>
Public Class dsProjResources
    Inherits System.Data.DataSet

    Private ReadOnly _tblProjectResources As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsProjResources"
        _tblProjectResources = New System.Data.DataTable("tblProjectResources")
        _tblProjectResources.Columns.Add("lngID", GetType(Integer))
        _tblProjectResources.Columns.Add("strProjNumber", GetType(String))
        _tblProjectResources.Columns.Add("strProjName", GetType(String))
        _tblProjectResources.Columns.Add("strAssetCode", GetType(String))
        _tblProjectResources.Columns.Add("strAssetDesc", GetType(String))
        _tblProjectResources.Columns.Add("strReference", GetType(String))
        _tblProjectResources.Columns.Add("dteAssignedDate", GetType(Date))
        _tblProjectResources.Columns.Add("dteLeftDate", GetType(Date))
        Me.Tables.Add(_tblProjectResources)
    End Sub

    Public ReadOnly Property tblProjectResources As System.Data.DataTable
        Get
            Return _tblProjectResources
        End Get
    End Property
End Class
End Namespace
