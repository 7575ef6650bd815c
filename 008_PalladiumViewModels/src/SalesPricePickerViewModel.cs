/*
 * A price-picker view model: the view binds PriceEntities and SelectedPrice, and
 * SalesPricePickerCommand passes a bool to SalesPrice, which forwards it to EventSalesPicker
 * subscribers.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Entities;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels
{
    public class SalesPricePickerViewModel : BaseViewModel
    {
        public delegate void DlgtSalesPicker(bool isOk);
        public event DlgtSalesPicker EventSalesPicker;
        private ObservableCollection<InvPriceEntity> _priceEntities;
        public ObservableCollection<InvPriceEntity> PriceEntities
        {
            get { return _priceEntities; }
            set
            {
                _priceEntities = value;
                base.RaisePropertyChanged(() => PriceEntities);
            }
        }
        public bool IsValidSave
        {
            // True only while a price is selected; it has no backing field, so SelectedPrice's
            // setter raises its change notification.
            get { return _selectedPrice != null; }
        }
        private InvPriceEntity _selectedPrice;
        public InvPriceEntity SelectedPrice
        {
            get { return _selectedPrice; }
            set
            {
                _selectedPrice = value;
                base.RaisePropertyChanged(() => SelectedPrice);
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        public RelayCommand<bool> SalesPricePickerCommand { get; set; }

        public SalesPricePickerViewModel()
        {
            // The bool command parameter supplied by the view becomes isOk.
            SalesPricePickerCommand = new RelayCommand<bool>(SalesPrice);
        }
        /// <summary>
        /// Raises EventSalesPicker with isOk whether it is true or false; with no subscriber,
        /// nothing happens.
        /// </summary>
        public void SalesPrice(bool isOk = false)
        {
            if (isOk)
            {
                if (EventSalesPicker != null) EventSalesPicker(isOk);
            }
            else
            {
                if (EventSalesPicker != null) EventSalesPicker(isOk);
            }
        }
    }
}
