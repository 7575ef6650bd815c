Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the resources report (crManResources): frmRptManResources copies its query's columns by
''' position: labour (intType 0) and machinery (1) with their account and rates.
''' </summary>
Public Class dsManResources
    Inherits System.Data.DataSet

    Private ReadOnly _tblManResource As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsManResources"
        _tblManResource = New System.Data.DataTable("tblManResource")
        _tblManResource.Columns.Add("intType", GetType(Integer))
        _tblManResource.Columns.Add("strCode", GetType(String))
        _tblManResource.Columns.Add("strDesc", GetType(String))
        _tblManResource.Columns.Add("intGLNumber", GetType(String))
        _tblManResource.Columns.Add("strAccDesc", GetType(String))
        _tblManResource.Columns.Add("decVariableHourly", GetType(Decimal))
        _tblManResource.Columns.Add("decFixedSetup", GetType(Decimal))
        _tblManResource.Columns.Add("decFixedBreakdown", GetType(Decimal))
        _tblManResource.Columns.Add("bitInactive", GetType(Boolean))
        Me.Tables.Add(_tblManResource)
    End Sub

    Public ReadOnly Property tblManResource As System.Data.DataTable
        Get
            Return _tblManResource
        End Get
    End Property
End Class
End Namespace
