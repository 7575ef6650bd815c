namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Threading.Tasks;

    using Palladium.BusinessService.AccountsReceivable;
    using Palladium.Common;
    using Palladium.Common.Helpers;
    using Palladium.Common.Services;
    using Palladium.Entities;

    /// <summary>
    /// Print Batches REC Data Access Layer
    /// </summary>
    public class PirntBatchesRECDB : BaseEntity
    {
        /// <summary>
        /// The service logic print batches rec service.
        /// </summary>
        private PirntBatchesRECService _pirntBatchesRECService;

        /// <summary>
        /// Initializes a new instance of the <see cref="PirntBatchesRECDB" /> class.
        /// </summary>
        public PirntBatchesRECDB()
        {
            // The local service is created even when every call goes to the web API, so
            // constructing this class always builds a PirntBatchesRECService.
            this._pirntBatchesRECService = new PirntBatchesRECService();
        }

        /// <summary>
        /// Get Invoice Details
        /// </summary>
        /// <param name="selectedDocType">
        /// The selected document type.
        /// </param>
        /// <param name="selectedStatus">
        /// The selected status.
        /// </param>
        /// <param name="startDate">
        /// The start Date.
        /// </param>
        /// <param name="endDate">
        /// The end date.
        /// </param>
        /// <param name="customerName">
        /// The customer name.
        /// </param>
        /// <returns>
        /// Collection of Invoice Order Details Entity.
        /// </returns>
        public async Task<IEnumerable<InvoiceOrderDetailsEntity>> GetInvoiceOrderDetails(
            byte selectedDocType,
            byte selectedStatus,
            DateTime startDate,
            DateTime endDate,
            string customerName)
        {
            try
            {
                // The web API reads these values by position, so the order here (document type,
                // status, start date, end date, customer name) must match what the endpoint
                // expects. Adding, removing or reordering an entry changes the meaning of every
                // entry after it.
                ArrayList dateParameter = new ArrayList();
                dateParameter.Add(selectedDocType);
                dateParameter.Add(selectedStatus);
                // Only the API payload gets the universal date format. The local service call
                // below receives the raw DateTime values, so the two paths do not see identical
                // date representations.
                dateParameter.Add(CommonFunctions.ConvertToUniversalDateFormat(startDate));
                dateParameter.Add(CommonFunctions.ConvertToUniversalDateFormat(endDate));
                dateParameter.Add(customerName);

                // SharedConstants.IsApiAvail is read on every call rather than once per instance,
                // so one instance can switch between the API and the local service between calls.
                if (SharedConstants.IsApiAvail)
                {
                    // The ArrayList is serialized as the request body, and the endpoint returns a
                    // collection of InvoiceOrderDetailsEntity.
                    return await ServiceManager<InvoiceOrderDetailsEntity>.PostResponseAsyncEntity<ArrayList>(
                            "PrintBatchesREC/GetInvoiceOrderDetails",
                            dateParameter);
                }
                else
                {
                    return this._pirntBatchesRECService.GetInvoiceOrderDetails(
                            selectedDocType,
                            selectedStatus,
                            startDate,
                            endDate,
                            customerName);
                }
            }
            catch (Exception ex)
            {
                // Any failure from either path reaches the caller; nothing is swallowed or retried
                // here.
                throw ex;
            }
        }

        /// <summary>
        /// Removes the selected print batch.
        /// </summary>
        /// <param name="printBatchIdList">The print batch identifier list.</param>
        /// <param name="documentType">Type of the document.</param>
        /// <returns>Selected Print Batches.</returns>
        public async Task<string> RemoverSelectedPrintBatch(List<string> printBatchIdList, byte documentType)
        {
            try
            {
                // The endpoint expects exactly two positional entries: the whole id list as one
                // element, then the document type. The list is added as a single element and is
                // not spread into separate entries.
                ArrayList printBatchUpdate = new ArrayList();
                printBatchUpdate.Add(printBatchIdList);
                printBatchUpdate.Add(documentType);

                if (SharedConstants.IsApiAvail)
                {
                    // The string returned by the API is passed back unchanged, with the same
                    // meaning as the local service's return value.
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>("PrintBatchesREC/RemoverSelectedPrintBatch", printBatchUpdate);
                }
                else
                {
                    return this._pirntBatchesRECService.RemoverSelectedPrintBatch(printBatchIdList, documentType);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
