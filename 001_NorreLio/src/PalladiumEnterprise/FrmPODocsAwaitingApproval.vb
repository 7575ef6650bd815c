' Lists documents awaiting approval and opens the chosen one for review. The form loads and each
' tab switch fetch a DataTable from ClPODocsForPOApproval, either for the current user or for
' "all", and bind that same table to both grids. Double-clicking a row records which row and
' creator were picked, then opens the matching document form in approver mode. That form is given
' a reference to this form, and this form stays hidden until the modal dialog closes.
Imports NorreLio.Palladium.Common
Imports Palladium.Common.[Shared]

Namespace NorreLio.PalladiumEnterprise
Public Class FrmPODocsAwaitingApproval

    Private Sub FrmPODocsAwaitingApprovalLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        BindIRPOData()

    End Sub
    Private Sub gridView1_DoubleClick(sender As Object, e As System.EventArgs) Handles DocsView.DoubleClick
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        ' The DoubleClick event carries no position, so the current screen mouse position is
        ' converted into the grid's client coordinates for hit testing.
        Dim pt As Point = view.GridControl.PointToClient(Control.MousePosition)
        DoRowDoubleClick(view, pt)
    End Sub
    Private Sub DoRowDoubleClick(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView, ByVal pt As Point)
        Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = view.CalcHitInfo(pt)
        ' Double-clicks on headers, empty space or other non-row areas are ignored.
        If info.InRow OrElse info.InRowCell Then
            Dim colCaption As String = If(info.Column Is Nothing, "N/A", info.Column.GetCaption())
            ' The row handle and creator name are stored before the document form opens, so they
            ' are already set while that form is shown.
            lastclicked = info.RowHandle
            CreatorUser = view.GetRowCellValue(info.RowHandle, "strUserName")
            showthedoc(view.GetRowCellValue(info.RowHandle, "strDocID"), view.GetRowCellValue(info.RowHandle, "docType"))
        End If
    End Sub


    Private Sub showthedoc(docID As String, docType As String)
        Dim frmPO As frmPurchases

        ' Len returns 0 for both Nothing and an empty string, so either value opens nothing.
        If Len(docID) = 0 Then Exit Sub


        ' Types are compared in upper case, so "Inventory Requisition" matches as well.
        If docType.ToUpper = "INVENTORY REQUISITION" Then
            Dim FRMIV As New frmInvAdjustments

            FRMIV.SetAdjustmentType(Settings.mEnums.PL_AdjustmentDocType.PL_IRApproval)
            FRMIV.frmPODocsApproval = Me
            FRMIV.blnLoadApproverDoc = True
            FRMIV.strApproverDocNumber = docID
            ' Hidden while the modal dialog runs and shown again once it closes. Dispose is needed
            ' because a form closed after ShowDialog is not disposed automatically.
            Me.Hide()
            FRMIV.ShowDialog()
            Me.Show()
            FRMIV.Dispose()

        ElseIf docType.ToUpper = "CREDIT REQUEST" Then
            ' When this approval setting is off, a credit request row opens nothing.
            If SystemVariables.PL_IsCreditNoteApprovalsActivated Then
                Dim FRMIV As New frmSales(frmSales.SalesType.CreditRequest, False, False, False, "", "")

                FRMIV.frmPODocsApproval = Me
                FRMIV.blnLoadApproverDoc = True
                FRMIV.strApproverDocNumber = docID
                Me.Hide()
                FRMIV.ShowDialog()
                Me.Show()
                FRMIV.Dispose()
            End If

        ElseIf docType.ToUpper = "JOURNAL ENTRY" Then
            If SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated Then
                Dim form = New frmJournalEntry

                form.frmPODocsApproval = Me
                form.blnLoadApproverDoc = True
                form.strApproverDocNumber = docID
                Me.Hide()
                form.ShowDialog()
                Me.Show()
                form.Dispose()

            End If

        Else
            ' Any type not matched above is treated as a purchase requisition. It opens only if
            ' the user has that approval right.
            If PL_oCurrentUser.APPurchaseRequisitions Then


                frmPO = New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
                frmPO.frmPODocsApproval = Me
                frmPO.blnLoadApproverDoc = True
                frmPO.strApproverDocNumber = docID
                Me.Hide()
                frmPO.ShowDialog()
                Me.Show()
                frmPO.Dispose()
            End If

        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' Unlike typing in the box, the button applies the filter at any length, including an
        ' empty one.
        DocsView.ApplyFindFilter(txtSearch.Text)
    End Sub

    Private Sub txtSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearch.KeyPress
        ' KeyPress fires before the typed character reaches Text, so the filter is deferred until
        ' the key has been applied. For example, the fourth key press filters on all four
        ' characters.
        Me.BeginInvoke(New MethodInvoker(Sub()
                                             If Len(txtSearch.Text) > 3 Then
                                                 DocsView.ApplyFindFilter(txtSearch.Text)
                                             End If
                                         End Sub))
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub

    Private Sub cbDocType_SelectedIndexChanged(sender As Object, e As EventArgs)

        BindIRPOData()

    End Sub
    Public Sub BindIRPOData()

        Dim oclass As New ClPODocsForPOApproval
        Dim dtDocs As New DataTable

        ' If neither named tab is selected, the grids receive an empty table.
        If ApprovalsTab.SelectedTab Is ApprovalsTab.TabPages("MyDocumentsTabPage") Then
            dtDocs = oclass.GetAllDocsForApproval(PL_oCurrentUser.UserName)
        ElseIf ApprovalsTab.SelectedTab Is ApprovalsTab.TabPages("AllDocumentsTabPage") Then
            dtDocs = oclass.GetAllDocsForApproval("all")
        End If

        grdPOApprovalDocs.DataSource = dtDocs

        grdPOAllApprovalDocs.DataSource = dtDocs

    End Sub


    Private Sub ApprovalsTab_TabIndexChanged(sender As Object, e As EventArgs) Handles ApprovalsTab.TabIndexChanged

    End Sub

    Private Sub ApprovalsTab_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles ApprovalsTab.Selecting
        Dim oclass As New ClPODocsForPOApproval
        Dim dtDocs As New DataTable

        ' During Selecting, SelectedTab still refers to the old page, so the incoming page is
        ' taken from e.TabPage instead.
        If e.TabPage Is ApprovalsTab.TabPages("MyDocumentsTabPage") Then
            dtDocs = oclass.GetAllDocsForApproval(PL_oCurrentUser.UserName)
        ElseIf e.TabPage Is ApprovalsTab.TabPages("AllDocumentsTabPage") Then
            dtDocs = oclass.GetAllDocsForApproval("all")
        End If

        grdPOApprovalDocs.DataSource = dtDocs

        grdPOAllApprovalDocs.DataSource = dtDocs
    End Sub
End Class
End Namespace
