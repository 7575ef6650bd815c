/*
 * Records a vendor payout taken from a POS cash drawer session and prints a voucher for it. The
 * constructor loads the drawer's cash tender types and the auto-print option. Choosing a tender
 * type works out whether its GL account is foreign, sets its exchange rate and recomputes the
 * drawer's available limit. RecordCommand validates the input, builds a POSPayoutEntity with
 * linked GL accounts and a PY document number, and saves it through POSPayoutDB. It then prints
 * and raises EventCloseForm, while the view supplies the vendor picker, the print prompts and form
 * closing through the three events.
 */
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.DataAccess.Repository.ControlPanel;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.ViewModels.HelperClasses;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;

namespace Palladium.ViewModels.ViewModels.PointOfSale
{
    public class POSPayoutViewModel : BaseViewModel
    {
        #region Constructors
        /// <summary>
        /// Transaction type passed to FormsSets.FetchPOSReportsPath so that Print can find the
        /// configured payout report path and printer.
        /// </summary>
        private string _transTypeForReportPathPOSVP = "POSVP";
        /// <summary>
        /// Not used while loading; RecordProcess copies it into the payout entity so that the
        /// repository receives it with each payout.
        /// </summary>
        private string KeepOfflineConnectionString = string.Empty;
        /// <summary>
        /// POSDrawerSessionID must be assigned before LoadData, because LoadData queries tender
        /// types and balances by that session.
        /// </summary>
        public POSPayoutViewModel(string posDrawerSessionID, string keepOfflineConnectionString = "")
        {
            _posPayoutDB = new POSPayoutDB();
            _tenderTypesdb = new TenderTypesDB();
            _posDashboardDB = new POSDashboardDB();
            POSDrawerSessionID = posDrawerSessionID;

            OpenVendorPickerFormCommand = new RelayCommand(OpenVendorPickerForm);
            RecordCommand = new RelayCommand(Record);

            KeepOfflineConnectionString = keepOfflineConnectionString;
            // LoadData is async void, so the constructor returns before the auto-print option has
            // been read from the database.
            LoadData();
        }
        #endregion

        #region Properties
        /// <summary>
        /// Set by RecordProcess just before saving, and read later by Print for the SQDocNumber
        /// report parameter; it raises no change notification.
        /// </summary>
        public string DocNumber { get; set; }
        public string CurrencyCode { get; set; }
        public string VendCode
        {
            get { return _vendCode; }
            set
            {
                _vendCode = value;
                RaisePropertyChanged(() => VendCode);
            }
        }
        private string _vendCode;

        public string VendDesc
        {
            get { return _vendDesc; }
            set
            {
                _vendDesc = value;
                RaisePropertyChanged(() => VendDesc);
            }
        }
        private string _vendDesc;

        public string VendReference
        {
            get { return _vendReference; }
            set
            {
                _vendReference = value;
                RaisePropertyChanged(() => VendReference);
            }
        }
        private string _vendReference;

        public string VendComment
        {
            get { return _vendComment; }
            set
            {
                _vendComment = value;
                RaisePropertyChanged(() => VendComment);
            }
        }
        private string _vendComment;


        public decimal Amount
        {
            get { return _amount; }
            set
            {
                _amount = value;
                RaisePropertyChanged(() => Amount);
            }
        }
        private decimal _amount;
        
        /// <summary>
        /// Read-only view of the same backing field as Amount; it raises no change notification of
        /// its own when Amount changes.
        /// </summary>
        public decimal AmountF
        {
            get { return _amount; }
        }

        /// <summary>
        /// Recomputed by SetMaxPayoutLimit each time the tender type changes, and set to 0 when the
        /// drawer's available balance is negative.
        /// </summary>
        public decimal MaxDropCashAmount
        {
            get { return _maxDropCashAmount; }
            set
            {
                _maxDropCashAmount = value;
                RaisePropertyChanged(() => MaxDropCashAmount);
            }
        }
        private decimal _maxDropCashAmount;

        public string Account
        {
            get { return _account; }
            set
            {
                _account = value;
                RaisePropertyChanged(() => Account);
            }
        }
        private string _account;

        public string POSDrawerSessionID
        {
            get { return _posDrawerSessionID; }
            set
            {
                _posDrawerSessionID = value;
                RaisePropertyChanged(() => POSDrawerSessionID);
            }
        }
        private string _posDrawerSessionID;

