using System;
using System.Collections.Generic;
using System.Linq;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>
    /// The sales document picker: the documents of one kind in a date range (orders, quotes, lay-bys
    /// and credit requests in tblOrderDoc by intDocType 1/2/3, delivery advices in tblOrderDocDA,
    /// invoices and credit notes in tblInvoiceDoc), filtered as the picker asks, and the open lines of
    /// the orders picked for conversion to an invoice.
    /// </summary>
    public class SalesDocPickerService : ServiceBase
    {
        public SalesDocPickerService()
        {
        }

        public SalesDocPickerService(string connectionString) : base(connectionString)
        {
        }

        private sealed class Source
        {
            public string Table, Key, Lines, Where;
            public bool HasCleared, HasBookmark, HasWorkshop;
        }

        /// <summary>A credit note: numbered CN… or owed back by the customer (its customer transaction a credit note).</summary>
        private static readonly string CreditNote = "(H.strInvDocID LIKE 'CN%' OR EXISTS (SELECT 1 FROM tblCustTrans T WHERE T.strInvDocID = H.strInvDocID AND T.intTransType = " + (int)mEnums.PL_CustTransType.CRNOTE + "))";

        private static Source SourceOf(SalesDocPickerTypeToFind type)
        {
            Source Orders(string where) => new Source { Table = "tblOrderDoc", Key = "strOrdDocID", Lines = "tblOrderDocDT", Where = where, HasCleared = true, HasBookmark = true, HasWorkshop = true };
            Source Invoices(string where) => new Source { Table = "tblInvoiceDoc", Key = "strInvDocID", Lines = "tblInvoiceDocDT", Where = where + " AND ISNULL(H.bitHistoryTrans, 0) = 0", HasBookmark = true, HasWorkshop = true };
            switch (type)
            {
                case SalesDocPickerTypeToFind.ConvertDocument:
                case SalesDocPickerTypeToFind.Order:
                case SalesDocPickerTypeToFind.SalesOrder:
                case SalesDocPickerTypeToFind.OpenOrders:
                case SalesDocPickerTypeToFind.POSSalesOrder:
                    return Orders("H.intDocType = 1 AND ISNULL(H.bitIsLayby, 0) = 0");
                case SalesDocPickerTypeToFind.POSLayBy:
                    return Orders("H.intDocType = 1 AND ISNULL(H.bitIsLayby, 0) = 1");
                case SalesDocPickerTypeToFind.Quote:
                case SalesDocPickerTypeToFind.SalesQuote:
                case SalesDocPickerTypeToFind.OpenQuotes:
                case SalesDocPickerTypeToFind.POSUnconvertedQuote:
                    return Orders("H.intDocType = 2");
                case SalesDocPickerTypeToFind.SalesOrderSalesQuote:
                    return Orders("H.intDocType IN (1, 2)");
                case SalesDocPickerTypeToFind.CreditRequest:
                case SalesDocPickerTypeToFind.OpenCreditRequest:
                case SalesDocPickerTypeToFind.CreditRequestCSI:
                    return Orders("H.intDocType = 3");
                case SalesDocPickerTypeToFind.DeliveryAdvice:
                    return new Source { Table = "tblOrderDocDA", Key = "strOrdDADocID", Lines = "tblOrderDocDADT", Where = "1 = 1", HasCleared = true };
                case SalesDocPickerTypeToFind.CreaditNote:
                case SalesDocPickerTypeToFind.CreditNote:
                case SalesDocPickerTypeToFind.OpenCreditNote:
                case SalesDocPickerTypeToFind.WorkshopCreditNote:
                    return Invoices(CreditNote);
                case SalesDocPickerTypeToFind.AllInvoices:
                    return Invoices("1 = 1");
                default:
                    return Invoices("NOT " + CreditNote);
            }
        }

        /// <summary>
        /// The documents of the kind asked for, journal dated in the range: open ones only when the
        /// status choice is the first (0), every one otherwise; for the customer asked for or picked,
        /// bookmarked ones only, on delivery-advice workflow customers only, of the department, with a
        /// line at the location ("%%" all), matching the search text, from the workshop or not; sorted
        /// by date (0, latest first) or by number.
        /// </summary>
        public IEnumerable<SalesDocPartialEntity> GetSalesDocumentList(string customerName, string pickedCustomer, int invoiceType, int sortType, DateTime startDate, DateTime endDate, int selectedQuote, bool isBookmark, bool isCriteriaWorkflow, bool isARCreateReturnIcon, string location, int department, string deliveryRouteID, string search, bool isWorkShop, string userName, bool isBPToolsMode)
        {
            var type = (SalesDocPickerTypeToFind)invoiceType;
            Source source = SourceOf(type);
            string sql = "SELECT H." + source.Key + " AS DocumentNumber, H.strCustName AS CustomerName, C.strCustDesc AS CustomerDesc, H.dteJournalDate AS JournalDate, H.strReference AS Reference, " +
                "(SELECT MIN(L.strLocation) FROM " + source.Lines + " L WHERE L." + source.Key + " = H." + source.Key + ") AS Location, " +
                "ISNULL((SELECT CAST(D.intDept AS nvarchar(4)) + ' ' + D.strDesc FROM tblDepartments D WHERE D.intDept = H.intDept), '') AS Department, H.strTerm AS Term, " +
                "CASE WHEN H.bitIsForeign = 1 THEN ISNULL(H.decDeliveryCostF, 0) ELSE ISNULL(H.decDeliveryCost, 0) END AS DeliveryCost, H.strSalesName AS SalesName, ISNULL(H.decDiscPerc, 0) AS DiscPerc, H.strDelMethodCode AS DelMethodCode " +
                "FROM " + source.Table + " H LEFT JOIN tblCustomers C ON C.strCustName = H.strCustName " +
                "WHERE " + source.Where + " AND H.dteJournalDate BETWEEN @SQStart AND @SQEnd";
            bool openOnly = selectedQuote == 0 || type == SalesDocPickerTypeToFind.ConvertDocument || type == SalesDocPickerTypeToFind.OpenOrders || type == SalesDocPickerTypeToFind.OpenQuotes || type == SalesDocPickerTypeToFind.OpenCreditRequest;
            if (source.HasCleared && openOnly)
                sql += " AND ISNULL(H.bitCleared, 0) = 0";
            if (source.HasWorkshop)
                sql += isWorkShop ? " AND ISNULL(H.bitIsFromWorkshop, 0) = 1" : " AND ISNULL(H.bitIsFromWorkshop, 0) = 0";
            if (!string.IsNullOrEmpty(customerName))
                sql += " AND H.strCustName = @SQCust";
            if (!string.IsNullOrEmpty(pickedCustomer))
                sql += " AND H.strCustName = @SQPicked";
            if (isBookmark && source.HasBookmark)
                sql += " AND H.bitBookmark = 1";
            if (isCriteriaWorkflow)
                sql += " AND C.bitInvWorkflowDA = 1";
            if (department > 0)
                sql += " AND H.intDept = @SQDept";
            if (!string.IsNullOrEmpty(location) && location != "%%")
                sql += " AND EXISTS (SELECT 1 FROM " + source.Lines + " L WHERE L." + source.Key + " = H." + source.Key + " AND L.strLocation = @SQLoc)";
            if (!string.IsNullOrEmpty(search))
                sql += " AND (H." + source.Key + " LIKE @SQSearch OR H.strCustName LIKE @SQSearch OR C.strCustDesc LIKE @SQSearch OR H.strReference LIKE @SQSearch OR H.strCurrency LIKE @SQSearch)";
            sql += sortType == 0 ? " ORDER BY H.dteJournalDate DESC, H." + source.Key + " DESC" : " ORDER BY H." + source.Key + " DESC";
            return Query<SalesDocPartialEntity>(sql, new
            {
                SQStart = startDate.Date, SQEnd = endDate.Date.AddDays(1).AddSeconds(-1), SQCust = customerName, SQPicked = pickedCustomer, SQDept = department, SQLoc = location, SQSearch = "%" + search + "%"
            });
        }

        /// <summary>The open lines of the orders (one number, or several joined by commas), each proposing what remains to invoice.</summary>
        public IEnumerable<ConvertSalesOrderDTDetails> GetSalesOrderConvertDetails(string docNumber)
        {
            return (docNumber ?? "").Split(',').Select(d => d.Trim()).Where(d => d.Length > 0)
                .SelectMany(d => Query<ConvertSalesOrderDTDetails>("SPGetSalesOrderConvertDetails", new { SQdocNumber = d })).ToList();
        }
    }
}
