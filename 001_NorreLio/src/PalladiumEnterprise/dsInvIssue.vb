' Builds an empty data set with one table of requisition lines. The constructor fixes the columns,
' and the read-only property returns the same instance that sits in Tables.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the open and issued requisitions (arOpenReq, arOpenReqIssue, arOpenReqIssueCenter):
''' tblInvIssue, which frmRptInvOpenReq's query fills by name.
''' </summary>
Public Class dsInvIssue
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvIssue As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvIssue"
        _tblInvIssue = New System.Data.DataTable("tblInvIssue")
        ' The query fills these columns by name, so each name must match a result column of the
        ' query. Renaming one leaves that column empty after the fill, however the Add calls are
        ' ordered.
        With _tblInvIssue.Columns
            .Add("InvPartNumber", GetType(String))
            .Add("DocumentNumber", GetType(String))
            .Add("Location", GetType(String))
            .Add("InvDescription", GetType(String))
            .Add("RequisitionQty", GetType(Decimal))
            .Add("IssueQty", GetType(Decimal))
            .Add("UnitCost", GetType(Decimal))
            .Add("Amount", GetType(Decimal))
            .Add("Reference", GetType(String))
            .Add("GroupByName", GetType(String))
            .Add("Comment", GetType(String))
            .Add("Date", GetType(Date))
        End With
        Me.Tables.Add(_tblInvIssue)
    End Sub

    Public ReadOnly Property tblInvIssue As System.Data.DataTable
        Get
            Return _tblInvIssue
        End Get
    End Property
End Class
End Namespace
