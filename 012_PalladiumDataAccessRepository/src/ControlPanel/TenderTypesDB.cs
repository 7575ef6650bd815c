/*
 * Gives the control panel access to tender types and to several POS settings and lookups. Each
 * call goes to the web API through ServiceManager when SharedConstants.IsApiAvail is set at call
 * time, or else to an in-process TenderTypesService. Tender type maintenance uses
 * "TenderTypes/..." routes, the settings, PED and count lookups use "POSDashboard/...", and the
 * account currency lookup uses "SplitPayments/...". The ServiceManager call chosen fixes the
 * result shape: list, single entity, string, int, long or bool. Most methods catch and rethrow,
 * while GetTenderTypeByNameAndType has no handler and its exceptions propagate directly.
 */
namespace Palladium.DataAccess.Repository.ControlPanel
{
    using Palladium.BusinessService.ControlPanel;
    using Palladium.Common;
    using Palladium.Common.Services;
    using Palladium.Entities;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Threading.Tasks;

    /// <summary>
    /// Implements the tender type DB layer
    /// </summary>
    public class TenderTypesDB
    {
        /// <summary>
        /// Created once in the constructor and used only on the local branches.
        /// </summary>
        readonly TenderTypesService _tenderTypesService;

        /// <summary>
        /// Constructor for Tender Types DB
        /// </summary>
        public TenderTypesDB()
        {
            _tenderTypesService = new TenderTypesService();
        }

        /// <summary>
        /// Get tender type list.
        /// </summary>
        public async Task<IEnumerable<TenderTypesEntity>> GetTenderTypesList()
        {
            try
            {
                // ToList reads the local tender types inside the try, so a read failure is raised
                // here.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TenderTypesEntity>.GetResponseAsync("TenderTypes/GetAllTenderTypes")
                    : _tenderTypesService.GetAllTenderTypes().ToList();
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Get tender type reference count.
        /// </summary>
        public async Task<int> GetTenderTypeReferences(string tenderTypeName)
        {
            try
            {
                // The tender type name is a route segment, so "Cash" gives
                // "TenderTypes/GetTenderTypeReferences/Cash". The count comes back as an int.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TenderTypesEntity>.GetResponseResultIntAsync("TenderTypes/GetTenderTypeReferences/" + tenderTypeName)
                    : _tenderTypesService.GetTenderTypeReferenceCount(tenderTypeName);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Add tender type
        /// </summary>
        public async Task<string> AddTenderType(TenderTypesEntity tenderTypesEntity)
        {
            try
            {
                // The entity is posted as the body, and the string result from either branch is
                // returned unchanged.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TenderTypesEntity>.PostResponseAsync("TenderTypes/AddTenderTypes", tenderTypesEntity)
                    : _tenderTypesService.AddTenderType(tenderTypesEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Edit tender type
        /// </summary>
        public async Task<string> EditTenderType(TenderTypesEntity tenderTypesEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TenderTypesEntity>.PostResponseAsync("TenderTypes/EditTenderTypes", tenderTypesEntity)
                    : _tenderTypesService.EditTenderTypes(tenderTypesEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Delete tender type
        /// </summary>
        public async Task<string> DeleteTenderType(string tenderTypeName)
        {
            try
            {
                // The local delete result is converted to a string to match the API branch's
                // Task<string>.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TenderTypesEntity>.DeleteResponseAsync("TenderTypes/DeleteTenderType/" + tenderTypeName)
                    : _tenderTypesService.DeleteTenderTypes(tenderTypeName).ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method is responsible for getting list of EFT Settings.
        /// </summary>
        public async Task<IEnumerable<TenderTypesEntity>> GetEFTSettings()
        {
            try
            {
                // The settings list is read from the POSDashboard API. Locally, ToList reads the
                // sequence inside the try.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TenderTypesEntity>.GetResponseAsync("POSDashboard/GetEFTSettings")
                    : _tenderTypesService.GetEFTSettings().ToList();
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        public async Task<IEnumerable<TenderTypesEntity>> GetFEFTSettings(string SettingName)
        {
             try
            {
                // Locally the setting name is passed to the service and the result is read with
                // ToList.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TenderTypesEntity>.GetResponseAsync("POSDashboard/GetFEFTSettings")
                    : _tenderTypesService.GetFEFTSettings(SettingName).ToList();
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

/// <summary>
/// This method is responsible for getting list of MGA Settings.
/// </summary>
 public async Task<IEnumerable<TenderTypesEntity>> GetMGASettings()
        {
            try
            {
                // Same pattern as GetEFTSettings, against the MGA settings route and service
                // method.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TenderTypesEntity>.GetResponseAsync("POSDashboard/GetMGASettings")
                    : _tenderTypesService.GetMGASettings().ToList();
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Get PEDId.
        /// </summary>
        public async Task<string> GetPEDID(string posDrawer)
        {
            try
            {
                // The drawer value is posted as the request body with ServiceManager<string>
                // rather than placed in the route. The PED id comes back as a string.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.PostResponseAsync("POSDashboard/GetPEDId", posDrawer)
                    : _tenderTypesService.GetPEDId(posDrawer);
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Get SI / LB count.
        /// </summary>
        public async Task<long> GetSIAndLbCount(string docType)
        {
            try
            {
                // The document type is a route segment, and the count comes back as a long through
                // the long-specific call.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.GetResponseResultLongAsync("POSDashboard/GetSIAndLbCount/" + docType)
                    : _tenderTypesService.GetSIAndLbCount(docType);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This method is responsible for checking whether the provided TenderType is already
        /// exists in any of the POS Drawers.
        /// </summary>
        public async Task<bool> IsTenderTypeAssignedInPOSDrs(string tenderType)
        {
            try
            {
                // The tender type is a route segment. The answer is read through the bool-specific
                // API call or taken from the local check.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.GetResponseResultBoolAsync("TenderTypes/IsTenderTypeAssignedInPOSDrs/" + tenderType)
                    : _tenderTypesService.IsTenderTypeAssignedInPOSDrs(tenderType);
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// The tender type of that name, or null.
        /// </summary>
        public async Task<TenderTypesEntity> GetTenderTypeByNameAndType(string name, string type)
        {
            // GetSingleResponseAsync returns one entity rather than a list. Name and type fill two
            // route segments in that order, so "Visa" and "Card" give
            // "TenderTypes/GetTenderTypeByNameAndType/Visa/Card".
            return SharedConstants.IsApiAvail
                ? await ServiceManager<TenderTypesEntity>.GetSingleResponseAsync("TenderTypes/GetTenderTypeByNameAndType/" + name + "/" + type)
                : _tenderTypesService.GetTenderTypeByNameAndType(name, type);
        }

        /// <summary>
        /// Looks up the currency entity for an account, either from the SplitPayments API or from
        /// the local tender type service.
        /// </summary>
        public async Task<CurrencyEntity> GetAccountCurrency(string accountNumber)
        {
            try
            {
                // The API route contains the account number and expects a single entity back, not a
                // list.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<CurrencyEntity>.GetSingleResponseAsync("SplitPayments/GetAccountCurrency/" + accountNumber)
                    : _tenderTypesService.GetAccountCurrency(accountNumber);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
