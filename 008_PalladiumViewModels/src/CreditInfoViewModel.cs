/*
 * Shows credit details for one customer or vendor. A caller passes already formatted amounts to
 * LoadCreditInfo, which stores them in bindable string properties, switches the labels and the
 * IsAccountReceivable flag by module type, and starts an asynchronous lookup of the account
 * description through CommonAccessDB. Every property setter raises PropertyChanged, so a bound
 * view refreshes as values arrive. Closing is left to whoever subscribes to EventCloseForm, which
 * CloseFormCommand raises.
 */
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using System;

namespace Palladium.ViewModels
{
    public class CreditInfoViewModel : BaseViewModel
    {
        #region Properties

        /// <summary>
        /// Created once in the constructor and used only by GetDescription for the description
        /// lookups.
        /// </summary>
        CommonAccessDB _commonAccessDB;

        public GalaSoft.MvvmLight.CommandWpf.RelayCommand CloseFormCommand { get; set; }

        #endregion

        #region Delegates

        public delegate void DlgtCloseForm();
        /// <summary>
        /// Raised with no arguments by CloseForm; if nothing has subscribed, executing
        /// CloseFormCommand does nothing.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;

        #endregion


        public string LabelModule
        {
            get { return _labelModule; }
            set
            {
                _labelModule = value;
                this.RaisePropertyChanged(() => this.LabelModule);
            }
        }

        public string LabelCreditLimit
        {
            get { return _labelCreditLimit; }
            set
            {
                _labelCreditLimit = value;
                this.RaisePropertyChanged(() => this.LabelCreditLimit);
            }
        }

        /// <summary>
        /// Read by GetDescription to choose the customer lookup (true) or the vendor lookup
        /// (false); LoadCreditInfo sets it true for customers and false for vendors.
        /// </summary>
        public bool IsAccountReceivable
        {
            get { return _isAccountReceivables; }
            set
            {
                _isAccountReceivables = value;
                this.RaisePropertyChanged(() => this.IsAccountReceivable);
            }
        }
        public string Name
        {
            get { return _name; }
            set
            {
                _name = value;
                this.RaisePropertyChanged(() => this.Name);
            }
        }

        public string Description
        {
            get { return _description; }
            set
            {
                _description = value;
                this.RaisePropertyChanged(() => this.Description);
            }
        }

        public string ARCreditLimit
        {
            get { return _ARCreditLimit; }
            set
            {
                _ARCreditLimit = value;
                this.RaisePropertyChanged(() => this.ARCreditLimit);
            }
        }

        public string ARAccBalance
        {
            get { return _ARAccBalance; }
            set
            {
                _ARAccBalance = value;
                this.RaisePropertyChanged(() => this.ARAccBalance);
            }
        }

        public string AROpenOrders
        {
            get { return _AROpenOrders; }
            set
            {
                _AROpenOrders = value;
                this.RaisePropertyChanged(() => this.AROpenOrders);
            }
        }

        public string ARCreditAvailable
        {
            get { return _ARCreditAvailable; }
            set
            {
                _ARCreditAvailable = value;
                this.RaisePropertyChanged(() => this.ARCreditAvailable);
            }
        }

        public string APOutsInvoices
        {
            get { return _APOutsInvoices; }
            set
            {
                _APOutsInvoices = value;
                this.RaisePropertyChanged(() => this.APOutsInvoices);
            }
        }

        public string APOpenOrders
        {
            get { return _APOpenOrders; }
            set
            {
                _APOpenOrders = value;
                this.RaisePropertyChanged(() => this.APOpenOrders);
            }
        }
        public string APCreditUsed
        {
            get { return _APCreditUsed; }
            set
            {
                _APCreditUsed = value;
                this.RaisePropertyChanged(() => this.APCreditUsed);
            }
        }
        /// <summary>
        /// Filled only for a customer whose limit is temporary, as a string from
        /// DateTime.ToLongDateString, so its wording follows the current culture.
        /// </summary>
        public string ARTempLimitExpiry
        {
            get { return _ARTempLimitExpiry; }
            set
            {
                _ARTempLimitExpiry = value;
                this.RaisePropertyChanged(() => this.ARTempLimitExpiry);
            }
        }

