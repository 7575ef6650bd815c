/*
 * Reads and writes EFD and ESD register settings, EFD invoice records, tax codes and ESD user
 * mappings. Each method checks SharedConstants.IsApiAvail at call time and either awaits a
 * ServiceManager call on a route or calls the ZambiaEFDRegisterConfigService created in the
 * constructor. Reads use GetResponseAsync for lists and GetSingleResponseAsync for a single
 * object. Writes post an entity or an id with PostResponseAsyncSingle or PostResponseAsync and
 * return a string. Most routes sit under "POSDashboard/", but the tax-code read and update go to
 * "Taxes/". The methods share only the service instance, and no call depends on an earlier one.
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
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.CommonAccess
{
    public class ZambiaEFDRegisterConfigDB
    {
        /// <summary>
        /// Used only when IsApiAvail is false; assigned once, in the constructor.
        /// </summary>
        private ZambiaEFDRegisterConfigService _efdRegisterConfigService;

        public ZambiaEFDRegisterConfigDB()
        {
            _efdRegisterConfigService = new ZambiaEFDRegisterConfigService();
        }
        /// <summary>
        /// Posts an EFDRegisterSettingsEntity, while AddUpdateESDRegisterConfig below posts a
        /// ZambiaEFDRegisterConfigEntity, so the two writes take different entity types and
        /// different routes.
        /// </summary>
        public async Task<string> AddUpdateEFDRegisterConfig(EFDRegisterSettingsEntity eFDRegisterSettingsEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The outer type argument is string, matching the returned Task<string>; the
                    // inner one names the type of the posted body.
                    return await ServiceManager<string>.PostResponseAsyncSingle<EFDRegisterSettingsEntity>("POSDashboard/AddUpdatetblEFDRegisterConfig", eFDRegisterSettingsEntity);
                }
                else
                {
                    return _efdRegisterConfigService.AddUpdateEFDRegisterConfig(eFDRegisterSettingsEntity);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
        
        public async Task<string> AddUpdateESDRegisterConfig(ZambiaEFDRegisterConfigEntity entity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsyncSingle<ZambiaEFDRegisterConfigEntity>("POSDashboard/AddUpdatetblESDRegisterConfig", entity);
                }
                else
                {
                    return _efdRegisterConfigService.AddUpdateESDRegisterConfig(entity);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }

        public async Task<ZambiaEFDRegisterConfigEntity> GetEFDRegisterConfig()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Single-object read. This method returns one ZambiaEFDRegisterConfigEntity,
                    // while GetAllEFDRegisterConfig below returns all of them as a list.
                    return await ServiceManager<ZambiaEFDRegisterConfigEntity>.GetSingleResponseAsync("POSDashboard/GetEFDRegisterConfig");
                }
                else
                {
                    return _efdRegisterConfigService.GetEFDRegisterConfig();
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }

        public async Task<EFDRegisterSettingsEntity> GetEFDRegisterSettings()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Returns EFDRegisterSettingsEntity, the type that AddUpdateEFDRegisterConfig
                    // posts, so this read and that write handle the same shape.
                    return await ServiceManager<EFDRegisterSettingsEntity>.GetSingleResponseAsync("POSDashboard/GetEFDRegisterSettings");
                }
                else
                {
                    return _efdRegisterConfigService.GetEFDRegisterSettings();
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }

        public async Task<IEnumerable<InvItemTaxEntity>> GetInvItemTax()
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Parameterless list read of item tax rows; both branches hand back the
                    // sequence as the source returns it.
                    return await ServiceManager<InvItemTaxEntity>.GetResponseAsync("POSDashboard/GetInvItemTax");
                }
                else
                {
                    return _efdRegisterConfigService.GetInvItemTax();
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }

        public async Task<string> AddEFDInvoiceDetails(EFDInvoiceEntity invoiceEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsyncSingle<EFDInvoiceEntity>("POSDashboard/AddEFDInvoiceDetails", invoiceEntity);
                }
                else
                {
                    return _efdRegisterConfigService.AddEFDInvoiceDetails(invoiceEntity);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }

        public async Task<EFDInvoiceEntity> GetEFDInvoiceDoc(string invoiceDoc)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // invoiceDoc is appended as the final path segment without encoding, so a
                    // value containing "/" adds segments to the route.
                    return await ServiceManager<EFDInvoiceEntity>.GetSingleResponseAsync("POSDashboard/GetEFDInvoiceDoc/" + invoiceDoc);
                }
                else
                {
                    return _efdRegisterConfigService.GetEFDInvoiceDoc(invoiceDoc);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }

        public async Task<IEnumerable<TaxCodeEntity>> GetAllTaxCodes()
        {
            try
            {
                // Assigned in whichever branch runs and returned once after the if/else, unlike
                // the methods above that return from inside each branch.
                IEnumerable<TaxCodeEntity> TaxCodeList;
                if (SharedConstants.IsApiAvail)
                {
                    TaxCodeList = await ServiceManager<TaxCodeEntity>.GetResponseAsync("Taxes/GetAllTaxCode");
                }
                else
                {
                    // ToList enumerates the service's result here, inside the try. Errors raised
                    // while reading rows therefore surface from this method and not later, when
                    // the caller iterates.
                    TaxCodeList = _efdRegisterConfigService.GetAllTaxCode().ToList();
                }

                return TaxCodeList;
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }
        
        public async Task<IEnumerable<ZambiaEFDRegisterConfigEntity>> GetAllEFDRegisterConfig()
        {
            try
            {
                IEnumerable<ZambiaEFDRegisterConfigEntity> EFDRegisterConfig;
                if (SharedConstants.IsApiAvail)
                {
                    EFDRegisterConfig = await ServiceManager<ZambiaEFDRegisterConfigEntity>.GetResponseAsync("POSDashboard/GetAllEFDRegisterConfig");
                }
                else
                {
                    // Enumerated early, like the tax codes, so in the local branch the caller gets
                    // a filled list.
                    EFDRegisterConfig = _efdRegisterConfigService.GetAllEFDRegisterConfig().ToList();
                }

                return EFDRegisterConfig;
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }

        /// <summary>
        /// The route branch posts the TaxCodeEntity to "Taxes/EditTaxCode", the same controller
        /// that serves GetAllTaxCodes. The local branch calls the service's
        /// UpdateTransactionOrderNumberData.
        /// </summary>
        public async Task<string> UpdateTransactionOrderNumberData(TaxCodeEntity taxCodeEntity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Typed ServiceManager<TaxCodeEntity> here, while most posts in this class use
                    // ServiceManager<string>; either way, the string result comes from
                    // PostResponseAsync.
                    return await ServiceManager<TaxCodeEntity>.PostResponseAsync("Taxes/EditTaxCode", taxCodeEntity);
                }
                else
                {
                    return _efdRegisterConfigService.UpdateTransactionOrderNumberData(taxCodeEntity);
                }
            }
            catch (Exception xc)
            {
                throw xc;
            }
        }

        public async Task<string> DeleteEFDRegisterConfig(int EFDRegisterConfigID)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // The int id itself is the posted body, and the local branch passes the same
                    // id to the service.
                    return await ServiceManager<string>.PostResponseAsync("POSDashboard/DeleteEFDRegisterConfig", EFDRegisterConfigID);
                }
                else
                {
                    return _efdRegisterConfigService.DeleteEFDRegisterConfig(EFDRegisterConfigID);
                }
            }
            catch (Exception)
            {
                // A bare throw rethrows the same exception object with its original stack trace;
                // this method and the ones below catch the exception without naming it.
                throw;
            }
        }

        public async Task<string> DeleteESDUserMapping(int mappingID)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    return await ServiceManager<string>.PostResponseAsync("POSDashboard/DeleteESDUserMapping", mappingID);
                }
                else
                {
                    return _efdRegisterConfigService.DeleteESDUserMapping(mappingID);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<string>> GetUserListForESD()
        {
            try
            {
                IEnumerable<string> userList;
                if (SharedConstants.IsApiAvail)
                {
                    // The element type is string, so the result is a sequence of plain strings;
                    // the local branch again materializes it with ToList.
                    userList = await ServiceManager<string>.GetResponseAsync("POSDashboard/GetUserListForESD");
                }
                else
                {
                    userList = _efdRegisterConfigService.GetUserListForESD().ToList();
                }
                return userList;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<IEnumerable<ESDUserMappingEntity>> GetAllESDUserMappingList()
        {
            try
            {
                // Named userList like the list in the previous method, but it holds
                // ESDUserMappingEntity rows.
                IEnumerable<ESDUserMappingEntity> userList;
                if (SharedConstants.IsApiAvail)
                {
                    userList = await ServiceManager<ESDUserMappingEntity>.GetResponseAsync("POSDashboard/GetAllESDUserMappingList");
                }
                else
                {
                    userList = _efdRegisterConfigService.GetAllESDUserMappingList().ToList();
                }
                return userList;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<string> AddUpdateESDUserMapping(ESDUserMappingEntity entity)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // Posted through ServiceManager<ESDUserMappingEntity>, unlike the string-typed
                    // deletes above, with the mapping entity as the body.
                    return await ServiceManager<ESDUserMappingEntity>.PostResponseAsync("POSDashboard/AddUpdateESDUserMapping", entity);
                }
                else
                {
                    return _efdRegisterConfigService.AddUpdateESDUserMapping(entity);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        public async Task<ZambiaEFDRegisterConfigEntity> GetESDSettingsByUser(string userName)
        {
            try
            {
                if (SharedConstants.IsApiAvail)
                {
                    // userName is appended right after the "/" that ends the route prefix, so an
                    // empty name leaves the route ending in "/".
                    return await ServiceManager<ZambiaEFDRegisterConfigEntity>.GetSingleResponseAsync("POSDashboard/GetESDSettingsByUser/"+userName);
                }
                else
                {
                    // The local branch returns a single settings entity for the given user
                    // straight from the service.
                    return _efdRegisterConfigService.GetESDSettingsByUser(userName);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
