/*
 * Provides inventory journal code operations through either a remote API or a local
 * InvJournalCodesService. These cover listing, adding, editing and deleting codes; reading tax
 * definition names, exemptions, account descriptions and builder account data; saving that account
 * data; and setting a commission exclusion. IsApiAvail is checked on every call. Reads use GET
 * routes with any key appended to the path, writes POST an ArrayList of their arguments, and
 * delete uses a DELETE route. The local delete result is converted to text so that both branches
 * return the same shape.
 */
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Services;
using System.Collections;

namespace Palladium.DataAccess.Repository
{
    /// <summary>
    /// DataBaseOperations for InvJournalCodes
    /// </summary>
    public class InvJournalCodesDB : BaseEntity
    {
        /// <summary>
        /// Each InvJournalCodesDB gets its own service instance, used only on the local branch.
        /// </summary>
        private readonly InvJournalCodesService _InvJournalCodesService;

        /// <summary>
        /// Constructor for InvJournalCodesDB
        /// </summary>
        public InvJournalCodesDB()
        {
            // The service is created eagerly, even if every later call goes to the API.
            _InvJournalCodesService = new InvJournalCodesService();
        }

        /// <summary>
        /// Method to get all journal codes
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<InvJournalCodesEntity>> GetAllInvJournalCodes()
        {
            try
            {
                IEnumerable<InvJournalCodesEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    // GetResponseAsync is typed by the element, so the call yields a sequence of
                    // InvJournalCodesEntity.
                    result = await ServiceManager<InvJournalCodesEntity>.GetResponseAsync("InvJournalCodes/GetAllInvJournalCodes");
                }
                else
                {
                    result = _InvJournalCodesService.GetAllInvJournalCodes();
                }

                return result;
            }
            catch (Exception ex)
            {
                // Exceptions from either branch reach the caller; nothing is logged or swallowed
                // here.
                throw ex;
            }
        }

