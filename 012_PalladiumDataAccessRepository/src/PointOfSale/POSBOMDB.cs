/*
 * Reads bill-of-materials data for point-of-sale items and saves sales BOM lines. Each public
 * method makes the same choice. If SharedConstants.IsApiAvail is set, it builds a route under
 * POSBOM/ and calls ServiceManager; otherwise it calls the matching method on a POSBOMService held
 * for the instance's lifetime. The flag is read on every call, so one instance can use both paths
 * over time. Exceptions from either path reach the caller.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.Entities.PointOfSale;
using Palladium.Entities;
using Palladium.BusinessService.PointOfSale;
using Palladium.Common.Services;
using Palladium.Common;
using Palladium.Common.Helpers;
namespace Palladium.DataAccess.Repository.PointOfSale
{
    public class POSBOMDB
    {
        #region Declaration

        /// <summary>
        /// Local service chosen at construction and used only on the non-API path.
        /// </summary>
        private readonly POSBOMService _pOSBOMService;

        #endregion

        #region Constructor
        //constructor function without a parameter 
        public POSBOMDB()
        {
            _pOSBOMService = new POSBOMService();
        }

        //constructor function using the given connection string when supplied
        public POSBOMDB(string connectionString)
        {
            // A null or empty connection string falls back to the parameterless service, so
            // passing "" behaves like the parameterless constructor.
            if (!string.IsNullOrEmpty(connectionString))
                _pOSBOMService = new POSBOMService(connectionString);
            else
                _pOSBOMService = new POSBOMService();
        }
        #endregion

        #region Public Methods

        //get the item with its BOM parts
        public async Task<IEnumerable<InvBOMEntity>> GetItemBOM(DateTime docDate, string partNumber = "", string location = "", string docId = "", string docType = "", int lineNo = 0, int GPCalcLPP = 0, int GPCalcInvLevel = 0, string pricelist = "")
        {
            try
            {
                IEnumerable<InvBOMEntity> items;
                if (SharedConstants.IsApiAvail)
                {
                    // Arguments become route segments in order, and empty strings leave empty
                    // segments. A call with only partNumber "A1" and default lineNo ends the route
                    // in "/A1////0". The API route carries the date, part number, location,
                    // document id, document type and line number only; GPCalcLPP, GPCalcInvLevel
                    // and pricelist reach only the local service.
                    items = await ServiceManager<InvBOMEntity>.GetResponseAsync("POSBOM/GetInvTypeForBOM/" + CommonFunctions.ConvertToUniversalDateFormat(docDate) + "/" + partNumber + "/" + location + "/" + docId + "/" + docType + "/" + lineNo);
                }
                else
                {
                    items = _pOSBOMService.GetItemBOM(docDate, partNumber, location, docId, docType, lineNo, GPCalcLPP, GPCalcInvLevel, pricelist);
                }
                return items;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        //Gives the value if serial type
        public async Task<bool> GetSerialTypeForBOM(string partNumber)
        {
            try
            {
                bool blnIsSerialType;
                if (SharedConstants.IsApiAvail)
                {
                    // The API response is read as a boolean, matching the bool returned by the
                    // local service.
                    blnIsSerialType = await ServiceManager<string>.GetResponseResultBoolAsync("POSBOM/GetSerialTypeForBOM/" + partNumber);
                }
                else
                {
                    blnIsSerialType = _pOSBOMService.GetSerialTypeForBOM(partNumber);
                }
                return blnIsSerialType;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        //get Inventory Data For BOM
        public async Task<InvEntity> GetInventoryDataForBOM(string partNumber)
        {
            try
            {
                InvEntity objInvEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // Returns one inventory entity for the part. The part number is the last route
                    // segment, so an empty part number leaves the route ending in a slash.
                    objInvEntity = await ServiceManager<InvEntity>.GetSingleResponseAsync("POSBOM/GetInventoryDataForBOM/" + partNumber);
                }
                else
                {
                    objInvEntity = _pOSBOMService.GetInventoryDataForBOM(partNumber);
                }
                return objInvEntity;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        //Get BOM GP Calc
        public async Task<InvBOMEntity> GetBOMGPCalc(string partNumber, string barCode, string locName, int GPCalcLPP)
        {
           try
           {
                InvBOMEntity invBOMEntity;
                if (SharedConstants.IsApiAvail)
                {
                    // GPCalcLPP is appended as its integer text, so a value of 1 gives a route
                    // ending in "/1".
                    invBOMEntity = await ServiceManager<InvBOMEntity>.GetSingleResponseAsync("POSBOM/GetBOMGPCalc/" + partNumber + "/" + barCode + "/" + locName + "/" + GPCalcLPP);
                }
                else
                {
                    invBOMEntity = _pOSBOMService.GetBOMGPCalc(partNumber, barCode, locName, GPCalcLPP);
                }
                return invBOMEntity;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        //save the sales BOM for the given transaction type
        public async Task<bool> SaveSalesBOM(List<InvBOMEntity> listBOM, string transactionType)
        {
            try
            {
                bool blnSaveSalesBOM;
                if (SharedConstants.IsApiAvail)
                {
                    blnSaveSalesBOM = await ServiceManager<string>.GetResponseResultBoolAsync("POSBOM/SaveSalesBOM/" + listBOM + "/" + transactionType);
                }
                else
                {
                    // The local path hands the whole list and the transaction type to the service
                    // in one call.
                    blnSaveSalesBOM = _pOSBOMService.SaveSalesBOM(listBOM, transactionType);
                }
                return blnSaveSalesBOM;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        /// <summary>
        /// Returns the boolean flag for the given part number from either the API route or the
        /// local service, following the same pattern as GetSerialTypeForBOM.
        /// </summary>
        public async Task<bool> GetBOMIsSumComp(string partNumber)
        {
            try
            {
                bool blnIsSumComp;
                if (SharedConstants.IsApiAvail)
                {
                    blnIsSumComp = await ServiceManager<string>.GetResponseResultBoolAsync("POSBOM/GetBOMIsSumComp/" + partNumber);
                }
                else
                {
                    blnIsSumComp = _pOSBOMService.GetBOMIsSumComp(partNumber);
                }
                return blnIsSumComp;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        #endregion
    }
}
