/*
 * Wraps tax definitions, tax codes and tax code extensions for the control panel. Each call goes
 * either to the "Taxes/..." web API through ServiceManager or to an in-process TaxesService,
 * depending on SharedConstants.IsApiAvail at the moment of the call. Identifiers such as tax names
 * and codes travel as route segments on the API side and as plain arguments on the local side.
 * Most local list reads are materialised with ToList, and every delete converts the local result
 * to a string so both branches return the same type. Every method catches and rethrows, so
 * failures from either branch reach the caller.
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
    /// Implements the Taxes DB layer
    /// </summary>
    public class TaxesDB
    {
        /// <summary>
        /// Built in the constructor whichever mode is active; only the local branches call it.
        /// </summary>
        readonly TaxesService _taxesService;

        /// <summary>
        /// Constructor for Taxes DB
        /// </summary>
        public TaxesDB()
        {
            _taxesService = new TaxesService();
        }

        /// <summary>
        /// Get all tax def info.
        /// </summary>
        public async Task<IEnumerable<TaxDefEntity>> GetAllTaxDef()
        {
            try
            {
                // On the local branch ToList reads the definitions inside the try, so a failure
                // while reading is raised from this method.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxDefEntity>.GetResponseAsync("Taxes/GetAllTaxDefination")
                    : _taxesService.GetAllTaxDef().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get tax def references.
        /// </summary>
        public async Task<int> GetTaxDefReferences(string taxName)
        {
            try
            {
                // The count comes back through the int-specific ServiceManager call. For a tax
                // named VAT the route becomes "Taxes/GetTaxDefinationReferences/VAT".
                return SharedConstants.IsApiAvail
                      ? await ServiceManager<TaxDefEntity>.GetResponseResultIntAsync("Taxes/GetTaxDefinationReferences/" + taxName)
                      : _taxesService.GetTaxDefReferenceCount(taxName);
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Add new tax Def.
        /// </summary>
        public async Task<string> AddTaxDefination(TaxDefEntity taxDefEntity)
        {
            try
            {
                // The entity is posted as the request body. The string result from either branch
                // is passed through unchanged.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxDefEntity>.PostResponseAsync("Taxes/AddTaxDefination", taxDefEntity)
                    : _taxesService.AddTaxDef(taxDefEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Edit tax Def.
        /// </summary>
        public async Task<string> EditTaxDefination(TaxDefEntity taxDefEntity, string taxNameOld)
        {
            try
            {
                // The previous name travels in the route and the edited entity in the body. The
                // local branch receives the same two values as separate arguments.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxDefEntity>.PostResponseAsync("Taxes/EditTaxDefination/" + taxNameOld, taxDefEntity)
                    : _taxesService.EditTaxDef(taxDefEntity, taxNameOld);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Delete Tax Def.
        /// </summary>
        public async Task<string> DeleteTaxDefination(string taxName)
        {
            try
            {
                // The local delete result is turned into a string so it matches the Task<string>
                // the API branch yields.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxDefEntity>.DeleteResponseAsync("Taxes/DeleteTaxDefination/" + taxName)
                    : _taxesService.DeleteTaxDef(taxName).ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get tax def for customer
        /// </summary>
        public async Task<IEnumerable<string>> GetTaxDefForCustomer()
        {
            try
            {
                // ServiceManager<string> makes the API result a sequence of strings. The local
                // result is returned as is, without ToList, so it is read only when the caller
                // enumerates it.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<string>.GetResponseAsync("Taxes/GetTaxDefForCustomer")
                    : _taxesService.GetTaxDefForCustomer();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get all tax codes
        /// </summary>
        public async Task<IEnumerable<TaxCodeEntity>> GetAllTaxCodes()
        {
            try
            {
                // ToList makes the local read of tax codes happen here rather than at the caller.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxCodeEntity>.GetResponseAsync("Taxes/GetAllTaxCode")
                    : _taxesService.GetAllTaxCode().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Add tax code
        /// </summary>
        public async Task<string> AddTaxCode(TaxCodeEntity taxCodeEntity)
        {
            try
            {
                // Tax code adds and edits post the whole entity; the key fields travel in the
                // body, not in the route.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxCodeEntity>.PostResponseAsync("Taxes/AddTaxCode", taxCodeEntity)
                    : _taxesService.AddTaxCode(taxCodeEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Edit tax code
        /// </summary>
        public async Task<string> EditTaxCode(TaxCodeEntity taxCodeEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxCodeEntity>.PostResponseAsync("Taxes/EditTaxCode", taxCodeEntity)
                    : _taxesService.EditTaxCode(taxCodeEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Delete tax code
        /// </summary>
        public async Task<string> DeleteTaxCode(string taxCode)
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxCodeEntity>.DeleteResponseAsync("Taxes/DeleteTaxCode/" + taxCode)
                    : _taxesService.DeleteTaxCode(taxCode).ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get Tax Code Ext
        /// </summary>
        public async Task<IEnumerable<TaxCodeExtEntity>> GetTaxCodeExt(string taxCode)
        {
            try
            {
                // The tax code is a route segment, so code "T1" gives "Taxes/GetTaxCodeExt/T1".
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxCodeExtEntity>.GetResponseAsync("Taxes/GetTaxCodeExt/" + taxCode)
                    : _taxesService.GetTaxCodeExt(taxCode).ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Add Tax code Ext
        /// </summary>
        public async Task<string> AddTaxCodeExt(TaxCodeExtEntity taxCodeExtEntity)
        {
            try
            {
                // The extension entity is posted whole, and either branch's string result is
                // returned as is.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxCodeExtEntity>.PostResponseAsync("Taxes/AddTaxCodeExt", taxCodeExtEntity)
                    : _taxesService.AddTaxCodeExt(taxCodeExtEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Edit tax code Ext
        /// </summary>
        public async Task<string> EditTaxCodeExt(TaxCodeExtEntity taxCodeExtEntity)
        {
            try
            {
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxCodeExtEntity>.PostResponseAsync("Taxes/EditTaxCodeExt", taxCodeExtEntity)
                    : _taxesService.EditTaxCodeExt(taxCodeExtEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Delete Tax Code Ext
        /// </summary>
        public async Task<string> DeleteTaxCodeExt(string taxCode, string taxName)
        {
            try
            {
                // The segments are code then name, the same order the local call takes them. Code
                // "T1" and name "GST" give "Taxes/DeleteTaxCodeExt/T1/GST", and swapping the
                // arguments would target a different pair.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxCodeExtEntity>.DeleteResponseAsync("Taxes/DeleteTaxCodeExt/" + taxCode + "/" + taxName)
                    : _taxesService.DeleteTaxCodeExt(taxCode, taxName).ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Delete Tax Code Ext Record
        /// </summary>
        public async Task<string> DeleteTaxCodeExtRecord(string taxCode)
        {
            try
            {
                // Unlike DeleteTaxCodeExt, only the tax code is sent, with no tax name.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxCodeExtEntity>.DeleteResponseAsync("Taxes/DeleteTaxCodeExtRecord/" + taxCode)
                    : _taxesService.DeleteTaxCodeExtRecord(taxCode).ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Get Tax Code Data
        /// </summary>
        public async Task<IEnumerable<TaxCodeEntity>> GetTaxCodeData()
        {
            try
            {
                // Same read pattern as GetAllTaxCodes but against the "GetTaxCodeData" route and
                // service method.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxCodeEntity>.GetResponseAsync("Taxes/GetTaxCodeData")
                    : _taxesService.GetTaxCodeData().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// This process is responsible for updating TaxCode Description/category for the given oldTaxCode
        /// and storing with provided new tax code if provided.
        /// </summary>
        public async Task<int> TaxCodeUpdateProcess(TaxCodeUpdateProcessSetEntity taxCodeUpdateProcessSetEntity)
        {
            try
            {
                // Posts the whole update set and reads an int result through PostResponseAsyncInt.
                // The local service returns an int directly, so no conversion is needed.
                return SharedConstants.IsApiAvail
                    ? await ServiceManager<TaxCodeUpdateProcessSetEntity>.PostResponseAsyncInt<TaxCodeUpdateProcessSetEntity>("Taxes/TaxCodeUpdateProcess", taxCodeUpdateProcessSetEntity)
                    : _taxesService.TaxCodeUpdateProcess(taxCodeUpdateProcessSetEntity);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
