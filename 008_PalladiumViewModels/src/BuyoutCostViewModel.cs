/*
 * Edits buyout cost lines. After an edit, AfterEdit recomputes the selected line's unit price and
 * extended cost from a percentage that SalesDB looks up by part number and price list.
 * CloseFormCommand passes its flag through CloseForm to EventCloseForm.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository;
using System.Collections.ObjectModel;
using Palladium.CustomControls;

namespace Palladium.ViewModels
{
    public class BuyoutCostViewModel : BaseViewModel
    {
        private ObservableCollection<BuyoutCostEntity> _buyoutCostEntities;
        private BuyoutCostEntity _selectedBuyoutCost;
        private SalesDB _salesDB;
       /// <summary>
       /// Price list key passed to the lookup. A null value is sent as an empty string.
       /// </summary>
       public string priceListval;
       
        
        public ObservableCollection<BuyoutCostEntity> BuyoutCostEntities
        {
            get { return _buyoutCostEntities; }
            set
            {
                _buyoutCostEntities = value;
                RaisePropertyChanged(() => BuyoutCostEntities);
            }
        }

        public BuyoutCostEntity SelectedBuyoutCost
        {
            get { return _selectedBuyoutCost; }
            set
            {
                _selectedBuyoutCost = value;
                RaisePropertyChanged(() => SelectedBuyoutCost);
            }
        }

        public string PriceListval
        {
            get { return priceListval; }
            set
            {
                priceListval = value;
            }
        }

        public RelayCommand AfterEditCommand { get; set; }
        public RelayCommand<bool> CloseFormCommand { get; set; }

        public delegate void DlgtCloseForm(bool isOk);
        public event DlgtCloseForm EventCloseForm;


        public BuyoutCostViewModel()
        {
            _salesDB = new SalesDB();
            AfterEditCommand = new RelayCommand(AfterEdit);
            CloseFormCommand = new RelayCommand<bool>(CloseForm);
        }

        public void CloseForm(bool isOk)
        {
            if (EventCloseForm != null)
                EventCloseForm(isOk);
        }
        /// <summary>
        /// Worked example: the lookup returns 20 and Cost is 50, so BuyoutPrice is 20/100*50 = 10
        /// and UnitPrice is 60. With Quantity 3, ExtendedCost is 3*50 = 150.
        /// </summary>
        private void AfterEdit()
        {
             try
            {
                decimal BuyoutPrice;
                BuyoutPrice = decimal.Zero;
                 // .Result blocks until the lookup completes. Any exception it throws, wrapped or
                 // not, goes to the catch below.
                 BuyoutPrice = (_salesDB.GetBuyOutPricebyDocDate(SelectedBuyoutCost.PartNumber, PriceListval ?? string.Empty).Result / 100) * SelectedBuyoutCost.Cost;
                SelectedBuyoutCost.UnitPrice = SelectedBuyoutCost.Cost + BuyoutPrice;
                // The extended cost uses Cost, not UnitPrice, so the buyout markup does not enter
                // it.
                SelectedBuyoutCost.ExtendedCost = SelectedBuyoutCost.Quantity * SelectedBuyoutCost.Cost;
            }
             catch
            {
                // Any exception from the lookup or the arithmetic zeroes both totals instead of
                // leaving values from a previous edit.
                SelectedBuyoutCost.ExtendedCost = decimal.Zero;
                SelectedBuyoutCost.UnitPrice = decimal.Zero;
            }
        }

        


    }
}