        private string _name;
        private string _description;
        private string _ARCreditLimit;
        private string _ARAccBalance;
        private string _AROpenOrders;
        private string _ARCreditAvailable;
        private string _APOutsInvoices;
        private string _APOpenOrders;
        private string _APCreditUsed;
        private string _ARTempLimitExpiry;

        /// <summary>
        /// These are the values shown until LoadCreditInfo runs: a placeholder module label, the
        /// permanent-limit caption, and receivable (customer) mode.
        /// </summary>
        private string _labelModule = "Label";
        private string _labelCreditLimit = "Credit Limit:";
        private bool _isAccountReceivables = true;

        public CreditInfoViewModel()
        {
            _commonAccessDB = new CommonAccessDB();
            // The RelayCommand has no CanExecute predicate, so the close command is always
            // enabled.
            CloseFormCommand = new RelayCommand(CloseForm);
        }

        private void CloseForm()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }
        /// <summary>
        /// Load credit info data
        /// </summary>
        /// <param name="moduleType">module type parameter</param>
        /// <param name="number">number parameter</param>
        /// <param name="creditLimit">credit limit parameter</param>
        /// <param name="balance">balance parameter</param>
        /// <param name="openOrders">openorders parameter</param>
        /// <param name="creditAvail">credit avail parameter</param>
        /// <param name="isLimitTemp">limit temp parameter</param>
        /// <param name="tempExpireDate"> temp expire date parameter</param>
        public void LoadCreditInfo(CreditInfoModuleType moduleType, string number, string creditLimit, string balance, string openOrders, string creditAvail, bool isLimitTemp, DateTime tempExpireDate)
        {
            try
            {
                // Name must be set before GetDescription, which passes Name as the account number
                // to the lookup.
                Name = number;
                // GetDescription is async void, so it returns at its first await and sets
                // Description later; the rest of this method runs without waiting for it, and its
                // errors are shown by its own catch.
                GetDescription();

                // Module types other than Vendor and Customer fall through both branches, leaving
                // only Name and Description changed.
                if (moduleType == CreditInfoModuleType.Vendor)
                {
                    LabelModule = SystemVariables.PL_NameVendors;
                    IsAccountReceivable = false;

                    // The vendor branch fills only the three AP properties: balance goes to
                    // APOutsInvoices and the creditAvail argument to APCreditUsed; creditLimit,
                    // isLimitTemp and tempExpireDate are not used here.
                    APOutsInvoices = balance;
                    APOpenOrders = openOrders;
                    APCreditUsed = creditAvail;
                }
                else if (moduleType == CreditInfoModuleType.Customer)
                {
                    LabelModule = SystemVariables.PL_NameCustomer;
                    IsAccountReceivable = true;

                    // A temporary limit changes the caption and shows its expiry: isLimitTemp true
                    // gives the caption "Temp Credit Limit:" and the date in long form, while
                    // false restores the default caption.
                    if (isLimitTemp)
                    {
                        LabelCreditLimit = "Temp Credit Limit:";
                        ARTempLimitExpiry = tempExpireDate.ToLongDateString();
                    }
                    else
                    {
                        LabelCreditLimit = "Credit Limit:";
                    }
                    ARCreditLimit = creditLimit;
                    ARAccBalance = balance;
                    AROpenOrders = openOrders;
                    ARCreditAvailable = creditAvail;
                }
            }
            catch (Exception ex)
            {
                // Errors are shown to the user rather than rethrown, so the caller gets no
                // exception and the properties keep whatever was set before the failure.
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Get description
        /// </summary>
        private async void GetDescription()
        {
            try
            {
                // The flag picks which lookup is awaited; the result replaces Description, raising
                // PropertyChanged once it arrives.
                if (IsAccountReceivable)
                {
                    Description = await _commonAccessDB.GetCustomerDescription(Name);
                }
                else
                {
                    Description = await _commonAccessDB.GetVendorDescription(Name);
                }
            }
            catch (Exception ex)
            {
                // Because this method is async void, this catch is the only place its failures
                // surface to the user.
                ErrorDialog.ShowDialog(ex);
            }
        }



    }
}
