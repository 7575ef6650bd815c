Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the manufacturing component variance report (arManVariance): table tblManVariance,
''' one row per job component (stock, labour, machine or overhead) with its planned and posted
''' quantity and amount and their variances, in the column order frmRptManVariance fills it.
''' </summary>
Public Class dsManVariance
    Inherits System.Data.DataSet

    Private ReadOnly _tblManVariance As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsManVariance"
        _tblManVariance = New System.Data.DataTable("tblManVariance")
        _tblManVariance.Columns.Add("strJBDocID", GetType(String))
        _tblManVariance.Columns.Add("dteJournalDate", GetType(Date))
        _tblManVariance.Columns.Add("intType", GetType(Integer))
        _tblManVariance.Columns.Add("strWCCode", GetType(String))
        _tblManVariance.Columns.Add("strWCDesc", GetType(String))
        _tblManVariance.Columns.Add("intLineNo", GetType(Integer))
        _tblManVariance.Columns.Add("strCompNumber", GetType(String))
        _tblManVariance.Columns.Add("strCompDesc", GetType(String))
        _tblManVariance.Columns.Add("strLocation", GetType(String))
        _tblManVariance.Columns.Add("decManQtyClosed", GetType(Decimal))
        _tblManVariance.Columns.Add("decManAmountClosed", GetType(Decimal))
        _tblManVariance.Columns.Add("decManQty", GetType(Decimal))
        _tblManVariance.Columns.Add("decManAmount", GetType(Decimal))
        _tblManVariance.Columns.Add("decManQtyVar", GetType(Decimal))
        _tblManVariance.Columns.Add("decManAmountVar", GetType(Decimal))
        Me.Tables.Add(_tblManVariance)
    End Sub

    Public ReadOnly Property tblManVariance As System.Data.DataTable
        Get
            Return _tblManVariance
        End Get
    End Property
End Class
End Namespace
