/*
 * Computes a point-of-sale discount amount from an order total and a percentage, rounding it by
 * whichever rounding option is selected, and can also work backwards from an entered amount to the
 * percentage. The constructor starts a lookup by tax type that fills in the discount part number
 * and description and enables OK when a record comes back. Each rounding-option setter calls DoIt
 * after raising its notification, so choosing an option at once recomputes DisValue and
 * DiscValueText from NudPercent and OrderTotal. The item picker is opened through an event the
 * view subscribes to.
 */
using NorreLio.Palladium.Common.Tax;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Common.Enums;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using System;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;


namespace Palladium.ViewModels.ViewModels.PointOfSale
{
    public class DiscountViewModel : BaseViewModel
    {
        /// <summary>
        /// Signature of the handler the view supplies to show the inventory picker;
        /// OpenInventoryPickerForm does not read the returned bool.
        /// </summary>
        public delegate bool DlgtOpenInventoryPickerForm(InventoryTypeFind invType);

        private decimal _nudPercent;
        private bool _isOptWholeNumber;
        private bool _isOptTenth;
        private bool _isOptFiveCents;
        private bool _isOptNone;
        private bool _isRoundingDiscountEnabled;
        private decimal _orderTotal;
        private decimal _disValue;
        private string _discValueText;
        private Color _incExcForeColor;
        private string _incExcText;
        private bool _isOkButtonEnabled;
        private string _partNumber;
        private string _partDescription;
        private bool _isCmdFindVisible;    
        private readonly DiscountDB _DiscountDB;

        public RelayCommand OpenInventoryPickerFormCommand { get; set; }

        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;

        public string PartNumber
        {
            set
            {
                _partNumber = value;
                base.RaisePropertyChanged(() => this.PartNumber);
            }
            get { return _partNumber; }
        }

        public bool IsRoundingDiscountEnabled
        {
            set
            {
                _isRoundingDiscountEnabled = value;
                base.RaisePropertyChanged(() => this.IsRoundingDiscountEnabled);
            }
            get { return _isRoundingDiscountEnabled; }
        }

        public string PartDescription
        {
            set
            {
                _partDescription = value;
                
                base.RaisePropertyChanged(() => this.PartDescription);
            }
            get { return _partDescription; }
        }

        public decimal NudPercent
        {
            set
            {
                _nudPercent = value;
                base.RaisePropertyChanged(() => this.NudPercent);
            }
            get { return _nudPercent; }
        }

        /// <summary>
        /// Setting any rounding option, to true or to false, reruns DoIt in percentage mode, so
        /// DisValue is recalculated from NudPercent even when the percentage has not changed.
        /// </summary>
        public bool IsOptWholeNumber
        {
            set
            {
                _isOptWholeNumber = value;
                base.RaisePropertyChanged(() => this.IsOptWholeNumber);
                DoIt();
            }
            get { return _isOptWholeNumber; }
        }

        public bool IsOptTenth
        {
            set
            {
                _isOptTenth = value;
                base.RaisePropertyChanged(() => this.IsOptTenth);
                DoIt();
            }
            get { return _isOptTenth; }
        }

        public bool IsOptFiveCents
        {
            set
            {
                _isOptFiveCents = value;
                base.RaisePropertyChanged(() => this.IsOptFiveCents);
                DoIt();
            }
            get { return _isOptFiveCents; }
        }

        public bool IsOptNone
        {
            set
            {
                _isOptNone = value;
                base.RaisePropertyChanged(() => this.IsOptNone);
                DoIt();
            }
            get { return _isOptNone; }
        }

        public bool IsOkButtonEnabled
        {
            set
            {
                _isOkButtonEnabled = value;
               base.RaisePropertyChanged(() => this.IsOkButtonEnabled);
            }
            get { return _isOkButtonEnabled; }
        }

        public string IncExcText
        {
            set
            {
                _incExcText = value;
                base.RaisePropertyChanged(() => this.IncExcText);
            }
            get { return _incExcText; }
        }

        public Color IncExcForeColor
        {
            set
            {
                _incExcForeColor = value;
                base.RaisePropertyChanged(() => this.IncExcForeColor);

            }
            get { return _incExcForeColor; }
        }

        public bool IsCmdFindVisible
        {
            get { return _isCmdFindVisible; }
            set { _isCmdFindVisible = value; }
        }

        public decimal OrderTotal
        {
            get { return _orderTotal; }
            set
            {
                _orderTotal = value;
                base.RaisePropertyChanged(() => this.OrderTotal);
            }
        }

