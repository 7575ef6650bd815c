' 001's documents awaiting approval (FrmPODocsAwaitingApproval): a purchase requisition waiting for
' its approver group is listed for the approver, against the sample company on the SQL Server stand-in.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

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
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .ApprovePurchaseOrders = True}
            Using docs As New FrmPODocsAwaitingApproval
                DialogPlay.Play(Sub() docs.Show(), Function(dlg) False)
                Assert.Equal("PQ-0001 Buyers", docs.DocsView.GetRowCellValue(0, "strDocID") & " " & docs.DocsView.GetRowCellValue(0, "strGroupName"))
            End Using
        End Sub
    End Class
End Namespace
