using System;
using System.Globalization;
using Palladium.Entities;
using Palladium.Entities.File;

namespace Palladium.BusinessService.AccountsReceivable
{
    /// <summary>
    /// The next numbers the sales screen shows for a new document, and the delivery advice
    /// conversion's sales-order updates.
    /// </summary>
    public partial class SalesService
    {
        /// <summary>
        /// The number after the highest one kept in tblLastIDs (plus <paramref name="addIncrement"/>),
        /// written as the sales screen writes its credit requests: the prefix, then the number padded
        /// with zeros to eight digits ("CR-00000042").
        /// </summary>
        public string GetNextNumber(string counterColumn, string prefix, long addIncrement)
        {
            long next = (Scalar<long?>("SELECT MAX(" + counterColumn + ") FROM tblLastIDs") ?? 0) + 1 + addIncrement;
            string digits = next.ToString(CultureInfo.InvariantCulture);
            return prefix + (digits.Length < 8 ? new string('0', 8 - digits.Length) : string.Empty) + digits;
        }

        /// <summary>Runs ssp_ConvertDAToInvSO, which moves the converted delivery advices' sales-order lines on to the invoice.</summary>
        public bool UpdateSalesOrdersAfterConversion(bool isSingleDA, string invoiceNumber, string userName)
        {
            Execute("ssp_ConvertDAToInvSO", new { SQbitSingleDA = isSingleDA, SQstrInvDocID = invoiceNumber, SQstrUserName = userName });
            return true;
        }

        /// <summary>Updates the dispatch row of the sales document; the number of rows updated.</summary>
        public int UpdateSalesOrderDispatches(UpdateSalesOrderDispatchesEntity dispatch)
        {
            return Execute("UPDATE tblSalesOrderDispatches SET strDispatcherName = @SQName, dteDispatched = @SQDate, strStatus = @SQStatus, intTransactionType = @SQType WHERE strSalesDocNumber = @SQDoc",
                new { SQName = dispatch.DispatcherName, SQDate = dispatch.DispatchedD, SQStatus = dispatch.Status, SQType = dispatch.TransactionType, SQDoc = dispatch.SalesDocNumber });
        }

        public bool WriteSalesOrderDispatches(UpdateSalesOrderDispatchesEntity dispatch)
        {
            return Execute("INSERT INTO tblSalesOrderDispatches (strSalesDocNumber, strDispatcherName, dteDispatched, strStatus, intTransactionType) VALUES (@SQDoc, @SQName, @SQDate, @SQStatus, @SQType)",
                new { SQName = dispatch.DispatcherName, SQDate = dispatch.DispatchedD, SQStatus = dispatch.Status, SQType = dispatch.TransactionType, SQDoc = dispatch.SalesDocNumber }) > 0;
        }
    }
}