        public decimal DisValue
        {
            get { return _disValue; }
            set
            {
                _disValue = value;
                base.RaisePropertyChanged(() => this.DisValue);
            }
        }

        public string DiscValueText
        {
            get { return _discValueText; }
            set
            {
                _discValueText = value;
                base.RaisePropertyChanged(() => this.DiscValueText);
            }
        }

        /// <summary>
        /// The load method is async void and is not awaited here, so the constructor returns before
        /// PartNumber, PartDescription and the OK state are filled in.
        /// </summary>
        public DiscountViewModel(modTxFunctions.PL_TaxType pL_TaxType)
        {
            OpenInventoryPickerFormCommand = new RelayCommand(OpenInventoryPickerForm);

            _DiscountDB = new DiscountDB();

            OnFormDiscountLoad(pL_TaxType);
        }

        
        /// <summary>
        /// Looks up the account row for the given tax type; when none is found the properties keep
        /// their current values, and this method does not enable OK. The catch only rethrows, so
        /// the exception surfaces from the async void method.
        /// </summary>
        public async void OnFormDiscountLoad(modTxFunctions.PL_TaxType pL_TaxType)
        {
            try
            {
                var TblAccount = await _DiscountDB.GetTblAccountsByFormDiscountType(pL_TaxType);

                if (TblAccount != null)
                {
                   
                    this.PartNumber = TblAccount.strPartNumber;
                    this.PartDescription = TblAccount.strDesc;
                    this.IsCmdFindVisible = false;
                    this.IsOkButtonEnabled = true;
                    
                }
            }
            catch (Exception)
            {
                throw;
            }
            
        }
       
        /// <summary>
        /// With changeFromPercentage true, derives DisValue from OrderTotal times NudPercent/100
        /// and rounds it by the first selected option, in the order whole number, tenth, five
        /// cents, otherwise two decimals. With false, it rounds the typed DisValue by the same
        /// options and derives NudPercent back from it. Math.Round on decimal rounds halves to
        /// even: 123.45 at 10% gives 12.345, which becomes 12.34 with no option, 12.3 for tenth and
        /// 12 for whole number.
        /// </summary>
        public void DoIt(bool changeFromPercentage = true)
        {
            if (changeFromPercentage)
            {
                if (NudPercent == 100)
                {
                    DisValue = OrderTotal;
                }
                if (IsOptWholeNumber)
                {
                    DisValue = Math.Round(OrderTotal * (NudPercent / 100), 0);
                }
                else if (IsOptTenth)
                {
                    DisValue = Math.Round(OrderTotal * (NudPercent / 100), 1);
                }
                else if (IsOptFiveCents)
                {
                    DisValue = Math.Round(OrderTotal * (NudPercent / 100),2);
                    // Five-cent rounding snaps the two-decimal amount to the nearest multiple of
                    // 0.05: 12.34 / 0.05 = 246.8, which rounds to 247, and 247 times 0.05 gives
                    // 12.35.
                    decimal ixInc = Convert.ToDecimal("0.05");
                    DisValue = Math.Round(DisValue / ixInc,0) * ixInc;
                }
                else
                {
                    DisValue = Math.Round(OrderTotal * (NudPercent / 100), 2);
                }

                // Only the percentage branch refreshes the display text, with group separators and
                // two decimals, so 1234.5 becomes 1,234.50 under a culture that groups with
                // commas.
                DiscValueText = (string.Format("{0:#,##0.00}", DisValue));
            }
            else
            {
                // With no option selected, this branch leaves the typed amount unrounded, whereas
                // the percentage branch rounds it to two decimals.
                if (IsOptWholeNumber)
                {
                    DisValue = Math.Round(DisValue, 0);
                }
                else if (IsOptTenth)
                {
                    DisValue = Math.Round(DisValue, 1);
                }
                else if (IsOptFiveCents)
                {
                    DisValue = Math.Round(DisValue, 2);
                    decimal ixInc = Convert.ToDecimal("0.05");
                    DisValue = Math.Round(DisValue / ixInc, 0) * ixInc;
                }
                // The back-calculated percentage is not rounded: 12.35 against 123.45 gives about
                // 10.004. A zero OrderTotal makes this decimal division throw
                // DivideByZeroException.
                NudPercent = (DisValue / OrderTotal) * 100;
            }            
        }
       
        /// <summary>
        /// Raises the picker event for item lookups only when a handler is attached; with no
        /// handler, the command does nothing.
        /// </summary>
        public void OpenInventoryPickerForm()
        {
            if (EventOpenInventoryPickerForm != null)
            {
                EventOpenInventoryPickerForm(InventoryTypeFind.Item);
            }
        }
    }
}
