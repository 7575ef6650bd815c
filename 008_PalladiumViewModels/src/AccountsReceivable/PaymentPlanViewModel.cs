/*
 * Builds an installment payment plan for an invoice and files it. LoadTheForm copies the invoice
 * lines and total into the view model. SetTermParameters fixes the number of installments and the
 * first due date, and SetCategoryParameters turns deposit, insurance and interest percentages into
 * amounts before running Recalculate; the amounts use the total from LoadTheForm and divide by the
 * installment count. Recalculate derives the balance, installment and finance-charge figures in
 * the shared _paymentPlan, then SetDisplayFields pushes them into the bound properties, whose
 * insurance and deposit setters feed edits back and recalculate. RecordClickCommand runs
 * FileRecord, which may ask for a deposit through EventOpenPaymentPlanDeposit and then inserts a
 * new plan record, converted by the exchange rate when the invoice is in a foreign currency.
 */
using System;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;


namespace Palladium.ViewModels.AccountsReceivable
{
    public class PaymentPlanViewModel : BaseViewModel
    {
        /// <summary>
        /// The handler's return value decides whether the plan is filed: FileRecord saves only when
        /// it returns true, and saves nothing when no handler is attached, unless isSalesQuote is
        /// set.
        /// </summary>
        public delegate bool DlgtOpenPaymentPlanDeposit();

        /// <summary>
        /// Working copy of the plan that Recalculate fills in. Its InsuranceRate holds the
        /// insurance amount in money, not a percentage: SetCategoryParameters stores (rate / 100) *
        /// total there, and the insurance setter writes the displayed amount.
        /// </summary>
        private PaymentPlanEntity _paymentPlan;
        /// <summary>
        /// LoadTheForm replaces the instance made in the constructor, and FileRecord loads it
        /// before raising EventOpenPaymentPlanDeposit.
        /// </summary>
        public PaymentPlanDepositViewModel _paymentPlanDeposit;
        /// <summary>
        /// Invoice total from LoadTheForm, before insurance, deposit or interest; the rates in
        /// SetCategoryParameters and SetDisplayFields are taken against it.
        /// </summary>
        private decimal total;
        /// <summary>
        /// Amount financed: total plus insurance minus deposit. GetProcessedInterest charges
        /// interest on this figure.
        /// </summary>
        private decimal balance;
        private DateTime _invDate;

        private bool _isRecordInProgress;
        /// <summary>
        /// Set to true only after a successful insert in FileRecord.
        /// </summary>
        private bool _isRecorded = false;
        /// <summary>
        /// Becomes true after FileRecord has inserted the plan; it stays false if the insert fails
        /// or nothing is saved.
        /// </summary>
        public bool IsPropperClose = false;
        

        private PaymentPlanDB _paymentPlanDB;
        private ObservableCollection<SalesEntity> _paymentPlansEntities;
        private SalesEntity _selectedPaymentPlanItem;
        
        private decimal _totalValueText;
        private decimal _contractPriceValText;
        private decimal _interestValueText;
        private decimal _balanceValueText;
        private decimal _insuranceValueText;
        private decimal _depositValueText;
        private decimal _periodValueText;
        private decimal _amountValueText;
        private string _firstDateValueText;
        private decimal _lastInstallmentValueText;
        private decimal _installmentExclValLabel;
        private decimal _insuranceRateText;
        private decimal _depositRateText;
        private decimal _interestRateText;
        private string _recordButtonText;
        private bool _isEnableFileRecord;
        private bool _isEnabledDepositValue;

        private bool _isForeign;
        private decimal _exchange;
        /// <summary>
        /// When true, FileRecord files the plan directly, without loading or raising the deposit
        /// screen.
        /// </summary>
        public bool isSalesQuote;
        bool _isDepositValueReadOnly;
        public ObservableCollection<SalesEntity> PaymentPlansEntities
        {
            get { return _paymentPlansEntities; }
            set
            {
                _paymentPlansEntities = value;
                RaisePropertyChanged(() => PaymentPlansEntities);
            }
        }

