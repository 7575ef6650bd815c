Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the manufacturing production variance report (arManProdVariance): table
''' tblManProdVariance, one row per job by-product with its planned and closed quantity and amount
''' and their variances, in the column order frmRptManProdVariance fills it.
''' </summary>
Public Class dsManProdVariance
    Inherits System.Data.DataSet

    Private ReadOnly _tblManProdVariance As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsManProdVariance"
        _tblManProdVariance = New System.Data.DataTable("tblManProdVariance")
        _tblManProdVariance.Columns.Add("strJBDocID", GetType(String))
        _tblManProdVariance.Columns.Add("dteJournalDate", GetType(Date))
        _tblManProdVariance.Columns.Add("strReference", GetType(String))
        _tblManProdVariance.Columns.Add("strWCCode", GetType(String))
        _tblManProdVariance.Columns.Add("strWCDesc", GetType(String))
        _tblManProdVariance.Columns.Add("strPartNumber", GetType(String))
        _tblManProdVariance.Columns.Add("strPartDesc", GetType(String))
        _tblManProdVariance.Columns.Add("strLocation", GetType(String))
        _tblManProdVariance.Columns.Add("decManQtyClosed", GetType(Decimal))
        _tblManProdVariance.Columns.Add("decManAmountClosed", GetType(Decimal))
        _tblManProdVariance.Columns.Add("decManQty", GetType(Decimal))
        _tblManProdVariance.Columns.Add("decManAmount", GetType(Decimal))
        _tblManProdVariance.Columns.Add("decManQtyVar", GetType(Decimal))
        _tblManProdVariance.Columns.Add("decManAmountVar", GetType(Decimal))
        Me.Tables.Add(_tblManProdVariance)
    End Sub

    Public ReadOnly Property tblManProdVariance As System.Data.DataTable
        Get
            Return _tblManProdVariance
        End Get
    End Property
End Class
End Namespace
