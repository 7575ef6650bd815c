Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the goods-in-transit reports (arInvGoodsInTransit, arInvGoodsInTransitDetails): table
''' tblInvGoodsInTransit, one row per open transfer (summary) or transfer line (details) that
''' frmRptInvGoodsInTransit fills by position: document, dates, locations, quantity and value, and in
''' the details the bins, item and description.
''' </summary>
Public Class dsInvGoodsInTransit
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvGoodsInTransit As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvGoodsInTransit"
        _tblInvGoodsInTransit = New System.Data.DataTable("tblInvGoodsInTransit")
        With _tblInvGoodsInTransit.Columns
            .Add("strTrfDocID", GetType(String))
            .Add("dteJournalDate", GetType(Date))
            .Add("dteRequiredDate", GetType(Date))
            .Add("strFromLoc", GetType(String))
            .Add("strToLoc", GetType(String))
            .Add("decQty", GetType(Decimal))
            .Add("decAmount", GetType(Decimal))
            .Add("strFromBinLoc", GetType(String))
            .Add("strToBinLoc", GetType(String))
            .Add("strPartNumber", GetType(String))
            .Add("strDesc", GetType(String))
        End With
        Me.Tables.Add(_tblInvGoodsInTransit)
    End Sub

    Public ReadOnly Property tblInvGoodsInTransit As System.Data.DataTable
        Get
            Return _tblInvGoodsInTransit
        End Get
    End Property
End Class
End Namespace
