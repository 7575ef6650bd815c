/*
 * Looks up the default sales account used for point-of-sale discounts for one tax type. When
 * SharedConstants.IsApiAvail is set, the request goes to the remote API. Otherwise it goes to a
 * DiscountService created once per instance.
 */
using System;
using System.Collections;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Tax;
using Palladium.Entities.PointOfSale;
using Palladium.BusinessService.PointOfSale;
using Palladium.Common.Services;
using Palladium.Common;

namespace Palladium.DataAccess.Repository.PointOfSale
{
    public class DiscountDB
    {
        #region Declaration

        /// <summary>
        /// Local business service, created in the constructor and reused by every call, but
        /// consulted only when the API flag is off.
        /// </summary>
        private readonly DiscountService _DiscountService;

        #endregion

        #region Constructor

        public DiscountDB()
        {
            _DiscountService = new DiscountService();            
        }

        #endregion

        #region public Methods
        //get default sales account for POS Discount
        public async Task<DiscountEntity> GetTblAccountsByFormDiscountType(modTxFunctions.PL_TaxType pL_TaxType)
        {
            try
            {
                // The tax type is wrapped in a one-element list because the API branch posts its
                // arguments as a list body.
                ArrayList lstAccount = new ArrayList
                {
                    pL_TaxType
                };
                DiscountEntity discountEntity;
                if (SharedConstants.IsApiAvail)
                {
                    discountEntity = await ServiceManager<DiscountEntity>.PostResponseAsyncSingle("Discount/GetTblAccountsByFormDiscountType", lstAccount);
                }
                else
                {
                    discountEntity = _DiscountService.GetTblAccountsByFormDiscountType(pL_TaxType);
                }
                return discountEntity;
            }
            catch (Exception exception)
            {
                throw exception;
            }

        }
        #endregion

    }
}
