using System;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSReceiptsViewModel : BaseViewModel
    {
        /// <summary>
        /// A new withholding rate grosses the receipt up again (900 received at 10% is 1000; a 100%
        /// rate gives 0) and works the withholding on the lines out again.
        /// </summary>
        public void WithholdTaxValueChanged()
        {
            try
            {
                ReceiptAmtWHT = CustReceiptAmt / (1 - (WithholdTax / 100));
            }
            catch (Exception)
            {
                ReceiptAmtWHT = 0;
            }

            CalcIT();
        }
    }
}