        /// <summary>
        /// Stays false until LoadData's awaited POSOptions query returns; it decides whether
        /// PrintReport prints before or after asking the view.
        /// </summary>
        private bool PL_POSAutoPrint = false;

        #endregion

        #region Variables
        /// <summary>
        /// Shared by RecordProcess and GetNextDocNumber; it holds the next payment number, and
        /// GetNextDocNumber adds any increment to it permanently.
        /// </summary>
        long _lngNextPYNumber;

        #endregion

        #region Lists
        public TenderTypesEntity SelectedTenderType
        {
            get { return _selectedTenderType; }
            set
            {
                // The order of these calls matters: TenderTypeChanged sets IsForeignTenderType and
                // ExchangeValue on the entity before SetMaxPayoutLimit reads them to convert the
                // limit.
                _selectedTenderType = value;
                RaisePropertyChanged(() => SelectedTenderType);
                TenderTypeChanged();
                SetMaxPayoutLimit();
            }
        }
        private TenderTypesEntity _selectedTenderType;
        
        //tender types
        public List<TenderTypesEntity> TenderTypesList
        {
            get { return _tenderTypesList; }
            set
            {
                _tenderTypesList = value;
                RaisePropertyChanged(() => TenderTypesList);
            }
        }
        private List<TenderTypesEntity> _tenderTypesList;

        #endregion

        #region Commands
        /// <summary>
        /// The handler shows the picker for the given view model and returns true when a vendor was
        /// confirmed.
        /// </summary>
        public event DlgtOpenVendorPickerForm EventOpenVendorPickerForm;
        public delegate bool DlgtOpenVendorPickerForm(VendorPickViewModel vendorPickViewModel);

        /// <summary>
        /// The handler is called with "Print" or "Re-Print"; returning true prints and asks again,
        /// and returning false ends the print loop.
        /// </summary>
        public event DlgtPrintVendorPayouts EventPrintVendorPayouts;
        public delegate bool DlgtPrintVendorPayouts(string printType); // Print, Re-Print

        /// <summary>
        /// Raised with true once a payout has been saved and printed.
        /// </summary>
        public event DlgtEventCloseForm EventCloseForm;
        public delegate void DlgtEventCloseForm(bool isOk);

        public RelayCommand OpenVendorPickerFormCommand { get; set; }
        public RelayCommand RecordCommand { get; set; }

        #endregion

        #region Local Variables
        readonly TenderTypesDB _tenderTypesdb;
        readonly POSPayoutDB _posPayoutDB;
        readonly POSDashboardDB _posDashboardDB;
        #endregion

        #region Programmed Functions
        /// <summary>
        /// Only tenders flagged IsCash are kept. On an empty list FirstOrDefault yields null, and
        /// the setter's TenderTypeChanged and SetMaxPayoutLimit both return early on null.
        /// </summary>
        private async void LoadData()
        {
            //for tender type
            TenderTypesList = _posPayoutDB.GetCashTenderTypesByDrawer(POSDrawerSessionID).Where(s => s.IsCash).ToList();
            if (TenderTypesList != null)
            {
                // Assigning through the property runs TenderTypeChanged and SetMaxPayoutLimit for
                // the first tender.
                SelectedTenderType = TenderTypesList.FirstOrDefault();
            }

            // For AutoPrint
            POSOptionsEntity posOptions = new POSOptionsEntity();
            posOptions = await _posDashboardDB.GetPOSOptions();
            if (posOptions != null)
            {
                this.PL_POSAutoPrint = posOptions.IsAutoPrint;
            }

        }

        /// <summary>
        /// RecordProcess is async void, so this returns as soon as the first database await starts,
        /// not when the payout has been saved.
        /// </summary>
        private void Record()
        {
            if (!RecordDataValidation())
            {
                return;
            }

            RecordProcess();
        }