        /// <summary>
        /// Method to add a inventory journal
        /// </summary>
        /// <returns></returns>
        public async Task<string> AddInvJournal(InvEntity inventoryEntity, string glNumber, string inventoryExempts)
        {
            try
            {
                // The body order is entity, GL number, exempts, which is the same order the local
                // AddInvJournal receives.
                ArrayList array = new ArrayList {
                    inventoryEntity,
                    glNumber,
                    inventoryExempts
                };
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<InvJournalCodesEntity>.PostResponseAsync<ArrayList>("InvJournalCodes/AddInvJournal", array);
                }
                else
                {
                    // The local branch runs synchronously, so the returned task is already
                    // complete when this method returns.
                    result = _InvJournalCodesService.AddInvJournal(inventoryEntity, glNumber, inventoryExempts);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to update inventory journal code
        /// </summary>
        /// <returns></returns>
        public async Task<string> EditInvJournal(InvEntity inventoryEntity, string oldPartNumber, string glNumber, string inventoryExempts)
        {
            try
            {
                // The old part number is sent alongside the edited entity, in the same order the
                // local EditInvJournal receives them. Keep both lists aligned when the signature
                // changes.
                ArrayList array = new ArrayList
                {
                    inventoryEntity,
                    oldPartNumber,
                    glNumber,
                    inventoryExempts
                };
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<InvJournalCodesEntity>.PostResponseAsync<ArrayList>("InvJournalCodes/EditInvJournal", array);
                }
                else
                {
                    result = _InvJournalCodesService.EditInvJournal(inventoryEntity, oldPartNumber, glNumber, inventoryExempts);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to delete journal code
        /// </summary>
        /// <returns></returns>
        public async Task<string> DeleteInvJournal(string partNumber)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // The part number goes into the path unchanged. For example, "P-100" gives
                    // "InvJournalCodes/DeleteInvJournal/P-100".
                    result = await ServiceManager<InvJournalCodesEntity>.DeleteResponseAsync("InvJournalCodes/DeleteInvJournal/" + partNumber);
                }
                else
                {
                    // ToString turns the local delete result into text, so both branches produce a
                    // string.
                    result = _InvJournalCodesService.DeleteInvJournal(partNumber).ToString();
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to get all tax def names
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<string>> GetAllTaxDefNames()
        {
            try
            {
                IEnumerable<string> result;
                if (SharedConstants.IsApiAvail)
                {
                    // The element type is string, so the API response is read as a plain list of
                    // names.
                    result = await ServiceManager<string>.GetResponseAsync("InvJournalCodes/GetAllTaxDefNames");
                }
                else
                {
                    // Returned without ToList, so whatever sequence the service produces is handed
                    // straight to the caller.
                    result = _InvJournalCodesService.GetAllTaxDefNames();
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to GetInvExempts
        /// </summary>
        /// <param name="partNumber"></param>
        /// <returns></returns>
        public async Task<IEnumerable<string>> GetInvExempts(string partNumber)
        {
            try
            {
                IEnumerable<string> result;
                if (SharedConstants.IsApiAvail)
                {
                    // Exemptions are looked up per part number, which is appended as the last path
                    // segment.
                    result = await ServiceManager<string>.GetResponseAsync("InvJournalCodes/GetInvExempts/" + partNumber);
                }
                else
                {
                    result = _InvJournalCodesService.GetInvExempts(partNumber);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to GetJournalCodeData
        /// </summary>
        /// <param name="partNumber"></param>
        /// <returns></returns>
        public async Task<InvEntity> GetJournalCodeData(string partNumber)
        {
            try
            {
                InvEntity result;
                if (SharedConstants.IsApiAvail)
                {
                    // GetSingleResponseAsync yields one InvEntity rather than a sequence; the part
                    // number is the last path segment.
                    result = await ServiceManager<InvEntity>.GetSingleResponseAsync("InvJournalCodes/GetJournalCodeData/" + partNumber);
                }
                else
                {
                    result = _InvJournalCodesService.GetJournalCodeData(partNumber);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to GetAccountDescription
        /// </summary>
        /// <param name="account"></param>
        /// <returns></returns>
        public async Task<string> GetAccountDescription(string account)
        {
            try
            {
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // This is the same single-result call typed as string, so the description
                    // comes back as one text value.
                    result = await ServiceManager<string>.GetSingleResponseAsync("InvJournalCodes/GetAccountDescription/" + account);
                }
                else
                {
                    result = _InvJournalCodesService.GetAccountDescription(account);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to GetInvJournalCodeBuilderData
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<AccountEntity>> GetInvJournalCodeBuilderData()
        {
            try
            {
                IEnumerable<AccountEntity> result;
                if (SharedConstants.IsApiAvail)
                {
                    // Yields the AccountEntity rows that SaveInvJournalCodeBuilderData later
                    // accepts in the same shape.
                    result = await ServiceManager<AccountEntity>.GetResponseAsync("InvJournalCodes/GetInvJournalCodeBuilderData");
                }
                else
                {
                    result = _InvJournalCodesService.GetInvJournalCodeBuilderData();
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to save account data
        /// </summary>
        /// <returns></returns>
        public async Task<string> SaveInvJournalCodeBuilderData(List<AccountEntity> accountData)
        {
            try
            {
                // The whole list is the only element of the ArrayList, so the body is a one-item
                // list that contains the account list.
                ArrayList array = new ArrayList {
                    accountData
                };
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    result = await ServiceManager<InvJournalCodesEntity>.PostResponseAsync<ArrayList>("InvJournalCodes/SaveInvJournalCodeBuilderData", array);
                }
                else
                {
                    // The caller's List instance is passed straight to the local service.
                    result = _InvJournalCodesService.SaveInvJournalCodeBuilderData(accountData);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Method to ExcludeJournalFromCommission
        /// </summary>
        /// <returns></returns>
        public async Task<string> ExcludeJournalFromCommission(string partNumber, bool isExcludeFromCommission)
        {
            try
            {
                // Part number first and flag second, matching the argument order of the local
                // call.
                ArrayList array = new ArrayList { 
                    partNumber, 
                    isExcludeFromCommission 
                };
                string result;
                if (SharedConstants.IsApiAvail)
                {
                    // Here ServiceManager is typed as string rather than an entity, unlike the
                    // other POST calls in this class; the result is still read as a string.
                    result = await ServiceManager<string>.PostResponseAsync<ArrayList>("InvJournalCodes/ExcludeJournalFromCommission", array);
                }
                else
                {
                    result = _InvJournalCodesService.ExcludeJournalFromCommission(partNumber, isExcludeFromCommission);
                }

                return result;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
