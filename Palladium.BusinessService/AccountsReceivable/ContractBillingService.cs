/*
 * Reads, looks up and deletes contract billing documents, and runs the periodic billing that
 * invoices them. ContractBillingService queries tblContractBill and its lines, using the Map and
 * LineMap column lists, and hands most customer, delivery and inventory lookups to SalesService or
 * CommonService. ProcessContractBillingService works out each active contract's next invoice date
 * in SQL, then keeps in memory the contracts that fall in the period asked for. After a contract
 * is invoiced, UpdateContractBillDTData records the run; the next GetContractData call works the
 * following date out from what it stored. The process service reuses the first service's lookups
 * and its Map.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>
    /// Contract billing documents (tblContractBill, lines tblContractBillDT): what a customer is
    /// invoiced on each run of its contract type (tblContractBillTypes: how often, on which day).
    /// </summary>
    public class ContractBillingService : ServiceBase
    {
        /// <summary>
        /// Comma-separated column=property pairs passed with the header queries; the field is
        /// internal so the process service can use it too.
        /// </summary>
        internal const string Map = "strContDocID=ContDocID,dtpField13=Field13,dtpField14=Field14,dtpIncreaseStartDate=IncreaseStartDate,blnAllowAnnualIncrease=AllowAnnualIncrease,bitPrinted=Printed,bitEmailed=Emailed,strDelMetCode=DelMethodCode,decExchange=Exchange,decSubTotalF=SubF";
        /// <summary>
        /// The same kind of pairs, for queries on contract lines.
        /// </summary>
        internal const string LineMap = "blnAllowAnnualIncrease=AllowAnnualIncrease,bitDiscountTax=DiscountTax,bitDelCost=IsDelCost,decEaIncTaxF=EaIncTaxf";

        /// <summary>The last contract number used.</summary>
        public long GetDocNumber() => Scalar<long>("SELECT ISNULL(MAX(lngCBNumber), 0) FROM tblLastIDs");

        /// <summary>
        /// A contract type whose bitInactive is null counts as active.
        /// </summary>
        public IEnumerable<string> GetContractType() => Values<string>("SELECT strContBillType FROM tblContractBillTypes WHERE ISNULL(bitInactive, 0) = 0 ORDER BY strContBillType");

        public IEnumerable<string> GetSalesPersons() => new SalesService().GetSalesPersons();

        public IEnumerable<string> GetCustomerDeliveryMethods() => new SalesService().GetCustomerDeliveryMethods();

        public int GetCustomerNumber(string customerName) => new SalesService().GetCustomerName(customerName);

        public DateTime GetMinimumJournalDate(string customerName) => new SalesService().GetMinCustomerDate(customerName);

        public CustomerLocEntity GetCustomerDeliveryLocation(string customerName, string locName) => new SalesService().GetCustomerDeliveryLocation(customerName, locName);

        /// <summary>
        /// The sales type is fixed at Invoice, and the last argument at 1, for every contract
        /// lookup.
        /// </summary>
        public IEnumerable<UpsellItemEntity> GetInvUpsellList(string partNumber, string customerName) => new SalesService().GetInvUpsellList(partNumber, customerName, Palladium.Common.Enums.ARSalesType.Invoice, 1);

        public IEnumerable<TaxCodeExtEntity> GetTaxCodeList(string taxcode)
        {
            // Null rates and flags read as 0.
            return Query<TaxCodeExtEntity>("SELECT strTaxCode AS TaxCode, strTaxName AS TaxName, ISNULL(decRate, 0) AS Rate, ISNULL(bitIncluded, 0) AS IsIncluded, ISNULL(intStatus, 0) AS Status FROM tblTaxCodeExt WHERE strTaxCode = @SQCode ORDER BY strTaxName", new { SQCode = taxcode });
        }

        /// <summary>The contract (an active one, when isContract).</summary>
        public ContractBillEntity GetContractBillData(string documentNumber, bool isContract)
        {
            // When isContract is false, @SQActive is 0 and the contract is returned even if it is
            // inactive.
            return Single<ContractBillEntity>("SELECT * FROM tblContractBill WHERE strContDocID = @SQDoc AND (@SQActive = 0 OR ISNULL(bitInactive, 0) = 0)", new { SQDoc = documentNumber, SQActive = isContract }, Map);
        }

        /// <summary>
        /// Only the user, date and department columns are filled in.
        /// </summary>
        public ContractBillEntity GetUserData(string docNumber) => Single<ContractBillEntity>("SELECT strContDocID, strUserName, dteSystemDate, dteJournalDate, strDepartment FROM tblContractBill WHERE strContDocID = @SQDoc", new { SQDoc = docNumber }, Map);

        /// <summary>The contract's lines with the cost gross profit is worked on.</summary>
        public IEnumerable<ContractBillDTEntity> GetContractBillDTData(string documentNumber, int gpCalcInvLevel, int gpCalcLPP, string location)
        {
            // After the lines are read, each one gets its GPCalc from a separate CommonService
            // call. The location is taken from the line, then from the location argument, then as
            // an empty string. An empty price list is passed, and a null result gives 0.
            var lines = Query<ContractBillDTEntity>("SELECT * FROM tblContractBillDT WHERE strContDocID = @SQDoc ORDER BY intLineNo", new { SQDoc = documentNumber }, LineMap);
            var common = new CommonService();
            foreach (var line in lines)
                line.GPCalc = common.GetInventoryData(new InventoryDataEntity { Part = line.PartNumber, CalcInvLevel = gpCalcInvLevel, CalcLPP = gpCalcLPP, InvLocation = line.Location ?? location ?? "", PriceList = "" })?.GPCalc ?? 0m;
            return lines;
        }

        /// <summary>
        /// The same lines without the gross profit cost, for callers that do not need it.
        /// </summary>
        public IEnumerable<ContractBillDTEntity> GetContractBillDTDetails(string docNumber) => Query<ContractBillDTEntity>("SELECT * FROM tblContractBillDT WHERE strContDocID = @SQDoc ORDER BY intLineNo", new { SQDoc = docNumber }, LineMap);

        public string NavigateDocumentNumberByCustomer(string customerName, string documentId, bool isPrevious, bool isARReturnIcon)
        {
            // An empty customer matches any customer, and an empty document id means the first
            // document (or the last when moving back). Ids are compared as strings: with C001,
            // C002 and C003, moving back from C002 gives C001 and moving on gives C003. When there
            // is nothing further, the current id comes back.
            return Scalar<string>("SELECT TOP 1 strContDocID FROM tblContractBill WHERE (@SQCust = '' OR strCustName = @SQCust) AND (@SQDoc = '' OR strContDocID " + (isPrevious ? "<" : ">") + " @SQDoc) ORDER BY strContDocID" + (isPrevious ? " DESC" : ""),
                new { SQCust = customerName ?? "", SQDoc = documentId ?? "" }) ?? documentId;
        }

        /// <summary>
        /// Navigation by number alone, across all customers.
        /// </summary>
        public string NavigateDocumentNumberByNumber(string documentId, bool isPrevious) => NavigateDocumentNumberByCustomer("", documentId, isPrevious, false);

        public IEnumerable<ContractBillingTypesEntity> GetContractInvoiceDetails(string selectedContractType)
        {
            // Null frequency, day and limit columns read as 0 or false.
            return Query<ContractBillingTypesEntity>("SELECT strContBillType AS ContBillType, strContBillTypeDesc AS ContBillTypeDesc, ISNULL(bitInactive, 0) AS IsInactive, ISNULL(intChargeonFreq, 0) AS ChargeonFreq, ISNULL(intChargeonFreqType, 0) AS ChargeonFreqType, ISNULL(intChargeonDay, 0) AS ChargeonDay, " +
                "ISNULL(bitChargeImmediate, 0) AS IsChargeImmediate, ISNULL(bitLimitOccourance, 0) AS IsLimitOccurrence, ISNULL(intLimitOccouranceTimes, 0) AS LimitOccurrenceTimes, dteSystemDate AS SystemDate FROM tblContractBillTypes WHERE strContBillType = @SQType", new { SQType = selectedContractType });
        }

        /// <summary>The customer's contracts that carry the reference.</summary>
        public IEnumerable<string> GetContractID(string reference, string customerNumber) => Values<string>("SELECT strContDocID FROM tblContractBill WHERE strReference = @SQRef AND strCustName = @SQCust ORDER BY strContDocID", new { SQRef = reference, SQCust = customerNumber });

        /// <summary>
        /// The contract billing screen's save. Its document helper carries no values (no view model
        /// of the program fills one), so there is nothing to record.
        /// </summary>
        public string RecordData(ContractHelperEntity contractHelperEntity)
        {
            throw new InvalidOperationException("A contract billing document is saved from the contract billing screen, which the program does not include.");
        }

        /// <summary>Deletes a contract never invoiced; one the customer has been billed on is refused.</summary>
        public string DeleteDocument(string docNumber)
        {
            // The invoice check and both deletes run on one connection, and Commit is reached only
            // when the check passes.
            using (var db = Open(true))
            {
                // A contract counts as invoiced when an invoice carries its id in strOrdDocID.
                if (db.Scalar<int>("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strOrdDocID = @SQDoc", new { SQDoc = docNumber }) > 0)
                    throw new Palladium.Common.Helpers.InvalidUserOperationException("The contract " + docNumber + " has been invoiced; make it inactive instead.");
                // The lines are deleted before the header row.
                db.Execute("DELETE FROM tblContractBillDT WHERE strContDocID = @SQDoc", new { SQDoc = docNumber });
                db.Execute("DELETE FROM tblContractBill WHERE strContDocID = @SQDoc", new { SQDoc = docNumber });
                db.Commit();
            }
            // Success is returned only after the commit.
            return Success;
        }

        /// <summary>How many invoices the contract has made.</summary>
        public int GetCustomerTransactionCount(string contractDocID) => Scalar<int>("SELECT COUNT(*) FROM tblCustTrans WHERE strOrdDocID = @SQDoc", new { SQDoc = contractDocID });

        /// <summary>
        /// Handled by SalesService.
        /// </summary>
        public string FetchInvLocation(string partNumber, string location) => new SalesService().FetchInvLocation(partNumber, location);

        /// <summary>
        /// The address the customer's invoices are e-mailed to.
        /// </summary>
        public string GetCustomerEmailInv(string customerName) => Scalar<string>("SELECT strEmailInv FROM tblCustomers WHERE strCustName = @SQCust", new { SQCust = customerName });

        /// <summary>The company's name, address, numbers and logo, as the documents print them.</summary>
        public CompanyEntity GetCompanyData() => Single<CompanyEntity>("SELECT TOP 1 * FROM tblCompany", null, "imgLogo=Logo,strName=Name");

        /// <summary>The company with its logo, or without it when the documents print none.</summary>
        public IEnumerable<CompanyEntity> GetLogoData(bool isDisplayLogo)
        {
            // GetCompanyData takes the first company row, with its logo column mapped.
            var company = GetCompanyData();
            // The logo is cleared on the entity just returned, not in the table; when there is no
            // company, the list is empty.
            if (company != null && !isDisplayLogo) company.Logo = null;
            return company == null ? new List<CompanyEntity>() : new List<CompanyEntity> { company };
        }

        /// <summary>
        /// Flags the contract as e-mailed.
        /// </summary>
        public string UpdateEmail(string docNumber) { Execute("UPDATE tblContractBill SET bitEmailed = 1 WHERE strContDocID = @SQDoc", new { SQDoc = docNumber }); return Success; }

        /// <summary>
        /// Flags the contract as printed.
        /// </summary>
        public string UpdatePrint(string docNumber) { Execute("UPDATE tblContractBill SET bitPrinted = 1 WHERE strContDocID = @SQDoc", new { SQDoc = docNumber }); return Success; }

        /// <summary>
        /// Handled by POSDashboardService.
        /// </summary>
        public IEnumerable<FileEntity> GetFileInfo(string partNumber, int salesDocument, int salesInvoice) => new PointOfSale.POSDashboardService().GetFileInfo(partNumber, salesDocument, salesInvoice);

        /// <summary>
        /// The first match, or null when the customer is unknown.
        /// </summary>
        public CustomerEntity GetCustomerData(string customerName) => new SalesService().GetCustomerDetails(customerName).FirstOrDefault();

        /// <summary>The tender the contract's invoices are paid by.</summary>
        public InvoiceDocSplitPmtEntity GetContractInvoiceSplitPmt(string docNumber) => Single<InvoiceDocSplitPmtEntity>("SELECT strPaidBy AS PaymentTypeName, decTotal AS Total, strReference AS Reference FROM tblContractBill WHERE strContDocID = @SQDoc", new { SQDoc = docNumber });

        /// <summary>The components of the contract's items sold with a bill of materials.</summary>
        public IEnumerable<InvBOMEntity> GetInventoryBOM(string docNumber)
        {
            // A component's quantity is its per-unit quantity times the line's quantity: 2 per
            // unit on a line of 3 gives 6. Lines whose item has no bill of materials are dropped
            // by the inner join. A component missing from tblInv gets a null description.
            return Query<InvBOMEntity>("SELECT B.strPartNumber AS PartNumber, B.strPartItemNumber AS PartItemNumber, B.intQtyToUse * D.decQty AS Qty, I.strDesc AS ItemPartNumberDesc, D.intLineNo AS MainLineNo FROM tblContractBillDT D JOIN tblInvBOM B ON B.strPartNumber = D.strPartNumber LEFT JOIN tblInv I ON I.strPartNumber = B.strPartItemNumber " +
                "WHERE D.strContDocID = @SQDoc ORDER BY D.intLineNo", new { SQDoc = docNumber });
        }

        /// <summary>The contract's items with what is available of them at the location.</summary>
        public IEnumerable<InvEntity> GetInventoryLocationDetails(string location, string docNumber)
        {
            // Every contract line appears; availability is 0 when the item has no tblInvExt row at
            // the location.
            return Query<InvEntity>("SELECT D.strPartNumber AS PartNumber, I.strDesc AS [Desc], ISNULL(E.decAvail, 0) AS SumAvail, @SQLoc AS Location FROM tblContractBillDT D LEFT JOIN tblInv I ON I.strPartNumber = D.strPartNumber LEFT JOIN tblInvExt E ON E.strPartNumber = D.strPartNumber AND E.strLocName = @SQLoc WHERE D.strContDocID = @SQDoc",
                new { SQLoc = location, SQDoc = docNumber });
        }

        /// <summary>
        /// Handled by SalesService.
        /// </summary>
        public IEnumerable<DisplayDeliveryMethodRateServicesAndBillingEntity> GetDeliveryMethodRateBillingContract(string selectedDeliveryMethod) => new SalesService().GetDeliveryMethodRateBilling(selectedDeliveryMethod);
    }

    /// <summary>The contract billing run: the contracts due in a period, each invoiced and its next date moved on.</summary>
    public class ProcessContractBillingService : ServiceBase
    {
        /// <summary>
        /// The same active types the contract screen lists.
        /// </summary>
        public IEnumerable<string> GetContractTypes() => new ContractBillingService().GetContractType();

        /// <summary>
        /// The active contracts (of the type, or all) whose next invoice date (the last run moved on by
        /// the type's frequency in months, else the contract date) falls in the period.
        /// </summary>
        public IEnumerable<ProcessContractBillingEntity> GetContractData(DateTime startDate, DateTime endDate, string selectedContractType, bool isLargeText, string searchText)
        {
            // The frequency in months is F, or 1 when it is null or 0. The next date is the last
            // process date plus F months. A contract never processed uses the journal date minus F
            // months plus F months, which is the journal date itself: with F = 3 and a journal
            // date of 15 Jan, that gives 15 Jan, and after a run on 15 Jan it gives 15 Apr. The
            // search text matches any part of the contract id or the customer name.
            var contracts = Query<ProcessContractBillingEntity>("SELECT C.strContDocID AS ContDocID, C.strCustName AS CustName, ISNULL(K.intDelMethod, 0) AS DelMethod, " +
                "DATEADD(month, CASE WHEN ISNULL(T.intChargeonFreq, 0) = 0 THEN 1 ELSE T.intChargeonFreq END, ISNULL(C.dtpLastProcessDate, DATEADD(month, -CASE WHEN ISNULL(T.intChargeonFreq, 0) = 0 THEN 1 ELSE T.intChargeonFreq END, C.dteJournalDate))) AS NextInvoiceDate " +
                "FROM tblContractBill C LEFT JOIN tblContractBillTypes T ON T.strContBillType = C.strContBillType LEFT JOIN tblCustomers K ON K.strCustName = C.strCustName " +
                "WHERE ISNULL(C.bitInactive, 0) = 0 AND (@SQType = '' OR C.strContBillType = @SQType) AND (@SQSearch = '' OR C.strContDocID LIKE '%' + @SQSearch + '%' OR C.strCustName LIKE '%' + @SQSearch + '%') ORDER BY C.strContDocID",
                new { SQType = selectedContractType ?? "", SQSearch = searchText ?? "" });
            // The period filter runs in memory on every queried contract. The end is widened to
            // the last tick of endDate, so contracts due at any time that day are included.
            return contracts.Where(c => c.NextInvoiceDate >= startDate.Date && c.NextInvoiceDate <= endDate.Date.AddDays(1).AddTicks(-1)).ToList();
        }

        public IEnumerable<ContractBillEntity> ContractBillingInvoiceSearch(ContractBillEntity contractBillInvoiceEntity)
        {
            // A null search entity gives a blank one, which matches every contract.
            var find = contractBillInvoiceEntity ?? new ContractBillEntity();
            // Each criterion is skipped when it is null or empty.
            return Query<ContractBillEntity>("SELECT * FROM tblContractBill WHERE (@SQCust IS NULL OR @SQCust = '' OR strCustName = @SQCust) AND (@SQType IS NULL OR @SQType = '' OR strContBillType = @SQType) AND (@SQDoc IS NULL OR @SQDoc = '' OR strContDocID = @SQDoc) ORDER BY strContDocID",
                new { SQCust = find.CustName, SQType = find.ContBillType, SQDoc = find.ContDocID }, ContractBillingService.Map);
        }

        /// <summary>
        /// When isContract is true, only active contracts are returned; otherwise all are.
        /// </summary>
        public IEnumerable<ContractBillEntity> GetContractBillData(bool isContract) => Query<ContractBillEntity>("SELECT * FROM tblContractBill WHERE @SQAll = 0 OR ISNULL(bitInactive, 0) = 0 ORDER BY strContDocID", new { SQAll = isContract }, ContractBillingService.Map);

        /// <summary>
        /// The string account number is compared with the numeric intGLNumber.
        /// </summary>
        public IEnumerable<string> GetDescription(string accountNumber) => Values<string>("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQGL", new { SQGL = accountNumber });

        public IEnumerable<ContractBillDTEntity> GetContractBillDTData(string contractId, int gpCalcInvLevel, int gpCalcLPP, string defaultInvLocation) => new ContractBillingService().GetContractBillDTData(contractId, gpCalcInvLevel, gpCalcLPP, defaultInvLocation);

        public int GetInvImgCount(string partNumber) => new SalesService().GetImageCount(partNumber);

        public IEnumerable<TaxCodeExtEntity> GetTaxCodeExtData(string taxCode) => new ContractBillingService().GetTaxCodeList(taxCode);

        /// <summary>Keeps the run: the contract was invoiced on the process date (its next date follows from it) and once more.</summary>
        public string UpdateContractBillDTData(string contDocID, DateTime nextInvoiceDate, DateTime processDate)
        {
            // nextInvoiceDate is not stored; the next due date is worked out again from
            // dtpLastProcessDate. A null count starts from 0.
            Execute("UPDATE tblContractBill SET dtpLastProcessDate = @SQDate, intTotalProcessCount = ISNULL(intTotalProcessCount, 0) + 1 WHERE strContDocID = @SQDoc", new { SQDate = processDate, SQDoc = contDocID });
            return Success;
        }

        public IEnumerable<ContractBillingTypesEntity> GetContractBillDetails(string conDocID)
        {
            // Looks up the contract's type, then that type's billing rules.
            string type = Scalar<string>("SELECT strContBillType FROM tblContractBill WHERE strContDocID = @SQDoc", new { SQDoc = conDocID });
            return new ContractBillingService().GetContractInvoiceDetails(type);
        }

        /// <summary>
        /// Handled by SalesService.
        /// </summary>
        public IEnumerable<string> GetPartNumberContainers() => new SalesService().GetPartNumberInvContainers();

        /// <summary>The contract's invoices need no proof of delivery.</summary>
        public string UpdateInvoiceDocNoPODRequired(string contDocID)
        {
            // Applies to every invoice whose strOrdDocID is the contract id.
            Execute("UPDATE tblInvoiceDoc SET bitNoPODRequired = 1 WHERE strOrdDocID = @SQDoc", new { SQDoc = contDocID });
            return Success;
        }
    }
}
