/*
 * Loads the contract prices for a contract and date through CommonAccessDB and answers two
 * questions: the special value for a part at a given subtotal, and whether tax applies. The rows
 * are kept twice: as the bindable ContractPriceData used for price lookups, and as a private list
 * used by Count and ApplyTaxExcl.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.DataAccess.Repository;
using Palladium.Entities.CommonEntity;

namespace Palladium.ViewModels.HelperClasses
{
    public class ContractPricing
    {
        private List<ContractPriceEntity> contractPriceList;

        public ObservableCollection<ContractPriceEntity> ContractPriceData;
        private CommonAccessDB _commonAccessDB;

        public int Count
        {
            get
            {
                if (contractPriceList == null)
                    return 0;
                else
                    return contractPriceList.Count;
            }
        }

        public ContractPricing()
        {
            contractPriceList = new List<ContractPriceEntity>();
            _commonAccessDB = new CommonAccessDB();
        }

        /// <summary>
        /// The method is async void, so the caller cannot await it; ContractPriceData is an empty
        /// collection until the query finishes.
        /// </summary>
        public async void GetContractPriceList(string contractPricing, DateTime transactionDate)
        {
            try
            {
                ContractPriceData = new ObservableCollection<ContractPriceEntity>();

                var query = await _commonAccessDB.GetContractPrice(contractPricing, transactionDate);

                ContractPriceData = new ObservableCollection<ContractPriceEntity>(query);
                contractPriceList = query.ToList();
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Scans rows in order and returns the SpecialValue of the first row for the part whose
        /// inclusive ValueFrom–ValueTo range holds subTotal, or zero if there is none. Once a row
        /// for the part has been seen, the first row for another part ends the scan, so a part's
        /// rows are expected to be adjacent. Example: rows A 0–99→5, A 100–199→4, then B; a
        /// subtotal of 150 gives 4, and 250 gives 0 when the scan reaches B.
        /// </summary>
        public decimal ApplyContractPricing(string partNumber,
                                            decimal subTotal)
        {
            try
            {
                bool flag = false;

                foreach (var item in ContractPriceData)
                {
                    if (string.Compare(item.PartNumber, partNumber) == 0)
                    {
                        if (subTotal >= item.ValueFrom && subTotal <= item.ValueTo)
                            return item.SpecialValue;
                        else
                            flag = true;
                    }
                    else if (flag)
                        break;
                }

                return decimal.Zero;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public bool ApplyTaxExcl()
        {
            try
            {
                // This reads contractPriceList, not ContractPriceData. That list is filled when the
                // contract prices are loaded, and is empty until then.
                var item = contractPriceList.FirstOrDefault();

                if (item != null)
                    return item.ApplyTax;

                return false;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
