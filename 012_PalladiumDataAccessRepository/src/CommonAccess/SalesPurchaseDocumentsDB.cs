/*
 * Fetches six kinds of documents for one user and a date range: sales invoices, orders and quotes,
 * and purchase invoices, orders and quotes. Every method has the same shape.
 * SharedConstants.IsApiAvail, read at call time, decides between awaiting a ServiceManager route
 * and calling the SalesPurchaseDocumentsService made in the constructor. Routes are built as
 * controller/action/user/start/end, with both dates passed through
 * CommonFunctions.ConvertToUniversalDateFormat, while the local service takes the raw values.
 * Orders and quotes share one entity type on each side, so two different methods can return the
 * same element type.
 */
using Palladium.BusinessService;
using Palladium.Entities;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities.CommonEntity;
using Palladium.Model;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Threading.Tasks;
using Palladium.Common.Helpers;

namespace Palladium.DataAccess.Repository.CommonAccess
{
    public class SalesPurchaseDocumentsDB
    {
        /// <summary>
        /// Shared by all six methods and set only in the constructor.
        /// </summary>
        private SalesPurchaseDocumentsService _salesPurchaseDocumentsService;

        public SalesPurchaseDocumentsDB()
        {
            _salesPurchaseDocumentsService = new SalesPurchaseDocumentsService();
        }

        public async Task<IEnumerable<InvoiceDocEntity>> GetSalesInvoiceDocuments(string currentUserName,
            DateTime startDate, DateTime endDate)
        {
            try 
            {
                if (SharedConstants.IsApiAvail)
                {
                    // currentUserName goes in unescaped as the third segment. For user "u1" the
                    // route begins "SalesPurchaseDocuments/GetSalesInvoiceDocuments/u1/", and the
                    // two formatted dates follow, each after its own "/".
                    return await ServiceManager<InvoiceDocEntity>.GetResponseAsync("SalesPurchaseDocuments/GetSalesInvoiceDocuments/"
                        + currentUserName + "/" + CommonFunctions.ConvertToUniversalDateFormat(startDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(endDate));
                }
                else
                {
                    // There is no await on this path, so the method finishes synchronously and
                    // returns a completed task that wraps the service's result.
                    return _salesPurchaseDocumentsService.GetSalesInvoiceDocuments(currentUserName, startDate, endDate);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
        
        public async Task<IEnumerable<OrderDocEntity>> GetSalesOrderDocuments(string currentUserName,
            DateTime startDate, DateTime endDate)
        {
            try 
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Returns OrderDocEntity, the same element type the quote call below uses;
                    // only the action segment tells the two requests apart.
                    return await ServiceManager<OrderDocEntity>.GetResponseAsync("SalesPurchaseDocuments/GetSalesOrderDocuments/"
                        + currentUserName + "/" + CommonFunctions.ConvertToUniversalDateFormat(startDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(endDate));
                }
                else
                {
                    return _salesPurchaseDocumentsService.GetSalesOrderDocuments(currentUserName, startDate, endDate);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
        
        public async Task<IEnumerable<OrderDocEntity>> GetSalesQuoteDocuments(string currentUserName,
            DateTime startDate, DateTime endDate)
        {
            try 
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Differs from the order call only in the action segment and the service
                    // method, so a caller cannot tell an order row from a quote row by its type.
                    return await ServiceManager<OrderDocEntity>.GetResponseAsync("SalesPurchaseDocuments/GetSalesQuoteDocuments/"
                        + currentUserName + "/" + CommonFunctions.ConvertToUniversalDateFormat(startDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(endDate));
                }
                else
                {
                    return _salesPurchaseDocumentsService.GetSalesQuoteDocuments(currentUserName, startDate, endDate);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
        
        public async Task<IEnumerable<InvoiceDocPEntity>> GetPurchaseInvoiceDocuments(string currentUserName,
            DateTime startDate, DateTime endDate)
        {
            try 
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The purchase side uses its own entities, InvoiceDocPEntity here, but the
                    // route shape is the same as on the sales side.
                    return await ServiceManager<InvoiceDocPEntity>.GetResponseAsync("SalesPurchaseDocuments/GetPurchaseInvoiceDocuments/"
                        + currentUserName + "/" + CommonFunctions.ConvertToUniversalDateFormat(startDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(endDate));
                }
                else
                {
                    return _salesPurchaseDocumentsService.GetPurchaseInvoiceDocuments(currentUserName, startDate, endDate);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
        
        public async Task<IEnumerable<OrderDocPEntity>> GetPurchaseOrderDocuments(string currentUserName,
            DateTime startDate, DateTime endDate)
        {
            try 
            {
                if (SharedConstants.IsApiAvail)
                {
                    // OrderDocPEntity serves both purchase orders and purchase quotes, just as
                    // OrderDocEntity serves both on the sales side.
                    return await ServiceManager<OrderDocPEntity>.GetResponseAsync("SalesPurchaseDocuments/GetPurchaseOrderDocuments/"
                        + currentUserName + "/" + CommonFunctions.ConvertToUniversalDateFormat(startDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(endDate));
                }
                else
                {
                    return _salesPurchaseDocumentsService.GetPurchaseOrderDocuments(currentUserName, startDate, endDate);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
        
        public async Task<IEnumerable<OrderDocPEntity>> GetPurchaseQuoteDocuments(string currentUserName,
            DateTime startDate, DateTime endDate)
        {
            try 
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<OrderDocPEntity>.GetResponseAsync("SalesPurchaseDocuments/GetPurchaseQuoteDocuments/"
                        + currentUserName + "/" + CommonFunctions.ConvertToUniversalDateFormat(startDate) + "/" + CommonFunctions.ConvertToUniversalDateFormat(endDate));
                }
                else
                {
                    // Last of the six methods; as in the others, any exception from either branch
                    // is caught and thrown again to the caller.
                    return _salesPurchaseDocumentsService.GetPurchaseQuoteDocuments(currentUserName, startDate, endDate);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
    }
}
