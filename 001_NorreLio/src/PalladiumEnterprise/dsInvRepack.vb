Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the repacking report (arInvRepackaging): table InvRepackaging, one row per line of a
''' repacking document (the original item and the items it was repacked into), with the columns
''' frmRptInvRepacking's query returns and the report's fields read.
''' </summary>
Public Class dsInvRepack
    Inherits System.Data.DataSet

    Private ReadOnly _InvRepackaging As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvRepack"
        _InvRepackaging = New System.Data.DataTable("InvRepackaging")
        _InvRepackaging.Columns.Add("strRepackDocID", GetType(String))
        _InvRepackaging.Columns.Add("intLineNo", GetType(Integer))
        _InvRepackaging.Columns.Add("bitOriginalItem", GetType(String))
        _InvRepackaging.Columns.Add("strPartNumber", GetType(String))
        _InvRepackaging.Columns.Add("decQty", GetType(Decimal))
        _InvRepackaging.Columns.Add("decWeight", GetType(Decimal))
        _InvRepackaging.Columns.Add("decTotalWeight", GetType(Decimal))
        _InvRepackaging.Columns.Add("strLocName", GetType(String))
        _InvRepackaging.Columns.Add("strComment", GetType(String))
        _InvRepackaging.Columns.Add("strDesc", GetType(String))
        _InvRepackaging.Columns.Add("strSerialNumber", GetType(String))
        _InvRepackaging.Columns.Add("dteJournalDate", GetType(Date))
        Me.Tables.Add(_InvRepackaging)
    End Sub

    Public ReadOnly Property InvRepackaging As System.Data.DataTable
        Get
            Return _InvRepackaging
        End Get
    End Property
End Class
End Namespace
