' 001's documents awaiting approval (FrmPODocsAwaitingApproval): a purchase requisition waiting for
' its approver group is listed for the approver, and one a clerk records is approved from the list into a
' purchase order, against the sample company on the SQL Server stand-in.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Checks the purchase-requisition approval list against a sample company with PO approvals
    ''' enabled. The first test seeds a pending requisition, its approval row and the approver's
    ''' tracking row directly, then checks that the approver sees it listed. The other two tests
    ''' have a clerk record a requisition through frmPurchases. They then rename the shared current
    ''' user to the group's approver, open the document through the list's non-public showthedoc,
    ''' and click Approve inside the dialog handler. Finally they read back the tracking status and
    ''' the resulting order. Those two differ only in whether tblApprovalsNotifications rows exist.
    ''' MainForm and blnUsingPOApprovals are process-wide and are reset before each test ends.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class PODocsAwaitingApprovalTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ApproverSeesTheRequisitionWaitingForHim()
            ' The requisition as frmPurchases records one for an approver group: pending, with the approver's tracking row.
            AccountsTests.CreateSampleCompany(server,
                "UPDATE tblCoOpts SET blnPOApprovalsEnable = 1, decPODefaultDocLimit = 5000",
                "INSERT INTO tblPQApprovalsGroup (bitInactive, intApproverType, strGroupName, intNotificationOrder, docLimitIncFrom, docLimitIncTo) VALUES (0, 1, 'Buyers', 1, 0, 5000)",
                "INSERT INTO tblApprovalsDocLimit (intApproverGroupId, strUserName, intApproverType, DocLimitIncl, priorityLevel) VALUES (1, 'Administrator', 1, '5000', '1')",
                "INSERT INTO tblOrderDocP (strOrdPDocID, intDocType, bitCleared, dteSystemDate, dteJournalDate, strUserName, strTotFormatted) VALUES ('PQ-0001', 2, 0, '20260615', '20260615', 'Clerk', '100.00')",
                "INSERT INTO tblOrdersDocP_POApprovals (strOrdPDocID, strSelectedApproverUserName, numPOApprovalStatus, intGroupId) VALUES ('PQ-0001', 'Administrator', 0, 1)",
                "INSERT INTO tblPQApprovalsUserTracking (intApprovalStatus, strOrdPDocID, intGroupId, strUserName) VALUES (0, 'PQ-0001', 1, 'Administrator')")
            ' The user name matches strSelectedApproverUserName, the tracking row and the
            ' doc-limit row seeded above; the assertion below expects the list to show this
            ' requisition for that name.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .ApprovePurchaseOrders = True}
            Using docs As New FrmPODocsAwaitingApproval
                DialogPlay.Play(Sub() docs.Show(), Function(dlg) False)
                ' Row 0 must be the seeded requisition with its group name; both cells are joined
                ' so a single comparison covers them.
                Assert.Equal("PQ-0001 Buyers", docs.DocsView.GetRowCellValue(0, "strDocID") & " " & docs.DocsView.GetRowCellValue(0, "strGroupName"))
            End Using
        End Sub

        <Fact>
        Public Sub RequisitionRecordedForTheApproverIsApprovedIntoAnOrder()
            ' Unlike the first test, the group and doc limit use approver type 0 and the doc-limit
            ' check is switched on. Empty notification rows are seeded for both notification
            ' types.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, {
                "UPDATE tblCoOpts SET blnPOApprovalsEnable = 1, blnPOApprovalsDocLimitEnable = 1, decPODefaultDocLimit = 5000",
                "INSERT INTO tblPQApprovalsGroup (bitInactive, intApproverType, strGroupName, intNotificationOrder, docLimitIncFrom, docLimitIncTo) VALUES (0, 0, 'Buyers', 1, 0, 5000)",
                "INSERT INTO tblApprovalsDocLimit (intApproverGroupId, strUserName, intApproverType, DocLimitIncl, priorityLevel) VALUES (1, 'Administrator', 0, '5000', '1')",
                "INSERT INTO tblApprovalsNotifications (NotificationSMS, NotificationEMAIL, intApproverType, intNotificationType) VALUES ('', '', 0, 1), ('', '', 0, 2)"})
            ' SignIn sets up the session, then the same user object is adjusted so the requisition
            ' is recorded under the clerk's name with requisition and approval rights.
            PurchasesTests.SignIn()
            mSystemVariables.PL_oCurrentUser.UserName = "Clerk"
            mSystemVariables.PL_oCurrentUser.APPurchaseRequisitions = True
            mSystemVariables.PL_oCurrentUser.ApprovePurchaseOrders = True
            mSystemVariables.blnUsingPOApprovals = True ' as the main panel sets it when approvals are on

            Dim strReq As String
            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' The clerk's requisition for Acme: five widgets, the Buyers group as its approver, then Record.
                Using pq As New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
                    ' Every step runs through DialogPlay so any dialog it raises is offered to the
                    ' handler; returning False claims none of them.
                    DialogPlay.Play(Sub() pq.Show(), Function(dlg) False)
                    PurchasesTests.PickAcme(pq)
                    ' Grid row 1, column 1 takes the part number and column 4 the quantity; the
                    ' final check expects this 5 as the order's decBuyQty 5.0000.
                    DialogPlay.Play(Sub() PurchasesTests.Edit(pq.flxPurchases, 1, 1, "WIDGET"), Function(dlg) False)
                    DialogPlay.Play(Sub() PurchasesTests.Edit(pq.flxPurchases, 1, 4, "5"), Function(dlg) False)
                    pq.txtShipTo.Text = "Main store"
                    DialogPlay.Play(Sub() pq.btnRecord.PerformClick(), Function(dlg) False)
                    ' The document number is read after Record, so it is the number the recorded
                    ' requisition was stored under.
                    strReq = pq.txtDocNumber.Text
                    ' Buyers is the only group seeded, and its 0 to 5000 range is what the form
                    ' shows as the approver.
                    Assert.Equal("Buyers", pq.cboApprovers.Text)
                End Using

                ' Only the name changes; the clerk's rights set above stay on the same user
                ' object.
                mSystemVariables.PL_oCurrentUser.UserName = "Administrator" ' the group's approver
                ' 005's WPF awaiting-approval list opens it through clWPFOptions (which it finds by name; under Mono
                ' that look-up fails once 001's types have been listed, so it is made here): the requisition for approval.
                Dim strOpened As String = Nothing
                ' The handler claims only a frmPurchases dialog. It records that dialog's document
                ' number and whether Approve is visible, then closes it. The expected result is
                ' the requisition's number followed by True.
                DialogPlay.Play(Sub() Call New clWPFOptions().OpenAwaitingPRApprovalFormByDocNumber(strReq),
                    Function(dlg)
                        Dim pr = TryCast(dlg, frmPurchases)
                        If pr Is Nothing Then Return False
                        strOpened = pr.txtDocNumber.Text & " " & pr.btnApprove.Visible
                        pr.Close()
                        Return True
                    End Function)
                Assert.Equal(strReq & " True", strOpened)

                ' The administrator, the group's approver, double-clicks it in the list; the requisition opens with Approve, which he clicks.
                Using docs As New FrmPODocsAwaitingApproval
                    DialogPlay.Play(Sub() docs.Show(), Function(dlg) False)
                    Assert.Equal(strReq, CStr(docs.DocsView.GetRowCellValue(0, "strDocID")))
                    ' showthedoc is non-public and is called through reflection with the document
                    ' number and the docType taken from the list's first row, standing in for the
                    ' double-click.
                    DialogPlay.Play(Sub() docs.GetType().GetMethod("showthedoc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(docs, {strReq, CStr(docs.DocsView.GetRowCellValue(0, "docType"))}),
                        Function(dlg)
                            Dim approve = TryCast(dlg, frmPurchases)
                            If approve Is Nothing Then Return False
                            ' Approve is clicked only when the opened document is the requisition,
                            ' yet any frmPurchases dialog is claimed so it does not go unanswered.
                            If approve.txtDocNumber.Text = strReq Then approve.btnApprove.PerformClick()
                            Return True
                        End Function)
                End Using
                ' The order the approval made, shown on its own.
                For Each po As frmPurchases In Application.OpenForms.OfType(Of frmPurchases)().ToArray()
                    po.Dispose()
                Next
                mSystemVariables.MainForm = Nothing
            End Using
            ' Reset so later tests sharing this collection don't run with approvals switched on.
            mSystemVariables.blnUsingPOApprovals = False

            ' After Approve, the approver's tracking row for this requisition must read 1 instead
            ' of the pending 0 it started at.
            Assert.Equal("1", PurchasesTests.Scalar(strCompany, "SELECT intApprovalStatus FROM tblPQApprovalsUserTracking WHERE strOrdPDocID = '" & strReq & "' AND strUserName = 'Administrator'"))
            ' The order is picked by intDocType 1 and joined to its detail line, so a vendor and
            ' quantity of Acme Supplies and 5.0000 prove the approval produced it.
            Assert.Equal("Acme Supplies|5.0000", PurchasesTests.Scalar(strCompany, "SELECT P.strVendName + '|' + CAST(D.decBuyQty AS varchar) FROM tblOrderDocP P INNER JOIN tblOrderDocPDT D ON P.strOrdPDocID = D.strOrdPDocID WHERE P.intDocType = 1"))
        End Sub

        <Fact>
        Public Sub RequisitionIsApprovedIntoAnOrderInACompanyWithoutNotificationTemplates()
            ' The same setup as the previous test minus tblApprovalsNotifications, so approving
            ' must also succeed with no notification rows present.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, {
                "UPDATE tblCoOpts SET blnPOApprovalsEnable = 1, blnPOApprovalsDocLimitEnable = 1, decPODefaultDocLimit = 5000",
                "INSERT INTO tblPQApprovalsGroup (bitInactive, intApproverType, strGroupName, intNotificationOrder, docLimitIncFrom, docLimitIncTo) VALUES (0, 0, 'Buyers', 1, 0, 5000)",
                "INSERT INTO tblApprovalsDocLimit (intApproverGroupId, strUserName, intApproverType, DocLimitIncl, priorityLevel) VALUES (1, 'Administrator', 0, '5000', '1')"})
            PurchasesTests.SignIn()
            mSystemVariables.PL_oCurrentUser.UserName = "Clerk"
            mSystemVariables.PL_oCurrentUser.APPurchaseRequisitions = True
            mSystemVariables.PL_oCurrentUser.ApprovePurchaseOrders = True
            mSystemVariables.blnUsingPOApprovals = True ' as the main panel sets it when approvals are on

            Dim strReq As String
            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' The clerk's requisition for Acme: five widgets, the Buyers group as its approver, then Record.
                Using pq As New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
                    DialogPlay.Play(Sub() pq.Show(), Function(dlg) False)
                    PurchasesTests.PickAcme(pq)
                    DialogPlay.Play(Sub() PurchasesTests.Edit(pq.flxPurchases, 1, 1, "WIDGET"), Function(dlg) False)
                    DialogPlay.Play(Sub() PurchasesTests.Edit(pq.flxPurchases, 1, 4, "5"), Function(dlg) False)
                    pq.txtShipTo.Text = "Main store"
                    DialogPlay.Play(Sub() pq.btnRecord.PerformClick(), Function(dlg) False)
                    strReq = pq.txtDocNumber.Text
                End Using

                ' The administrator, the group's approver, opens it from the list and clicks Approve.
                mSystemVariables.PL_oCurrentUser.UserName = "Administrator"
                Using docs As New FrmPODocsAwaitingApproval
                    DialogPlay.Play(Sub() docs.Show(), Function(dlg) False)
                    ' Opens the requisition as the list's double-click does and approves it in the
                    ' handler, as in the previous test.
                    DialogPlay.Play(Sub() docs.GetType().GetMethod("showthedoc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(docs, {strReq, CStr(docs.DocsView.GetRowCellValue(0, "docType"))}),
                        Function(dlg)
                            Dim approve = TryCast(dlg, frmPurchases)
                            If approve Is Nothing Then Return False
                            If approve.txtDocNumber.Text = strReq Then approve.btnApprove.PerformClick()
                            Return True
                        End Function)
                End Using
                For Each po As frmPurchases In Application.OpenForms.OfType(Of frmPurchases)().ToArray()
                    po.Dispose()
                Next
                mSystemVariables.MainForm = Nothing
            End Using
            ' Reset so later tests in the collection start without approvals.
            mSystemVariables.blnUsingPOApprovals = False

            ' The approval is judged by the same two database checks as in the test with
            ' notification rows.
            Assert.Equal("1", PurchasesTests.Scalar(strCompany, "SELECT intApprovalStatus FROM tblPQApprovalsUserTracking WHERE strOrdPDocID = '" & strReq & "' AND strUserName = 'Administrator'"))
            Assert.Equal("Acme Supplies|5.0000", PurchasesTests.Scalar(strCompany, "SELECT P.strVendName + '|' + CAST(D.decBuyQty AS varchar) FROM tblOrderDocP P INNER JOIN tblOrderDocPDT D ON P.strOrdPDocID = D.strOrdPDocID WHERE P.intDocType = 1"))
        End Sub
    End Class
End Namespace
