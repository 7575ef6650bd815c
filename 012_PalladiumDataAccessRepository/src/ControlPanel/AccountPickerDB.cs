/*
 * Fetches account lists for an account picker, plus one department list for a given account
 * number. Each call takes one of two paths, chosen by SharedConstants.IsApiAvail. When the flag is
 * true, a method packs its arguments into an untyped ArrayList in a fixed order and awaits
 * ServiceManager<T>.PostResponseAsyncEntity with an "AccountPicker/..." route that repeats the
 * method's own name. When it is false, the method calls the same-named method on the
 * AccountPickerService held in the class's one field and copies the result with ToList. Methods
 * come in CY/LY pairs, and the account methods take two, five or nine arguments.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;

namespace Palladium.DataAccess.Repository.ControlPanel
{
    /// <summary>
    /// Holds no data besides the service instance. Each method reads SharedConstants.IsApiAvail at
    /// call time and changes nothing on the object, so one instance can serve any number of picker
    /// calls in any order.
    /// </summary>
    public class AccountPickerDB
    {
        #region Constructor
        /// <summary>
        /// Back end for the local path, used only when SharedConstants.IsApiAvail is false at the
        /// moment of a call. Being readonly, it stays the instance made in the constructor for the
        /// object's whole life.
        /// </summary>
        private readonly Palladium.BusinessService.ControlPanel.AccountPickerService _accountPickerService;

        
        /// <summary>
        /// Creates the service eagerly, even if every later call takes the API branch, so
        /// constructing this class always runs the AccountPickerService constructor as well.
        /// </summary>
        public AccountPickerDB()
        {
            _accountPickerService = new Palladium.BusinessService.ControlPanel.AccountPickerService();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Method to Get All Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAllAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency, Boolean isForeignCurrencyRevaluation, Boolean isGridAccount, String GridAccountList, Nullable<DateTime> RevaluationDate)
        {
            // Everything sits inside the try, so a failure while building the list, during the
            // awaited post, or while ToList enumerates the service result reaches the same catch.
            try
            {
                // Positional payload: an ArrayList has no names, so whatever reads it can only
                // tell values apart by index. In this nine-slot shape, glAccountAccess is at 0,
                // showAllCurrency 1, userName 2, currency 3, homeCurrency 4,
                // isForeignCurrencyRevaluation 5, isGridAccount 6, GridAccountList 7 and the
                // revaluation date 8. Reordering or dropping one Add shifts every later value.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                // ArrayList.Add accepts null, so a null userName still fills index 2 and keeps the
                // later slots where they are.
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                parameters.Add(isForeignCurrencyRevaluation);
                parameters.Add(isGridAccount);
                parameters.Add(GridAccountList);
                // The date is the only argument reshaped before sending. A value becomes the
                // string that CommonFunctions.ConvertToUniversalDateFormat returns, and no value
                // becomes string.Empty, so index 8 is always filled and Count is always 9. The
                // local branch gets the raw Nullable<DateTime> instead, so the two paths see the
                // date in different forms.
                parameters.Add(RevaluationDate.HasValue ? CommonFunctions.ConvertToUniversalDateFormat(RevaluationDate.Value) : string.Empty);
                IEnumerable<AccountPickerDisplayEntity> list;
                // The flag is read on every call rather than cached, so changing it between two
                // calls reroutes the second one.
                if (SharedConstants.IsApiAvail)
                {
                    // The route repeats this method's name. This awaited post is the only point
                    // where the method can yield to its caller before finishing.
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAllAccountsCY", parameters);
                }
                else
                {
                    // Synchronous branch: the nine values go to the service as typed arguments,
                    // and the ArrayList built above is left unused. ToList copies the result into
                    // a List, so any deferred query runs now, inside the try, rather than when the
                    // caller enumerates. With no await on this path, the returned task is already
                    // complete.
                    list = _accountPickerService.GetAllAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList, RevaluationDate).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                // Throws the caught exception object on. Nothing is logged, wrapped or replaced
                // with an empty list, so callers see every failure from either path.
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAllAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency, Boolean isForeignCurrencyRevaluation, Boolean isGridAccount, String GridAccountList, Nullable<DateTime> RevaluationDate)
        {
            try
            {
                // Same nine-slot layout and date handling as GetAllAccountsCY. Whatever reads
                // these indexes expects that order, so the Add order of the two methods has to
                // change together.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                parameters.Add(isForeignCurrencyRevaluation);
                parameters.Add(isGridAccount);
                parameters.Add(GridAccountList);
                parameters.Add(RevaluationDate.HasValue ? CommonFunctions.ConvertToUniversalDateFormat(RevaluationDate.Value) : string.Empty);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    // Only the route suffix and the service method below differ from the CY
                    // version. A route copied without changing its suffix would send these same
                    // arguments to the CY endpoint.
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAllAccountsLY", parameters);
                }
                else
                {
                    // RevaluationDate passes through unchanged, so a null date reaches the service
                    // as null rather than as the empty string the API branch sends.
                    list = _accountPickerService.GetAllAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList, RevaluationDate).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAllAccountsAllCurrencyCY(Boolean glAccountAccess, String userName)
        {
            // Smallest account shape: the only inputs are the access flag and the user name.
            try
            {
                // Two-slot payload, with glAccountAccess at index 0 and userName at 1. There is no
                // currency or showAllCurrency argument, so a caller cannot narrow this result by
                // currency through this method.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(userName);
                IEnumerable<AccountPickerDisplayEntity> list;
                // Same per-call switch as in the wider methods. With the flag false, the request
                // stays in process and the ArrayList is simply discarded.
                if(SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAllAccountsAllCurrencyCY", parameters);
                }
                else
                {
                    // Example: a call with true and "u1" on the local branch hands exactly those
                    // two values to the service and returns its items as a List.
                    list = _accountPickerService.GetAllAccountsAllCurrencyCY(glAccountAccess, userName).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get Last Years Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAllAccountsAllCurrencyLY(Boolean glAccountAccess, String userName)
        {
            try
            {
                // Identical two-slot layout to GetAllAccountsAllCurrencyCY; only the route and
                // service call below select the LY variant.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(userName);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAllAccountsAllCurrencyLY", parameters);
                }
                else
                {
                    // ToList runs here too, so a service result that yields lazily is read in full
                    // before the task completes.
                    list = _accountPickerService.GetAllAccountsAllCurrencyLY(glAccountAccess, userName).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                // As in every method of this class, the exception goes on with its type unchanged,
                // so a caller handles transport and service failures at the same await.
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Asset Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAssetAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot payload, shared by most methods below it: glAccountAccess 0,
                // showAllCurrency 1, userName 2, currency 3, homeCurrency 4. The list stops before
                // the revaluation and grid arguments, so this shape does no date conversion.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                // The branch is chosen only after the list is built, so the five Add calls run on
                // both paths.
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAssetAccountsCY", parameters);
                }
                else
                {
                    // currency and homeCurrency are forwarded as given. Nothing here compares them
                    // or checks them for null or empty, and this class applies no filtering of its
                    // own to the returned items.
                    list = _accountPickerService.GetAssetAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Asset Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAssetAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Mirrors GetAssetAccountsCY slot for slot. A change to the order here must be
                // made in its pair as well.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    // The API branch assigns the awaited result as returned, with no ToList copy.
                    // A caller therefore gets whatever enumerable ServiceManager produced, while
                    // the local branch always hands back a List.
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAssetAccountsLY", parameters);
                }
                else
                {
                    // The five typed arguments go in the same order as the method's parameters.
                    list = _accountPickerService.GetAssetAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Equity Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetEquityAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same five arguments as the asset methods; the equity and asset pickers differ
                // only in the route and service method chosen below.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    // Example: glAccountAccess false, showAllCurrency true, userName "u1",
                    // currency "EUR" and homeCurrency "GBP" post the list [false, true, "u1",
                    // "EUR", "GBP"], in that order.
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetEquityAccountsCY", parameters);
                }
                else
                {
                    list = _accountPickerService.GetEquityAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Equity Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetEquityAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // LY counterpart of GetEquityAccountsCY, with the same five values in the same
                // order.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetEquityAccountsLY", parameters);
                }
                else
                {
                    // The result is copied before returning, so the List the caller receives is
                    // separate from the sequence the service yielded.
                    list = _accountPickerService.GetEquityAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Expense Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetExpenseAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency, Boolean isForeignCurrencyRevaluation, Boolean isGridAccount, String GridAccountList, Nullable<DateTime> RevaluationDate)
        {
            try
            {
                // Uses the nine-slot layout of GetAllAccountsCY. isGridAccount at index 6 and
                // GridAccountList at 7 travel as given, and GridAccountList is a single string
                // rather than a collection.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                parameters.Add(isForeignCurrencyRevaluation);
                parameters.Add(isGridAccount);
                parameters.Add(GridAccountList);
                // Example: a null RevaluationDate puts string.Empty at index 8. A set date puts
                // the converter's string there, while the service branch below still receives the
                // DateTime itself.
                parameters.Add(RevaluationDate.HasValue ? CommonFunctions.ConvertToUniversalDateFormat(RevaluationDate.Value) : string.Empty);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetExpenseAccountsCY", parameters);
                }
                else
                {
                    // Forwards all nine values typed, with the nullable date untouched.
                    list = _accountPickerService.GetExpenseAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList, RevaluationDate).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Expense Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetExpenseAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency, Boolean isForeignCurrencyRevaluation, Boolean isGridAccount, String GridAccountList, Nullable<DateTime> RevaluationDate)
        {
            try
            {
                // Same nine arguments and order as GetExpenseAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                parameters.Add(isForeignCurrencyRevaluation);
                parameters.Add(isGridAccount);
                parameters.Add(GridAccountList);
                // HasValue is tested before .Value is read, so a null date never reaches the
                // converter and cannot raise the InvalidOperationException that reading Value of
                // an empty Nullable would.
                parameters.Add(RevaluationDate.HasValue ? CommonFunctions.ConvertToUniversalDateFormat(RevaluationDate.Value) : string.Empty);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetExpenseAccountsLY", parameters);
                }
                else
                {
                    // Parameters are forwarded in declaration order, matching the ArrayList order
                    // except for the date's form.
                    list = _accountPickerService.GetExpenseAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList, RevaluationDate).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Liability Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetLiabilityAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot shape. The liability pickers take no revaluation or grid arguments,
                // unlike the expense and revenue methods around them.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetLiabilityAccountsCY", parameters);
                }
                else
                {
                    // The local result is copied with ToList before the try ends, so enumeration
                    // errors surface here and not in the caller.
                    list = _accountPickerService.GetLiabilityAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Liability Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetLiabilityAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // ArrayList stores object, so the two Boolean arguments are boxed when added and
                // sit at indexes 0 and 1 as objects.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    // Awaits the LY liability route with the same five-value payload as
                    // GetLiabilityAccountsCY.
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetLiabilityAccountsLY", parameters);
                }
                else
                {
                    list = _accountPickerService.GetLiabilityAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Revenue Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetRevenueAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency, Boolean isForeignCurrencyRevaluation, Boolean isGridAccount, String GridAccountList, Nullable<DateTime> RevaluationDate)
        {
            try
            {
                // Revenue pickers use the full nine-slot shape, the same as the expense pickers,
                // so a currency-revaluation screen can pass its flag, grid values and date here.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                parameters.Add(isForeignCurrencyRevaluation);
                parameters.Add(isGridAccount);
                parameters.Add(GridAccountList);
                // The conversion runs on the API path's payload only;
                // CommonFunctions.ConvertToUniversalDateFormat is not called for the local branch.
                parameters.Add(RevaluationDate.HasValue ? CommonFunctions.ConvertToUniversalDateFormat(RevaluationDate.Value) : string.Empty);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetRevenueAccountsCY", parameters);
                }
                else
                {
                    // Local call with all nine typed arguments, materialised with ToList.
                    list = _accountPickerService.GetRevenueAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList, RevaluationDate).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Revenue Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetRevenueAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency, Boolean isForeignCurrencyRevaluation, Boolean isGridAccount, String GridAccountList, Nullable<DateTime> RevaluationDate)
        {
            try
            {
                // Same nine-slot order as GetRevenueAccountsCY; index 8 always holds a string,
                // either converted or empty.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                parameters.Add(isForeignCurrencyRevaluation);
                parameters.Add(isGridAccount);
                parameters.Add(GridAccountList);
                // A set date is converted before the flag check, so the conversion work happens
                // even when the local branch then ignores the list.
                parameters.Add(RevaluationDate.HasValue ? CommonFunctions.ConvertToUniversalDateFormat(RevaluationDate.Value) : string.Empty);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetRevenueAccountsLY", parameters);
                }
                else
                {
                    // The nullable date is forwarded as is, and null stays null on this path.
                    list = _accountPickerService.GetRevenueAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList, RevaluationDate).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All No Linked Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAllNoLinkedAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Another five-slot call. The route and service method are the only places the
                // no-linked selection is named; this class itself filters nothing.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAllNoLinkedAccountsCY", parameters);
                }
                else
                {
                    // Both booleans and all three strings are passed straight through, with no
                    // defaulting of empty values.
                    list = _accountPickerService.GetAllNoLinkedAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All No Linked Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAllNoLinkedAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same five-value layout as GetAllNoLinkedAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    // LY route; the awaited result is returned without copying.
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAllNoLinkedAccountsLY", parameters);
                }
                else
                {
                    list = _accountPickerService.GetAllNoLinkedAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                // Throws on the caught exception as the other methods do, with no cleanup needed
                // since the method holds no resources.
                throw dalException;
            }

        }

        /// <summary>
        /// Method to Get All Revenue OR Expense 
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetRevenueExpenseAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot shape, even though the separate revenue and expense pickers take nine.
                // A caller moving to this combined method loses the revaluation and grid
                // arguments.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetRevenueExpenseAccountsCY", parameters);
                }
                else
                {
                    // The service call takes the same five values, typed.
                    list = _accountPickerService.GetRevenueExpenseAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }


        /// <summary>
        /// Method to Get All Revenue OR Expense 
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetRevenueExpenseAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same five-value layout as GetRevenueExpenseAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    // LY route with an unchanged payload; only the suffix differs from the CY
                    // method.
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetRevenueExpenseAccountsLY", parameters);
                }
                else
                {
                    list = _accountPickerService.GetRevenueExpenseAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }


        /// <summary>
        /// Method to Get Inventory Asset Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetInventoryAssetsAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot payload in the usual order: access flag, showAllCurrency, userName,
                // currency, homeCurrency.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetInventoryAssetsAccountsCY", parameters);
                }
                else
                {
                    // Synchronous local fetch, copied into a List.
                    list = _accountPickerService.GetInventoryAssetsAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get Inventory Asset Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetInventoryAssetsAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // LY counterpart of GetInventoryAssetsAccountsCY, in the same order.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetInventoryAssetsAccountsLY", parameters);
                }
                else
                {
                    // Forwards the five typed values for the LY inventory set.
                    list = _accountPickerService.GetInventoryAssetsAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAllGLEntryAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency, Boolean isForeignCurrencyRevaluation, Boolean isGridAccount, String GridAccountList, Nullable<DateTime> RevaluationDate)
        {
            try
            {
                // Full nine-slot shape like GetAllAccountsCY. GetAllGLEntryNoBankAccountsCY
                // further down takes only five, so the two are not interchangeable at the call
                // site.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                parameters.Add(isForeignCurrencyRevaluation);
                parameters.Add(isGridAccount);
                parameters.Add(GridAccountList);
                // Example: a revaluation date passed in becomes a string at index 8, and with none
                // the slot holds string.Empty, so Count is 9 either way.
                parameters.Add(RevaluationDate.HasValue ? CommonFunctions.ConvertToUniversalDateFormat(RevaluationDate.Value) : string.Empty);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAllGLEntryAccountsCY", parameters);
                }
                else
                {
                    // Passes all nine typed arguments, including the raw date.
                    list = _accountPickerService.GetAllGLEntryAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList, RevaluationDate).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get Last Years Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAllGLEntryAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency, Boolean isForeignCurrencyRevaluation, Boolean isGridAccount, String GridAccountList, Nullable<DateTime> RevaluationDate)
        {
            try
            {
                // Same nine-slot order as GetAllGLEntryAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                parameters.Add(isForeignCurrencyRevaluation);
                parameters.Add(isGridAccount);
                parameters.Add(GridAccountList);
                // The ternary keeps index 8 filled in both cases, so later readers never find a
                // shorter list.
                parameters.Add(RevaluationDate.HasValue ? CommonFunctions.ConvertToUniversalDateFormat(RevaluationDate.Value) : string.Empty);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAllGLEntryAccountsLY", parameters);
                }
                else
                {
                    // Forwards the nine values unchanged for the LY set.
                    list = _accountPickerService.GetAllGLEntryAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList, RevaluationDate).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Asset Liability
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetReconOnlyCY(Boolean glAccountAccess, String userName)
        {
            try
            {
                // Two-slot payload like the all-currency methods: glAccountAccess at 0, userName
                // at 1. No currency arguments exist here.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(userName);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetReconOnlyCY", parameters);
                }
                else
                {
                    // Local call with the access flag and user name only.
                    list = _accountPickerService.GetReconOnlyCY(glAccountAccess, userName).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Asset Liability
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetReconOnlyLY(Boolean glAccountAccess, String userName)
        {
            try
            {
                // Same two-slot layout as GetReconOnlyCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(userName);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetReconOnlyLY", parameters);
                }
                else
                {
                    // The LY result is copied into a List before returning.
                    list = _accountPickerService.GetReconOnlyLY(glAccountAccess, userName).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Bank Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetPaymentAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot payload for the payment picker, in the same order as the asset
                // methods.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetPaymentAccountsCY", parameters);
                }
                else
                {
                    // Typed five-argument call on the local branch.
                    list = _accountPickerService.GetPaymentAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Bank Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetPaymentAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Mirrors GetPaymentAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetPaymentAccountsLY", parameters);
                }
                else
                {
                    // The ToList copy happens inside the try, so enumeration faults reach the
                    // catch below.
                    list = _accountPickerService.GetPaymentAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Bank Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetReceiptsAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot payload for the receipts picker; the route, not the arguments,
                // separates it from the payment picker.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetReceiptsAccountsCY", parameters);
                }
                else
                {
                    // Local fetch with the same five values.
                    list = _accountPickerService.GetReceiptsAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Bank Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetReceiptsAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same order as GetReceiptsAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetReceiptsAccountsLY", parameters);
                }
                else
                {
                    // LY receipts set, copied with ToList.
                    list = _accountPickerService.GetReceiptsAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get Bank Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetBankAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency, Boolean isForeignCurrencyRevaluation, Boolean isGridAccount, String GridAccountList, Nullable<DateTime> RevaluationDate)
        {
            try
            {
                // Nine-slot shape, while the bank-transfer pickers further down take five, so only
                // this bank picker carries the revaluation flag, grid values and date.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                parameters.Add(isForeignCurrencyRevaluation);
                parameters.Add(isGridAccount);
                parameters.Add(GridAccountList);
                // The date is converted for the API payload or replaced with string.Empty, keeping
                // Count at 9.
                parameters.Add(RevaluationDate.HasValue ? CommonFunctions.ConvertToUniversalDateFormat(RevaluationDate.Value) : string.Empty);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetBankAccountsCY", parameters);
                }
                else
                {
                    // The service receives the typed nullable date, not the converted string.
                    list = _accountPickerService.GetBankAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList, RevaluationDate).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get Bank Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetBankAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency, Boolean isForeignCurrencyRevaluation, Boolean isGridAccount, String GridAccountList, Nullable<DateTime> RevaluationDate)
        {
            try
            {
                // Same nine-slot order as GetBankAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                parameters.Add(isForeignCurrencyRevaluation);
                parameters.Add(isGridAccount);
                parameters.Add(GridAccountList);
                // Index 8 is always a string on this path, even when no date was given.
                parameters.Add(RevaluationDate.HasValue ? CommonFunctions.ConvertToUniversalDateFormat(RevaluationDate.Value) : string.Empty);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetBankAccountsLY", parameters);
                }
                else
                {
                    // Forwards all nine values for the LY bank set.
                    list = _accountPickerService.GetBankAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency, isForeignCurrencyRevaluation, isGridAccount, GridAccountList, RevaluationDate).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Expense Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetPaymentsDirectAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot payload for direct payments, distinct from GetPaymentAccountsCY only
                // by route and service method.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetPaymentsDirectAccountsCY", parameters);
                }
                else
                {
                    // Typed local call, materialised with ToList.
                    list = _accountPickerService.GetPaymentsDirectAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Expense Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetPaymentsDirectAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same five-value order as GetPaymentsDirectAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetPaymentsDirectAccountsLY", parameters);
                }
                else
                {
                    // LY direct-payment set, copied into a List.
                    list = _accountPickerService.GetPaymentsDirectAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Bank Transfer Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetBankTransferAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot shape, unlike GetBankAccountsCY's nine; no revaluation or grid values
                // are sent.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetBankTransferAccountsCY", parameters);
                }
                else
                {
                    // Local fetch with the five typed arguments.
                    list = _accountPickerService.GetBankTransferAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get All Bank Transfer Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetBankTransferAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same order as GetBankTransferAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetBankTransferAccountsLY", parameters);
                }
                else
                {
                    // LY bank-transfer set, copied before returning.
                    list = _accountPickerService.GetBankTransferAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get Asset and Liability Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAssetLiabilityNoBankAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot payload; any exclusion of bank accounts happens beyond this class,
                // which only picks the route.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAssetLiabilityNoBankAccountsCY", parameters);
                }
                else
                {
                    // Typed five-argument local call.
                    list = _accountPickerService.GetAssetLiabilityNoBankAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }
        
        /// <summary>
        /// Method to Get Asset and Liability Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAssetLiabilityNoBankAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same five-value order as GetAssetLiabilityNoBankAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAssetLiabilityNoBankAccountsLY", parameters);
                }
                else
                {
                    // LY result copied into a List.
                    list = _accountPickerService.GetAssetLiabilityNoBankAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }
        
        /// <summary>
        /// Method to Get VAT Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetVATAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot payload for the VAT picker, in the usual order.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetVATAccountsCY", parameters);
                }
                else
                {
                    // Local VAT fetch with the same values.
                    list = _accountPickerService.GetVATAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }
        
        /// <summary>
        /// Method to Get VAT Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetVATAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same order as GetVATAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetVATAccountsLY", parameters);
                }
                else
                {
                    // LY VAT set, materialised inside the try.
                    list = _accountPickerService.GetVATAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }
        
        /// <summary>
        /// Method to Get POS Clearing Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetPOSClearingAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot payload for the POS clearing picker.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetPOSClearingAccountsCY", parameters);
                }
                else
                {
                    // Typed local call, copied with ToList.
                    list = _accountPickerService.GetPOSClearingAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }
        
        /// <summary>
        /// Method to Get POS Clearing Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetPOSClearingAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same five-value order as GetPOSClearingAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetPOSClearingAccountsLY", parameters);
                }
                else
                {
                    // LY POS clearing set, forwarded unchanged.
                    list = _accountPickerService.GetPOSClearingAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }
        
        /// <summary>
        /// Method to Get Landed Cost Account
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetLandedCostAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot payload for the landed cost picker; currency and homeCurrency are sent
                // as given.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetLandedCostAccountsCY", parameters);
                }
                else
                {
                    // Local landed-cost fetch, copied into a List.
                    list = _accountPickerService.GetLandedCostAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to Get Landed Cost Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetLandedCostAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same order as GetLandedCostAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetLandedCostAccountsLY", parameters);
                }
                else
                {
                    // LY landed-cost set via the service.
                    list = _accountPickerService.GetLandedCostAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }
        
        /// <summary>
        /// Method to Get Tax Facility Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetServiceSetsAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot payload for the ServiceSets route; no revaluation or grid values.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetServiceSetsAccountsCY", parameters);
                }
                else
                {
                    // Typed local call for the ServiceSets set.
                    list = _accountPickerService.GetServiceSetsAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }
        
        /// <summary>
        /// Method to Get Tax Facility Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetServiceSetsAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same five-value order as GetServiceSetsAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetServiceSetsAccountsLY", parameters);
                }
                else
                {
                    // LY ServiceSets result, materialised with ToList.
                    list = _accountPickerService.GetServiceSetsAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }
        
        /// <summary>
        /// Method to Get All Accounts except Bank Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAllAcctsNoBankAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five-slot shape, while GetAllAccountsCY takes nine, so this wider no-bank list
                // cannot carry a revaluation date.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAllAcctsNoBankAccountsCY", parameters);
                }
                else
                {
                    // Local call with the five typed arguments.
                    list = _accountPickerService.GetAllAcctsNoBankAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }
        
        /// <summary>
        /// Method to Get All Accounts except Bank Accounts
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAllAcctsNoBankAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same order as GetAllAcctsNoBankAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAllAcctsNoBankAccountsLY", parameters);
                }
                else
                {
                    // LY no-bank set, copied before the return.
                    list = _accountPickerService.GetAllAcctsNoBankAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }
        
        /// <summary>
        /// Method to Get Gl Entry Accounts but no bank account
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAllGLEntryNoBankAccountsCY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Five slots only, though GetAllGLEntryAccountsCY takes nine. Moving a caller from
                // one to the other means dropping the last four arguments.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAllGLEntryNoBankAccountsCY", parameters);
                }
                else
                {
                    // Typed five-argument local call.
                    list = _accountPickerService.GetAllGLEntryNoBankAccountsCY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        } 
        
        /// <summary>
        /// Method to Get Gl Entry Accounts but no bank account
        /// </summary>
        public async Task<IEnumerable<AccountPickerDisplayEntity>> GetAllGLEntryNoBankAccountsLY(Boolean glAccountAccess, Boolean showAllCurrency, String userName, String currency, String homeCurrency)
        {
            try
            {
                // Same five-value order as GetAllGLEntryNoBankAccountsCY.
                ArrayList parameters = new ArrayList();
                parameters.Add(glAccountAccess);
                parameters.Add(showAllCurrency);
                parameters.Add(userName);
                parameters.Add(currency);
                parameters.Add(homeCurrency);
                IEnumerable<AccountPickerDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    list = await ServiceManager<AccountPickerDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetAllGLEntryNoBankAccountsLY", parameters);
                }
                else
                {
                    // LY set, copied with ToList inside the try.
                    list = _accountPickerService.GetAllGLEntryNoBankAccountsLY(glAccountAccess, showAllCurrency, userName, currency, homeCurrency).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                throw dalException;
            }
        }

        /// <summary>
        /// Method to get Departments from account
        /// </summary>
        public async Task<IEnumerable<DepartmentDisplayEntity>> GetDepartmentFromAccount(String glNumber)
        {
            // The only method returning DepartmentDisplayEntity rather than account entities, so
            // ServiceManager is used with that type argument here.
            try
            {
                // Single-slot payload with glNumber at index 0. The call carries no user name or
                // access flag, and a null glNumber still takes the slot.
                ArrayList parameters = new ArrayList();
                parameters.Add(glNumber);
                IEnumerable<DepartmentDisplayEntity> list;
                if (SharedConstants.IsApiAvail)
                {
                    // Route follows the same AccountPicker/<method name> pattern as the account
                    // methods.
                    list = await ServiceManager<DepartmentDisplayEntity>.PostResponseAsyncEntity("AccountPicker/GetDepartmentFromAccount", parameters);
                }
                else
                {
                    // Local branch passes glNumber straight to the service and copies the
                    // departments into a List.
                    list = _accountPickerService.GetDepartmentFromAccount(glNumber).ToList();
                }
                return list;
            }
            catch (Exception dalException)
            {
                // Throws the exception on as every other method here does, so department lookups
                // fail the same way as account lookups.
                throw dalException;
            }
        }
        #endregion
    }
}