        public SalesEntity SelectedPaymentPlanItem
        {
            get { return _selectedPaymentPlanItem; }
            set
            {
                _selectedPaymentPlanItem = value;
                RaisePropertyChanged(() => SelectedPaymentPlanItem);
            }
        }

        public decimal TotalValueText
        {
            get { return _totalValueText; }
            set
            {
                _totalValueText = value;
                RaisePropertyChanged(() => TotalValueText);
            }
        }

        public decimal InsuranceValueText
        {
            get { return _insuranceValueText; }
            set
            {
                // SetDisplayFields writes this property back after each recalculation; the
                // equality check makes that write a no-op when the amount has not changed, so it
                // does not start another Recalculate.
                if (_insuranceValueText == value)
                    return;
                _insuranceValueText = value;        
                RaisePropertyChanged(() => InsuranceValueText);
               
                // The displayed insurance amount becomes the plan's insurance amount, and the
                // displayed deposit is copied too before the figures are rebuilt.
                _paymentPlan.InsuranceRate = _insuranceValueText;
                try
                {
                    _paymentPlan.Deposit = DepositValueText;
                }
                catch 
                {
                    _paymentPlan.Deposit = 0; 
                }
                Recalculate();      
            }
        }

        public decimal DepositValueText
        {
            get { return _depositValueText; }
            set
            {
                // As with the insurance setter, this check stops the write-back from
                // SetDisplayFields from recalculating again. Example: typing 200 as deposit on a
                // total of 1000 with insurance 50 gives a balance of 850 on the next Recalculate.
                if (_depositValueText == value)
                    return;
                _depositValueText = value;
                RaisePropertyChanged(() => DepositValueText);
                try
                {
                    _paymentPlan.Deposit = DepositValueText;
                }
                catch
                {
                    _paymentPlan.Deposit = 0;
                }
                Recalculate();
                
                
            }
        }

        public decimal BalanceValueText
        {
            get { return _balanceValueText; }
            set
            {
                _balanceValueText = value;
                RaisePropertyChanged(() => BalanceValueText);
            }
        }

        public decimal InterestValueText
        {
            get { return _interestValueText; }
            set
            {
                _interestValueText = value;
                RaisePropertyChanged(() => InterestValueText);
            }
        }

        public decimal ContractPriceValText
        {
            get { return _contractPriceValText; }
            set
            {
                _contractPriceValText = value;
                RaisePropertyChanged(() => ContractPriceValText);
            }
        }

        public decimal PeriodValueText
        {
            get { return _periodValueText; }
            set
            {
                _periodValueText = value;
                RaisePropertyChanged(() => PeriodValueText);
            }
        }

        public decimal AmountValueText
        {
            get { return _amountValueText; }
            set
            {
                _amountValueText = value;
                RaisePropertyChanged(() => AmountValueText);
            }
        }

        public string FirstDateValueText
        {
            get { return _firstDateValueText; }
            set
            {
                _firstDateValueText = value;
                RaisePropertyChanged(() => FirstDateValueText);
            }
        }

        public decimal LastInstallmentValueText
        {
            get { return _lastInstallmentValueText; }
            set
            {
                _lastInstallmentValueText = value;
                RaisePropertyChanged(() => LastInstallmentValueText);
            }
        }

        public decimal InstallmentExclValLabel
        {
            get { return _installmentExclValLabel; }
            set
            {
                _installmentExclValLabel = value;
                RaisePropertyChanged(() => InstallmentExclValLabel);
            }
        }

        public decimal InsuranceRateText
        {
            get { return _insuranceRateText; }
            set
            {
                _insuranceRateText = value;
                RaisePropertyChanged(() => InsuranceRateText);
            }
        }

        public decimal DepositRateText
        {
            get { return _depositRateText; }
            set
            {
                _depositRateText = value;
                RaisePropertyChanged(() => DepositRateText);
            }
        }

