/*
 * Holds the general-ledger account numbers linked to each posting role, such as earnings, AP, AR,
 * discounts, bank, deposits, prepayments, stock and work-in-progress, with a description for each,
 * and raises property-change notifications so a bound view refreshes. The constructor uses a
 * transaction date to choose between last year's and the current year's account table.
 * GetAllAccounts then reads that table, copies each flagged account into the matching property,
 * and records the AR, AP, deposit and prepayment accounts as loaded. The account getters throw
 * LinkedAccountsNotSetupException when their value is blank, so a missing link shows up at the
 * point of use. SaveAccount validates the set and asks the user to confirm a balancing journal for
 * each of those four roles that changed while still carrying a balance. It then saves through
 * LinkedAccountDB and either reports the GL numbers the repository returned or asks it to create
 * the balancing journals.
 */
using System.ComponentModel;
using System.Collections.ObjectModel;
using NorreLio.Palladium.Common.Settings;
using System;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Palladium.DataAccess.Repository;
using Palladium.Common.Enums;
using System.Threading.Tasks;
using Palladium.CustomControls;
namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>
    /// Each role has a GL-number property and a description property over private backing fields.
    /// The GL-number getters guard their reads, while SaveAccount reads the backing fields
    /// directly, so it raises its own "not provided" messages rather than the getters' "not found"
    /// ones.
    /// </summary>
    public class LinkedAccount : INotifyPropertyChanged
    {
        /// <summary>
        /// Set by SaveAccount only when the AR account changed, the old account still had a nonzero
        /// balance, and the user answered Yes. Together with decARBalance it decides whether the
        /// save request carries an AR balancing journal. The deposit, AP and prepayment flags below
        /// follow the same rule for their own role.
        /// </summary>
        public bool blnIsChangeARAccount;
        public bool blnIsChangeDepositAccount;
        public bool blnIsChangeAPAccount;
        public bool blnIsChangePrepayAccount;
        /// <summary>
        /// Balance that the repository reports for the old account of each role. SaveAccount sets
        /// all four to zero at the start of every call, and sets one back to zero when the user
        /// declines that role's journal.
        /// </summary>
        public decimal decARBalance;
        public decimal decDepositBalance;
        public decimal decAPBalance;
        public decimal decPrepayBalance;
        /// <summary>
        /// Date for each balancing journal. It is the repository's journal date for the old
        /// account, or the session date when that lookup returns null.
        /// </summary>
        public DateTime dteARJournalDate;
        public DateTime dteDepositJournalDate;
        public DateTime dteAPJournalDate;
        public DateTime dtePrepayJournalDate;
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Does nothing while no handler is attached. Every setter calls this with its own property
        /// name and makes no equality check, so assigning the same value again still notifies the
        /// view.
        /// </summary>
        protected virtual void OnPropertyChanged(string propertyName)
        {
            if (PropertyChanged != null)
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
        }

        /// <summary>
        /// Reading throws while the backing field is null, empty or whitespace, so code that reads
        /// before a load has found a retained-earnings account fails instead of getting a blank GL
        /// number. The setter accepts any value, blank included, without checking.
        /// </summary>
        public string RetainedEarnings
        {
            get
            { 
                if (string.IsNullOrWhiteSpace(_REarnings))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountRENotFound);

                return _REarnings; 
            }
            set
            {
                _REarnings = value;
                OnPropertyChanged("RetainedEarnings");                
            }
        }

        /// <summary>
        /// Starts true. GetAllAccounts switches it to false only when a retained-earnings account
        /// was loaded and departments are enabled, and this class never sets it back to true.
        /// </summary>
        public bool IsRetainedEarningFindVisible
        {  
            get
            {
                return _isRetainedEarningFindVisible;
            }
            set
            {
                _isRetainedEarningFindVisible = value;
                this.OnPropertyChanged("IsRetainedEarningFindVisible");
            }
        }

        /// <summary>
        /// The description properties have no blank check and may hold an empty string; only the
        /// GL-number properties guard their reads.
        /// </summary>
        public string RetainedEarningsDESC
        {
            get { return _REarningsDesc; }
            set
            {
                _REarningsDesc = value;
                OnPropertyChanged("RetainedEarningsDESC");
            }
        }


        /// <summary>
        /// GetAllAccounts clears this whenever a current-earnings account was loaded, without the
        /// departments condition that gates the retained-earnings counterpart.
        /// </summary>
        public bool IsCurrentEarningFindVisible
        {
            get
            {
                return _isCurrentEarningFindVisible;
            }
            set
            {
                _isCurrentEarningFindVisible = value;
                this.OnPropertyChanged("IsCurrentEarningFindVisible");
            }
        }
        
        /// <summary>
        /// Throws on a blank value just like RetainedEarnings, but with its own message, so the
        /// caller can tell which earnings link is missing.
        /// </summary>
        public string CurrentEarnings
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_CEarnings))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountCENotFound);

                return _CEarnings; 
            }
            set
            {                
                _CEarnings = value;
                OnPropertyChanged("CurrentEarnings");                
            }
        }

        public string CurrentEarningsDESC
        {
            get { return _CEarningsDesc; }
            set
            {
                _CEarningsDesc = value;
                OnPropertyChanged("CurrentEarningsDESC");
            }
        }


        /// <summary>
        /// GetAllAccounts reads this getter back into oldAPAccount. A linked AP row with a blank GL
        /// number therefore throws here during loading, and the general catch in GetAllAccounts
        /// reports it.
        /// </summary>
        public string AP
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_AP))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountAPNotFound);

                return _AP; 
            }
            set 
            { 
                _AP = value;

                      
                OnPropertyChanged("AP");                
            }
        }

        public string APDESC
        {
            get { return _APDesc; }
            set
            {
                _APDesc = value;
                OnPropertyChanged("APDESC");
            }
        }


        /// <summary>
        /// Validated and sent on save in its own request field, but left out of the comma-joined GL
        /// list that SaveAccount builds.
        /// </summary>
        public string PurchaseDiscount
        {
            get
            {
                if(string.IsNullOrWhiteSpace(_PurDisc))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountPDNotFound);

                return _PurDisc; 
            }
            set
            { 
                _PurDisc = value; 
                OnPropertyChanged("PurchaseDiscount");
            }
        }

        public string PurchaseDiscountDESC
        {
            get { return _PurDiscDesc; }
            set
            {
                _PurDiscDesc = value;
                OnPropertyChanged("PurchaseDiscountDESC");
            }
        }


        /// <summary>
        /// Loading reads this back into oldARAccount, and SaveAccount may reset it to that old
        /// value when the user declines the AR journal. In that case the setter notifies the view
        /// of the revert.
        /// </summary>
        public string AR
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_AR))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountARNotFound);

                return _AR; 
            }
            set { _AR = value; OnPropertyChanged("AR"); }
        }

        public string ARDESC
        {
            get { return _ARDesc; }
            set
            {
                _ARDesc = value;
                OnPropertyChanged("ARDESC");
            }
        }


        /// <summary>
        /// Like PurchaseDiscount, it is required on save but not added to the combined GL list.
        /// </summary>
        public string SalesDiscount
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_SalesDisc))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountSDNotFound);

                return _SalesDisc; 
            }
            set
            { 
                _SalesDisc = value; 
                OnPropertyChanged("SalesDiscount");
            }
        }

        public string SalesDiscountDESC
        {
            get { return _SalesDiscDesc; }
            set
            {
                _SalesDiscDesc = value;
                OnPropertyChanged("SalesDiscountDESC");
            }
        }


        public string AssemblyCosts
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_AssCosts))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountACNotFound);

                return _AssCosts; 
            }
            set
            { 
                _AssCosts = value;
                OnPropertyChanged("AssemblyCosts");
            }
        }

        public string AssemblyCostsDESC
        {
            get { return _AssCostsDesc; }
            set
            {
                _AssCostsDesc = value;
                OnPropertyChanged("AssemblyCostsDESC");
            }
        }


        public string AdjustmentWriteoff
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_AdjWriteOff))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountAWNotFound);

                return _AdjWriteOff; 
            }
            set
            { 
                _AdjWriteOff = value;               
                OnPropertyChanged("AdjustmentWriteoff");
            }
        }

        public string AdjustmentWriteoffDESC
        {
            get { return _AdjWriteOffDesc; }
            set
            {
                _AdjWriteOffDesc = value;
                OnPropertyChanged("AdjustmentWriteoffDESC");
            }
        }


        /// <summary>
        /// The default bank account is validated and sent in its own request field, but it is not
        /// part of the comma-joined GL list. The same holds for purchase and sales discount,
        /// assembly costs, adjustment write-off and currency exchange.
        /// </summary>
        public string DefaultBank
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_DefBank))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountDBNotFound);

                return _DefBank; 
            }
            set
            { 
                _DefBank = value;
                OnPropertyChanged("DefaultBank");
            }
        }

        public string DefaultBankDESC
        {
            get { return _DefBankDesc; }
            set
            {
                _DefBankDesc = value;
                OnPropertyChanged("DefaultBankDESC");
            }
        }


        /// <summary>
        /// One of the four roles whose change can trigger a balancing journal. Loading copies it
        /// into oldPrepayAccount, and a declined journal restores it from there.
        /// </summary>
        public string Prepayments
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_PrePay))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountPPNotFound);

                return _PrePay; 
            }
            set
            { 
                _PrePay = value;
                OnPropertyChanged("Prepayments");
            }
        }

        public string PrepaymentsDESC
        {
            get { return _PrePayDesc; }
            set
            {
                _PrePayDesc = value;
                OnPropertyChanged("PrepaymentsDESC");
            }
        }


        /// <summary>
        /// Also a journal-tracked role. Its baseline is oldDepositAccount, and its balance is
        /// looked up with the Deposits picker type.
        /// </summary>
        public string Deposits
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_Deposit))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountDPNotFound);

                return _Deposit; 
            }
            set
            { 
                _Deposit = value;
                OnPropertyChanged("Deposits");
            }
        }

        public string DepositsDESC
        {
            get { return _DepositDesc; }
            set
            {
                _DepositDesc = value;
                OnPropertyChanged("DepositsDESC");
            }
        }


        /// <summary>
        /// Required on save unless pLnAddCostOnly is set, and sent only as its own request field.
        /// </summary>
        public string CurrencyExchange
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_Exchange))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountCEXNotFound);

                return _Exchange; 
            }
            set
            { 
                _Exchange = value;
                OnPropertyChanged("CurrencyExchange");
            }
        }

        public string CurrencyExchangeDESC
        {
            get { return _ExchangeDesc; }
            set
            {
                _ExchangeDesc = value;
                OnPropertyChanged("CurrencyExchangeDESC");
            }
        }


        /// <summary>
        /// Required on save and included in the combined GL list.
        /// </summary>
        public string GRV
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_GRV))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountGRVNotFound);

                return _GRV; 
            }
            set
            { 
                _GRV = value;
                OnPropertyChanged("GRV");
            }
        }

        public string GRVDESC
        {
            get { return _GRVDesc; }
            set
            {
                _GRVDesc = value;
                OnPropertyChanged("GRVDESC");
            }
        }


        public string AdditionalCost
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_AddCost))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountADDCNotFound);

                return _AddCost; 
            }
            set
            { 
                _AddCost = value;
                OnPropertyChanged("AdditionalCost");
            }
        }

        public string AdditionalCostDESC
        {
            get { return _AddCostDesc; }
            set
            {
                _AddCostDesc = value;
                OnPropertyChanged("AdditionalCostDESC");
            }
        }


        /// <summary>
        /// A blank delivery-advice account is an error only when SystemVariables.PL_DAFromSO is
        /// set; otherwise the getter returns an empty string. SaveAccount makes the same choice,
        /// requiring this account only under that flag.
        /// </summary>
        public string DeliveryAdvice
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_DelAdvice))
                {
                    if (SystemVariables.PL_DAFromSO)
                        throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountDANotFound);

                    return string.Empty;
                }

                return _DelAdvice; 
            }
            set
            {
                _DelAdvice = value;
                OnPropertyChanged("DeliveryAdvice");
            }
        }

        public string DeliveryAdviceDESC
        {
            get { return _DelAdviceDesc; }
            set
            {
                _DelAdviceDesc = value;
                OnPropertyChanged("DeliveryAdviceDESC");
            }
        }


        /// <summary>
        /// Shares its not-found message with the workshop WIP getter below.
        /// </summary>
        public string WorkInProgress
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_WIP))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountWIPNotFound);

                return _WIP; 
            }
            set
            { 
                _WIP = value;
                OnPropertyChanged("WorkInProgress");
            }
        }

        public string WorkInProgressDESC
        {
            get { return _WIPDesc; }
            set
            {
                _WIPDesc = value;
                OnPropertyChanged("WorkInProgressDESC");
            }
        }


        /// <summary>
        /// A blank value always throws. PL_ManStandardCost only chooses the message: the ACV
        /// message when the flag is false and the SCV message when it is true. SaveAccount repeats
        /// the same split with its "not provided" messages.
        /// </summary>
        public string StandardCostVariance
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_ManStandardCost))
                {
                    if (!SystemVariables.PL_ManStandardCost)
                        throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountACVNotFound);

                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountSCVNotFound);
                }
                    

                return _ManStandardCost; 
            }
            set
            { 
                _ManStandardCost = value;
                OnPropertyChanged("StandardCostVariance");
            }
        }

        public string StandardCostVarianceDESC
        {
            get { return _ManStandardCostDesc; }
            set
            {
                _ManStandardCostDesc = value;
                OnPropertyChanged("StandardCostVarianceDESC");
            }
        }

        /// <summary>
        /// A blank value throws only when the constructor placed the date in the current year; for
        /// last year's date the getter returns an empty string. SaveAccount still requires this
        /// account in both years unless pLnAddCostOnly is set.
        /// </summary>
        public string WorkshopWorkInProgress
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_WorkshopWIP))
                {
                    if (_islnCurrentYear)
                        throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountWIPNotFound);
                    else
                        return "";
                }


                return _WorkshopWIP;
            }
            set
            {
                _WorkshopWIP = value;
                OnPropertyChanged("WorkshopWorkInProgress");
            }
        }

        public string WorkshopWorkInProgressDESC
        {
            get
            { 
                return _WorkshopWIPDesc; 

            }
            set
            {
                _WorkshopWIPDesc = value;
                OnPropertyChanged("WorkshopWorkInProgressDESC");
            }
        }

        /// <summary>
        /// Filled from rows whose IsGoodsInTransit flag is set, and required on save like the other
        /// roles.
        /// </summary>
        public string GoodsInTransit
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_GoodsInTransit))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountGITNotFound);

                return _GoodsInTransit;
            }
            set
            {
                _GoodsInTransit = value;
                OnPropertyChanged("GoodsInTransit");
            }
        }

        public string GoodsInTransitDESC
        {
            get
            {
                return _GoodsInTransitDESC;

            }
            set
            {
                _GoodsInTransitDESC = value;
                OnPropertyChanged("GoodsInTransitDESC");
            }
        }


        /// <summary>
        /// Baselines captured by GetAllAccounts from the loaded AR, deposit, AP and prepayment
        /// rows; each stays empty when no such row exists. SaveAccount compares them with the
        /// current values and skips the journal prompt while a baseline is blank, so a setup with
        /// no earlier account never asks for a balancing entry.
        /// </summary>
        public string oldARAccount = string.Empty;
        public string oldDepositAccount = string.Empty;
        public string oldAPAccount = string.Empty;
        public string oldPrepayAccount = string.Empty;

        /// <summary>
        /// Backing fields start as empty strings, which the getters treat as "not set up". The
        /// Length checks in SaveAccount read these fields directly.
        /// </summary>
        public string _REarnings = "";
        public string _CEarnings = "";
        string _AP = "";
        string _PurDisc = "";
        string _AR = "";
        string _SalesDisc = "";
        string _AssCosts = "";
        string _AdjWriteOff = "";
        string _DefBank = "";
        string _Deposit = "";
        string _PrePay = "";
        string _Exchange = "";
        string _GRV = "";
        string _AddCost = "";
        string _DelAdvice = "";
        string _WIP = "";
        string _ManStandardCost = "";
        string _REarningsDesc = "";
        string _CEarningsDesc = "";
        string _APDesc = "";
        string _PurDiscDesc = "";
        string _ARDesc = "";
        string _SalesDiscDesc = "";
        string _AssCostsDesc = "";
        string _AdjWriteOffDesc = "";
        string _DefBankDesc = "";
        string _DepositDesc = "";
        string _PrePayDesc = "";
        string _ExchangeDesc = "";
        string _GRVDesc = "";
        string _AddCostDesc = "";
        string _DelAdviceDesc = "";
        string _WIPDesc = "";
        string _ManStandardCostDesc = "";
        private string _WorkshopWIP = "";
        private string _WorkshopWIPDesc = "";
        /// <summary>
        /// True when the constructor placed the transaction date in the current year's range, false
        /// for last year's range. It selects the table GetAllAccounts reads and the
        /// IsCurrentYearTable flag sent on save, and decides whether a blank workshop WIP account
        /// throws.
        /// </summary>
        private bool _islnCurrentYear;
        private CommonAccessDB _commonAccessDB;
        private LinkedAccountDB _linkedAccountdb;
        /// <summary>
        /// Rows loaded by GetAllAccounts, used only as the source for filling the properties.
        /// </summary>
        private ObservableCollection<AccountEntity> _linkedAccounts;
        private bool _isCurrentEarningFindVisible = true;
        private bool _isRetainedEarningFindVisible = true;
        private string _GoodsInTransit = "";
        private string _GoodsInTransitDESC = "";
        /// <summary>
        /// Set to true by GetAllAccounts when it catches DateOutOfRangeException, which it raises
        /// itself when last year has no accounts. That exception is not passed on, so callers read
        /// this field instead.
        /// </summary>
        public bool dateoutOfRangeExcept = false;
        /// <summary>
        /// Requires the transaction date to lie inside last year's or the current year's range in
        /// mSysVariables, both bounds inclusive; otherwise it throws before any repository is
        /// created. Last year is tested first, so a date inside both ranges counts as last year.
        /// </summary>
        public LinkedAccount(DateTime transactionDate)
        {
            #region Non hybrid initializations
            // Outside the hybrid application, the year boundaries in mSysVariables are overwritten
            // with fixed values. A DateTime.MinValue transaction date is also replaced with a
            // fixed date so the range checks below can match it.
            if (!SystemVariables.IsHybridApplication)
            {
                if (transactionDate == DateTime.MinValue)
                    transactionDate = new DateTime(2016, 3, 1);

                mSysVariables.dteLYStarted = new DateTime(2015, 3, 1);
                mSysVariables.dteLYEnded = new DateTime(2016, 2, 29);

                mSysVariables.dteCurrentYearBegan = new DateTime(2016, 3, 1);
                mSysVariables.dteCurrentYearEnds = new DateTime(2017, 2, 28);
            }
            #endregion

            // A date equal to dteLYEnded still counts as last year because the comparison uses <=.
            // A date after dteCurrentYearEnds or before dteLYStarted falls through to the
            // exception.
            if (transactionDate >= mSysVariables.dteLYStarted && transactionDate <= mSysVariables.dteLYEnded)
            {
                _islnCurrentYear = false;
            }
            else if (transactionDate >= mSysVariables.dteCurrentYearBegan && transactionDate <= mSysVariables.dteCurrentYearEnds)
            {
                _islnCurrentYear = true;
            }
            else
            {
                throw new DateOutOfRangeException(Common.Shared.ExceptionMessage.DateOutOfRangeExceptionException);
            }

            // Both repositories are created only after the year is settled, and GetAllAccounts
            // needs them, so they must be created before that call.
            _linkedAccountdb = new LinkedAccountDB();
            _commonAccessDB = new CommonAccessDB();
            GetAllAccounts();
        }

        /// <summary>
        /// Loads the linked accounts for the year chosen in the constructor and copies them into
        /// the properties. For last year it first asks CommonAccessDB how many accounts that year
        /// holds and treats zero as an out-of-range date. DateOutOfRangeException only sets
        /// dateoutOfRangeExcept. Any other exception, including a not-set-up exception from a
        /// getter during the copy, is shown through ErrorDialog and not rethrown.
        /// </summary>
        public async void GetAllAccounts()
        {
            try
            {
                if(_islnCurrentYear)
                {
                    var accountcollection = await _linkedAccountdb.GetAllAccounts();
                    _linkedAccounts = new ObservableCollection<AccountEntity>(accountcollection);
                }
                else
                {
                    // With zero prior-year accounts, the prior-year fetch is never attempted and
                    // the properties stay blank.
                    if(await _commonAccessDB.GetAccountsLYCount() == 0)
                        throw new DateOutOfRangeException(Common.Shared.ExceptionMessage.DateOutOfRangeExceptionExceptionWhileFetch);

                    var accountcollection = await _linkedAccountdb.GetAllAccountsLY();
                    _linkedAccounts = new ObservableCollection<AccountEntity>(accountcollection);
                }
               

                // A null or empty result leaves every property at its initial blank value and both
                // find buttons visible.
                if (_linkedAccounts != null && _linkedAccounts.Count > 0)
                {
                    // Each row is tested against every flag on its own, so one row may fill
                    // several roles. When two rows carry the same flag, the later row in the
                    // collection wins.
                    foreach (AccountEntity dr in _linkedAccounts)
                    {

                        if (dr.LinkREarnings == true)
                        {
                            // Each assignment goes through the setter, so the view gets a change
                            // notification per role as rows are copied.
                            this.RetainedEarnings = dr.GLNumber;
                            this.RetainedEarningsDESC = dr.Description;
                        }
                        if (dr.LinkCEarnings == true)
                        {
                            this.CurrentEarnings = dr.GLNumber;
                            this.CurrentEarningsDESC = dr.Description;
                        }
                        if (dr.LinkAP == true)
                        {
                            this.AP = dr.GLNumber;
                            // Reading AP back through its getter stores the value just assigned as
                            // the baseline that SaveAccount compares against.
                            this.oldAPAccount = this.AP;
                            this.APDESC = dr.Description;
                        }
                        if (dr.LinkPurDisc == true)
                        {
                            this.PurchaseDiscount = dr.GLNumber;
                            this.PurchaseDiscountDESC = dr.Description;
                        }
                        if (dr.LinkAR == true)
                        {
                            this.AR = dr.GLNumber;
                            this.oldARAccount = this.AR;
                            this.ARDESC = dr.Description;
                        }
                        if (dr.LinkSalesDisc == true)
                        {
                            this.SalesDiscount = dr.GLNumber;
                            this.SalesDiscountDESC = dr.Description;
                        }
                        if (dr.LinkAssCosts == true)
                        {
                            this.AssemblyCosts = dr.GLNumber;
                            this.AssemblyCostsDESC = dr.Description;
                        }
                        if (dr.LinkAdjWriteOff == true)
                        {
                            this.AdjustmentWriteoff = dr.GLNumber;
                            this.AdjustmentWriteoffDESC = dr.Description;
                        }
                        if (dr.DefBank == true)
                        {
                            this.DefaultBank = dr.GLNumber;
                            this.DefaultBankDESC = dr.Description;
                        }
                        if (dr.LinkPrePay == true)
                        {
                            this.Prepayments = dr.GLNumber;
                            this.oldPrepayAccount = this.Prepayments;
                            this.PrepaymentsDESC = dr.Description;
                        }
                        if (dr.LinkDeposit == true)
                        {
                            this.Deposits = dr.GLNumber;
                            this.oldDepositAccount = this.Deposits;
                            this.DepositsDESC = dr.Description;
                        }
                        if (dr.LinkExc == true)
                        {
                            this.CurrencyExchange = dr.GLNumber;
                            this.CurrencyExchangeDESC = dr.Description;
                        }
                        if (dr.LinkGRV == true)
                        {
                            this.GRV = dr.GLNumber;
                            this.GRVDESC = dr.Description;
                        }
                        if (dr.LinkAddCost == true)
                        {
                            this.AdditionalCost = dr.GLNumber;
                            this.AdditionalCostDESC = dr.Description;
                        }
                        if (dr.LinkDelAdvice == true)
                        {
                            this.DeliveryAdvice = dr.GLNumber;
                            this.DeliveryAdviceDESC = dr.Description;
                        }
                        if (dr.LinkWIP == true)
                        {
                            this.WorkInProgress = dr.GLNumber;
                            this.WorkInProgressDESC = dr.Description;
                        }
                        if (dr.LinkManStandardCost == true)
                        {
                            this.StandardCostVariance = dr.GLNumber;
                            this.StandardCostVarianceDESC = dr.Description;
                        }
                        if (dr.IsLinkWorkshopWIP == true)
                        {
                            this.WorkshopWorkInProgress = dr.GLNumber;
                            this.WorkshopWorkInProgressDESC = dr.Description;
                        }
                        if (dr.IsGoodsInTransit == true)
                        {
                            this.GoodsInTransit = dr.GLNumber;
                            this.GoodsInTransitDESC = dr.Description;
                        }
                    }
                    // These checks read the backing fields after the loop, so a missing account
                    // leaves its find button visible instead of throwing through a getter.
                    if (this._CEarnings != null && this._CEarnings.Length > 0)
                    {
                        this.IsCurrentEarningFindVisible = false;
                    }
                    // The retained-earnings find button is hidden only when departments are
                    // enabled as well; without departments it stays visible even after an account
                    // is loaded.
                    if (this._REarnings != null && this._REarnings.Length > 0 && SystemVariables.PL_DepartmentsEnabled == true)
                    {
                        this.IsRetainedEarningFindVisible = false;
                    }
                }
            }
            catch (DateOutOfRangeException)
            {
                dateoutOfRangeExcept = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        

        /// <summary>
        /// Validates the accounts, confirms any balancing journals, saves, and then either raises
        /// the conflicting GL numbers or creates the journals. With pLnAddCostOnly true, all blank
        /// checks are skipped, but the rest of the save still runs with whatever values are held.
        /// The checks read the backing fields, so the messages raised are the "not provided"
        /// variants.
        /// </summary>
        public async Task SaveAccount(bool pLnAddCostOnly = false)
        {
            if (!pLnAddCostOnly)
            {

                // Checks run in a fixed order, and the first blank role found decides the message;
                // later roles are not reported in the same call.
                if (string.IsNullOrWhiteSpace(_REarnings))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountRENotProvided);

                if (string.IsNullOrWhiteSpace(_CEarnings))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountCENotProvided);

                if (string.IsNullOrWhiteSpace(_AP))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountAPNotProvided);

                if (string.IsNullOrWhiteSpace(_PurDisc))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountPDNotProvided);

                if (string.IsNullOrWhiteSpace(_AR))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountARNotProvided);

                if (string.IsNullOrWhiteSpace(_SalesDisc))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountSDNotProvided);

                if (string.IsNullOrWhiteSpace(_AssCosts))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountACNotProvided);

                if (string.IsNullOrWhiteSpace(_AdjWriteOff))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountAWNotProvided);

                if (string.IsNullOrWhiteSpace(_DefBank))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountDBNotProvided);

                if (string.IsNullOrWhiteSpace(_PrePay))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountPPNotProvided);

                if (string.IsNullOrWhiteSpace(_Deposit))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountDPNotProvided);

                if (string.IsNullOrWhiteSpace(_Exchange))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountCEXNotProvided);

                if (string.IsNullOrWhiteSpace(_GRV))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountGRVNotProvided);

                if (string.IsNullOrWhiteSpace(_AddCost))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountADDCNotProvided);

                // Delivery advice is required only under PL_DAFromSO, matching its getter.
                if (SystemVariables.PL_DAFromSO && string.IsNullOrWhiteSpace(_DelAdvice))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountDANotProvided);

                if (string.IsNullOrWhiteSpace(_WIP))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountWIPNotProvided);

                // Both branches reject a blank value; the flag only picks which message is raised.
                if (!SystemVariables.PL_ManStandardCost)
                {
                    if (string.IsNullOrWhiteSpace(_ManStandardCost))
                        throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountACVNotProvided);
                }
                else if (string.IsNullOrWhiteSpace(_ManStandardCost))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedAccountSCVNotProvided);

                // Required in both years here, although the getter lets a blank value pass for
                // last year.
                if (string.IsNullOrWhiteSpace(_WorkshopWIP))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.WorkshopLinkedAccountWIPNotProvided);

                if (string.IsNullOrWhiteSpace(_GoodsInTransit))
                    throw new LinkedAccountsNotSetupException(Common.Shared.ExceptionMessage.LinkedGoodInTransitNotProvided);

            }

            // Balances and change flags are reset on every call, so a result from an earlier save
            // cannot carry into this request.
            decARBalance = decDepositBalance = decAPBalance = decPrepayBalance = 0;
            blnIsChangeARAccount = blnIsChangeDepositAccount = blnIsChangeAPAccount = blnIsChangePrepayAccount = false;
            //Check if the AR AP Prepay Deposit has changed. If changed ask the user to put journal entry
            if (!string.IsNullOrWhiteSpace(oldARAccount) && string.Compare(oldARAccount, this._AR, StringComparison.OrdinalIgnoreCase) != 0)
            {
                // The comparison ignores case, so a change in letter case alone does not count as
                // a change. The balance is looked up for the old account as an accounts-receivable
                // type. A zero balance skips the prompt and leaves the flag false, so the new
                // account is saved with no journal.
                decARBalance = Convert.ToDecimal(_linkedAccountdb.GetBalanceDueByAccountType(this.oldARAccount, Convert.ToInt32(LinkedAccountPickerType.AccountsReceivable)));

                if (decARBalance != 0)
                {
                    // Falls back to the session date when the repository has no journal date for
                    // the old account.
                    dteARJournalDate = _linkedAccountdb.GetJournalDate(this.oldARAccount) ?? mSysVariables.dteSessionDate;
                    // The prompt describes a journal that debits the new account and credits the
                    // old one for the balance. Any answer but Yes restores AR to the old account
                    // through its setter, so the view shows the reverted value and the later save
                    // uses it. For example, an old AR of 1100 with a balance of 250 and a Yes
                    // answer sends ARBalance 250 and OldARAccount 1100.
                    if (MessageBox.Show("The AR account has been changed." +
                               "To balance the general ledger a journal entry will be processed:\r\n\r\nDebit:  " + this._AR + "\r\nCredit:  " + this.oldARAccount + "\r\nAmount:  " + CommonProperties.oCurrencyFormat.FormatNumberToCurrency(decARBalance, SystemVariables.PL_HomeCurrencyCode) + "\r\nDate: " + dteARJournalDate.ToShortDateString() + "\r\n\r\nWould you like to Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        this.AR = this.oldARAccount;
                        decARBalance = 0;
                        blnIsChangeARAccount = false;
                    }
                    else
                    {
                        blnIsChangeARAccount = true;
                    }
                }
            }

            // Same procedure as AR, for the deposits role and its Deposits balance type.
            if (!string.IsNullOrWhiteSpace(oldDepositAccount) && string.Compare(oldDepositAccount, this._Deposit, StringComparison.OrdinalIgnoreCase) != 0)
            {
                decDepositBalance = Convert.ToDecimal(_linkedAccountdb.GetBalanceDueByAccountType(this.oldDepositAccount, Convert.ToInt32(LinkedAccountPickerType.Deposits)));

                if (decDepositBalance != 0)
                {
                    dteDepositJournalDate = _linkedAccountdb.GetJournalDate(this.oldDepositAccount) ?? mSysVariables.dteSessionDate;

                    // Declining restores Deposits from oldDepositAccount and clears the balance,
                    // so no deposit journal goes into the request.
                    if (MessageBox.Show("The Deposit account has been changed." +
                            "To balance the general ledger a journal entry will be processed:\r\n\r\nDebit:  " + this._Deposit + "\r\nCredit:  " + this.oldDepositAccount + "\r\nAmount:  " + CommonProperties.oCurrencyFormat.FormatNumberToCurrency(decDepositBalance, SystemVariables.PL_HomeCurrencyCode) + "\r\nDate: " + dteDepositJournalDate.ToShortDateString() + "\r\n\r\nWould you like to Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        this.Deposits = this.oldDepositAccount;
                        decDepositBalance = 0;
                        blnIsChangeDepositAccount = false;
                    }
                    else
                    {
                        blnIsChangeDepositAccount = true;
                    }
                }
            }

            // Same procedure for AP, using the AccountsPayable balance type.
            if (!string.IsNullOrWhiteSpace(oldAPAccount) && string.Compare(oldAPAccount, this._AP, StringComparison.OrdinalIgnoreCase) != 0)
            {
                decAPBalance = Convert.ToDecimal(_linkedAccountdb.GetBalanceDueByAccountType(this.oldAPAccount, Convert.ToInt32(LinkedAccountPickerType.AccountsPayable)));

                if (decAPBalance != 0)
                {
                    dteAPJournalDate = _linkedAccountdb.GetJournalDate(this.oldAPAccount) ?? mSysVariables.dteSessionDate;
                    if (MessageBox.Show("The AP account has been changed." +
                            "To balance the general ledger a journal entry will be processed:\r\n\r\nDebit:  " + this._AP + "\r\nCredit:  " + this.oldAPAccount + "\r\nAmount:  " + CommonProperties.oCurrencyFormat.FormatNumberToCurrency(decAPBalance, SystemVariables.PL_HomeCurrencyCode) + "\r\nDate: " + dteAPJournalDate.ToShortDateString() + "\r\n\r\nWould you like to Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        this.AP = this.oldAPAccount;
                        decAPBalance = 0;
                        blnIsChangeAPAccount = false;
                    }
                    else
                    {
                        blnIsChangeAPAccount = true;
                    }
                }
            }

            // Same procedure for prepayments, using the Prepayments balance type; this is the last
            // of the four journal-tracked roles.
            if (!string.IsNullOrWhiteSpace(oldPrepayAccount) && string.Compare(oldPrepayAccount, this._PrePay, StringComparison.OrdinalIgnoreCase) != 0)
            {
                decPrepayBalance = Convert.ToDecimal(_linkedAccountdb.GetBalanceDueByAccountType(this.oldPrepayAccount, Convert.ToInt32(LinkedAccountPickerType.Prepayments)));

                if (decPrepayBalance != 0)
                {
                    dtePrepayJournalDate = _linkedAccountdb.GetJournalDate(this.oldPrepayAccount) ?? mSysVariables.dteSessionDate;
                    if (MessageBox.Show("The Prepay account has been changed." +
                            "To balance the general ledger a journal entry will be processed:\r\n\r\nDebit:  " + this._PrePay + "\r\nCredit:  " + this.oldPrepayAccount + "\r\nAmount:  " + CommonProperties.oCurrencyFormat.FormatNumberToCurrency(decPrepayBalance, SystemVariables.PL_HomeCurrencyCode) + "\r\nDate: " + dtePrepayJournalDate.ToShortDateString() + "\r\n\r\nWould you like to Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        this.Prepayments = this.oldPrepayAccount;
                        decPrepayBalance = 0;
                        blnIsChangePrepayAccount = false;
                    }
                    else
                    {
                        blnIsChangePrepayAccount = true;
                    }
                }
            }

            //Process
            var sbCombinedGLNumber = new List<string>();

            // Collects the non-empty GL numbers of the roles tested here into one comma-joined
            // string, in this order. For example, retained earnings 3000, current earnings 3100
            // and AP 8000, with the other listed roles blank, give "3000,3100,8000". Purchase and
            // sales discount, assembly costs, adjustment write-off, default bank and currency
            // exchange are never added.
            if (this._REarnings.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._REarnings));
            }
            if (this._CEarnings.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._CEarnings));
            }
            if (this._AP.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._AP));
            }
            if (this._AR.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._AR));
            }
            if (this._PrePay.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._PrePay));
            }
            if (this._Deposit.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._Deposit));
            }
            if (this._GRV.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._GRV));
            }
            if (this._AddCost.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._AddCost));
            }
            if (this._DelAdvice.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._DelAdvice));
            }
            if (this._WIP.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._WIP));
            }
            if (this._ManStandardCost.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._ManStandardCost));
            }
            if (this._WorkshopWIP.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._WorkshopWIP));
            }
            if (this._GoodsInTransit.Length > 0)
            {
                sbCombinedGLNumber.Add(Convert.ToString(this._GoodsInTransit));
            }


            // The request carries every role in its own field, blank ones included, besides the
            // joined list.
            var requestEntity = new LinkedAccountSaveRequestEntity();
            requestEntity.SQGLNumber = string.Join(",", sbCombinedGLNumber.ToArray());
            // Tells the repository whether to write the current-year table or last year's, using
            // the year chosen in the constructor.
            requestEntity.IsCurrentYearTable = this._islnCurrentYear;
            requestEntity.LinkREarnings = this._REarnings;
            requestEntity.LinkCEarnings = this._CEarnings;
            requestEntity.LinkAP = this._AP;
            requestEntity.LinkPurDisc = this._PurDisc;
            requestEntity.LinkAR = this._AR;
            requestEntity.LinkSalesDisc = this._SalesDisc;
            requestEntity.LinkAssCosts = this._AssCosts;
            requestEntity.LinkAdjWriteOff = this._AdjWriteOff;
            requestEntity.DefBank = this._DefBank;
            requestEntity.LinkPrePay = this._PrePay;
            requestEntity.LinkDeposit = this._Deposit;
            requestEntity.LinkExchange = this._Exchange;
            requestEntity.LinkGRV = this._GRV;
            requestEntity.LinkAddCost = this._AddCost;
            requestEntity.LinkDelAdvice = this._DelAdvice;
            requestEntity.LinkWIP = this._WIP;
            requestEntity.LinkManStandardCost = this._ManStandardCost;
            requestEntity.WorkshopLinkWIP = this._WorkshopWIP;
            requestEntity.GoodsInTransit = this._GoodsInTransit;
            // A journal is requested only when a nonzero balance and a confirmed change are both
            // present. Otherwise the balance is sent as zero, and the old account and date are
            // left unset on the request.
            if (decARBalance != 0 & blnIsChangeARAccount == true)
            {
                requestEntity.ARBalance = decARBalance;
                requestEntity.ARJournalDate = dteARJournalDate;
                requestEntity.OldARAccount = this.oldARAccount;
            }
            else
                requestEntity.ARBalance = 0;

            // Same rule for deposits: both the balance and the confirmation flag must hold.
            if (decDepositBalance != 0 & blnIsChangeDepositAccount == true)
            {
                requestEntity.DepositBalance = decDepositBalance;
                requestEntity.DepositJournalDate = dteDepositJournalDate;
                requestEntity.OldDepositAccount = this.oldDepositAccount;
            }
            else
                requestEntity.DepositBalance = 0;

            // Same rule for AP.
            if (decAPBalance != 0 & blnIsChangeAPAccount == true)
            {
                requestEntity.APBalance = decAPBalance;
                requestEntity.APJournalDate = dteAPJournalDate;
                requestEntity.OldAPAccount = this.oldAPAccount;
            }
            else
                requestEntity.APBalance = 0;

            // Same rule for prepayments.
            if (decPrepayBalance != 0 & blnIsChangePrepayAccount == true)
            {
                requestEntity.PrepayBalance = decPrepayBalance;
                requestEntity.PrepayJournalDate = dtePrepayJournalDate;
                requestEntity.OldPrepayAccount = this.oldPrepayAccount;
            }
            else
                requestEntity.PrepayBalance = 0;


            requestEntity.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
            // The current user's name and the home currency travel with the request for the
            // repository's own use.
            requestEntity.CurrentUser = CommonProperties.PL_oCurrentUser.UserName;
            // The repository returns rows that pair a journal code with a GL number. Any returned
            // row makes this save end in an exception, and no balancing journals are created.
            var sameGLNumberCollection =  await _linkedAccountdb.SaveLinkedAccount(requestEntity);

            var accounts = new ObservableCollection<LinkedAccountsSaveResultEntity>(sameGLNumberCollection);
            if (accounts != null && accounts.Count() > 0)
            {
                // At most three pairs are listed. For example, five returned rows produce three
                // "Journal Code … - GL Account …" lines after the standard message. Because the
                // list is non-empty, count is at least one, so the exception is always raised on
                // this path.
                int count = 0;
                string sameGLNumber = string.Empty;
                foreach (var dr in accounts)
                {
                    if (count >= 3)
                        break;
                    sameGLNumber = sameGLNumber + "\r\n" + string.Format("Journal Code: {0} - GL Account: {1}", dr.PartNumber, dr.GLNumber);
                    count++;
                }

                if (count > 0)
                {
                    sameGLNumber = Common.Shared.ExceptionMessage.InvalidUserOperationJounrelCodeException + sameGLNumber;
                    throw new InvalidUserOperationException(sameGLNumber);
                }
            }
            else 
            {
                // Reached only when the save returned no rows. The same request, with its
                // balances, old accounts and journal dates, drives the balancing journals, and the
                // call's return value is not used.
                _linkedAccountdb.CreateJournalEntriesToBalanceAccounts(requestEntity);
            }

        }
    }
}
