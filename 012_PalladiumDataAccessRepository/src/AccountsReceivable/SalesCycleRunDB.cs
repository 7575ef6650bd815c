using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    /// <summary>
    /// Reads and updates run data for one sales cycle, either through the web API or through the
    /// local SalesCycleRunService.
    /// </summary>
    public class SalesCycleRunDB
    {
        private readonly SalesCycleRunService _salesCycleRunService;
        public SalesCycleRunDB()
        {
            _salesCycleRunService = new SalesCycleRunService();
        }

        /// <summary>
        /// File Name   : SalesCycleRunDB.cs
        /// Description :
        /// Gets all the Delivery methods
        /// Function Name:  GetDelMethods(string cycName)
        /// Input params - cycName  
        /// Output Params -  IEnumerable<SalesCycleRunEntity>
        /// </summary>
        public async Task<IEnumerable<SalesCycleRunEntity>> GetDelMethods(string cycName)
        {
            try
            {
                IEnumerable<SalesCycleRunEntity> salescycleRun;
                if (SharedConstants.IsApiAvail)
                {
                    // The API route carries cycName, so both paths filter by cycle.
                    salescycleRun = await ServiceManager<SalesCycleRunEntity>.GetResponseAsync($"SalesCycleRun/GetDelMethods/" + cycName);
                }
                else
                {
                    salescycleRun = this._salesCycleRunService.GetDelMethods(cycName).ToList();
                }
                return salescycleRun;
            }
            catch (Exception exp)
            {
                throw exp;
            }
        }

        /// <summary>
        /// File Name   : SalesCycleRunDB.cs
        /// Description :
        /// Gets the Invoice Items
        /// Function Name: GetInvoiceItems(string cycName)
        /// Input params - string cycName
        /// Output Params -IEnumerable<InventoryPickerSalesCyclesEntity>
        /// </summary>
        public async Task<IEnumerable<InventoryPickerSalesCyclesEntity>> GetInvoiceItems(string cycName)
        {
            try
            {
                IEnumerable<InventoryPickerSalesCyclesEntity> salescycleRun;
                if (SharedConstants.IsApiAvail)
                {
                    // As with GetDelMethods, cycName is sent to the API route.
                    salescycleRun = await ServiceManager<InventoryPickerSalesCyclesEntity>.GetResponseAsync($"SalesCycleRun/GetInvoiceItems/" + cycName);
                }
                else
                {
                    salescycleRun = this._salesCycleRunService.GetInvoiceItems(cycName).ToList();
                }
                return salescycleRun;
            }
            catch (Exception exp)
            {
                throw exp;
            }
        }

        /// <summary>
        /// File Name   : SalesCycleRunDB.cs
        /// Description :
        /// Update the Run Time
        /// Function Name: UpdateRunTime(string cycName)
        /// Input params - string cycName
        /// Output Params -string
        /// </summary>
        public async Task<string> UpdateRunTime(string cycName)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The cycle name is sent; no time value is sent.
                    result = await ServiceManager<string>.GetResponseString($"SalesCycleRun/UpdateRunTime/" + cycName);
                }
                else
                {
                    result = _salesCycleRunService.UpdateRunTime(cycName);
                }
                return result;
            }
            catch (Exception exp)
            {
                throw exp;
            }
        }


        /// <summary>
        /// File Name   : SalesCycleRunDB.cs
        /// Description :
        /// Update the Delivery Method
        /// Function Name: UpdateDeliveryMethod(string docID, bool doPrint)
        /// Input params -  string docID, bool doPrint
        /// Output Params - string
        /// </summary>
        public async Task<string> UpdateDeliveryMethod(string docID, bool doPrint)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The route name UpdateDelivery differs from the local method name.
                    result = await ServiceManager<string>.GetResponseString($"SalesCycleRun/UpdateDelivery/" + docID + "/" + doPrint);
                }
                else
                {
                    // This path passes the document id and the print flag to the local service.
                    result = _salesCycleRunService.UpdateDeliveryMethod(docID, doPrint);
                }
                return result;
            }
            catch (Exception exp)
            {
                throw exp;
            }
        }
    }
}