        public decimal InterestRateText
        {
            get { return _interestRateText; }
            set
            {
                _interestRateText = value;
                RaisePropertyChanged(() => InterestRateText);
            }
        }

        public string RecordButtonText
        {
            get { return _recordButtonText; }
            set
            {
                _recordButtonText = value;
                RaisePropertyChanged(() => RecordButtonText);
            }
        }

        public bool IsEnableFileRecord
        {
            get { return _isEnableFileRecord; }
            set
            {
                _isEnableFileRecord = value;
                RaisePropertyChanged(() => IsEnableFileRecord);
            }
        }

        public bool IsEnabledDepositValue
        {
            get { return _isEnabledDepositValue; }
            set
            {
                _isEnabledDepositValue = value;
                RaisePropertyChanged(() => IsEnabledDepositValue);
            }
        }

        public bool IsDepositValueReadOnly
        {
            get { return _isDepositValueReadOnly; }
            set
            {
                _isDepositValueReadOnly = value;
                this.RaisePropertyChanged(() => this.IsDepositValueReadOnly);
            }
        }

        public RelayCommand RecordClickCommand { get; set; }
       
        //=========================================================================
        // CONSTRUCTOR
        //
        //=========================================================================
        public PaymentPlanViewModel()
        {
            // LoadTheForm swaps in the caller's deposit view model. The command is wired here, so
            // RecordClick is reachable as soon as the view binds.
            _paymentPlanDeposit = new PaymentPlanDepositViewModel(false);
            PaymentPlansEntities = new ObservableCollection<SalesEntity>();
            _paymentPlan = new PaymentPlanEntity();
            _paymentPlanDB = new PaymentPlanDB();
            RecordButtonText = SystemVariables.PL_NameRecord;
            IsEnableFileRecord = true;
            RecordClickCommand = new RelayCommand(RecordClick);
        }



        //=========================================================================
        // PUBLIC FUNCTIONS
        //
        //=========================================================================
        #region

        public event DlgtOpenPaymentPlanDeposit EventOpenPaymentPlanDeposit;

        /// <summary>
        /// _rptTable has the invoice table's columns plus a LineNumber column, and holds only the
        /// lines that have an amount.
        /// </summary>
        private DataTable _originalTable = new DataTable();
        private DataTable _rptTable = new DataTable();

        string _shipTo = string.Empty;
        string _soldTo = string.Empty;
        string _invNumber = string.Empty;
        string _reference = string.Empty;
        string _customerName = string.Empty;
        string _customerVat = string.Empty;
        string _salesPerson = string.Empty;
        string _recordButtonTag = string.Empty;

        string _currency = "";
        string _currencySymbol = "";

