using System;
using System.Data.SqlClient;
using Palladium.Entities;

namespace Palladium.BusinessService.HelperService
{
    public partial class KenyaTaxHelper
    {
        /// <summary>The documents the main program reports to eTIMS (sales, purchases, stock receipts).</summary>
        public enum eTIMSDocType
        {
            Invoice,
            SAL,
            NSTP,
            PAINVOICE,
            eTIMS_STOCK_RECEIVE_ENTRY
        }

        /// <summary>
        /// Reports one document to eTIMS (called only when the company's fiscal device is enabled for
        /// Kenya). Neither the request the document becomes nor the eTIMS call it goes to is shown by
        /// the code, so it is refused rather than sent somewhere guessed.
        /// </summary>
        public ReceiptStatusEntity KenyaCountryTransaction(KenyaCountryTransactionHelperEntity transaction, bool inTransaction, eTIMSDocType docType, SqlConnection cn, SqlTransaction tx)
        {
            throw new NotSupportedException("Reporting a " + docType + " document to eTIMS is not available: the request and the eTIMS call it uses are not known.");
        }
    }
}
