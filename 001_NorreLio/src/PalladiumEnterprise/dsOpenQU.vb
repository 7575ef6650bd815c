Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the open quotes (arOpenQU): table tblOpenQuotes, one row per quote in the column
''' order frmRptOpenQU fills it; the amounts come formatted as text.
''' </summary>
Public Class dsOpenQU
    Inherits System.Data.DataSet

    Private ReadOnly _tblOpenQuotes As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsOpenQU"
        _tblOpenQuotes = New System.Data.DataTable("tblOpenQuotes")
        _tblOpenQuotes.Columns.Add("strCustName", GetType(String))
        _tblOpenQuotes.Columns.Add("strOrdDocID", GetType(String))
        _tblOpenQuotes.Columns.Add("strReference", GetType(String))
        _tblOpenQuotes.Columns.Add("dteJournalDate", GetType(Date))
        _tblOpenQuotes.Columns.Add("decSubTotal", GetType(String))
        _tblOpenQuotes.Columns.Add("decVAT", GetType(String))
        _tblOpenQuotes.Columns.Add("decTotal", GetType(String))
        _tblOpenQuotes.Columns.Add("strCurrency", GetType(String))
        _tblOpenQuotes.Columns.Add("strSalesName", GetType(String))
        Me.Tables.Add(_tblOpenQuotes)
    End Sub

    Public ReadOnly Property tblOpenQuotes As System.Data.DataTable
        Get
            Return _tblOpenQuotes
        End Get
    End Property
End Class
End Namespace