        /// <summary>
        /// Runs synchronously up to the currency symbol lookup, so when it hands control back the
        /// lines, total and currency settings are already stored and SetCategoryParameters can use
        /// total. PaymentPlansEntities is not cleared first, so a second call appends the lines
        /// again.
        /// </summary>
        public async void LoadTheForm(DataTable currentInvTable, PaymentPlanDepositViewModel formPaymentPlanDeposit, decimal invoiceTotal, bool isForeign = false, string currencyCode = "", decimal exchangeRate = 0) 
        {
            try
            {
                /*
                 * currentInvTable is different from _rptTable.
                 * we need to convert currentInvTable to _rptTable
                 */

                _paymentPlanDeposit = formPaymentPlanDeposit; // PaymentPlanDepositViewModel
               
                _originalTable = currentInvTable;
                // Clone copies the column schema without rows. Columns.Add with only a name makes
                // LineNumber a string column, so the index is stored as text.
                _rptTable = _originalTable.Clone();
                _rptTable.Columns.Add("LineNumber");

                DataRow row1 = _originalTable.NewRow();
                for (int i = 0; i < _originalTable.Rows.Count; i++)
                {
                    // Lines whose Amount is null, DBNull or empty are skipped. Any other numeric
                    // column that does not convert, such as an empty Quantity, throws
                    // FormatException; the outer catch shows it, and the lines already copied stay
                    // in both collections.
                    if (!string.IsNullOrEmpty(_originalTable.Rows[i]["Amount"].ToString()))
                    {
                        DataRow tmp_row = _rptTable.NewRow();
                        
                        // LineNumber can be skipped line numbers
                        tmp_row["LineNumber"] = i;
                        tmp_row["Code"] = _originalTable.Rows[i]["Code"].ToString();
                        tmp_row["Description"] = _originalTable.Rows[i]["Description"].ToString();
                        tmp_row["Quantity"] = Convert.ToDecimal(_originalTable.Rows[i]["Quantity"].ToString());
                        tmp_row["Unit"] = _originalTable.Rows[i]["Unit"].ToString();
                        tmp_row["Price"] = Convert.ToDecimal(_originalTable.Rows[i]["Price"].ToString());
                        tmp_row["Tax"] = Convert.ToDecimal(_originalTable.Rows[i]["Tax"].ToString());
                        tmp_row["Amount"] = Convert.ToDecimal(_originalTable.Rows[i]["Amount"].ToString());
                        tmp_row["Discount"] = Convert.ToDecimal(_originalTable.Rows[i]["Discount"].ToString());
                        tmp_row["COGS"] = Convert.ToDecimal(_originalTable.Rows[i]["COGS"].ToString());
                        _rptTable.Rows.Add(tmp_row);
                        
                        // payment plans entity
                        PaymentPlansEntities.Add(
                            new SalesEntity
                            {
                                LineNumber = i,
                                Number = _originalTable.Rows[i]["Code"].ToString(),
                                Description = _originalTable.Rows[i]["Description"].ToString(),
                                Qty = Convert.ToDecimal(_originalTable.Rows[i]["Quantity"].ToString()),
                                Unit = _originalTable.Rows[i]["Unit"].ToString(),
                                Price = Convert.ToDecimal(_originalTable.Rows[i]["Price"].ToString()),
                                Tax = Convert.ToDecimal(_originalTable.Rows[i]["Tax"].ToString()),
                                Amount = Convert.ToDecimal(_originalTable.Rows[i]["Amount"].ToString()),
                                Discount = Convert.ToDecimal(_originalTable.Rows[i]["Discount"].ToString())
                            });

                    }
                }
                // These are assigned before the first await, so they are in place when the method
                // returns to its caller.
                total = invoiceTotal;
                _isForeign = isForeign;
                _currency = currencyCode;
                _exchange = exchangeRate;


                try
                {
                    // A failed lookup leaves an empty symbol rather than stopping the load.
                    _currencySymbol = await _paymentPlanDB.GetCurrencySymbol(_currency);
                }
                catch (Exception)
                {
                    _currencySymbol = "";
                
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Sets the number of installments and the first due date without recalculating, so it has
        /// to run before SetCategoryParameters. With a period of 0 the divisions in Recalculate
        /// throw DivideByZeroException, which Recalculate shows in the error dialog.
        /// </summary>
        public void SetTermParameters(int period, int statCalculated)
        {
            _paymentPlan.InstallmentPeriod = period;
            _paymentPlan.FirstInstallmentDate = GetFirstInstalmentDate(statCalculated);
        }

        /// <summary>
        /// Derives the first due date from the session date and the statement day. If the session
        /// day is already past the statement day, the date moves to next month. Example: session 15
        /// March with day 10 gives 10 April; session 5 March with day 10 gives 10 March.
        /// </summary>
        private DateTime GetFirstInstalmentDate(int statementCalculateDay)
        {
            DateTime sessionDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            sessionDate = sessionDate.Day > statementCalculateDay ? sessionDate.AddMonths(1) : sessionDate.AddMonths(0);

            // Any day above 28 is replaced by the month's last day, so 29, 30 and 31 all give 31
            // March or 30 April. A day of 0 or less makes the DateTime constructor throw
            // ArgumentOutOfRangeException.
            if (statementCalculateDay > 28)
            {
                sessionDate = new DateTime(sessionDate.Year, sessionDate.Month, DateTime.DaysInMonth(sessionDate.Year, sessionDate.Month));
            }
            else
            {
                sessionDate = new DateTime(sessionDate.Year, sessionDate.Month, statementCalculateDay);
            }

            return sessionDate;
        }

        /// <summary>
        /// Turns the category percentages into amounts. Example: total 1000, insurance 5 and
        /// deposit 10 give insurance 50, deposit 0.10 * 1050 = 105 and balance 945. The tax code
        /// string must parse as a decimal, or Convert.ToDecimal throws FormatException, which this
        /// method does not catch.
        /// </summary>
        public void SetCategoryParameters(decimal depositRate, decimal insuranceRate, decimal interestRate, string installSaleTaxCode)
        {
            _paymentPlan.InstallSaleTaxCode = Convert.ToDecimal(installSaleTaxCode);            
            _paymentPlan.InsuranceRate = (insuranceRate / 100) * total;
            _paymentPlan.Deposit = (depositRate / 100) * (total + _paymentPlan.InsuranceRate);
            _paymentPlan.InterestRate = interestRate;
            balance = (total + _paymentPlan.InsuranceRate) - _paymentPlan.Deposit;
            Recalculate();       
        }
        
        /// <summary>
        /// Rebuilds the derived figures, then refreshes the bound properties. Interest plus its VAT
        /// is split into period - 1 equal parts rounded to cents and a last part that takes the
        /// remainder. Example: 217.35 over 12 gives 18.11 eleven times and 217.35 - 199.21 = 18.14
        /// last. Being async void, it returns to its caller at the first awaited tax-rate lookup,
        /// so the parts and display fields are filled in later.
        /// </summary>
        private async void Recalculate()
        {
            try
            {
                balance = (total + _paymentPlan.InsuranceRate) - _paymentPlan.Deposit;
                _paymentPlan.InstallmentAmount = GetInstalment();
                _paymentPlan.LastInstallment = GetLastInstalment();
                _paymentPlan.FcPrtn = Math.Round(((await GetProcessedInterest()) / (decimal)_paymentPlan.InstallmentPeriod), 2);
                _paymentPlan.FcLastPrtn = Math.Round(((await GetProcessedInterest()) - (_paymentPlan.FcPrtn * (_paymentPlan.InstallmentPeriod - 1))), 2);
                SetDisplayFields();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);  
                
            }           
        }

        /// <summary>
        /// Equal installment: the contract value divided by the period, rounded to cents with
        /// Math.Round's default banker's rounding. Example: 1162.35 / 12 = 96.8625 gives 96.86.
        /// </summary>
        private decimal GetInstalment()
        {
            return Math.Round((TotalContractVal() / _paymentPlan.InstallmentPeriod), 2);
        }

        /// <summary>
        /// Amount repaid through installments: total + insurance + finance charge - deposit, e.g.
        /// 1000 + 50 + 217.35 - 105 = 1162.35.
        /// </summary>
        public decimal TotalContractVal()
        {   
            return (total) + _paymentPlan.InsuranceRate + FinanceCharge() - _paymentPlan.Deposit;
        }

        /// <summary>
        /// Sum of the finance-charge parts; with eleven parts of 18.11 and a last of 18.14 this is
        /// 199.21 + 18.14 = 217.35, the full processed interest.
        /// </summary>
        public decimal FinanceCharge()
        {
            return ((_paymentPlan.InstallmentPeriod - 1) * _paymentPlan.FcPrtn + _paymentPlan.FcLastPrtn);
        }

        /// <summary>
        /// The last installment absorbs the cents lost by rounding the others: 1162.35 - 96.86 * 11
        /// = 96.89.
        /// </summary>
        private decimal GetLastInstalment()
        {
            return TotalContractVal() - (Math.Round((TotalContractVal() / _paymentPlan.InstallmentPeriod), 2) * (_paymentPlan.InstallmentPeriod - 1));
        }

        /// <summary>
        /// Interest on the balance plus VAT on that interest. Example: 20 percent on 945 is 189; if
        /// the tax-rate lookup returned 0.15, the VAT would be 28.35, giving 217.35.
        /// </summary>
        private async Task<decimal> GetProcessedInterest()
        {
            var s = GetFinChargeVat((_paymentPlan.InterestRate / 100) * balance);

            decimal financeCharge = (_paymentPlan.InterestRate / 100) * balance;
            decimal finChargeVat = (await GetFinChargeVat((_paymentPlan.InterestRate / 100) * balance));
            var processedInterest = financeCharge + finChargeVat;

            return processedInterest;
        }

        /// <summary>
        /// VAT on the finance charge at the rate of the install-sale tax code, rounded half away
        /// from zero to cents. If the lookup fails, the error is shown and the rate stays 0, so the
        /// VAT is 0 and the calculation goes on.
        /// </summary>
        private async Task<decimal> GetFinChargeVat(decimal financeCharge)
        {
            decimal financeChargeRate = new decimal();
            try
            {
                financeChargeRate = await _paymentPlanDB.GetTaxRate(_paymentPlan.InstallSaleTaxCode.ToString());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                
            }            
           
            return Math.Round(financeChargeRate * financeCharge, 2, MidpointRounding.AwayFromZero);
        }

        /// <summary>
        /// FileRecord passes the stored invoice number and customer name to the deposit screen and
        /// to PaymentPlanInsert.
        /// </summary>
        public void SetReportParameters(string shipTo, string soldTo, string invNumber, DateTime invDate, string reference, string customerName, string customerVat, string salesPerson)
        {
            _invDate = invDate;
            _customerName = customerName;
            _soldTo = soldTo;
            _shipTo = shipTo;
            _invNumber = invNumber;
            _reference = reference;
            _customerVat = customerVat;
            _salesPerson = salesPerson;
        }
        
        #endregion

        /// <summary>
        /// Copies the figures into the bound properties. Rates are shown as percentages recovered
        /// from the amounts: 50 / 1000 * 100 = 5 for insurance and 105 / 1050 * 100 = 10 for
        /// deposit. A zero total makes the first division throw; the catch shows it and leaves the
        /// later fields unchanged.
        /// </summary>
        private async void SetDisplayFields()
        {
            try
            {
                TotalValueText = Convert.ToDecimal(total);
                InsuranceRateText = Convert.ToDecimal(_paymentPlan.InsuranceRate / total) * 100;
                // Insurance and deposit are written through their setters, which recalculate only
                // when the value differs from what is already shown.
                InsuranceValueText = Convert.ToDecimal(_paymentPlan.InsuranceRate);
                DepositRateText = Convert.ToDecimal(_paymentPlan.Deposit / (total + _paymentPlan.InsuranceRate)) * 100;
                DepositValueText = Convert.ToDecimal(_paymentPlan.Deposit);
                BalanceValueText = Convert.ToDecimal(balance);
                InterestRateText = Convert.ToDecimal(_paymentPlan.InterestRate);
                // Everything above runs inside the caller's call; the fields below are set only
                // after the tax-rate lookup completes.
                InterestValueText = Convert.ToDecimal(await GetProcessedInterest());
                PeriodValueText = Convert.ToDecimal(_paymentPlan.InstallmentPeriod);
                // GetInstalment here sees the finance-charge parts Recalculate has just stored.
                AmountValueText = Convert.ToDecimal(Math.Round(GetInstalment(), 2, MidpointRounding.AwayFromZero));
                InstallmentExclValLabel = AmountValueText;
                // The date is formatted with the current culture; FileRecord parses this text
                // back, so both must use the same culture.
                FirstDateValueText = _paymentPlan.FirstInstallmentDate.ToString();
                LastInstallmentValueText = Convert.ToDecimal(Math.Round(GetLastInstalment(), 2, MidpointRounding.AwayFromZero));
                ContractPriceValText = Convert.ToDecimal(TotalContractVal());
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Copies the displayed deposit into the plan and recalculates.
        /// </summary>
        private void DepositValueTextLostFocus()
        {
            _paymentPlan.Deposit = Convert.ToDecimal(DepositValueText);
            Recalculate();
        }

        /// <summary>
        /// Same as the lost-focus handler: copies the displayed deposit and recalculates.
        /// </summary>
        private void DepositValueTextKeyDown()
        {
            _paymentPlan.Deposit = Convert.ToDecimal(DepositValueText);
            Recalculate();
        }

        /// <summary>
        /// Copies the displayed deposit without recalculating, so the other figures stay as they
        /// were until Recalculate runs.
        /// </summary>
        private void DepositValueTextChanged()
        {
            _paymentPlan.Deposit = Convert.ToDecimal(DepositValueText);
        }
        
        private void RecordClick()
        {
            // These two flags block a second click while a save is running. FileRecord clears them
            // when it finishes.
            if (_isRecordInProgress || (_recordButtonTag == SystemVariables.RecordTag))
                return;

            try
            {
                _isRecordInProgress = true;
                _recordButtonTag = SystemVariables.RecordTag;

                // FileRecord is async void, so this call returns at its first await while the save
                // is still running; the flags stay set until its finally block, and this catch
                // only sees errors thrown before that await.
                FileRecord();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                _isRecordInProgress = false;
                _recordButtonTag = string.Empty;
            }
        }
        
        /// <summary>
        /// Saves the plan as shown on screen: it reads the bound display values rather than
        /// _paymentPlan, apart from the two finance-charge parts, so user edits to insurance and
        /// deposit are what gets filed.
        /// </summary>
        private async void FileRecord()
        {
            try
            {
                // FirstDateValueText holds the culture-formatted date from SetDisplayFields;
                // slashes become dashes before Convert.ToDateTime parses it below.
                string dateVal = FirstDateValueText.Replace("/", "-");

                
                bool _isShowdialog = false;
                if (isSalesQuote)
                {
                    _isShowdialog = true;
                }
                else
                {
                    // The deposit screen gets the deposit and the total plus processed interest;
                    // filing then depends on the handler's return, and without a handler nothing
                    // is saved.
                    await _paymentPlanDeposit.LoadTheForm(Convert.ToDecimal(DepositValueText), Convert.ToDecimal(TotalValueText) + Convert.ToDecimal(InterestValueText), true, true, _invNumber, _customerName, false, true, _currency);
                    if (EventOpenPaymentPlanDeposit != null)
                    {
                        _isShowdialog = EventOpenPaymentPlanDeposit();
                    }
                }
                if (_isShowdialog)
                {
                    PaymentPlanEntity Tmp_paymentPlan = new PaymentPlanEntity();
                    Tmp_paymentPlan.InvDocID = _invNumber;
                    // Displayed amounts are in the invoice's foreign currency. Each is multiplied
                    // by the exchange rate and rounded to cents for the home-currency fields, and
                    // the unconverted value goes into the matching F field. Example: 1000.00 at
                    // 18.5 gives Total 18500.00 and TotalF 1000.00.
                    if (_isForeign)
                    {
                        decimal Ftotal = (TotalValueText * _exchange);
                        Ftotal = decimal.Round(Ftotal, 2);
                        decimal Finsurance = (InsuranceValueText * _exchange);
                        Finsurance = decimal.Round(Finsurance, 2);
                        decimal Fdeposit = (DepositValueText * _exchange);
                        Fdeposit = decimal.Round(Fdeposit, 2);
                        decimal Finstallment = (AmountValueText * _exchange);
                        Finstallment = decimal.Round(Finstallment, 2);
                        decimal Flast = (LastInstallmentValueText * _exchange);
                        Flast = decimal.Round(Flast, 2);
                        decimal FFCPrtn = (_paymentPlan.FcPrtn * _exchange);
                        FFCPrtn = decimal.Round(FFCPrtn, 2);
                        decimal FFCLast = (_paymentPlan.FcLastPrtn * _exchange);
                        FFCLast = decimal.Round(FFCLast, 2);

                        Tmp_paymentPlan.Total = Ftotal;
                        Tmp_paymentPlan.InsuranceRate = Finsurance;
                        Tmp_paymentPlan.Deposit = Fdeposit;
                        Tmp_paymentPlan.InstallmentAmount = Finstallment;
                        Tmp_paymentPlan.LastInstallment = Flast;
                        Tmp_paymentPlan.FcPrtn = FFCPrtn;
                        Tmp_paymentPlan.FcLastPrtn = FFCLast;

                        Tmp_paymentPlan.Currency = _currency;
                        Tmp_paymentPlan.IsForeign = _isForeign;
                        Tmp_paymentPlan.Exchange = _exchange;
                        Tmp_paymentPlan.TotalF = TotalValueText;
                        Tmp_paymentPlan.InsuranceRateF = InsuranceValueText;
                        Tmp_paymentPlan.DepositF = DepositValueText;
                        Tmp_paymentPlan.InstallmentAmountF = AmountValueText;
                        Tmp_paymentPlan.LastInstallmentF = LastInstallmentValueText;
                        Tmp_paymentPlan.FcPrtnF = _paymentPlan.FcPrtn;
                        Tmp_paymentPlan.FcLastPrtnF = _paymentPlan.FcLastPrtn;
                    }
                    else
                    {
                        // Home-currency plans store the values as shown, use exchange rate 1 and
                        // leave every F field at 0.
                        Tmp_paymentPlan.Total = Convert.ToDecimal(TotalValueText);
                        Tmp_paymentPlan.InsuranceRate = Convert.ToDecimal(InsuranceValueText);
                        Tmp_paymentPlan.Deposit = Convert.ToDecimal(DepositValueText);
                        Tmp_paymentPlan.InstallmentAmount = Convert.ToDecimal(AmountValueText);
                        Tmp_paymentPlan.LastInstallment = Convert.ToDecimal(LastInstallmentValueText);
                        Tmp_paymentPlan.FcPrtn = _paymentPlan.FcPrtn;
                        Tmp_paymentPlan.FcLastPrtn = _paymentPlan.FcLastPrtn;

                        Tmp_paymentPlan.Currency = SystemVariables.PL_HomeCurrencyCode;
                        Tmp_paymentPlan.IsForeign = false;
                        Tmp_paymentPlan.Exchange = 1;
                        Tmp_paymentPlan.TotalF = 0;
                        Tmp_paymentPlan.InsuranceRateF = 0;
                        Tmp_paymentPlan.DepositF = 0;
                        Tmp_paymentPlan.InstallmentAmountF = 0;
                        Tmp_paymentPlan.LastInstallmentF = 0;
                        Tmp_paymentPlan.FcPrtnF = 0;
                        Tmp_paymentPlan.FcLastPrtnF = 0;
                    }
                    // The period comes from the displayed value, and the first date from the
                    // dashed text built above.
                    Tmp_paymentPlan.InterestRate = InterestRateText;
                    Tmp_paymentPlan.InstallmentPeriod = Convert.ToInt32(PeriodValueText);
                    Tmp_paymentPlan.FirstInstallmentDate = Convert.ToDateTime(dateVal);
                    
                    
                    // If the insert throws, the lines below are skipped, so recording stays
                    // enabled and the deposit editable for another try.
                    await _paymentPlanDB.PaymentPlanInsert(Tmp_paymentPlan, _customerName);

                    // After a successful insert the record button is disabled and the deposit
                    // locked, so this form cannot file the same plan twice.
                    IsEnableFileRecord = false;
                    IsDepositValueReadOnly = true;
                    _isRecorded = true;
                    IsPropperClose = true;
                }
                
            }
           
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                _isRecordInProgress = false;
                _recordButtonTag = string.Empty;
            }
        }

        /// <summary>
        /// Returns the first due date stored by SetTermParameters.
        /// </summary>
        public DateTime GetFirstInstallmentDate()
        {
            return _paymentPlan.FirstInstallmentDate;
        }
    }
}
