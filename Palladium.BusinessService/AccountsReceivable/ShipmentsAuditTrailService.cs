using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>
    /// The shipments audit trail: invoices and sales orders sent by a courier delivery method
    /// (tblDeliveryMethods.bitEnableEnviron), marked once handed to the courier
    /// (bitShipmentsAuditTrail), with their parcels for the report.
    /// </summary>
    public class ShipmentsAuditTrailService : ServiceBase
    {
        public IEnumerable<string> GetDeliveryMethodsCodeList() => Values<string>("SELECT strDelMethodCode FROM tblDeliveryMethods WHERE bitEnableEnviron = 1 ORDER BY strDelMethodCode");

        /// <summary>
        /// Invoices (or sales orders) with stock lines and a courier delivery method: those already
        /// sent, or those not sent yet whose method sends that kind of document; in the period unless
        /// all are asked for, and of the one delivery method when given.
        /// </summary>
        public IEnumerable<InvoiceOrderDetailsEntity> GetShipmentsAuditTrailData(bool isInvoice, bool isDisplayAllChecked, DateTime fromDate, DateTime toDate, bool isShipmentsAuditTrail, bool isAvailableDelMethodCode, string delMethodDesc)
        {
            string doc = isInvoice ? "tblInvoiceDoc" : "tblOrderDoc";
            string id = isInvoice ? "strInvDocID" : "strOrdDocID";
            string sql = "SELECT DISTINCT " + doc + "." + id + " AS InvDocID, " + doc + ".dteJournalDate, " + doc + ".dteRequired AS Required, " + doc + ".strUserName, tblCustomers.strCustName AS CustNumber, tblCustomers.strCustDesc AS CustName, " + doc + ".strReference, " + doc + ".decTotal, " + doc + ".strDelMethodCode AS DeliveryMethod, '' AS Status " +
                "FROM " + doc + " INNER JOIN tblDeliveryMethods ON tblDeliveryMethods.strDelMethodCode = " + doc + ".strDelMethodCode AND tblDeliveryMethods.bitEnableEnviron = 1 " +
                "INNER JOIN tblCustomers ON tblCustomers.strCustName = " + doc + ".strCustName " +
                "INNER JOIN " + doc + "DT ON " + doc + "DT." + id + " = " + doc + "." + id + " AND " + doc + "DT.intType = 1 " +
                "WHERE " + (isInvoice ? "" : "intDocType = 1 AND ") + doc + ".bitShipmentsAuditTrail = @bitShipmentsAuditTrail";
            if (!isDisplayAllChecked)
                sql += " AND " + doc + ".dteJournalDate BETWEEN @SQStartDate AND @SQEndDate";
            if (isAvailableDelMethodCode)
                sql += " AND " + doc + ".strDelMethodCode = @strDelMethodCode";
            if (!isShipmentsAuditTrail)
                sql += isInvoice ? " AND tblDeliveryMethods.bitSalesInvoice = 1" : " AND tblDeliveryMethods.bitSalesOrder = 1";
            sql += " ORDER BY " + doc + "." + id + " DESC";
            return Query<InvoiceOrderDetailsEntity>(sql, new { bitShipmentsAuditTrail = isShipmentsAuditTrail, SQStartDate = fromDate, SQEndDate = toDate, strDelMethodCode = delMethodDesc ?? string.Empty });
        }

        public IEnumerable<DeliveryMethodsEntity> GetAllDeliveryMethods()
        {
            return Query<DeliveryMethodsEntity>("SELECT * FROM tblDeliveryMethods ORDER BY strDelMethodCode", null, "bitEnableEnviron=IsEnableEnvironment,bitMethod=IsMethod");
        }

        public IEnumerable<CustomerEntity> GetAllCustomerInfo() => Query<CustomerEntity>("SELECT *, strCustDesc AS CustomerDesc FROM tblCustomers ORDER BY strCustName", null, "strCustName=CustomerName,strCustDesc=Description");

        /// <summary>Marks the invoices and orders as handed to the courier.</summary>
        public string UpdateShipmentAuditTrailData(List<string> invoiceIDList, List<string> orderIDList)
        {
            using (var db = Open(true))
            {
                foreach (string id in invoiceIDList ?? new List<string>())
                    db.Execute("UPDATE tblInvoiceDoc SET bitShipmentsAuditTrail = 1 WHERE strInvDocID = @SQDocID", new { SQDocID = id });
                foreach (string id in orderIDList ?? new List<string>())
                    db.Execute("UPDATE tblOrderDoc SET bitShipmentsAuditTrail = 1 WHERE strOrdDocID = @SQDocID", new { SQDocID = id });
                db.Commit();
            }
            return Success;
        }

        /// <summary>The parcels of the sent invoices ("Invoice…") or orders, in the period unless all are asked for.</summary>
        public IEnumerable<InvoiceDocParcelsEntity> GetShipmentAuditTrailReportData(string docType, bool isDisplayAllChecked, DateTime startDate, DateTime endDate)
        {
            bool invoices = (docType ?? string.Empty).Contains("Invoice");
            string doc = invoices ? "tblInvoiceDoc" : "tblOrderDoc";
            string id = invoices ? "strInvDocID" : "strOrdDocID";
            string sql = "SELECT P.*, tblDeliveryMethods.strCourierServiceType AS ServiceType FROM " + doc + " Main " +
                "INNER JOIN tblDeliveryMethods ON tblDeliveryMethods.strDelMethodCode = Main.strDelMethodCode " +
                "INNER JOIN " + doc + "Parcels P ON P." + id + " = Main." + id + " WHERE (Main.bitShipmentsAuditTrail = 1)" +
                (isDisplayAllChecked ? "" : " AND (Main.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate)") + " ORDER BY Main." + id;
            return Query<InvoiceDocParcelsEntity>(sql, new { SQStartDate = startDate, SQEndDate = endDate }, "decNoOfParcel=NoOfParcel");
        }
    }
}
