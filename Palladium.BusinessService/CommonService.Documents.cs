/*
 * Builds the lookup queries behind document pickers and searches, invoice revisions, journal
 * reports, attachment cleanup, session lists, contract billing and payment views. Most methods
 * turn a screen's settings entity into parameters and choose a table or SQL text by integer type
 * codes; dates left at DateTime.MinValue are widened to an open range. Column and table names
 * coming from a screen pass through Column, which keeps letters and digits only and falls back to
 * a default when nothing is left. The revision reads share RevisionWhere, which ties a revision to
 * document number, module and revision number.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService
{
    /// <summary>Document pickers and searches, revisions, contract billing, sessions and bins.</summary>
    public partial class CommonService
    {
        /// <summary>
        /// Purchase documents for the repair pickers: orders (repair, raw-material and plain orders,
        /// quotes when the quote list is chosen) or invoices, in the date range, the department and
        /// location when chosen.
        /// </summary>
        public IEnumerable<PurchaseDocPickerCustomEntity> GetPurchaseDocuments(GetPurchaseDocumentSetEntity getPurchaseDocumentSetEntity)
        {
            var set = getPurchaseDocumentSetEntity;
            int type = (int)set.TypePOPIToFindEnumValue;
            // Type codes 2, 3, 6 and 7 read purchase orders; any other value reads purchase
            // invoices.
            bool orders = type == 2 || type == 3 || type == 6 || type == 7;
            // An unset start becomes a fixed early date and an unset end the date part of
            // DateTime.MaxValue, so BETWEEN spans everything. A selected index of 0 turns off the
            // department or location filter. Doc type 2 is chosen for type 7 or quote index 1,
            // else 1.
            var parameters = new
            {
                SQStart = set.DocumentStartDate == DateTime.MinValue ? new DateTime(1900, 1, 1) : set.DocumentStartDate,
                SQEnd = set.DocumentEndDate == DateTime.MinValue ? DateTime.MaxValue.Date : set.DocumentEndDate,
                SQByDept = set.DepartmentSelectedIndex,
                SQDept = set.SqDept,
                SQByLocation = set.LocationSelectedIndex,
                SQLocation = set.SqLocation ?? string.Empty,
                SQDocType = type == 7 || set.QuotesSelectedIndex == 1 ? 2 : 1
            };
            // Orders filter on intDocType and location; the invoice query below has no location
            // test, so a chosen location narrows only orders.
            if (orders)
                return Query<PurchaseDocPickerCustomEntity>("SELECT D.strOrdPDocID, D.strVendName AS VendorName, V.strVendDesc AS VendorDescription, D.dteJournalDate, D.decTotal AS Total, D.decTotalF, D.strCurrency, D.bitIsForeign, D.strReference FROM tblOrderDocP D LEFT JOIN tblVendors V ON V.strVendName = D.strVendName " +
                    "WHERE D.intDocType = @SQDocType AND D.dteJournalDate BETWEEN @SQStart AND @SQEnd AND (@SQByDept = 0 OR D.intDept = @SQDept) AND (@SQByLocation = 0 OR D.strLocation = @SQLocation) ORDER BY D.strOrdPDocID", parameters);
            return Query<PurchaseDocPickerCustomEntity>("SELECT D.strInvPDocID, D.strVendName AS VendorName, V.strVendDesc AS VendorDescription, D.dteJournalDate, D.decTotal AS Total, D.decTotalF, D.strCurrency, D.bitIsForeign, D.strReference, D.strVendInvNo FROM tblInvoiceDocP D LEFT JOIN tblVendors V ON V.strVendName = D.strVendName " +
                "WHERE D.dteJournalDate BETWEEN @SQStart AND @SQEnd AND (@SQByDept = 0 OR D.intDept = @SQDept) ORDER BY D.strInvPDocID", parameters);
        }

        /// <summary>
        /// Sales (module 0) or purchase documents in the date range whose chosen field holds the
        /// search text; the sales/purchase type picks invoices (0), orders (1) or quotes (2).
        /// </summary>
        public IEnumerable<PurchaseDocPickerCustomEntity> GetAdvanceSearchData(GetAdvanceSearchFormDataSetEntity getAdvanceSearchFormDataSetEntity)
        {
            var set = getAdvanceSearchFormDataSetEntity;
            // The screen's filter field becomes a plain column name, strReference when nothing
            // usable is given.
            string field = Column(set.CheckedFilterFieldName, "strReference");
            string sql;
            // ModuleType 0 is sales, any other value purchases. SalesType 0 reads tblInvoiceDoc, 2
            // tblOrderDocQ, anything else tblOrderDoc. PurchaseType 0 reads tblInvoiceDocP; other
            // types read tblOrderDocP with intDocType 2 for type 2 and 1 otherwise.
            if (set.ModuleType == 0)
            {
                sql = set.SalesType == 0
                    ? "SELECT strInvDocID, strCustName AS CustomerName, strSoldTo, dteJournalDate, decTotal AS Total, decTotalF, strCurrency, bitIsForeign, strReference FROM tblInvoiceDoc"
                    : "SELECT strOrdDocID, strCustName AS CustomerName, strSoldTo, dteJournalDate, decTotal AS Total, decTotalF, strCurrency, bitIsForeign, strReference FROM " + (set.SalesType == 2 ? "tblOrderDocQ" : "tblOrderDoc");
            }
            else
            {
                sql = set.PurchaseType == 0
                    ? "SELECT strInvPDocID, strVendName AS VendorName, dteJournalDate, decTotal AS Total, decTotalF, strCurrency, bitIsForeign, strReference, strVendInvNo FROM tblInvoiceDocP"
                    : "SELECT strOrdPDocID, strVendName AS VendorName, dteJournalDate, decTotal AS Total, decTotalF, strCurrency, bitIsForeign, strReference FROM tblOrderDocP WHERE intDocType = " + (set.PurchaseType == 2 ? "2" : "1");
            }
            // Only the purchase-order text already has a WHERE, so it gets AND and the rest get
            // WHERE; e.g. PurchaseType 1 yields "... WHERE intDocType = 1 AND dteJournalDate
            // BETWEEN ...".
            sql += (sql.Contains(" WHERE ") ? " AND " : " WHERE ") + "dteJournalDate BETWEEN @SQStart AND @SQEnd AND " + field + " LIKE @SQSearch ORDER BY dteJournalDate DESC";
            // StartDate is nullable and replaced when null, while EndDate is replaced when
            // MinValue; a null SearchText gives "%%", matching every non-NULL value of the column.
            return Query<PurchaseDocPickerCustomEntity>(sql, new { SQStart = set.StartDate ?? new DateTime(1900, 1, 1), SQEnd = set.EndDate == DateTime.MinValue ? DateTime.MaxValue.Date : set.EndDate, SQSearch = "%" + set.SearchText + "%" });
        }

        /// <summary>A filter column named by the screen, reduced to a plain column name.</summary>
        private static string Column(string name, string fallback)
        {
            // E.g. "strVendDesc; --" becomes "strVendDesc", and a null or all-symbol name falls
            // back; underscores and dots are dropped too, so only names of letters and digits get
            // through.
            string column = new string((name ?? string.Empty).Where(char.IsLetterOrDigit).ToArray());
            return column.Length == 0 ? fallback : column;
        }

        public IEnumerable<VendorAdvSearchPickerCustomEntity> GetVendorAdvanceSearchData(GetVendorAdvSearchPickerSetEntity getVendorAdvSearchPickerSetEntity)
        {
            // Only the column name is built into the SQL; the search text goes as a parameter with
            // % on both sides.
            string field = Column(getVendorAdvSearchPickerSetEntity.CheckedFilterFieldName, "strVendDesc");
            return Query<VendorAdvSearchPickerCustomEntity>("SELECT strVendName AS VendorName, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12 FROM tblVendors WHERE " + field + " LIKE @SQSearch ORDER BY strVendName",
                new { SQSearch = "%" + getVendorAdvSearchPickerSetEntity.SearchText + "%" });
        }

        public IEnumerable<CustomerAdvSearchPickerCustomEntity> GetCustomerAdvanceSearchData(GetCustomerAdvSearchPickerSetEntity getCustomerAdvSearchPickerSetEntity)
        {
            // Same shape as the vendor search, with strCustDesc as the default column and eighteen
            // extra fields.
            string field = Column(getCustomerAdvSearchPickerSetEntity.CheckedFilterFieldName, "strCustDesc");
            return Query<CustomerAdvSearchPickerCustomEntity>("SELECT strCustName AS CustomerName, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, strField13, strField14, strField15, strField16, strField17, strField18 FROM tblCustomers WHERE " + field + " LIKE @SQSearch ORDER BY strCustName",
                new { SQSearch = "%" + getCustomerAdvSearchPickerSetEntity.SearchText + "%" });
        }

        /// <summary>Projects for the picker: all, or the active (not completed) or the completed ones.</summary>
        public IEnumerable<ProjectsPickerEntity> GetProjectsPickerData(bool isAll, bool isActive, bool isInactive)
        {
            // The flags are ORed: isAll returns every project whatever the others say, and with
            // all three false nothing comes back. A project counts as active while it has no
            // actual completion date; CustomerDetail uses an empty description when the customer
            // is missing.
            return Query<ProjectsPickerEntity>("SELECT P.strProjNumber AS ProjectNumber, P.strProjName AS ProjectName, P.strCustName AS CustomerName, C.strCustDesc AS CustomerDescription, P.strCustName + ' - ' + ISNULL(C.strCustDesc, '') AS CustomerDetail, CAST(P.intStatus AS nvarchar(10)) AS Status, CASE WHEN P.dteActComplete IS NULL THEN 'Active' ELSE 'Completed' END AS StatusName " +
                "FROM tblProjects P LEFT JOIN tblCustomers C ON C.strCustName = P.strCustName WHERE @SQAll = 1 OR (@SQActive = 1 AND P.dteActComplete IS NULL) OR (@SQInactive = 1 AND P.dteActComplete IS NOT NULL) ORDER BY P.strProjNumber",
                new { SQAll = isAll, SQActive = isActive, SQInactive = isInactive });
        }

        /// <summary>
        /// Shared condition naming one revision; the methods below reuse it as is or rewrite parts
        /// of it with Replace.
        /// </summary>
        private const string RevisionWhere = " WHERE strInvDocID = @SQDocNumber and intModule = @SQModule and intRevisionNumber = @SQRevisionNumber";

        /// <summary>The revision's header; module -1 finds it whatever its document type.</summary>
        public IEnumerable<OrderDocDAEntity> GetInvoiceDocREV(string docNumber, int module, int revisionNumber)
        {
            // The module test is swapped for one where -1 matches every module, so several rows
            // can return for one number and revision.
            return Query<OrderDocDAEntity>("SELECT * FROM tblInvoiceDocREV" + RevisionWhere.Replace("intModule = @SQModule", "(@SQModule = -1 OR intModule = @SQModule)"), new { SQDocNumber = docNumber, SQModule = module, SQRevisionNumber = revisionNumber });
        }

        public IEnumerable<InvoiceDocREVEntity> GetInvoiceDocREVSales(string docNumber, int module, int revisionNumber)
        {
            // Replace prefixes the document column with the R alias; the module is matched exactly
            // here, with no -1 case.
            return Query<InvoiceDocREVEntity>("SELECT R.*, C.strCustDesc FROM tblInvoiceDocREV R LEFT JOIN tblCustomers C ON C.strCustName = R.strCustName" + RevisionWhere.Replace("strInvDocID", "R.strInvDocID"), new { SQDocNumber = docNumber, SQModule = module, SQRevisionNumber = revisionNumber });
        }

        /// <summary>
        /// Lines are found through the header's lngEntID in a scalar subquery, which SQL Server
        /// rejects if more than one header matches the number, module and revision.
        /// </summary>
        private const string RevisionLines = "SELECT * FROM tblInvoiceDocREVDT WHERE tblInvoiceDocREVDT.lngEntID = (Select lngEntID from tblInvoiceDocREV" + RevisionWhere + ") ORDER BY intLineNo";

        public IEnumerable<InvoiceDocREVDTEntity> GetInvoiceDocREVDT(string docNumber, int module, int revisionNumber)
        {
            // The third argument maps columns to properties in name=Property pairs: strLocName
            // fills Location and strDesc fills PartDesc.
            return Query<InvoiceDocREVDTEntity>(RevisionLines, new { SQDocNumber = docNumber, SQModule = module, SQRevisionNumber = revisionNumber }, "strLocName=Location,strDesc=PartDesc");
        }

        public IEnumerable<SalesEntity> GetInvoiceDocREVDTSales(string docNumber, int module, int revisionNumber)
        {
            // Same rows as GetInvoiceDocREVDT, mapped to the sales entity: part number to Number,
            // line to LineNumber, discount to DiscountPercentage.
            return Query<SalesEntity>(RevisionLines, new { SQDocNumber = docNumber, SQModule = module, SQRevisionNumber = revisionNumber }, "strPartNumber=Number,intLineNo=LineNumber,strLocName=Location,strDesc=Description,decDisc=DiscountPercentage");
        }

        /// <summary>The revision as the user entered it (any module).</summary>
        public IEnumerable<OrderDocDAEntity> GetInvoiceDocREVForUserEnter(string docNumber, int revisionNumber)
        {
            // No module filter, so revisions of that number from every module are returned.
            return Query<OrderDocDAEntity>("SELECT * FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocNumber and intRevisionNumber = @SQRevisionNumber", new { SQDocNumber = docNumber, SQRevisionNumber = revisionNumber });
        }

        /// <summary>The journal's entries (this year's or last year's journal) with their accounts, in line order.</summary>
        public IEnumerable<JournalEntryReportEntity> GetJournalEntryReportData(bool isCurrentYear, long journalID)
        {
            // An empty suffix reads tblJournal, tblJournalEnt and tblAccounts, "LY" the same
            // tables suffixed LY. The account join is LEFT, so an entry with an unknown GL number
            // still appears; debits come back as text while credits stay numeric.
            string year = isCurrentYear ? "" : "LY";
            return Query<JournalEntryReportEntity>("SELECT J.lngJourID, J.dteJournalDate, J.strComment, J.strSource, E.intGLNumber AS GLNumber, A.strDesc AS Description, CAST(E.decDebits AS nvarchar(50)) AS Debits, E.decCredits AS Credits " +
                "FROM tblJournal" + year + " J INNER JOIN tblJournalEnt" + year + " E ON J.lngJourID = E.lngJourID LEFT JOIN tblAccounts" + year + " A ON A.intGLNumber = E.intGLNumber WHERE J.lngJourID = @SQJourID ORDER BY E.intLineNum", new { SQJourID = journalID });
        }

        /// <summary>Removes the draft attachments held under a temporary document number; how many went.</summary>
        public int DocumentSearchAndDelete(string tempGuid, string type = "")
        {
            // Only unposted rows go, a NULL flag counting as unposted; an empty or null type
            // removes every kind under that number.
            return Execute("DELETE FROM tblDocuments WHERE strDocumentNumber = @SQDocNumber AND (@SQType = '' OR strType = @SQType) AND ISNULL(bitPosted, 0) = 0", new { SQDocNumber = tempGuid, SQType = type ?? string.Empty });
        }

        /// <summary>The distinct locations of a document's lines, comma separated ("1,3,7"); the value may come quoted.</summary>
        public string GetLocationCriteria(string detailTable, string detailField, string detailValue, string locationHandle)
        {
            string value = (detailValue ?? string.Empty).Trim();
            // E.g. "'INV1'" becomes INV1; a lone quote character is left as is since it is not
            // longer than 1.
            if (value.Length > 1 && value.StartsWith("'") && value.EndsWith("'")) value = value.Substring(1, value.Length - 2);
            // Table, match column and result column each pass through Column with invoice-line
            // defaults; no matches give an empty string.
            return string.Join(",", Values<string>("SELECT DISTINCT " + Column(locationHandle, "strLocation") + " FROM " + Column(detailTable, "tblInvoiceDocDT") + " WHERE " + Column(detailField, "strInvDocID") + " = @SQDetailValue", new { SQDetailValue = value }));
        }

        public UserEntity GetUserSessionListByUserName(string Username)
        {
            // Rows with a NULL session id are ignored, so only users with a live session are
            // found.
            return Single<UserEntity>("SELECT strUserName, uidSessionID FROM tblUserSession WHERE strUserName = @SQUserName AND uidSessionID IS NOT NULL", new { SQUserName = Username });
        }

        public IEnumerable<UserEntity> GetUserSessionList() => Query<UserEntity>("SELECT strUserName, uidSessionID, dteLogin AS LastLogin FROM tblUserSession WHERE uidSessionID IS NOT NULL ORDER BY strUserName");

        public IEnumerable<ContractBillInvoiceEntity> ContractBillInvoiceSearch(ContractBillInvoiceEntity contractBillInvoiceEntity)
        {
            // A null type or document id on the entity switches that filter off.
            return Query<ContractBillInvoiceEntity>("SELECT strContDocID, strContBillType FROM tblContractBill WHERE (@SQType IS NULL OR strContBillType = @SQType) AND (@SQDocID IS NULL OR strContDocID = @SQDocID) ORDER BY strContDocID",
                new { SQType = contractBillInvoiceEntity.ContBillType, SQDocID = contractBillInvoiceEntity.ContDocID });
        }

        /// <summary>How many times the contract has been processed (tblContractBill.intTotalProcessCount).</summary>
        public int GetProcessCount(string contractDocID) => Scalar<int?>("SELECT intTotalProcessCount FROM tblContractBill WHERE strContDocID = @strContDocID", new { strContDocID = contractDocID }) ?? 0;

        public ContractBillingTypesEntity GetContractBillTypesData(string contractBillType)
        {
            // Calls the stored procedure by name with strContBillType; the map renames its two
            // occurrence-limit columns to the entity's properties.
            return Single<ContractBillingTypesEntity>("prContractBillTypes_Select", new { strContBillType = contractBillType }, "bitLimitOccourance=IsLimitOccurrence,intLimitOccouranceTimes=LimitOccurrenceTimes");
        }

        /// <summary>The receipts allocated to a document, with their amounts.</summary>
        public IEnumerable<DocumentViewEntity> GetPaymentDocuments(string strDocument)
        {
            // Transactions are found by invoice or order number, then their detail lines, then the
            // receipts those lines point to; lines without a receipt drop out through the inner
            // joins. The currency is the transaction's, blank when NULL.
            return Query<DocumentViewEntity>("SELECT PAY.strSource AS DocNumber, PAY.lngCustPayID AS PayId, DTL.decAmount AS Amount, ISNULL(HDR.strCurrency, '') AS Currency FROM tblCustTrans HDR INNER JOIN tblCustTransDT DTL ON HDR.lngCustTrID = DTL.lngCustTrID INNER JOIN tblCustPay PAY ON DTL.lngCustPayID = PAY.lngCustPayID WHERE HDR.strInvDocID = @SQDocNumber OR HDR.strOrdDocID = @SQDocNumber ORDER BY PAY.lngCustPayID",
                new { SQDocNumber = strDocument });
        }
    }
}