        private async void RecordProcess()
        {
            LinkedAccount linkedAccountTransHome = null;
            // Linked accounts as of the year-start date supply the current-year earnings and
            // retained earnings accounts for the GL helper.
            LinkedAccount linkedAcctBegYearStateTerritory = new LinkedAccount(Settings.mSysVariables.dteCurrentYearBegan);
            LinkedAccount linkedAccountStateTerritory = new LinkedAccount(Settings.mSysVariables.dteSessionDate);

            GLEntryHelperEntity glHelper = new GLEntryHelperEntity
            {
                CurrencyCode = SystemVariables.PL_HomeCurrencyCode,
                InventoryFix = SystemVariables.InventoryFix,
                CurrentUser = CommonProperties.PL_oCurrentUser.UserName,
                LinkedAcctCY_CurrentEarnings = linkedAcctBegYearStateTerritory.CurrentEarnings,
                LinkedAcctCY_RetainedEarnings = linkedAcctBegYearStateTerritory.RetainedEarnings
            };

            // Linked accounts as of the session date supply the currency exchange and current
            // earnings accounts for the transaction.
            linkedAccountTransHome = new LinkedAccount(Settings.mSysVariables.dteSessionDate);

            if (glHelper != null && linkedAccountTransHome != null)
            {
                glHelper.LinkedAcctTrans_CurrencyExchange = linkedAccountTransHome.CurrencyExchange;
                glHelper.LinkedAcctTrans_CurrentEarnings = linkedAccountTransHome.CurrentEarnings;
            }

            // The payout's CurrencyCode comes from the vendor's currency, while BankCurrency below
            // is always the home currency.
            CurrencyCode = (await _posPayoutDB.GetVendorCurrencyCode(VendCode)).Currency;
            POSPayoutEntity posPayoutEntity = new POSPayoutEntity();
            // The next payment number must be fetched before GetNextDocNumber, which formats
            // _lngNextPYNumber with no increment.
            _lngNextPYNumber = await _posPayoutDB.GetNextPaymentDocNumber();
            DocNumber = GetNextDocNumber();
            posPayoutEntity.VendCode = VendCode;
            posPayoutEntity.VendDesc = VendDesc;
            posPayoutEntity.Comment = string.IsNullOrEmpty(VendComment) ? string.Empty : VendComment;
            posPayoutEntity.Reference = VendReference;
            posPayoutEntity.Amount = Amount;
            posPayoutEntity.NextPYNumber = _lngNextPYNumber;
            posPayoutEntity.DocNumber = DocNumber;
            posPayoutEntity.DocDate = Settings.mSysVariables.dteSessionDate;
            posPayoutEntity.CurrencyCode = CurrencyCode;
            posPayoutEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
            // The GL number of the chosen tender is the account the payout comes out of;
            // IsForeignTenderType and ExchangeValue were set by TenderTypeChanged.
            posPayoutEntity.Account = SelectedTenderType.GLNumber;
            posPayoutEntity.BankAmount = Amount;
            posPayoutEntity.BankCurrency = SystemVariables.PL_HomeCurrencyCode;
            posPayoutEntity.GLHelper = glHelper;
            posPayoutEntity.POSDrawerSessionID = POSDrawerSessionID;
            posPayoutEntity.PaymentTypeName = SelectedTenderType.Name;
            posPayoutEntity.isForeign = SelectedTenderType.IsForeignTenderType;
            posPayoutEntity.ExchangeValue = SelectedTenderType.ExchangeValue;
            posPayoutEntity.KeepOfflineConnectionString = KeepOfflineConnectionString;
            posPayoutEntity.PYNumber = CommonProperties.PL_oCurrentUser.PYNumber;
            // Printing and closing wait until the repository has finished recording the payout.
            await _posPayoutDB.RecordPaymentProcess(posPayoutEntity);
            PrintReport(posPayoutEntity);
            if (EventCloseForm != null)
            {
                EventCloseForm(true);
            }
        }

        /// <summary>
        /// Loops through print prompts by recursion. Without auto-print, the first prompt says
        /// "Print"; a yes prints and re-enters with isReprint true, so every later yes prompts
        /// "Re-Print" and prints again. With auto-print, it prints first and every prompt says
        /// "Re-Print". Each re-entry prints before asking, so a yes in that mode prints on the next
        /// call. The loop stops when the handler returns false or no handler is attached.
        /// </summary>
        private void PrintReport(POSPayoutEntity posPayoutEntity, bool isReprint = false)
        {
            try
            {
                // Print is async void, so it returns at its first await and the prompt below can
                // appear while the report is still loading.
                if (PL_POSAutoPrint)
                {
                    //execute printing 
                    Print(posPayoutEntity);

                    //for mark as reprint
                    isReprint = true;
                }


                string printType = "Re-Print";
                if (!isReprint)
                    printType = "Print";

                if (EventPrintVendorPayouts != null)
                    if (EventPrintVendorPayouts(printType))
                    {

                        if (!PL_POSAutoPrint)
                            Print(posPayoutEntity);

                        // Reprint
                        PrintReport(posPayoutEntity, true);
                    }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, true);
            }
        }

