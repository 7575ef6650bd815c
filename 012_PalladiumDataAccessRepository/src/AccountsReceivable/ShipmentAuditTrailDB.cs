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
    /// Shipment Audit Trail Data Access Layer
    /// </summary>
    public class ShipmentAuditTrailDB : BaseEntity
    {
        /// <summary>
        /// The service logic shipment audit trail service.
        /// </summary>
        public ShipmentsAuditTrailService _shipmentAuditTrailService;

        /// <summary>Initializes a new instance of the <see cref="ShipmentAuditTrailDB"/> class.</summary>
        public ShipmentAuditTrailDB()
        {
            // The service is created eagerly and exposed as a public field, so callers can replace
            // or use it directly and skip the API/local switch in this class.
            this._shipmentAuditTrailService = new ShipmentsAuditTrailService();
        }

        /// <summary>
        /// Get Delivery Methods Code
        /// </summary>
        /// <returns> Delivery Method Code list.</returns>
        public async Task<IEnumerable<string>> GetDeliveryMethodsCodeList()
        {
            try
            {
                // The same API flag decides the route for every method in this class. When it is
                // false, all work runs in-process against the business service.
                if (SharedConstants.IsApiAvail)
                {
                    // This is a GET with no parameters, so the result depends only on server-side
                    // state.
                    return await ServiceManager<string>.GetResponseAsync("ShipmentsAuditTrail/GetDeliveryMethodsCodeList");
                }
                else
                {
                    return this._shipmentAuditTrailService.GetDeliveryMethodsCodeList();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>The get Shipments audit trail data.</summary>
        /// <param name="isInvoice">The is invoice.</param>
        /// <param name="isDisplayAllChecked">The is display all checked.</param>
        /// <param name="fromDate">The from date.</param>
        /// <param name="toDate">The to date.</param>
        /// <param name="isShipmentsAuditTrail">The is shipments audit trail.</param>
        /// <param name="isAvailableDelMethodCode">The is available delivery method code.</param>
        /// <param name="delMethodDesc">The delivery description.</param>
        /// <returns>The data to be display in the audit trail.</returns>
        public async Task<IEnumerable<InvoiceOrderDetailsEntity>> GetShipmentsAuditTrailData(bool isInvoice, bool isDisplayAllChecked, DateTime fromDate, DateTime toDate, bool isShipmentsAuditTrail, bool isAvailableDelMethodCode, string delMethodDesc)
        {
            try
            {
                // The order is a positional contract with the endpoint: isInvoice,
                // isDisplayAllChecked, from date, to date, isShipmentsAuditTrail,
                // isAvailableDelMethodCode, delMethodDesc. The two dates are converted to the
                // universal format only for the API; the local call below gets the original
                // DateTime values.
                ArrayList parameterCollection = new ArrayList { isInvoice, isDisplayAllChecked, CommonFunctions.ConvertToUniversalDateFormat(fromDate), CommonFunctions.ConvertToUniversalDateFormat(toDate), isShipmentsAuditTrail, isAvailableDelMethodCode, delMethodDesc };
                if (SharedConstants.IsApiAvail)
                {
                    // Because the booleans are adjacent and all of the same type, swapping two of
                    // them in the list would still serialize without error but would change the
                    // filter the server applies.
                    return await ServiceManager<InvoiceOrderDetailsEntity>.PostResponseAsyncEntity<ArrayList>(
                            "ShipmentsAuditTrail/GetShipmentsAuditTrailData",
                            parameterCollection);
                }
                else
                {
                    // The local path takes named parameters, so its argument order must be kept in
                    // step with the list above by hand.
                    return this._shipmentAuditTrailService.GetShipmentsAuditTrailData(isInvoice, isDisplayAllChecked, fromDate, toDate, isShipmentsAuditTrail, isAvailableDelMethodCode, delMethodDesc);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get all delivery methods.
        /// </summary>
        /// <returns>Delivery methods.</returns>
        public async Task<IEnumerable<DeliveryMethodsEntity>> GetAllDeliveryMethods()
        {
            try
            {
                // This returns the full delivery method entities, whereas
                // GetDeliveryMethodsCodeList returns only code strings.
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<DeliveryMethodsEntity>.GetResponseAsync(
                            "ShipmentsAuditTrail/GetAllDeliveryMethods");
                }
                else
                {
                    return this._shipmentAuditTrailService.GetAllDeliveryMethods();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get all customer information.
        /// </summary>
        /// <returns>Customer information.</returns>
        public async Task<IEnumerable<CustomerEntity>> GetAllCustomerInfo()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // No filter is sent, so the whole customer set comes back in one response.
                    return await ServiceManager<CustomerEntity>.GetResponseAsync("ShipmentsAuditTrail/GetAllCustomerInfo");
                }
                else
                {
                    return this._shipmentAuditTrailService.GetAllCustomerInfo();
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Update Shipment Audit Trailt Data
        /// </summary>
        /// <param name="invoiceIDList">
        /// The invoice id list.
        /// </param>
        /// <param name="orderIDList">
        /// The order id list.
        /// </param>
        /// <returns>
        /// Audit Trail Data for Shipments.
        /// </returns>
        public async Task<string> UpdateShipmentAuditTrailData(
           List<string> invoiceIDList,
           List<string> orderIDList)
        {
            try
            {
                // There are two positional entries, each holding a whole list: invoice ids first,
                // then order ids. The endpoint tells the lists apart only by position.
                ArrayList collection = new ArrayList { invoiceIDList, orderIDList };
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync<ArrayList>(
                                "ShipmentsAuditTrail/UpdateShipmentAuditTrailData",
                                collection);
                }
                else
                {
                    return this._shipmentAuditTrailService.UpdateShipmentAuditTrailData(invoiceIDList, orderIDList);
                }
            }
            catch (Exception)
            {
                // This rethrow keeps the original stack trace.
                throw;
            }
        }

        /// <summary>
        /// Get Shipment Audit Report Data.
        /// </summary>
        /// <param name="docType">
        /// The document type.
        /// </param>
        /// <param name="isDisplayAllChecked">
        /// The is display all checked.
        /// </param>
        /// <param name="startDate">
        /// Start Date
        /// </param>
        /// <param name="endDate">
        /// The end Date.
        /// </param>
        /// <returns>
        /// Collection of Parcel Entities.
        /// </returns>
        public async Task<IEnumerable<InvoiceDocParcelsEntity>> GetShipmentAuditTrailReportData(
            string docType,
            bool isDisplayAllChecked,
            DateTime startDate,
            DateTime endDate)
        {
            try
            {
                // The dates go into this payload as DateTime values without the universal-format
                // conversion used by the other queries in this class, so their wire form depends
                // on the serializer.
                ArrayList collection = new ArrayList
                                           {
                                               docType,
                                               isDisplayAllChecked,
                                               startDate,
                                               endDate
                                           };
                if (SharedConstants.IsApiAvail)
                {
                    // This maps to InvoiceDocParcelsEntity, not InvoiceOrderDetailsEntity like the
                    // audit trail query, because the report works on parcel rows.
                    return await ServiceManager<InvoiceDocParcelsEntity>.PostResponseAsyncEntity<ArrayList>(
                            "ShipmentsAuditTrail/GetShipmentAuditTrailReportData",
                            collection);
                }
                else
                {
                    return this._shipmentAuditTrailService.GetShipmentAuditTrailReportData(docType, isDisplayAllChecked, startDate, endDate);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
