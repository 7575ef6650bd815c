/*
 * Backs a dialog for entering a vendor price, in AP or INV mode. The price fields are linked:
 * setting VendorPrice sets LocalPrice to VendorPrice × Exchange. Setting LocalPrice back-solves
 * Exchange, or VendorPrice when it is zero. LocalPrice and LandedCostFactor give EstLandedCost.
 * GoodToGo recomputes the OK state and the required marker whenever Number, VendItemCode,
 * VendItemDesc or LocalPrice changes. The lookup and the final pick are raised as events for the
 * view to handle, and the currency is resolved asynchronously during construction.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using GalaSoft.MvvmLight.Command;

using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Common;
using Palladium.Entities;
using Palladium.Common.Shared;

namespace Palladium.ViewModels
{
    public class VendorPriceViewModel : BaseViewModel
    {
        private CurrencyDB _currencyDB;
        private CommonAccessDB _commonAccessDB;
        /// <summary>
        /// Set once in the constructor; it picks the lookup label, whether Preferred shows, and how
        /// GetCurrencyDesc finds the currency.
        /// </summary>
        private ModuleType _eModule;
        private string _currency;
        private string _currencyName;
        private string _vendItemCode;
        private string _vendItemDesc;
        private string _description;
        private string _lookUp;

        #region Constructor

        /// <summary>
        /// Currency is assigned first because in AP mode GetCurrencyDesc matches this code against
        /// the currency list.
        /// </summary>
        public VendorPriceViewModel(ModuleType moduleForm, string currencyCode = "ZAR") : base()
        {
            Currency = currencyCode;

            _eModule = moduleForm;
            _commonAccessDB = new CommonAccessDB();
            _currencyDB = new CurrencyDB();

            // Preferred is hidden in AP mode and shown otherwise.
            IsPreferredVisible = _eModule == ModuleType.AP ? false : true;

            OpenFormCommand = new RelayCommand(LookupClick);
            ExchangeRateCommand = new RelayCommand(LoadExchangeRate);
            PickVendorPriceCommand = new RelayCommand<bool>(PickVendorPrice);

            // AP mode looks up items; INV mode uses the configured vendor label.
            LookUp = (_eModule == ModuleType.AP ? "Item:" : SystemVariables.PL_NameVendors + ": ");
            IsPreferredVisible = (_eModule == ModuleType.AP ? false : true);

            //handle the currency stuff
            GetCurrencyDesc();

            // Number is still empty here, so OK starts disabled and the required marker shows.
            GoodToGo();
        }
        #endregion

        #region Properties

        private bool _isVisiblePreferred = true;
        public bool IsPreferredVisible
        {
            get { return _isVisiblePreferred; }
            set
            {
                _isVisiblePreferred = value;
                RaisePropertyChanged(() => IsPreferredVisible);
            }
        }

        public string Currency
        {
            get { return _currency; }
            set
            {
                _currency = value;
                RaisePropertyChanged(() => Currency);
            }
        }

        public string CurrencyName
        {
            get { return _currencyName; }
            set
            {
                _currencyName = value;
                RaisePropertyChanged(() => CurrencyName);
            }
        }

        private bool _isExchangeEnabled = true;
        public bool IsExchangeEnabled
        {
            get { return _isExchangeEnabled; }
            set
            {
                _isExchangeEnabled = value;
                RaisePropertyChanged(() => IsExchangeEnabled);
            }
        }

        /// <summary>
        /// Starts empty rather than null because GoodToGo reads Number.Length.
        /// </summary>
        private string _number = string.Empty;
        public string Number
        {
            get { return _number; }
            set
            {
                _number = value;
                GoodToGo();
                
                RaisePropertyChanged(() => Number);
            }
        }

        public string VendItemCode
        {
            get { return _vendItemCode; }
            set
            {
                _vendItemCode = value;
                GoodToGo();
                RaisePropertyChanged(() => VendItemCode);
            }
        }

        public string VendItemDesc
        {
            get { return _vendItemDesc; }
            set
            {
                _vendItemDesc = value;
                GoodToGo();
                RaisePropertyChanged(() => VendItemDesc);
            }
        }

        public string Description
        {
            get { return _description; }
            set
            {
                _description = value;
                RaisePropertyChanged(() => Description);
            }
        }

        public string LookUp
        {
            get { return _lookUp; }
            set
            {
                _lookUp = value;
                RaisePropertyChanged(() => LookUp);
            }
        }

        private bool _isOkEnabled;
        public bool IsOkEnabled
        {
            get { return _isOkEnabled; }
            set
            {
                _isOkEnabled = value;
                RaisePropertyChanged(() => IsOkEnabled);
            }
        }

        private bool _isPreferredChecked = false;
        public bool IsPreferredChecked
        {
            get { return _isPreferredChecked; }
            set
            {
                _isPreferredChecked = value;
                RaisePropertyChanged(() => IsPreferredChecked);
            }
        }

        private bool _isRequiredVisible = false;
        public bool IsRequiredVisible
        {
            get { return _isRequiredVisible; }
            set
            {
                _isRequiredVisible = value;
                RaisePropertyChanged(() => IsRequiredVisible);
            }
        }

        private bool _isReqInvOrVendVisible = false;
        /// <summary>
        /// Also drives IsRequiredVisible, which GoodToGo reads right after setting this.
        /// </summary>
        public bool IsReqInvOrVendVisible
        {
            get { return _isReqInvOrVendVisible; }
            set
            {
                _isReqInvOrVendVisible = value;
                IsRequiredVisible = value;
                RaisePropertyChanged(() => IsReqInvOrVendVisible);
            }
        }

        private int _warrantyDays;
        public int WarrantyDays
        {
            get { return _warrantyDays; }
            set
            {
                _warrantyDays = value;
                RaisePropertyChanged(() => WarrantyDays);
            }
        }

        private decimal _discount;
        public decimal Discount
        {
            get { return _discount; }
            set
            {
                _discount = value;
                RaisePropertyChanged(() => Discount);
            }
        }

        /// <summary>
        /// The equality guards in LocalPrice, VendorPrice and Exchange stop the setters from
        /// calling each other forever.
        /// </summary>
        private decimal _localPrice = 0.0000M;
        public decimal LocalPrice
        {
            get { return _localPrice; }
            set
            {
                if (_localPrice == value)
                    return;

                _localPrice = value;

                // With VendorPrice 10, typing 18 sets Exchange to 1.8. The Exchange setter then
                // computes 10 × 1.8 = 18, which equals the stored value, so the chain stops. A
                // ratio of zero is replaced by 1.
                if (VendorPrice != 0)
                {
                    decimal valReflectedExchangeRate = value / VendorPrice;
                    Exchange = valReflectedExchangeRate != decimal.Zero ? valReflectedExchangeRate : 1;
                }
                else
                    VendorPrice = value / Exchange;

                CalcEstLandedCost();
                GoodToGo();
                
                RaisePropertyChanged(() => LocalPrice);
            }
        }

        private decimal _estLandedCost = 0.0000M;
        public decimal EstLandedCost
        {
            get { return _estLandedCost; }
            set
            {
                _estLandedCost = value;
                RaisePropertyChanged(() => EstLandedCost);
            }
        }

        /// <summary>
        /// Vendor-currency price; LocalPrice follows it at the current rate.
        /// </summary>
        private decimal _vendorPrice = 0.0000M;
        public decimal VendorPrice
        {
            get { return _vendorPrice; }
            set
            {
                if (_vendorPrice == value)
                    return;

                // Stored before LocalPrice is set, because the LocalPrice setter divides by
                // VendorPrice. With Exchange 1.5, setting 10 gives LocalPrice 15, and 15 / 10
                // gives back 1.5, so Exchange is unchanged.
                _vendorPrice = value;
                LocalPrice = value * Exchange;
                RaisePropertyChanged(() => VendorPrice);
            }
        }

        /// <summary>
        /// Starts at 1, so until a rate is loaded the local price equals the vendor price.
        /// </summary>
        private decimal _exchange = 1;
        public decimal Exchange
        {
            get { return _exchange; }
            set
            {
                if (_exchange == value)
                    return;

                // Stored first so the LocalPrice back-solve sees the new rate and ends on the
                // guard.
                _exchange = value;
                LocalPrice = VendorPrice * value;
                RaisePropertyChanged(() => Exchange);
            }
        }

        /// <summary>
        /// A percentage added on top of LocalPrice by CalcEstLandedCost.
        /// </summary>
        decimal _landedCostFactor;
        public decimal LandedCostFactor
        {
            get { return _landedCostFactor; }
            set
            {
                if (_landedCostFactor == value)
                    return;

                _landedCostFactor = value;
                CalcEstLandedCost();
                RaisePropertyChanged(() => LandedCostFactor);
            }
        }

        private long _id;
        public long ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged(() => ID);
            }
        }
        #endregion

        #region Methods

        /// <summary>
        /// Starts from the home currency. With multicurrency on, AP mode looks up the current
        /// Currency code in the list, and INV mode asks for the vendor currency by Number. If
        /// nothing is found, the home code and name stay.
        /// </summary>
        public async void GetCurrencyDesc()
        {
            try
            {
                string strcurrencyCode = SystemVariables.PL_HomeCurrencyCode , strcurrencyName = SystemVariables.PL_HomeCurrencyName;
                if (SystemVariables.PL_MulticurrencyEnabled)
                {
                    var clist = new List<CurrencyEntity>(await _currencyDB.GetCurrencyList()).ToList();

                    CurrencyEntity vc = new CurrencyEntity();
                    if (_eModule == ModuleType.AP)
                        vc = clist.Where(c => c.CurrencyCode == Currency).FirstOrDefault();
                    else
                        vc = await _commonAccessDB.GetVendorCurrency(Number);

                    if (vc != null)
                    {
                        strcurrencyCode = vc.CurrencyCode;
                        strcurrencyName = vc.CurrencyName;
                    }
                    else
                       CurrencyName = string.Empty;

                    Currency =  strcurrencyCode;
                    CurrencyName = strcurrencyName;
                }
                else
                {
                    Currency = SystemVariables.PL_HomeCurrencyCode;
                    CurrencyName = SystemVariables.PL_HomeCurrencyName;
                }

                // The exchange rate is editable only for a foreign currency.
                IsExchangeEnabled = Currency != SystemVariables.PL_HomeCurrencyCode;
            }
            catch (Exception e)
            {
                CustomControls.ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// OK needs a non-empty Number. Since IsRequiredVisible is set from the same test just
        /// above, OK is enabled exactly when Number has text.
        /// </summary>
        private void GoodToGo()
        {
            bool okGood = true;
            IsReqInvOrVendVisible = Number.Length <= 0;
            if (Number.Length == 0)
            {
                okGood = false;
            }

            IsOkEnabled = okGood && !IsRequiredVisible;
        }

        #endregion

        #region Commands

        //LookupClick
        public RelayCommand OpenFormCommand { get; set; }
        /// <summary>
        /// Hands the current mode to the subscribed handler, then re-runs GoodToGo so a Number set
        /// by the handler is reflected.
        /// </summary>
        public async void LookupClick()
        {
            try
            {
                if (EventOpenLookUpClick != null)
                {
                    EventOpenLookUpClick.Invoke(_eModule);
                }
            }
            catch (Exception e)
            {
                CustomControls.ErrorDialog.ShowDialog(e);
            }
            GoodToGo();
        }

        /// <summary>
        /// LocalPrice 200 with factor 15 gives 200 × 115 / 100 = 230.
        /// </summary>
        void CalcEstLandedCost()
        {
            EstLandedCost = LocalPrice * ((LandedCostFactor + 100) / 100);
        }

        //LoadExchangeRate
        public RelayCommand ExchangeRateCommand { get; set; }
        /// <summary>
        /// An empty currency does nothing and the home currency sets the rate to 1. Otherwise the
        /// stored rate is loaded, with zero replaced by 1. Setting Exchange recomputes LocalPrice
        /// from VendorPrice.
        /// </summary>
        private async void LoadExchangeRate()
        {
            if (string.IsNullOrEmpty(Currency))
                return;

            if (Currency.Equals(SystemVariables.PL_HomeCurrencyCode))
            {
                Exchange = 1;
                return;
            }

            try
            {
                decimal exchRate = await _commonAccessDB.GetVendorCurrencyRate(Currency);
                Exchange = exchRate == decimal.Zero ? 1 : exchRate;
            }
            catch (Exception err)
            {
                CustomControls.ErrorDialog.ShowDialog(err);
            }
        }

        // PickVendorPrice
        public delegate void DlgtPickVendorPrice(bool isOk);
        public event DlgtPickVendorPrice EventPickVendorPrice;
        public RelayCommand<bool> PickVendorPriceCommand { get; set; }
        /// <summary>
        /// Passes the OK or cancel flag to subscribers; with none attached, nothing happens.
        /// </summary>
        public void PickVendorPrice(bool isOK)
        {
            if( EventPickVendorPrice!=null)
                EventPickVendorPrice(isOK);
        }

        #endregion

        #region Events

        public delegate void DlgtOpenLookUpClick(ModuleType module);
        /// <summary>
        /// Raised by LookupClick with the dialog's mode.
        /// </summary>
        public event DlgtOpenLookUpClick EventOpenLookUpClick;

        /// <summary>
        /// AP and INV are the two modes the constructor accepts.
        /// </summary>
        public enum ModuleType { AP, INV };

        #endregion
        

    }
}