        /// <summary>
        /// Loads the report, fills its parameters from company data and the payout, then sends it
        /// to the printer. Any exception, including a bad printer name, is shown in ErrorDialog
        /// instead of reaching PrintReport.
        /// </summary>
        private async void Print(POSPayoutEntity posPayoutEntity)
        {
            try
            {
            string reportPath = string.Empty;
            string formPrinter = String.Empty;

            FormsSets formsSets = new FormsSets(false, "");
            // After this call, FormsSets exposes POSVP (report path) and PrinterPOSVP (printer
            // name) for the payout transaction type.
            await formsSets.FetchPOSReportsPath(_transTypeForReportPathPOSVP);

            if (!String.IsNullOrEmpty(formsSets.POSVP))
            {
                reportPath = formsSets.POSVP;
            }
            else
            {
                // When no path is configured, the report file is taken from a Reports folder
                // beside the executing assembly.
                reportPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) + "\\Reports\\arEntVendorPayouts_CPL.rdlx";
            }

            if (!String.IsNullOrEmpty(formsSets.PrinterPOSVP))
            {
                formPrinter = formsSets.PrinterPOSVP;
            }

            FileInfo reportFile = new FileInfo(reportPath);
            PageReport pageReport = new PageReport(reportFile);
            // The document is stored in the public report field and cleared again after printing.
            report = new PageDocument(pageReport);

            CompanyEntity coDetails = await _posDashboardDB.GetCompanyData();

            ParameterValue parameterValueCoName = new ParameterValue();
            parameterValueCoName.Value = coDetails.Name;
            // Each parameter gets a value only if the report defines a parameter with that name,
            // so layouts may leave any of them out.
            if (report.Parameters["CoName"] != null)
                report.Parameters["CoName"].Values.Add(parameterValueCoName);

            ParameterValue parameterValueCoAddress1 = new ParameterValue();
            parameterValueCoAddress1.Value = coDetails.Street1;
            if (report.Parameters["CoAddress1"] != null)
                report.Parameters["CoAddress1"].Values.Add(parameterValueCoAddress1);

            ParameterValue parameterValueCoAddress2 = new ParameterValue();
            parameterValueCoAddress2.Value = coDetails.Street2;
            if (report.Parameters["CoAddress2"] != null)
                report.Parameters["CoAddress2"].Values.Add(parameterValueCoAddress2);

            ParameterValue parameterValueCoCity = new ParameterValue();
            parameterValueCoCity.Value = coDetails.City;
            if (report.Parameters["CoCity"] != null)
                report.Parameters["CoCity"].Values.Add(parameterValueCoCity);

            ParameterValue parameterValueCoProvince = new ParameterValue();
            parameterValueCoProvince.Value = coDetails.Province;
            if (report.Parameters["CoProvince"] != null)
                report.Parameters["CoProvince"].Values.Add(parameterValueCoProvince);

            ParameterValue parameterValueCoPostal = new ParameterValue();
            parameterValueCoPostal.Value = coDetails.Postal;
            if (report.Parameters["CoPostal"] != null)
                report.Parameters["CoPostal"].Values.Add(parameterValueCoPostal);

            ParameterValue parameterValueCoPhone1 = new ParameterValue();
            parameterValueCoPhone1.Value = coDetails.Phone1;
            if (report.Parameters["CoPhone1"] != null)
                report.Parameters["CoPhone1"].Values.Add(parameterValueCoPhone1);

            ParameterValue parameterValueCoFax = new ParameterValue();
            parameterValueCoFax.Value = coDetails.Fax;
            if (report.Parameters["CoFax"] != null)
                report.Parameters["CoFax"].Values.Add(parameterValueCoFax);

            ParameterValue parameterValueCoEmail = new ParameterValue();
            parameterValueCoEmail.Value = coDetails.Email;
            if (report.Parameters["CoEmail"] != null)
                report.Parameters["CoEmail"].Values.Add(parameterValueCoEmail);

            ParameterValue parameterValueCoCK = new ParameterValue();
            parameterValueCoCK.Value = coDetails.CK;
            if (report.Parameters["CoCK"] != null)
                report.Parameters["CoCK"].Values.Add(parameterValueCoCK);

            ParameterValue parameterValueCoVAT = new ParameterValue();
            parameterValueCoVAT.Value = coDetails.VAT;
            if (report.Parameters["CoVAT"] != null)
                report.Parameters["CoVAT"].Values.Add(parameterValueCoVAT);

            ParameterValue parameterValueDocNumber = new ParameterValue();
            // Taken from the view model's DocNumber rather than the entity, which holds the same
            // value set in RecordProcess.
            parameterValueDocNumber.Value = DocNumber;
            if (report.Parameters["SQDocNumber"] != null)
                report.Parameters["SQDocNumber"].Values.Add(parameterValueDocNumber);

            ParameterValue parameterValueDocDate = new ParameterValue();
            parameterValueDocDate.Value = posPayoutEntity.DocDate;
            if (report.Parameters["DocumentDate"] != null)
                report.Parameters["DocumentDate"].Values.Add(parameterValueDocDate);

            ParameterValue parameterValueCashier = new ParameterValue();
            parameterValueCashier.Value = posPayoutEntity.UserName;
            if (report.Parameters["Cashier"] != null)
                report.Parameters["Cashier"].Values.Add(parameterValueCashier);

            ParameterValue parameterValueTenderType = new ParameterValue();
            parameterValueTenderType.Value = posPayoutEntity.PaymentTypeName;
            if (report.Parameters["TenderType"] != null)
                report.Parameters["TenderType"].Values.Add(parameterValueTenderType);

            ParameterValue parameterValueDropAmount = new ParameterValue();
            parameterValueDropAmount.Value = posPayoutEntity.Amount;
            if (report.Parameters["DropAmount"] != null)
                report.Parameters["DropAmount"].Values.Add(parameterValueDropAmount);

            ParameterValue parameterValueReference = new ParameterValue();
            parameterValueReference.Value = posPayoutEntity.Reference;
            if (report.Parameters["Reference"] != null)
                report.Parameters["Reference"].Values.Add(parameterValueReference);

            ParameterValue parameterValueVendorName = new ParameterValue();
            // The VendorName parameter receives the vendor code; the vendor description goes to
            // VendorDesc below.
            parameterValueVendorName.Value = posPayoutEntity.VendCode;
            if (report.Parameters["VendorName"] != null)
                report.Parameters["VendorName"].Values.Add(parameterValueVendorName);

            ParameterValue parameterValueVendordesc= new ParameterValue();
            parameterValueVendordesc.Value = posPayoutEntity.VendDesc;
            if (report.Parameters["VendorDesc"] != null)
                report.Parameters["VendorDesc"].Values.Add(parameterValueVendordesc);

            // With no configured printer the report's own printer setting is used; an assignment
            // failure is rethrown as InvalidPrinterException naming the printer.
            if (!string.IsNullOrEmpty(formPrinter))
            {
                try
                {
                    report.Printer.PrinterName = formPrinter;
                }
                catch (Exception)
                {
                    throw new InvalidPrinterException(formPrinter);
                }
            }
            GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);

