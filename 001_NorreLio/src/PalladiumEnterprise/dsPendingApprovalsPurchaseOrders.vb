Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the purchase orders awaiting approval (arPendingApprovalsPO):
''' tblPendingApprovalsPurchaseO, filled by position by frmRptPendingPOApprovals (approval group, order,
''' date, required date, total, approver, status, date of the approval).
''' </summary>
Public Class dsPendingApprovalsPurchaseOrders
    Inherits System.Data.DataSet

    Private ReadOnly _tblPendingApprovalsPurchaseO As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPendingApprovalsPurchaseOrders"
        _tblPendingApprovalsPurchaseO = New System.Data.DataTable("tblPendingApprovalsPurchaseO")
        With _tblPendingApprovalsPurchaseO.Columns
            .Add("Name", GetType(String))
            .Add("DocNumber", GetType(String))
            .Add("Date", GetType(Date))
            .Add("Requird", GetType(Date))
            .Add("Total", GetType(Decimal))
            .Add("Approver", GetType(String))
            .Add("ApprovalStatus", GetType(String))
            .Add("ApprovedDate", GetType(Date))
        End With
        Me.Tables.Add(_tblPendingApprovalsPurchaseO)
    End Sub

    Public ReadOnly Property tblPendingApprovalsPurchaseO As System.Data.DataTable
        Get
            Return _tblPendingApprovalsPurchaseO
        End Get
    End Property
End Class
End Namespace
