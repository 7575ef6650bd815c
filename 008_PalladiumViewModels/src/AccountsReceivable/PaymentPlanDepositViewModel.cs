/*
 * Backs a payment-plan deposit dialog by holding the order value, remaining balance and currency
 * for one document, and by loading the tender types allowed for a POS drawer through
 * PaymentPlanDepositDB. LoadTheForm is the entry point. It sets the displayed total, fetches
 * tender types unless the payment is already captured, and then raises the good-to-go event so the
 * parent screen can validate. Most other behaviour is handed to the parent through events: adding
 * or clearing tender controls, recomputing the non-account payment total, and reporting the OK
 * button result. The bindable properties raise change notifications so the view updates.
 */
using System;
using System.Collections.ObjectModel;
using System.Windows;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.AccountsReceivable;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class PaymentPlanDepositViewModel : BaseViewModel
    {
        /// <summary>
        /// Kept non-negative by LoadTheForm, which flips the sign of a negative order value.
        /// </summary>
        public decimal OrderValue;
        public decimal CashAmount;
        public decimal AllocatedValue;
        /// <summary>
        /// Starts as the home currency code and is then replaced by LoadTheForm's parameter, which
        /// defaults to an empty string.
        /// </summary>
        public string _currencyCode;
        public string _currencyDocID;
        public decimal ChangeAmount;
        public bool IsCanEdit;
        public bool IsCredit;
        public bool IsTouchscreen;
        private string _currentDocId;
        private string _debtor;
        /// <summary>
        /// Set by LoadTheForm to the full value minus OrderValue.
        /// </summary>
        private decimal _balanceValue;

        private TenderType _installmentSaleTenderType;
        public TenderType TenderTypeObject;
        public ObservableCollection<TenderType> TenderTypeObjectList;
        public ObservableCollection<TenderTypesEntity> TenderTypesEntities;
        public ObservableCollection<PaymentPlanDepositEntity> PaymentPlanDepositEntities;
        private PaymentPlanDepositDB _paymentPlanDepositDB;

        /// <summary>
        /// The bool command parameter is passed unchanged to EventOkButtonClick.
        /// </summary>
        public RelayCommand<bool> OkButtonClickCommand { get; set; }

        public delegate void DlgtAddTenderTypeUserControl();
        public event DlgtAddTenderTypeUserControl EventAddTenderTypeUserControl;

        /// <summary>
        /// The decimal a handler returns is ignored by OrderTotalNonAccountPayment, which returns
        /// OrderValue as it stands after the handlers run.
        /// </summary>
        public delegate decimal DlgtOrderTotalNonAccountPayment();
        public event DlgtOrderTotalNonAccountPayment EventOrderTotalNonAccountPayment;

        public delegate void DlgtOkButtonEvent(bool isOk);
        public event DlgtOkButtonEvent EventOkButtonClick;


        /// <summary>
        /// This function gets trigger when parent screen call goood to go event.
        /// so it will valiadte the total payble balance from parent screen and accordingly return true or false
        /// </summary> 
        public delegate bool DlgtCallGoodToGOEvent();
        /// <summary>
        /// LoadTheForm raises this event but does not look at the bool it returns.
        /// </summary>
        public event DlgtCallGoodToGOEvent EventCallGoodToGOEvent;
      
        public delegate void DlgtClearTenderTypeControl();
        public event DlgtClearTenderTypeControl EventClearTenderTypeControl;

        private string _totalLabelText;
        public string TotalLabelText
        {
            get { return _totalLabelText; }
            set
            {
                _totalLabelText = value;
                RaisePropertyChanged(() => TotalLabelText);
            }
        }

        private string _totalValue;
        public string TotalValue
        {
            get { return _totalValue; }
            set
            {
                _totalValue = value;
                RaisePropertyChanged(() => TotalValue);
            }
        }

        private string _changeLabelText;
        public string ChangeLabelText
        {
            get { return _changeLabelText; }
            set
            {
                _changeLabelText = value;
                RaisePropertyChanged(() => ChangeLabelText);
            }
        }

        private string _changeLabelValue;
        public string ChangeLabelValue
        {
            get { return _changeLabelValue; }
            set
            {
                _changeLabelValue = value;
                RaisePropertyChanged(() => ChangeLabelValue);
            }
        }

        private bool _isChangeGridVisible;
        public bool IsChangeGridVisible
        {
            get { return _isChangeGridVisible; }
            set
            {
                _isChangeGridVisible = value;
                RaisePropertyChanged(() => IsChangeGridVisible);
            }
        }
        
        private bool _isOkButtonEnabled;
        public bool IsOkButtonEnabled
        {
            get { return _isOkButtonEnabled; }
            set
            {
                _isOkButtonEnabled = value;
                RaisePropertyChanged(() => IsOkButtonEnabled);
            }
        }

        private int _windowHeight;
        public int WindowHeight
        {
            get { return _windowHeight; }
            set
            {
                _windowHeight = value;
                RaisePropertyChanged(() => WindowHeight);
            }
        }
        /// <summary>
        /// The touchScreen flag is only used when showing error dialogs, and both labels start out
        /// showing the home currency code.
        /// </summary>
        public PaymentPlanDepositViewModel(bool touchScreen = false)
        {
            AllocatedValue = 0;
            OrderValue = 0;
            _currencyCode = SystemVariables.PL_HomeCurrencyCode;
            CashAmount = 0;
            ChangeAmount = 0;
            IsCanEdit = true;
            _currentDocId = string.Empty;
            _debtor = string.Empty;
            _balanceValue = 0;
            _installmentSaleTenderType = new TenderType(false);
            IsTouchscreen = touchScreen;
            TotalLabelText = "Total (" + SystemVariables.PL_HomeCurrencyCode + "):";
            ChangeLabelText = "Change (" + SystemVariables.PL_HomeCurrencyCode + "):";
            TenderTypeObject = new TenderType(false);
            TenderTypeObjectList = new ObservableCollection<TenderType>();
            _paymentPlanDepositDB = new PaymentPlanDepositDB();
            TenderTypesEntities = new ObservableCollection<TenderTypesEntity>();            
            #region Command Methods Initialization
            OkButtonClickCommand = new RelayCommand<bool>(OkButtonClick);
            #endregion
        }

        /// <summary>
        /// Lets the parent recompute before the value is read, and returns 0 if LoadTheForm has not
        /// yet set OrderValue.
        /// </summary>
        public decimal OrderTotalNonAccountPayment()
        {
            // call parent screen event when this event trigger
            if (EventOrderTotalNonAccountPayment != null) EventOrderTotalNonAccountPayment();       
            return OrderValue;
        }

        public decimal GetCashAmount()
        {
            return CashAmount;
        }

        public decimal GetChangeAmount()
        {
            return ChangeAmount;
        }
        
        /// <summary>
        /// Must run before the dialog is used. For example, orderValue -150 and fullValue 1000 give
        /// OrderValue 150, a balance of 850 and TotalValue "150.00". A larger value such as 1234.5
        /// is formatted as "1,234.50".
        /// </summary>
        public async System.Threading.Tasks.Task LoadTheForm(decimal orderValue, decimal fullValue, bool isCanEdit, bool isCredit, string documentNo, string debtorNo, bool isCaptured, bool isCODTermSelected, string currencyCode = "", string pOSDrawer = "", bool isCashSale=false)
        {
            _currencyDocID = documentNo;
            _currencyCode = currencyCode;
            _debtor = debtorNo;
            _balanceValue = fullValue;
            OrderValue = orderValue < 0 ? (orderValue * -1) : orderValue;            
            // This overwrites the assignment from fullValue just above, so the balance excludes
            // the order value.
            _balanceValue = fullValue - OrderValue;
            IsCanEdit = isCanEdit;
            // Uses the home currency code, not the currencyCode parameter.
            TotalLabelText = "Total (" + SystemVariables.PL_HomeCurrencyCode + "):";
            TotalValue = OrderValue.ToString("#,##0.00");
            IsCredit = isCredit;
            try
            {
                // When the payment is already captured, no fetch is made and the existing
                // TenderTypesEntities is kept, so control goes straight to the good-to-go event.
                if (!isCaptured)
                {                                      
                    // Replacing the collection with an empty one before the await clears the bound
                    // list while the repository call is running.
                    TenderTypesEntities = new ObservableCollection<TenderTypesEntity>(); // For Refresh purpose
                    var tenderTypesEntities = await _paymentPlanDepositDB.GetTenderTypeForPaymentPlanDeposit(pOSDrawer, isCashSale);                    
                    TenderTypesEntities = new ObservableCollection<TenderTypesEntity>(tenderTypesEntities);
                    // If no tender types come back, the method returns without raising good-to-go.
                    // A null result would instead make the collection constructor throw, which the
                    // catch block handles.
                    if ((TenderTypesEntities == null) || (TenderTypesEntities.Count == 0))
                    {
                        return;                        
                    }
                }                    
                // Call Good To Go
                if (EventCallGoodToGOEvent != null) EventCallGoodToGOEvent();                                                                                                
            }
            catch (Exception ex)
            {
                // After the error is shown, the parent is told to clear its tender controls, and
                // good-to-go is not raised.
                ErrorDialog.ShowDialog(ex, IsTouchscreen);
                if (EventClearTenderTypeControl != null) EventClearTenderTypeControl();
                return;
            }                        
        }

        /// <summary>
        /// Does nothing when no handler is attached, so the parent must subscribe to close or act
        /// on the dialog.
        /// </summary>
        private void OkButtonClick(bool isOk)
        {
            if (EventOkButtonClick != null) EventOkButtonClick(isOk);                                                        
        }
        
        /// <summary>
        /// Relies entirely on the parent's handler to create the tender-type control.
        /// </summary>
        public void DisplayTenderTypeUserControl()
        {
            if (EventAddTenderTypeUserControl != null) EventAddTenderTypeUserControl();
        }
    }
}