            // Clears the field and forces a finalizer pass and a collection after each print job.
            if (report != null)
            {
                report = null;
            }
            GC.WaitForPendingFinalizers();
            GC.Collect();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, true);
            }
        }

        /// <summary>
        /// Checks run in this order and stop at the first failure: zero amount, no vendor, no
        /// tender type, then a yes/no confirmation for a negative amount.
        /// </summary>
        private bool RecordDataValidation()
        {
            if (Amount == 0)
            {
                CustomMessageBoxPOS.Show("Payout amount can not be zero.", System.Windows.Forms.Application.ProductName
                                                , System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                return false;
            }

            if (string.IsNullOrEmpty(VendCode))
            {
                CustomMessageBoxPOS.Show("Please select a Vendor to continue.", System.Windows.Forms.Application.ProductName
                                                , System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                return false;
            }

            if (SelectedTenderType == null)
            {
                CustomMessageBoxPOS.Show("Please select a Bank Account to continue.", System.Windows.Forms.Application.ProductName
                                                , System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                return false;
            }

            if (Amount < 0)
            {
                // A negative amount is accepted only if the user answers Yes; No cancels
                // recording.
                if (CustomMessageBoxPOS.Show("Processing a negative value payment means that the Vendor has refunded you in cash.", System.Windows.Forms.Application.ProductName
                                                , System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Vendor code and name are copied only when the handler reports a confirmed pick; with no
        /// handler attached nothing happens.
        /// </summary>
        private void OpenVendorPickerForm()
        {
            if (EventOpenVendorPickerForm != null)
            {
                // Instantiate Vendor Pick View Model
                VendorPickViewModel vendorPickViewModel = new VendorPickViewModel(false);

                if (EventOpenVendorPickerForm(vendorPickViewModel))
                {
                    VendCode = vendorPickViewModel.VendNumberPicked;
                    VendDesc = vendorPickViewModel.VendNamePicked;
                }
            }
        }

        /// <summary>
        /// Pads the number with zeros to nine digits and adds an optional user prefix. Example:
        /// _lngNextPYNumber 123 has length 3, so six zeros give "000000". A user PYNumber of "A1"
        /// makes "A1-000000", and the result is "PY-A1-000000123". Without PYNumber it is
        /// "PY-000000123". At nine or more digits no zeros are added.
        /// </summary>
        public string GetNextDocNumber(long AddIncrement = 0)
        {
            _lngNextPYNumber = Convert.ToInt64( _lngNextPYNumber + AddIncrement);

            string strBuild = "";
            int totalLength = Convert.ToInt32(_lngNextPYNumber.ToString().Length);

            for (int i = 1; i <= (9 - totalLength); i++)
            {
                //You can change "0" to any value as a string if you
                //don't want to pad your numbers with zeroes.
                strBuild = strBuild + "0";
            }

            // A null, empty or whitespace-only PYNumber leaves the prefix out.
            if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.PYNumber) && !string.IsNullOrWhiteSpace(CommonProperties.PL_oCurrentUser.PYNumber))
            {
                strBuild = CommonProperties.PL_oCurrentUser.PYNumber + "-" + strBuild;
            }

            return "PY-" + strBuild.Trim() + Convert.ToString(_lngNextPYNumber);
        }

        /// <summary>
        /// Resets Amount to 0 and sets MaxDropCashAmount from the drawer's available balance for
        /// the session and the tender's name.
        /// </summary>
        private async void SetMaxPayoutLimit()
        {
            if (SelectedTenderType == null)
                return;

            Amount = 0;
            decimal decLimit = await _posPayoutDB.GetPOSDrsAvailBalByuidSessionID(POSDrawerSessionID, SelectedTenderType.Name);

            // After the await the tender may have been cleared, so it is checked again before its
            // exchange data is read.
            if (decLimit < 0)
            {
                MaxDropCashAmount = 0;
            }
            else if (SelectedTenderType != null)
            {
                // For a foreign tender the balance is divided by its ExchangeValue and rounded to
                // 2 places; for example 150 / 1.5 gives 100.00, while a home tender keeps 150.
                MaxDropCashAmount = SelectedTenderType.IsForeignTenderType ? Math.Round((decLimit / SelectedTenderType.ExchangeValue), 2) : decLimit;
            }
            else
            {
                MaxDropCashAmount = decLimit;
            }
        }

        /// <summary>
        /// Returns 1 when the repository gives null or an empty string. Otherwise the string is
        /// parsed with Convert.ToDecimal under the current culture, and a non-numeric value throws.
        /// </summary>
        public async Task<decimal> GetExchangeRate(string customerCurrencyCode)
        {
            decimal exchangeValue = 1;

            string value = await _posPayoutDB.GetExchangeRate(customerCurrencyCode, Settings.mSysVariables.dteSessionDate);
            if (value != null && value.Count() > 0)
            {
                exchangeValue = Convert.ToDecimal(value);
            }

            return exchangeValue;
        }

        /// <summary>
        /// Changes the selected entity itself, which is an item in TenderTypesList, so its
        /// IsForeignTenderType and ExchangeValue stay set if it is selected again. A tender without
        /// a GL number is left unchanged.
        /// </summary>
        public void TenderTypeChanged()
        {
            if (SelectedTenderType != null && SelectedTenderType.GLNumber != null)
            {
                CurrencyEntity ce = _posPayoutDB.GetAccountCurrency(SelectedTenderType.GLNumber);
                // Any account currency that differs from the home currency code marks the tender
                // as foreign.
                bool isForeignAccount = string.Compare(ce.CurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;
                SelectedTenderType.IsForeignTenderType = isForeignAccount;
                if (isForeignAccount)
                {
                    // Running on the thread pool means GetExchangeRate's await does not need the
                    // calling thread, and .Result blocks this thread until the rate arrives.
                    Task<decimal> task = Task.Run(() => GetExchangeRate(ce.CurrencyCode));
                    SelectedTenderType.ExchangeValue = task.Result;
                }
                else
                {
                    SelectedTenderType.ExchangeValue = 1;
                }
            }
        }

        /// <summary>
        /// Holds the document currently being printed; Print sets it to null once the job has been
        /// sent.
        /// </summary>
        public PageDocument report;

        #endregion

    }
}
