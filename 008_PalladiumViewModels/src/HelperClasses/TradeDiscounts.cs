/*
 * Loads trade discount rows for a matrix type and transaction date into a shared collection, which
 * the other methods then query: whether the first row's discount flag is set, which percentage a
 * subtotal earns, and whether a part number is listed. Each load first empties the collection, so
 * queries made before the load completes see no rows.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.DataAccess.Repository;
using Palladium.Entities.CommonEntity;

namespace Palladium.ViewModels.HelperClasses
{
    public class TradeDiscounts
    {
        List<TradeDiscountsEntity> contractPriceList;
        public ObservableCollection<TradeDiscountsEntity> _tradeDiscountEntityData;

        private CommonAccessDB _commonAccessDB;
        private int _loadVersion;

        public TradeDiscounts()
        {
            contractPriceList = new List<TradeDiscountsEntity>();
            _tradeDiscountEntityData = new ObservableCollection<TradeDiscountsEntity>();
            _commonAccessDB = new CommonAccessDB();
        }

        /// <summary>
        /// Being async void, callers cannot await completion or observe the rethrown exception
        /// through a returned task.
        /// </summary>
        public async void GetTradeDiscounts(string matrixType, DateTime transactionDate)
        {
            try
            {
                // Each call takes a new version, and only the latest call's results are stored.
                // For example, with calls 1 and 2 pending, call 1 returns with version 1 against a
                // counter of 2, so its rows are discarded.
                var version = System.Threading.Interlocked.Increment(ref _loadVersion);
                _tradeDiscountEntityData = new ObservableCollection<TradeDiscountsEntity>();
                var x = await _commonAccessDB.GetTradeDiscounts(matrixType, transactionDate);
                if (version == System.Threading.Volatile.Read(ref _loadVersion))
                {
                    _tradeDiscountEntityData = new ObservableCollection<TradeDiscountsEntity>(x);
                }
            }
            catch (System.Exception)
            {
                
                throw;
            }
        }

        public bool ApplyDiscount()
        {
            try
            {
                // Only the first row's flag decides, and an empty collection gives false.
                var tradeDiscountEntityData = _tradeDiscountEntityData.FirstOrDefault();

                if (tradeDiscountEntityData != null)
                {
                    return tradeDiscountEntityData.ApplyDisc;
                }

                return false;
            }
            catch (Exception)
            {
                return false;
            }

        }

        public decimal TradeDiscountAllowed(decimal subTotal)
        {
            foreach(var tradeDiscount in _tradeDiscountEntityData)
            {
                // Type 0 rows are subtotal bands with both bounds inclusive, and the first
                // matching band wins. For example, a subtotal of 500 matches a 100–500 band.
                if(tradeDiscount.Type == 0 && subTotal >= tradeDiscount.ValueFrom && subTotal <= tradeDiscount.ValueTo)
                {
                    return tradeDiscount.DiscPerc;
                }
            }

            return 0m;
        }

        public bool PartNumberIncluded(string partNumber)
        {
            foreach (var tradeDiscount in _tradeDiscountEntityData)
            {
                // Type 1 rows list part numbers, matched case-sensitively with a culture-sensitive
                // comparison.
                if(tradeDiscount.Type == 1 && string.Compare(partNumber, tradeDiscount.PartNumber) == 0)
                {
                    return true;
                }
            }

            return false;
        }
    }
}
