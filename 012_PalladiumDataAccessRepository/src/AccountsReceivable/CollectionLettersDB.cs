/*
 * Supplies collection-letter data (company options, customer lists and per-customer transactions)
 * from either a remote API or an in-process CollectionLettersService, choosing on each call by
 * SharedConstants.IsApiAvail. On the API path dates go through
 * CommonFunctions.ConvertToUniversalDateFormat, either inside a POSTed ArrayList or appended to a
 * GET route. The local path receives the raw DateTime instead. Any failure from either source is
 * rethrown to the caller, and the other source is never tried.
 */
using Palladium.BusinessService.AccountsReceivable;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Entities;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.DataAccess.Repository.AccountsReceivable
{
    public class CollectionLettersDB
    {
        CollectionLettersService _collectionLettersService;
        public CollectionLettersDB()
        {
            // Created in the constructor and reused by every local-path call on this instance,
            // whatever the flag says at construction.
            _collectionLettersService = new CollectionLettersService();
        }

        /// <summary>
        /// This will retrieve Receivable period
        /// </summary>
        /// <returns>CoOptEntity</returns>
        public async Task<CoOptEntity> GetRecPeriod()
        {
            try
            {
                CoOptEntity _coOptEntity;
                // A single entity, so the API path uses GetSingleResponseAsync on a fixed route
                // with no key.
                if (SharedConstants.IsApiAvail)
                    _coOptEntity = await ServiceManager<CoOptEntity>.GetSingleResponseAsync("CollectionLetters/GetRecPeriod");
                else
                    _coOptEntity = _collectionLettersService.GetRecPeriod();

                return _coOptEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return DisplayCollectionLettersEntity
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<DisplayCollectionLettersEntity>> GetCustomerList()
        {
            try
            {
                IEnumerable<DisplayCollectionLettersEntity> _displayCollectionLettersEntity;

                // Takes no parameters, so the API path is a plain GET on a fixed route.
                if (SharedConstants.IsApiAvail)
                    _displayCollectionLettersEntity = await ServiceManager<DisplayCollectionLettersEntity>.GetResponseAsync("CollectionLetters/GetCustomerList");
                else
                    _displayCollectionLettersEntity = _collectionLettersService.GetCustomerList().ToList();

                return _displayCollectionLettersEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return the Customer wise Collection Letters Data
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<CustTransEntity>> GetCustomerCollectionLettersData(string custName, DateTime asAt)
        {
            try
            {
                // custName is sent first and the converted as-at date second. The local call takes
                // the same two values with the date left as a DateTime and returns its sequence
                // without ToList.
                var _getCustomerCollectionLettersData = new ArrayList { custName, CommonFunctions.ConvertToUniversalDateFormat(asAt) };
                IEnumerable<CustTransEntity> _custTranEntity;

                if (SharedConstants.IsApiAvail)
                    _custTranEntity = await ServiceManager<CustTransEntity>.PostResponseAsyncEntity("CollectionLetters/GetCustomerCollectionLettersData", _getCustomerCollectionLettersData);
                else
                    _custTranEntity = _collectionLettersService.GetCustomerCollectionLettersData(custName, asAt);

                return _custTranEntity;
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// This will return DisplayCollectionLettersEntity
        /// </summary>
        /// <returns></returns>
        public async Task<IEnumerable<DisplayCollectionLettersEntity>> GetCollectionLettersList(DateTime asAtDate)
        {
            try
            {
                IEnumerable<DisplayCollectionLettersEntity> _displayCollectionLettersEntity;

                // The as-at date is added to the route after ConvertToUniversalDateFormat,
                // in the same way as the POST calls, which convert their dates first.
                if (SharedConstants.IsApiAvail)
                    _displayCollectionLettersEntity = await ServiceManager<DisplayCollectionLettersEntity>.GetResponseAsync("CollectionLetters/GetCollectionLettersList/" + CommonFunctions.ConvertToUniversalDateFormat(asAtDate));
                else
                    _displayCollectionLettersEntity = _collectionLettersService.GetCollectionLettersList(asAtDate).ToList()
;
                // On the local path ToList has already enumerated the service result inside the
                // try block, so read errors are caught and rethrown here rather than in the
                // caller.
                return _displayCollectionLettersEntity;
            }
            catch (Exception error)
            {
                // The exception is rethrown as is; neither this method nor the others in the class
                // fall back to the other source.
                throw error;
            }
        }
    }
}
