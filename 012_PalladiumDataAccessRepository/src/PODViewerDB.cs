/*
 * Fetches documents for a document number and a customer's email address, posting the arguments to
 * the API when SharedConstants.IsApiAvail is true and calling the PODViewerService otherwise.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using Palladium.BusinessService;
using Palladium.Common.Services;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository
{
    public class PODViewerDB
    {
        private readonly PODViewerService _pODViewerService;

        public PODViewerDB()
        {
            _pODViewerService = new PODViewerService();
        }

        public async Task<IEnumerable<DocumentsEntity>> GetDocuments(string documentNumber, string type = "")
        {
            try
            {
                // The arguments are packed in parameter order, number then type, as the API
                // request body; the list is built even when the local path is taken and ignores
                // it.
                ArrayList arrylst = new ArrayList() { documentNumber, type };

                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<DocumentsEntity>.PostResponseAsyncEntity(" PODViewer/GetDocuments", arrylst);

                }
                return _pODViewerService.GetDocuments(documentNumber, type);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> GetCustomerEmail(string customerName)
        {
            try
            {
                // A one-element list carries the name as the API body, while the local call takes
                // the name directly.
                ArrayList arrylst = new ArrayList() { customerName};
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<CustomerEntity>.PostResponseAsync("PODViewer/GetCustomerEmail", arrylst);
                }

                return _pODViewerService.GetCustomerEmail(customerName);

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }
}
