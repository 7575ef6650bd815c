/*
 * Lists documents awaiting approval by running one of two UNION queries, one branch per document
 * kind, and handing the rows to Query with a column map. Each branch is switched by a boolean
 * parameter compared with 1 in its WHERE clause, so a false flag leaves that branch returning no
 * rows while the query text stays the same. The name "all" picks the query with no approver
 * filter; any other name picks the one that joins approval tracking rows for that user. A separate
 * method lists inventory requisitions alone, and another sets or unsets a purchase requisition's
 * cleared flag.
 */
using System.Collections.Generic;
using Palladium.Common.Shared;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The documents waiting for approval (001's ClPODocsForPOApproval): purchase requisitions,
    /// inventory requisitions, credit requests and journal entries, for one approver or all.
    /// </summary>
    public class PODocsAwaitingApprovalService : ServiceBase
    {
        /// <summary>
        /// Comma-separated pairs of query column and entity property, given to Query as its third
        /// argument; both date columns pair with Date.
        /// </summary>
        private const string Map = "docType=Type,strDocID=DocumentID,dteSystemDate=Date,dteJournalDate=Date,strVendEmpNumber=Number,strVendEmpName=Name,decTotal=DocumentTotal";

        /// <summary>
        /// A UNION takes its column names from the first SELECT, so the journal branch's
        /// dteJournalDate fills the dteSystemDate column, its strComment fills strReference, and
        /// the inventory branch's money alias comes out as decTotal. Credit requests are intDocType
        /// 1 documents whose id begins with CR-. The journal total unions two sums without ALL, so
        /// equal sides collapse: credits 500 and debits 500 give 500, while credits 500 and debits
        /// 300 give 800.
        /// </summary>
        private const string AllDocs =
            "SELECT distinct 'Purchase Requisition' AS docType, tblOrderDocP.[strOrdPDocID] as strDocID ,[dteSystemDate] ,[strUserName] ,[strVendName] as strVendEmpNumber ,[strBoughtFrom] as strVendEmpName ,CAST(strTotFormatted as varchar(50))  as decTotal, strReference, strAddInfo,tblPQApprovalsGroup.strGroupName as strGroupName" +
            " FROM tblOrderDocP Left Join tblOrdersDocP_POApprovals on tblOrderDocP.strOrdPDocID = tblOrdersDocP_POApprovals.strOrdPDocID Inner join tblPQApprovalsGroup on tblPQApprovalsGroup.ID=  tblOrdersDocP_POApprovals.intGroupId" +
            " WHERE bitCleared = 0 and intDocType = 2 and @SQApprovePO = 1" +
            " union Select distinct 'Inventory Requisition' AS docType, strInvIntReqDocID  as strDocID,dteSystemDate,strUserName,ISNULL(tblInvIntReqDoc.strEmpNumber,'') as strVendEmpNumber,ISNULL(strEmpName,'') as strVendEmpName, CAST(dectotal as varchar(50)) as money,'' AS strReference, '' AS strAddInfo,'' as strGroupName" +
            " FROM tblInvIntReqDoc LEFT OUTER JOIN tblEmployees on tblEmployees.strEmpNumber=tblInvIntReqDoc.strEmpNumber WHERE bitCleared = 0 and @SQApproveIR = 1" +
            " union Select DISTINCT 'Credit Request' AS docType ,tblOrderDoc.[strOrdDocID] AS strDocID ,[dteSystemDate] ,[strUserName] ,strCustName AS strVendEmpNumber ,[strSoldTo] AS strVendEmpName ,CAST(strTotFormatted AS VARCHAR(50)) AS decTotal ,strReference ,strAddInfo,tblPQApprovalsGroup.strGroupName as strGroupName" +
            " FROM tblOrderDoc Left Join tblOrdersDoc_CNApprovals on tblOrderDoc.strOrdDocID = tblOrdersDoc_CNApprovals.strOrdDocID Inner join tblPQApprovalsGroup on tblPQApprovalsGroup.ID=  tblOrdersDoc_CNApprovals.intGroupId" +
            " WHERE bitCleared = 0 AND intDocType = 1 and tblOrderDoc.strOrdDocID like 'CR-%' and @SQCNActive = 1" +
            " union  SELECT DISTINCT 'Journal Entry' AS docType ,odp.strJENo AS strDocID ,ODP.dteJournalDate ,ODP.strUserName ,'' AS strVendEmpNumber ,'' AS strVendEmpName" +
            " ,CAST((SELECT SUM(z.temp ) from(select SUM(DT.decCredits) as temp from tblJournalEntryDocApprovalPendingDT DT where strJENo = odp.strJENo UNION SELECT SUM(DT.decDebits) as temp from tblJournalEntryDocApprovalPendingDT DT where strJENo = odp.strJENo) z)  AS VARCHAR(50)) AS decTotal" +
            " ,ODP.strComment ,'' AS strAddInfo,tblPQApprovalsGroup.strGroupName as strGroupName" +
            " FROM tblJournalEntryDocApprovalPending as ODP Left Join tblJournalEntryDoc_GLApprovals on ODP.strJENo = tblJournalEntryDoc_GLApprovals.strJEno Inner join tblPQApprovalsGroup on tblPQApprovalsGroup.ID=  tblJournalEntryDoc_GLApprovals.intGroupId" +
            " WHERE bitPosted = 0 AND @SQGLActive = 1";

        /// <summary>
        /// A purchase requisition or journal entry appears when the user has a pending tracking row
        /// (status 0); in a group with intNotificationOrder 1 every pending approver sees it, with
        /// order 2 only those whose priorityLevel is the lowest among its pending approvers. With
        /// pending approvers at levels 1 and 2, level 1 sees it until their status leaves 0, then
        /// level 2 does. Credit requests always apply the lowest level rule, and inventory
        /// requisitions go to the selected approver.
        /// </summary>
        private const string UserDocs =
            "SELECT distinct 'Purchase Requisition' AS docType, odp.[strOrdPDocID] as strDocID , ODP.dteSystemDate , ODP.strUserName , odp.strVendName as strVendEmpNumber , ODP.strBoughtFrom as strVendEmpName, CAST(ODP.strTotFormatted as varchar(50)) as decTotal, ODP.strReference, ODP.strAddInfo,g.strGroupName as strGroupName" +
            " FROM tblOrderDocP ODP INNER JOIN tblOrdersDocP_POApprovals poa ON odp.strOrdPDocID = poa.strOrdPDocID INNER JOIn tblPQApprovalsGroup g on poa.intGroupId = g.ID INNER JOIn tblApprovalsDocLimit dl on g.ID = dl.intApproverGroupId" +
            " INNER JOIN tblPQApprovalsUserTracking ut on poa.strOrdPDocID = ut.strOrdPDocID and g.ID=ut.intGroupId and dl.strUserName = ut.strUserName" +
            " where odp.bitCleared = 0 and ODP.intDocType = 2 AND ut.strUserName = @UserName and @SQApprovePO = 1 AND ut.intApprovalStatus = 0 AND (g.intNotificationOrder = 2 AND dl.priorityLevel =(Select MIN(priorityLevel) from tblApprovalsDocLimit l" +
            " inner join tblPQApprovalsUserTracking t on l.strUserName = t.strUserName and l.intApproverGroupId = t.intGroupId and poa.strOrdPDocID = t.strOrdPDocID where t.intApprovalStatus = 0) OR g.intNotificationOrder = 1)" +
            " union Select distinct 'Inventory Requisition' AS docType, odp.strInvIntReqDocID as strDocID ,ODP.dteSystemDate ,ODP.strUserName ,ISNULL(ODP.strEmpNumber,'') as strVendEmpNumber ,ISNULL(tblEmployees.strEmpName,'') as strVendEmpName ,CAST(ODP.decTotal as varchar(50)) as decTotal,'' AS strReference, '' AS strAddInfo,'' as strGroupName" +
            " FROM  tblInvIntReqDoc ODP INNER JOIN  tblInvIntReqDoc_IRApprovals poa ON odp.strInvIntReqDocID = poa.strInvIntReqDocID LEFT OUTER JOIN tblEmployees on tblEmployees.strEmpNumber=ODP.strEmpNumber" +
            " where odp.bitCleared = 0 and poa.strSelectedApproverUserName = @UserName and @SQApproveIR = 1" +
            " union SELECT DISTINCT 'Credit Request' AS docType ,odp.[strOrdDocID] AS strDocID ,ODP.dteSystemDate ,ODP.strUserName ,odp.strCustName AS strVendEmpNumber ,ODP.strSoldTo AS strVendEmpName ,CAST(ODP.strTotFormatted AS VARCHAR(50)) AS decTotal ,ODP.strReference ,ODP.strAddInfo,g.strGroupName as strGroupName" +
            " FROM tblOrderDoc ODP INNER JOIN tblOrdersDoc_CNApprovals poa ON odp.strOrdDocID = poa.strOrdDocID INNER JOIN tblPQApprovalsGroup g ON poa.intGroupId = g.ID INNER JOIN tblApprovalsDocLimit dl ON g.ID = dl.intApproverGroupId" +
            " INNER JOIN tblCNApprovalsUserTracking ut ON poa.strOrdDocID = ut.strOrdDocID AND g.ID = ut.intGroupId AND dl.strUserName = ut.strUserName" +
            " WHERE odp.bitCleared = 0 and odp.strOrdDocID like 'CR-%' AND ODP.intDocType = 1 AND ut.strUserName = @UserName AND @SQCNActive = 1 AND ut.intApprovalStatus = 0 AND dl.priorityLevel =(" +
            " SELECT MIN(priorityLevel) FROM tblApprovalsDocLimit l INNER JOIN tblCNApprovalsUserTracking t ON l.strUserName = t.strUserName AND l.intApproverGroupId = t.intGroupId AND poa.strOrdDocID = t.strOrdDocID WHERE t.intApprovalStatus = 0)" +
            " union Select DISTINCT 'Journal Entry' AS docType ,odp.strJENo AS strDocID ,ODP.dteJournalDate ,ODP.strUserName ,'' AS strVendEmpNumber ,'' AS strVendEmpName" +
            " ,CAST((SELECT SUM(z.temp ) from(select SUM(DT.decCredits) as temp from tblJournalEntryDocApprovalPendingDT DT where strJENo = odp.strJENo UNION SELECT SUM(DT.decDebits) as temp from tblJournalEntryDocApprovalPendingDT DT where strJENo = odp.strJENo) z)  AS VARCHAR(50)) AS decTotal" +
            " ,ODP.strComment ,'' AS strAddInfo,g.strGroupName as strGroupName" +
            " FROM tblJournalEntryDocApprovalPending ODP INNER JOIN tblJournalEntryDoc_GLApprovals poa ON odp.strJENo = poa.strJEno INNER JOIN tblPQApprovalsGroup g ON poa.intGroupId = g.ID INNER JOIN tblApprovalsDocLimit dl ON g.ID = dl.intApproverGroupId" +
            " INNER JOIN tblGLApprovalsUserTracking ut ON poa.strJEno = ut.strOrdGLDocID AND g.ID = ut.intGroupId AND dl.strUserName = ut.strUserName" +
            " WHERE odp.bitPosted = 0 AND ut.strUserName =  @UserName AND @SQGLActive = 1 AND ut.intApprovalStatus = 0 " +
            "AND (intNotificationOrder  = 1 OR ((intNotificationOrder = 2) AND (dl.priorityLevel = (SELECT MIN(priorityLevel) FROM tblApprovalsDocLimit l " +
            "INNER JOIN tblGLApprovalsUserTracking t ON l.strUserName = t.strUserName AND l.intApproverGroupId = t.intGroupId AND poa.strJEno = t.strOrdGLDocID WHERE t.intApprovalStatus = 0)))) ";

        /// <summary>
        /// The documents the user ("all": anyone) has to approve: purchase requisitions when the
        /// user approves purchase orders, inventory requisitions when inventory requisitions,
        /// credit requests and journal entries when their approvals are switched on.
        /// </summary>
        public IEnumerable<PODocsAwaitingApprovalEntity> GetAllDocsForApproval(string userName, bool aPPurchaseOrders, bool aPInvRequisitions)
        {
            // The "all" test runs before the null check, so a null user takes UserDocs with an
            // empty name. The credit request and journal branches follow the system settings, not
            // the caller's flags.
            return Query<PODocsAwaitingApprovalEntity>(userName == "all" ? AllDocs : UserDocs,
                new { UserName = userName ?? string.Empty, SQApprovePO = aPPurchaseOrders, SQApproveIR = aPInvRequisitions, SQCNActive = SystemVariables.PL_IsCreditNoteApprovalsActivated, SQGLActive = SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated }, Map);
        }

        /// <summary>The inventory requisitions the user ("all": anyone) has to approve.</summary>
        public IEnumerable<PODocsAwaitingApprovalEntity> GetAllDocsForApprovalofIR(string userName)
        {
            // This query takes no flag, so inventory requisitions are listed without checking the
            // user's approval rights, and it returns no reference, additional information or group
            // columns.
            string sql = userName == "all"
                ? "Select distinct 'Inventory Requisition' AS docType, strInvIntReqDocID  As strDocID,dteSystemDate,strUserName,ISNULL(tblInvIntReqDoc.strEmpNumber,'') as strVendEmpNumber,ISNULL(strEmpName,'') as strVendEmpName,CAST(dectotal AS varchar(50)) AS decTotal FROM tblInvIntReqDoc LEFT OUTER JOIN tblEmployees on tblEmployees.strEmpNumber=tblInvIntReqDoc.strEmpNumber WHERE bitCleared = 0"
                : "SELECT distinct 'Inventory Requisition' AS docType, odp.strInvIntReqDocID as strDocID ,ODP.dteSystemDate ,ODP.strUserName ,ISNULL(ODP.strEmpNumber,'') as strVendEmpNumber ,ISNULL(tblEmployees.strEmpName,'') as strVendEmpName ,CAST(ODP.decTotal AS varchar(50)) as decTotal FROM  tblInvIntReqDoc ODP INNER JOIN  tblInvIntReqDoc_IRApprovals poa ON odp.strInvIntReqDocID = poa.strInvIntReqDocID LEFT OUTER JOIN tblEmployees on tblEmployees.strEmpNumber=ODP.strEmpNumber where odp.bitCleared = 0 and poa.strSelectedApproverUserName = @UserName";
            return Query<PODocsAwaitingApprovalEntity>(sql, new { UserName = userName ?? string.Empty }, Map);
        }

        /// <summary>Clears (or reopens) the purchase requisition, taking it off (or back onto) the lists.</summary>
        public bool TurnBitClearedONOFF(string docId, bool bitClearedValue)
        {
            // A null id is sent as an empty string.
            Execute("Update tblOrderDocP set  [bitCleared] = @SQCleared where strOrdPdocID = @DocId", new { SQCleared = bitClearedValue, DocId = docId ?? string.Empty });
            // True comes back whatever rows the update touched, including none.
            return true;
        }
    }
}
