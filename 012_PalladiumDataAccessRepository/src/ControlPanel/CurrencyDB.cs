/*
 * Currency reads and writes, each sent either to a remote API route or to a local CurrencyService.
 * Each method reads SharedConstants.IsApiAvail at the moment it is called. When it is true, the
 * call goes through ServiceManager with a "Currency/..." route. Otherwise the call goes to the
 * single service instance created in the constructor. Both branches return the same result type,
 * so callers never see which one ran. Exceptions from either branch are caught and thrown again to
 * the caller. CurrencyList is the one method that skips the check and always reads locally.
 */
using Palladium.BusinessService.ControlPanel;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    public class CurrencyDB
    {
        #region Private Variable
        /// <summary>
        /// Created once per CurrencyDB and shared by every method's local branch; readonly, so it
        /// is never replaced after construction.
        /// </summary>
        private readonly CurrencyService _currencyService;
        #endregion

        /// <summary>
        /// Constructor
        /// </summary>
        public CurrencyDB()
        {
            _currencyService = new CurrencyService();
        }


        /// <summary>
        /// Always reads through the local service's GetCurrenciesADO, whatever IsApiAvail says, and
        /// contains no await. The list is built before the already-completed task is returned.
        /// </summary>
        public async Task<IEnumerable<CurrencyEntity>> CurrencyList()
        {
            try
            {
                return _currencyService.GetCurrenciesADO().ToList();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same currency list as CurrencyList, but the source follows IsApiAvail; the API route and
        /// the local GetAllCurrencies are the two possible sources.
        /// </summary>
        public async Task<IEnumerable<CurrencyEntity>> GetCurrencyList()
        {
            try
            {
                IEnumerable<CurrencyEntity> taskResult;
                // The flag is read on every call, not cached, so changing
                // SharedConstants.IsApiAvail switches the source on the next call.
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"Currency/GetAllCurrencies";
                    taskResult = await ServiceManager<CurrencyEntity>.GetResponseAsync(route);
                }
                else
                {
                    // ToList enumerates the service's sequence here, inside the try, so the caller
                    // gets a filled list rather than a sequence still waiting to run.
                    taskResult = _currencyService.GetAllCurrencies().ToList();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The currency with its latest exchange rate and the rate's date.
        /// </summary>
        public async Task<CurrencyEntity> GetCurrencyDetailsByCur(string currency)
        {
            // The currency code is concatenated straight onto the route; for example "USD" gives
            // "Currency/GetCurrencyDetailsByCur/USD". There is no try/catch here, so failures
            // reach the caller unwrapped.
            return SharedConstants.IsApiAvail
                ? await ServiceManager<CurrencyEntity>.GetSingleResponseAsync("Currency/GetCurrencyDetailsByCur/" + currency)
                : _currencyService.GetCurrencyDetailsByCur(currency);
        }

        /// <summary>
        /// Posts the whole entity when the API is on, or passes it to the local AddCurrency. The
        /// string result from either source is returned as is.
        /// </summary>
        public async Task<string> AddCurrency(CurrencyEntity CurrencyEntity)
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"Currency/AddCurrency";
                    taskResult = await ServiceManager<CurrencyEntity>.PostResponseAsync(route, CurrencyEntity);
                }
                else
                {
                    taskResult = _currencyService.AddCurrency(CurrencyEntity);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Mirrors AddCurrency but targets the edit route and the local EditCurrency; the entity
        /// itself carries whatever identifies the record.
        /// </summary>
        public async Task<string> EditCurrency(CurrencyEntity currencyEntity)
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"Currency/EditCurrency";
                    taskResult = await ServiceManager<CurrencyEntity>.PostResponseAsync(route, currencyEntity);
                }
                else
                {
                    taskResult = _currencyService.EditCurrency(currencyEntity);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Deletes by currency code. The code becomes the last route segment, for example "EUR"
        /// gives "Currency/DeleteCurrency/EUR".
        /// </summary>
        public async Task<string> DeleteCurrency(string currencyCode)
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"Currency/DeleteCurrency/{currencyCode}";
                    taskResult = await ServiceManager<CurrencyEntity>.DeleteResponseAsync(route);
                }
                else
                {
                    // The local DeleteCurrency result is turned into a string with ToString so it
                    // matches the string the API branch returns.
                    taskResult = _currencyService.DeleteCurrency(currencyCode).ToString();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Lists the currency dictionary entries as CurrencyEntity objects; the shape matches
        /// GetCurrencyList, but different route and service calls are used.
        /// </summary>
        public async Task<IEnumerable<CurrencyEntity>> GetCurrencyDictionaryList()
        {
            try
            {
                IEnumerable<CurrencyEntity> taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"Currency/GetCurrencyDictionaryList";
                    taskResult = await ServiceManager<CurrencyEntity>.GetResponseAsync(route);
                }
                else
                {
                    taskResult = _currencyService.GetCurrencyDictionaryList().ToList();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> AddCurrencyToDict(CurrencyEntity CurrencyEntity)
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    // The route ends in "AddCurrencyDic" while the local method is
                    // AddCurrencyDict; both names are kept exactly as written.
                    var route = $"Currency/AddCurrencyDic";
                    taskResult = await ServiceManager<CurrencyEntity>.PostResponseAsync(route, CurrencyEntity);
                }
                else
                {
                    taskResult = _currencyService.AddCurrencyDict(CurrencyEntity);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Exchange-rate rows use CurrencyExcEntity, so ServiceManager is typed on that entity here
        /// and in AddCurrencyExchange.
        /// </summary>
        public async Task<IEnumerable<CurrencyExcEntity>> GetCurrencyExchangeList()
        {
            try
            {
                IEnumerable<CurrencyExcEntity> taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"Currency/GetCurrencyExchangeList";
                    taskResult = await ServiceManager<CurrencyExcEntity>.GetResponseAsync(route);
                }
                else
                {
                    taskResult = _currencyService.GetCurrencyExchangeList().ToList();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public async Task<string> AddCurrencyExchange(CurrencyExcEntity currencyExcEntity)
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"Currency/AddCurrencyExchange";
                    taskResult = await ServiceManager<CurrencyExcEntity>.PostResponseAsync(route, currencyExcEntity);
                }
                else
                {
                    taskResult = _currencyService.AddCurrencyExchange(currencyExcEntity);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// oldExcDate identifies which existing exchange row to change. The date is needed
        /// alongside the entity because the entity may itself carry a new date.
        /// </summary>
        public async Task<string> EditCurrencyExchange(CurrencyExcEntity currencyEntity, DateTime oldExcDate)
        {
            try
            {
                // The API receives both arguments as one ArrayList in a fixed order, entity first
                // and date second, so the order of these Add calls must not change.
                ArrayList lstParamList = new ArrayList();
                lstParamList.Add(currencyEntity);
                // Only the API payload gets the date passed through ConvertToUniversalDateFormat.
                // The local branch below receives the raw DateTime.
                lstParamList.Add(CommonFunctions.ConvertToUniversalDateFormat(oldExcDate));

                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"Currency/EditCurrencyExchange";
                    // ServiceManager is typed on ArrayList because the posted body is the
                    // parameter list, not a single entity.
                    taskResult = await ServiceManager<ArrayList>.PostResponseAsync(route, lstParamList);
                }
                else
                {
                    taskResult = _currencyService.EditCurrencyExchange(currencyEntity, oldExcDate);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// A currency code and an exchange date together pick the row to delete. The API gets them
        /// as an ordered ArrayList sent by POST, not through the DeleteResponseAsync path used
        /// elsewhere.
        /// </summary>
        public async Task<string> DeleteCurrencyExchange(string currency, DateTime exchangeDateTime)
        {
            try
            {
                ArrayList lstParamList = new ArrayList();
                lstParamList.Add(currency);
                lstParamList.Add(CommonFunctions.ConvertToUniversalDateFormat(exchangeDateTime));

                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"Currency/DeleteCurrencyExchange";
                    taskResult = await ServiceManager<ArrayList>.PostResponseAsync(route, lstParamList);
                }
                else
                {
                    // The local result is turned into a string with ToString to match the string
                    // the API returns.
                    taskResult = _currencyService.DeleteCurrencyExchange(currency, exchangeDateTime).ToString();
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the entity to the auto-update edit route, or passes it to the local
        /// EditCurrencyAutoUpdate. Which fields matter is decided by the receiving side.
        /// </summary>
        public async Task<string> EditCurrencyAutoUpdate(CurrencyEntity currencyEntity)
        {
            try
            {
                string taskResult;
                if (SharedConstants.IsApiAvail)
                {
                    var route = $"Currency/EditCurrencyAutoUpdate";
                    taskResult = await ServiceManager<CurrencyEntity>.PostResponseAsync(route, currencyEntity);
                }
                else
                {
                    taskResult = _currencyService.EditCurrencyAutoUpdate(currencyEntity);
                }
                return taskResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
