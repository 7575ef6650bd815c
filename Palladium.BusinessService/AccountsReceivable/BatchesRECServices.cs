using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>
    /// Sales documents printed (or e-mailed) in batches: the documents of a kind dated in a period
    /// (not yet printed / e-mailed unless all are asked for), and marking them done.
    /// </summary>
    public abstract class BatchesRECService : ServiceBase
    {
        /// <summary>The flag the batch sets: bitPrinted or bitEmailed.</summary>
        protected abstract string Flag { get; }

        /// <summary>The document table, its number column and the condition choosing the kind.</summary>
        protected abstract (string Table, string Id, string Where) Documents(byte documentType);

        public IEnumerable<InvoiceOrderDetailsEntity> GetInvoiceOrderDetails(byte selectedDocType, byte selectedStatus, DateTime startDate, DateTime endDate, string customerName)
        {
            var doc = Documents(selectedDocType);
            string sql = "SELECT " + doc.Id + " AS InvDocID, dteJournalDate, dteRequired AS Required, strUserName, ISNULL(strCustName, '') AS CustName, strReference, decTotal FROM " + doc.Table +
                " WHERE " + doc.Where + " AND (dteJournalDate BETWEEN @SQStart AND @SQEnd)";
            if (selectedStatus == 0)
                sql += " AND (" + Flag + " = 0)";
            if (!string.IsNullOrEmpty(customerName))
                sql += " AND (strCustName = @SQCust)";
            return Query<InvoiceOrderDetailsEntity>(sql + " ORDER BY " + doc.Id, new { SQStart = startDate, SQEnd = endDate, SQCust = customerName ?? string.Empty });
        }

        /// <summary>Marks the documents done, which takes them out of the batch.</summary>
        protected string MarkDone(List<string> idList, byte documentType)
        {
            var doc = Documents(documentType);
            using (var db = Open(true))
            {
                foreach (string id in idList)
                    db.Execute("UPDATE " + doc.Table + " SET " + Flag + " = 1 WHERE " + doc.Id + " = @SQDocID", new { SQDocID = id });
                db.Commit();
            }
            return Success;
        }
    }

    /// <summary>Print batches: invoices, sales orders, quotes or freehand quotes not yet printed.</summary>
    public class PirntBatchesRECService : BatchesRECService
    {
        protected override string Flag => "bitPrinted";

        protected override (string Table, string Id, string Where) Documents(byte documentType)
        {
            switch ((Palladium.Common.Enums.DocumentTypeEnum)documentType)
            {
                case Palladium.Common.Enums.DocumentTypeEnum.Invoices: return ("tblInvoiceDoc", "strInvDocID", "(bitHistoryTrans = 0)");
                case Palladium.Common.Enums.DocumentTypeEnum.SalesOrders: return ("tblOrderDoc", "strOrdDocID", "(bitCleared = 0) AND intDocType = 1");
                case Palladium.Common.Enums.DocumentTypeEnum.Quotes: return ("tblOrderDoc", "strOrdDocID", "(bitCleared = 0) AND intDocType = 2");
                default: return ("tblOrderDocQ", "strOrdDocID", "(bitCleared = 0)");
            }
        }

        public string RemoverSelectedPrintBatch(List<string> printBatchIdList, byte documentType) => MarkDone(printBatchIdList, documentType);
    }

    /// <summary>E-mail batches: invoices (0), sales orders (1) or quotes (2) not yet e-mailed, with the addresses and forms to send them with.</summary>
    public class EmailBatchesRECService : BatchesRECService
    {
        protected override string Flag => "bitEmailed";

        protected override (string Table, string Id, string Where) Documents(byte documentType)
        {
            switch (documentType)
            {
                case 0: return ("tblInvoiceDoc", "strInvDocID", "(bitHistoryTrans = 0)");
                case 1: return ("tblOrderDoc", "strOrdDocID", "(bitCleared = 0) AND intDocType = 1");
                default: return ("tblOrderDoc", "strOrdDocID", "(bitCleared = 0) AND intDocType = 2");
            }
        }

        public string RemoverSelectedEmailBatch(List<string> emailBatchIdList, byte documentType) => MarkDone(emailBatchIdList, documentType);

        public IEnumerable<CustomerEntity> GetCustomerListForEmailBatch()
        {
            return Query<CustomerEntity>("SELECT strCustName AS CustomerName, strCustDesc AS Description, strEmail, strEmailInv FROM tblCustomers ORDER BY strCustName");
        }

        /// <summary>The customer's invoice e-mail address, VAT number and invoice form.</summary>
        public CustomerEntity GetCustomerForInvoiceEmailBatchesREC(string customerName)
        {
            return Single<CustomerEntity>("SELECT strCustName AS CustomerName, strEmailInv AS Email, strVAT AS VAT, strINVFormDocName AS INVFormDocName FROM tblCustomers WHERE strCustName = @SQstrName", new { SQstrName = customerName });
        }

        /// <summary>The customer's e-mail address, VAT number and order form.</summary>
        public CustomerEntity GetCustomerForOrderEmailBatchesREC(string customerName)
        {
            return Single<CustomerEntity>("SELECT strCustName AS CustomerName, strEmail, strVAT AS VAT, strORDFormDocName AS ORDFormDocName FROM tblCustomers WHERE strCustName = @SQstrName", new { SQstrName = customerName });
        }

        private string Form(string formDocName, string machineName, int type)
        {
            return Scalar<string>("SELECT TOP 1 strForm FROM tblFormsDocs WHERE strName = @FormName AND intType = @SQType AND (strMachine = @MachineName OR strMachine IS NULL) ORDER BY bitGlobal", new { FormName = formDocName, SQType = type, MachineName = machineName }) ?? string.Empty;
        }

        /// <summary>The invoice form (type 5) of the name set up for the machine, else the global one.</summary>
        public string GetFormLocationForEmailBatchesREC(string iNVFormDocName, string machineName) => Form(iNVFormDocName, machineName, 5);

        public string GetFormLocationForOrderEmailBatchesREC(string iNVFormDocName, string machineName) => Form(iNVFormDocName, machineName, 1);

        public string GetFormLocationForQuoteEmailBatchesREC(string iNVFormDocName, string machineName) => Form(iNVFormDocName, machineName, 2);
    }
}
