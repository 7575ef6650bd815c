/*
 * Loads opening balances from an Excel file into one of three targets: inventory quantities and
 * values, customer aged invoices or vendor aged invoices. The constructor builds the repository,
 * binds the commands and fills the label texts and the history flag from SystemVariables. Lookup
 * sets FileLocation, which drives CanImport. The import command raises the close event, then runs
 * one import picked by the flags. Each import checks the rows in order, throws at the first bad
 * one, and posts the whole list in one call whose returned text is searched for error markers.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Palladium.ViewModels.HelperClasses;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Common.Shared;
using GalaSoft.MvvmLight.Command;
using System.Runtime.InteropServices;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using System.Windows;
using Palladium.DataAccess.Repository.ControlPanel;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Every property setter assigns its value and raises the change through BaseViewModel's
    /// RaisePropertyChanged, with no test for an unchanged value.
    /// </summary>
    public class OpeningBalancesViewModel : BaseViewModel
    {
        #region Properties

        /// <summary>
        /// Repository used for the customer, vendor and term lookups and to post customer and
        /// vendor balances; the inventory import posts through InvOpenBal instead.
        /// </summary>
        private Palladium.DataAccess.Repository.ControlPanel.OpeningBalancesDB _openingBalancesDB;
        private string _fileLocation;
        private bool _isCustomerAged;
        private bool _isVendorsAged;
        private bool _isInvHist;

        /// <summary>
        /// Backing text for the two labels, set once in GetData by formatting
        /// SystemVariables.OpeningBalance with the configured customer or vendor name.
        /// </summary>
        private string _lblCustomer;
        private string _lblVendors;

        public string OpeningCustomer
        {
            get { return _lblCustomer; }
            set
            {
                _lblCustomer = value;
                RaisePropertyChanged(() => OpeningCustomer);
            }
        }

        public string OpeningVendor
        {
            get { return _lblVendors; }
            set
            {
                _lblVendors = value;
                RaisePropertyChanged(() => OpeningVendor);
            }
        }

        /// <summary>
        /// Path of the chosen Excel file. The setter also raises CanImport, because CanImport is
        /// computed from this value and has no setter of its own to notify bindings.
        /// </summary>
        public string FileLocation
        {
            get
            {
                return _fileLocation;
            }
            set
            {
                _fileLocation = value;
                RaisePropertyChanged(() => FileLocation);
                RaisePropertyChanged(() => CanImport);
            }
        }

        /// <summary>
        /// The three flags pick the import. Nothing here makes them exclusive; when more than one
        /// is true, ImportOpeningBalance runs only the first in the order inventory, customer,
        /// vendor.
        /// </summary>
        public bool IsCustomerAged
        {
            get
            {
                return _isCustomerAged;
            }
            set
            {
                _isCustomerAged = value;
                RaisePropertyChanged(() => IsCustomerAged);
            }
        }

        public bool IsVendorsAged
        {
            get
            {
                return _isVendorsAged;
            }
            set
            {
                _isVendorsAged = value;
                RaisePropertyChanged(() => IsVendorsAged);
            }
        }

        public bool IsInvHist
        {
            get
            {
                return _isInvHist;
            }
            set
            {
                _isInvHist = value;
                RaisePropertyChanged(() => IsInvHist);
            }
        }

        /// <summary>
        /// True for any non-empty path, even one that does not point to a readable workbook; the
        /// file is only opened when an import runs.
        /// </summary>
        public bool CanImport
        {
            get
            {
                if (!String.IsNullOrEmpty(FileLocation))
                {
                    return true;
                }
                return false;
            }
        }

        #endregion

        #region Command Binding

        /// <summary>
        /// The commands are built without a can-execute test, so the commands themselves do not tie
        /// their enabled state to CanImport.
        /// </summary>
        public RelayCommand ImportOpeningBalanceCommnd { get; set; }
        public RelayCommand LookupCommnd { get; set; }
        public RelayCommand CloseCommand { get; set; }

        #endregion

        #region Private Fields

        private List<OpeningBalanceInvEntity> _lstExcelData = new List<OpeningBalanceInvEntity>();

        #endregion

        #region Constructor and Methods

        /// <summary>
        /// Labels and the history flag are filled during construction, so the view shows them as
        /// soon as it binds.
        /// </summary>
        public OpeningBalancesViewModel()
        {
            _openingBalancesDB = new OpeningBalancesDB();
            ImportOpeningBalanceCommnd = new RelayCommand(ImportOpeningBalance);
            LookupCommnd = new RelayCommand(Lookup);
            CloseCommand = new RelayCommand(CloseForm);
            GetData();
        }

        #region Events
        /// <summary>
        /// Raised by CloseForm for the hosting view; with no handler attached the null check skips
        /// the call.
        /// </summary>
        public event dlgtCloseForm eventCloseForm;
        public delegate void dlgtCloseForm();

        void CloseForm()
        {
            if (eventCloseForm != null)
            {
                eventCloseForm();
            }
        }
        #endregion

        /// <summary>
        /// A failure while formatting the labels or reading SystemVariables is shown in a dialog
        /// instead of escaping the constructor.
        /// </summary>
        void GetData()
        {
            try
            {
                OpeningCustomer = string.Format(SystemVariables.OpeningBalance, SystemVariables.PL_NameCustomer);
                OpeningVendor = string.Format(SystemVariables.OpeningBalance, SystemVariables.PL_NameVendors);

                // This only turns the flag on. With history off, the flag keeps its default of
                // false.
                if (SystemVariables.PL_HistoryOn)
                {
                    IsInvHist = true;
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }            
        }

        /// <summary>
        /// The close event is raised before any import work, so the form's handler runs before the
        /// import and before any error dialog. With no flag set, nothing is imported. The customer
        /// and vendor imports are async void: this method returns at their first await, and they
        /// handle their own later exceptions, not this catch.
        /// </summary>
        void ImportOpeningBalance()
        {
            try
            {
                CloseForm();
                if (IsInvHist)
                {
                    ImportOpeningInventory();
                }
                else if (IsCustomerAged)
                {
                    ImportOpeningCustomer();
                }
                else if (IsVendorsAged)
                {
                    ImportOpeningVendor();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// FileLocation takes the browse helper's result as returned; a null or empty result turns
        /// CanImport off.
        /// </summary>
        private void Lookup()
        {
            FileLocation = CommonFunctions.BrowseExcelFile();
        }

        /// <summary>
        /// Expected columns are part number, location, quantity and value. Rows are checked in
        /// sheet order and the first bad row throws, so UpdateInv is reached only when every row
        /// passes.
        /// </summary>
        private void ImportOpeningInventory()
        {
            try
            {
                DataTable dt = CommonFunctions.GetDataTableFromExcel(FileLocation, true);

                // With no table, no progress bar is shown and nothing is posted.
                if (dt != null)
                {
                    // The progress text uses the table's full row count, including the blank rows
                    // that are skipped below.
                    ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName, string.Format(SystemVariables.ImportStatusStatic, dt.Rows.Count));

                    InvOpenBal objInvHist = new InvOpenBal();

                    foreach (DataRow row in dt.Rows)
                    {
                        // Rows with an empty first cell are skipped without any check, so blank
                        // trailing rows in the sheet are allowed.
                        if (!string.IsNullOrEmpty(row[0].ToString()))
                        {
                            OpeningBalanceInvEntity inv = new OpeningBalanceInvEntity();

                            inv.PartNumber = row[0].ToString();
                            inv.Location = row[1].ToString();
                            // Math.Round on a decimal rounds half to even, so 2.345 becomes 2.34
                            // and 2.355 becomes 2.36. A blank or non-numeric cell makes
                            // Convert.ToDecimal throw, which ends the import with the error
                            // dialog.
                            inv.AdjQty = Math.Round(Convert.ToDecimal(row[2].ToString()), 2);
                            inv.AdjVal = Math.Round(Convert.ToDecimal(row[3].ToString()), 2);

                            // The checks run in this order and the first match throws. A negative
                            // quantity is accepted; only a negative value is refused. A row with
                            // quantity 0 and value 5.00 fails the third check.
                            if (inv.AdjVal < 0)
                            {
                                throw new ImportArgumentException(string.Format(ExceptionMessage.NegativeItemMessage, inv.PartNumber));
                            }
                            else if (string.IsNullOrEmpty(inv.Location))
                            {
                                throw new ImportArgumentException(string.Format(ExceptionMessage.LocationMissingMessage, inv.PartNumber));
                            }
                            else if (inv.AdjQty == 0 && inv.AdjVal != 0)
                            {
                                throw new ImportArgumentException(string.Format(ExceptionMessage.QtyMissingMessage, inv.PartNumber));
                            }
                            else
                            {
                                // A row with both quantity and value at 0 passes every check but
                                // is left out of the list.
                                if (!string.IsNullOrEmpty(inv.PartNumber) && inv.AdjQty != 0)
                                    objInvHist.AddToList(inv);
                            }
                        }
                    }

                    // All collected rows are posted together. The result is turned into text and
                    // searched, lower-cased, for the two not-found markers.
                    string status = objInvHist.UpdateInv().ToString();

                    if (status.ToLower().Contains("inventory item not found"))
                    {
                        // Takes the text after the first colon and trims trailing double quotes,
                        // so a status ending in :P100" yields P100.
                        string partNo = status.Substring(status.IndexOf(":") + 1).TrimEnd('"');
                        throw new InventoryNotFoundException(string.Format(ExceptionMessage.OpeningBalInvNotFound, partNo));
                    }
                    else if (status.ToLower().Contains("inventory ext item not found"))
                    {
                        string partNo = status.Substring(status.IndexOf(":") + 1).TrimEnd('"');
                        throw new InventoryNotFoundException(string.Format(ExceptionMessage.OpeningBalInvSubNotFound, partNo));
                    }
                }

                ProgressBarHelper.CloseProgressBar();
            }
            catch (Exception ex)
            {
                // The progress bar is closed on this path too, before the dialog is shown.
                ProgressBarHelper.CloseProgressBar();
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Expected columns are name, invoice number, journal date, transaction type, home amount
        /// and foreign amount. The customer and term lists are loaded once before the loop, so each
        /// row is matched in memory. The first failing row throws and nothing is posted.
        /// </summary>
        private async void ImportOpeningCustomer()
        {
            try
            {
                var objPartnerTypes = await _openingBalancesDB.GetCustomerInfo();
                CustomerEntity _customerEntity;
                List<CustomerEntity> lstCustomers = objPartnerTypes.ToList();
                var objTermTypes = await _openingBalancesDB.GetTermInfo();
                List<TermEntity> lstTerms = objTermTypes.ToList();

                OpeningBalanceEntity obj;
                List<OpeningBalanceEntity> lstOpeningBalance = new List<OpeningBalanceEntity>();
                DataTable dt = CommonFunctions.GetDataTableFromExcel(FileLocation, true, true);
                ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName, string.Format(SystemVariables.ImportStatusStatic, dt.Rows.Count));
                string strTransType;
                decimal amountFormatted;

                foreach (DataRow row in dt.Rows)
                {
                    if (!string.IsNullOrEmpty(row[0].ToString()))
                    {
                        obj = new OpeningBalanceEntity();
                        obj.Name = row[0].ToString();
                        obj.InvNo = row[1].ToString();
                        // DateTime.Parse uses the current culture, so a date held as text is read
                        // in the machine's day and month order.
                        obj.JournalDate = DateTime.Parse(Convert.ToString(row[2]));
                        strTransType = row[3].ToString();
                        // Column 4 holds the home-currency amount and column 5 the foreign amount;
                        // both are rounded half to even to two places.
                        obj.Amount = Math.Round(Convert.ToDecimal(row[4]), 2);
                        amountFormatted = Math.Round(Convert.ToDecimal(row[5]), 2);

                        if (string.IsNullOrEmpty(obj.Name) && obj.Amount + amountFormatted != 0)
                        {
                            throw new ImportArgumentException(string.Format(ExceptionMessage.NameMissingMessage, SystemVariables.PL_NameCustomer));
                        }

                        if (!string.IsNullOrEmpty(obj.Name) && string.IsNullOrEmpty(obj.InvNo))
                        {
                            throw new ImportArgumentException(string.Format(ExceptionMessage.InvNoMissingMessage, SystemVariables.PL_NameCustomer, obj.Name));
                        }

                        if (!string.IsNullOrEmpty(obj.Name))
                        {
                            // The name match is exact and case-sensitive, and the first customer
                            // with that name is used.
                            _customerEntity = lstCustomers.Where(v => v.CustomerName == obj.Name).FirstOrDefault();
                            if (_customerEntity == null)
                            {
                                throw new ImportArgumentException(string.Format(ExceptionMessage.NameNotFoundMessage, SystemVariables.PL_NameCustomer, obj.Name));
                            }

                            obj.Term = _customerEntity.Term;
                            obj.Dept = Convert.ToInt16(_customerEntity.Department == null ? 0 : _customerEntity.Department);
                            // Dept is 0 when departments are off or the customer has no
                            // department.
                            obj.Dept = SystemVariables.PL_DepartmentsEnabled ? Convert.ToInt16(_customerEntity.Department == null ? 0 : _customerEntity.Department) : 0;
                            obj.Currency = _customerEntity.Currency;
                            // Any currency code that differs from the home code under a
                            // case-sensitive compare marks the row as foreign.
                            obj.IsForeign = string.Compare(_customerEntity.Currency, SystemVariables.PL_HomeCurrencyCode) != 0;

                            // Only the amount that applies must be non-zero: column 4 for home
                            // rows, column 5 for foreign rows. The other column may be zero.
                            if (!obj.IsForeign && obj.Amount == 0)
                            {
                                throw new ImportArgumentException(ExceptionMessage.HomeAmountCantZeroMessage);
                            }

                            if (obj.IsForeign && amountFormatted == 0)
                            {
                                throw new ImportArgumentException(ExceptionMessage.ForeignAmountCantZeroMessage);
                            }

                            // For a home row AmountF is 0 and the formatted text shows column 4;
                            // for a foreign row it shows column 5. For example, a home row with
                            // 100.00 and 40.00 gives AmountF 0 and a formatted 100.00 in the
                            // customer's currency.
                            obj.AmountF = obj.IsForeign ? amountFormatted : 0;
                            amountFormatted = obj.IsForeign ? obj.AmountF : obj.Amount;
                            obj.AmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(amountFormatted, _customerEntity.Currency).ToString();
                            obj.DeliveryCostFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(0, _customerEntity.Currency).ToString();

                            // If the customer's term code is missing from the term list, the whole
                            // import stops.
                            TermEntity _termEntity = lstTerms.Where(t => t.Term == _customerEntity.Term).FirstOrDefault();
                            if (_termEntity == null)
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.TermNotFoundException);
                            }

                            // The text is lower-cased before comparing, so Deposit and APPLIED
                            // both give 2; any other text, blank included, gives 1.
                            obj.TransType = (strTransType.ToLower() == "deposit" || strTransType.ToLower() == "applied") ? 2 : 1;
                            // SettleDisc is a percentage, so 250.00 with SettleDisc 2.5 gives
                            // 6.25. The home discount is always computed; the foreign discount
                            // only for foreign rows.
                            obj.DiscAvail = Math.Round((obj.Amount * _termEntity.SettleDisc * 0.01M), 2);
                            obj.DiscAvailF = obj.IsForeign ? Math.Round((obj.AmountF * _termEntity.SettleDisc * 0.01M), 2) : 0;
                            // SettleDays are counted from the journal date when SettleCalcBy is 0.
                            // Otherwise they are counted from the statement date derived from the
                            // journal date under the term's StatCalculated setting.
                            obj.DiscExpires = _termEntity.SettleCalcBy == 0 ? obj.JournalDate.AddDays(_termEntity.SettleDays) : CommonFunctions.GetStatementDate(obj.JournalDate, (TermsStatementDateIsEnum)_termEntity.StatCalculated).AddDays(_termEntity.SettleDays);

                            // TermType 0 counts NetDue days the same way. Other term types use an
                            // end-of-month rule, and a CalCalcBy outside the three cases leaves
                            // DueDate as the entity already holds it.
                            if (_termEntity.TermType == 0)
                            {
                                obj.DueDate = _termEntity.NetCalcBy == 0 ? obj.JournalDate.AddDays(_termEntity.NetDue) : CommonFunctions.GetStatementDate(obj.JournalDate, (TermsStatementDateIsEnum)_termEntity.StatCalculated).AddDays(_termEntity.NetDue);
                            }
                            else
                            {
                                switch ((TermsCalNetCalculatedByEnum)_termEntity.CalCalcBy)
                                {
                                    case TermsCalNetCalculatedByEnum.EoM:
                                        obj.DueDate = new DateTime(obj.JournalDate.Year, obj.JournalDate.Month, DateTime.DaysInMonth(obj.JournalDate.Year, obj.JournalDate.Month));
                                        break;

                                    case TermsCalNetCalculatedByEnum.EoMNext:
                                        // AddMonths clamps the day, so the 31st followed by a
                                        // 30-day month lands on the 30th. The last day of that
                                        // month is then taken, so the clamp does not change the
                                        // result.
                                        DateTime nextMonth = obj.JournalDate.AddMonths(1);
                                        obj.DueDate = new DateTime(nextMonth.Year, nextMonth.Month, DateTime.DaysInMonth(nextMonth.Year, nextMonth.Month));
                                        break;

                                    case TermsCalNetCalculatedByEnum.EoMNext2:
                                        DateTime next2Month = obj.JournalDate.AddMonths(2);
                                        obj.DueDate = new DateTime(next2Month.Year, next2Month.Month, DateTime.DaysInMonth(next2Month.Year, next2Month.Month));
                                        break;

                                    default:
                                        break;
                                }
                            }

                            obj.SystemDate = System.DateTime.Now.Date;
                            obj.UserName = CommonProperties.PL_oCurrentUser.UserName;
                            // This reads the invoice-number column, not the transaction type: an
                            // invoice number of receipt or applied, in any case, gives 2.
                            obj.TransTypeDT = (obj.InvNo.ToLower() == "receipt" || obj.InvNo.ToLower() == "applied") ? 2 : 1;
                            obj.CurrentYearBegan = mSysVariables.dteCurrentYearBegan;
                            // Customer rows get an empty InvPDocID, while vendor rows get the
                            // current user's PINumber.
                            obj.InvPDocID = "";

                            lstOpeningBalance.Add(obj);
                        }
                    }
                }

                // The whole list is posted in one call. Database errors come back in the returned
                // text, not as an exception.
                string strResult = await _openingBalancesDB.OpeningBalanceCustomers(lstOpeningBalance);

                if (strResult.ToLower().Contains("error"))
                {
                    // Reads the number between the first space and the first colon of the result,
                    // e.g. "Error 2627:INV001" gives 2627 and invoice "INV001". Any other error
                    // number is shown with the text of the result.
                    short errorNo = Convert.ToInt16(strResult.Substring(strResult.ToLower().IndexOf(' ') + 1, (strResult.IndexOf(':') - strResult.IndexOf(' ') - 1)));
                    string invoiceNo = strResult.Substring(strResult.IndexOf(':') + 1);

                    // Only error 2627 is turned into a duplicate-invoice message. Other errors are
                    // reported with the text of the result.
                    if (errorNo == 2627)
                    {
                        throw new ImportArgumentException(string.Format(ExceptionMessage.NameDuplicateMessage, SystemVariables.PL_NameCustomer, invoiceNo));
                    }
                    else
                    {
                        throw new ImportArgumentException(strResult);
                    }
                }

                ProgressBarHelper.CloseProgressBar();
            }
            catch (Exception ex)
            {
                ProgressBarHelper.CloseProgressBar();
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Uses the same columns, amount checks and date rules as the customer import. It differs
        /// in the vendor lookup, the transaction-type words, the department handling and the result
        /// check.
        /// </summary>
        private async void ImportOpeningVendor()
        {
            try
            {
                var objPartnerTypes = await _openingBalancesDB.GetVendorInfo();
                VendorEntity _vendorEntity;
                List<VendorEntity> lstVendors = objPartnerTypes.ToList();

                var objTermTypes = await _openingBalancesDB.GetTermInfo();
                List<TermEntity> lstTerms = objTermTypes.ToList();

                OpeningBalanceEntity obj;
                List<OpeningBalanceEntity> lstOpeningBalance = new List<OpeningBalanceEntity>();
                DataTable dt = CommonFunctions.GetDataTableFromExcel(FileLocation, true, true);
                ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName, string.Format(SystemVariables.ImportStatusStatic, dt.Rows.Count));
                string strTransType;
                decimal amountFormatted;

                foreach (DataRow row in dt.Rows)
                {
                    if (!string.IsNullOrEmpty(row[0].ToString()))
                    {
                        obj = new OpeningBalanceEntity();
                        obj.Name = row[0].ToString();
                        obj.InvNo = row[1].ToString();
                        obj.JournalDate = DateTime.Parse(Convert.ToString(row[2]));
                        strTransType = Convert.ToString(row[3]);

                        obj.Amount = Math.Round(Convert.ToDecimal(row[4]), 2);
                        amountFormatted = Math.Round(Convert.ToDecimal(row[5]), 2);

                        if (string.IsNullOrEmpty(obj.Name) && obj.Amount + amountFormatted != 0)
                        {
                            throw new ImportArgumentException(string.Format(ExceptionMessage.NameMissingMessage, SystemVariables.PL_NameVendors));
                        }

                        if (!string.IsNullOrEmpty(obj.Name) && string.IsNullOrEmpty(obj.InvNo))
                        {
                            throw new ImportArgumentException(string.Format(ExceptionMessage.InvNoMissingMessage, SystemVariables.PL_NameVendors, obj.Name));
                        }

                        if (!string.IsNullOrEmpty(obj.Name))
                        {
                            // The match on VendorName is exact and case-sensitive, and the first
                            // vendor with that name is used.
                            _vendorEntity = lstVendors.Where(v => v.VendorName == obj.Name).FirstOrDefault();
                            if (_vendorEntity == null)
                            {
                                throw new ImportArgumentException(string.Format(ExceptionMessage.NameNotFoundMessage, SystemVariables.PL_NameVendors, obj.Name));
                            }

                            obj.Currency = _vendorEntity.Currency;
                            obj.Term = _vendorEntity.Term;
                            // The value converted here is the new entity's own Dept, or 0 when
                            // departments are off; nothing is taken from the vendor record.
                            obj.Dept = SystemVariables.PL_DepartmentsEnabled ? Convert.ToInt16(obj.Dept) : 0;
                            // Every vendor row stores the current user's PINumber as InvPDocID.
                            obj.InvPDocID = CommonProperties.PL_oCurrentUser.PINumber;
                            obj.IsForeign = string.Compare(_vendorEntity.Currency, SystemVariables.PL_HomeCurrencyCode) != 0;

                            if (!obj.IsForeign && obj.Amount == 0)
                            {
                                throw new ImportArgumentException(ExceptionMessage.HomeAmountCantZeroMessage);
                            }

                            if (obj.IsForeign && amountFormatted == 0)
                            {
                                throw new ImportArgumentException(ExceptionMessage.ForeignAmountCantZeroMessage);
                            }

                            obj.AmountF = obj.IsForeign ? amountFormatted : 0;
                            amountFormatted = obj.IsForeign ? obj.AmountF : obj.Amount;
                            obj.AmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(amountFormatted, _vendorEntity.Currency).ToString();

                            TermEntity _termEntity = lstTerms.Where(t => t.Term == _vendorEntity.Term).FirstOrDefault();
                            if (_termEntity == null)
                            {
                                throw new InvalidUserOperationException(ExceptionMessage.TermNotFoundException);
                            }

                            // Only prepayment, in any case, gives TransType 2. TransTypeDT below
                            // gives 2 only for payment, so no single text sets both to 2.
                            obj.TransType = strTransType.ToLower() == "prepayment" ? 2 : 1;
                            obj.DiscAvail = Math.Round((obj.Amount * _termEntity.SettleDisc * 0.01M), 2);
                            obj.DiscAvailF = obj.IsForeign ? Math.Round((obj.AmountF * _termEntity.SettleDisc * 0.01M), 2) : 0;
                            // The discount expiry is computed with the same SettleCalcBy rule as
                            // in the customer import.
                            obj.DiscExpires = _termEntity.SettleCalcBy == 0 ? obj.JournalDate.AddDays(_termEntity.SettleDays) : CommonFunctions.GetStatementDate(obj.JournalDate, (TermsStatementDateIsEnum)_termEntity.StatCalculated).AddDays(_termEntity.SettleDays);

                            if (_termEntity.TermType == 0)
                            {
                                obj.DueDate = _termEntity.NetCalcBy == 0 ? obj.JournalDate.AddDays(_termEntity.NetDue) : CommonFunctions.GetStatementDate(obj.JournalDate, (TermsStatementDateIsEnum)_termEntity.StatCalculated).AddDays(_termEntity.NetDue);
                            }
                            else
                            {
                                switch ((TermsCalNetCalculatedByEnum)_termEntity.CalCalcBy)
                                {
                                    case TermsCalNetCalculatedByEnum.EoM:
                                        obj.DueDate = new DateTime(obj.JournalDate.Year, obj.JournalDate.Month, DateTime.DaysInMonth(obj.JournalDate.Year, obj.JournalDate.Month));
                                        break;

                                    case TermsCalNetCalculatedByEnum.EoMNext:
                                        DateTime nextMonth = obj.JournalDate.AddMonths(1);
                                        obj.DueDate = new DateTime(nextMonth.Year, nextMonth.Month, DateTime.DaysInMonth(nextMonth.Year, nextMonth.Month));
                                        break;

                                    case TermsCalNetCalculatedByEnum.EoMNext2:
                                        DateTime next2Month = obj.JournalDate.AddMonths(2);
                                        obj.DueDate = new DateTime(next2Month.Year, next2Month.Month, DateTime.DaysInMonth(next2Month.Year, next2Month.Month));
                                        break;

                                    default:
                                        break;
                                }
                            }

                            obj.SystemDate = System.DateTime.Now.Date;
                            obj.UserName = CommonProperties.PL_oCurrentUser.UserName;
                            // Unlike the customer import, TransTypeDT here comes from the
                            // transaction-type column.
                            obj.TransTypeDT = strTransType.ToLower() == "payment" ? 2 : 1;
                            obj.CurrentYearBegan = mSysVariables.dteCurrentYearBegan;

                            lstOpeningBalance.Add(obj);
                        }
                    }
                }

                string strResult = await _openingBalancesDB.OpeningBalanceVendors(lstOpeningBalance);

                // Only the duplicate-invoice text gets its own message. Any other error is
                // reported with the text of the result.
                if (strResult.ToLower().Contains("vendor invoice number already exists"))
                {
                    // The invoice number is all of the text after the first colon of the result.
                    string invoiceNo = strResult.Substring(strResult.IndexOf(':') + 1);

                    throw new ImportArgumentException(string.Format(ExceptionMessage.NameDuplicateMessage, SystemVariables.PL_NameVendors, invoiceNo));
                }
                else if (strResult.ToLower().Contains("error"))
                {
                    throw new ImportArgumentException(strResult);
                }

                ProgressBarHelper.CloseProgressBar();
            }
            catch (Exception ex)
            {
                // The bar is closed before the dialog, as on the success path.
                ProgressBarHelper.CloseProgressBar();
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Releases a COM object through Marshal.ReleaseComObject. The finally block forces a
        /// garbage collection whether or not the release succeeded.
        /// </summary>
        private void releaseObject(object obj)
        {
            try
            {
                Marshal.ReleaseComObject(obj);

                // Setting obj to null clears only this method's parameter; the caller's reference
                // is unchanged.
                obj = null;
            }
            catch (Exception ex)
            {
                obj = null;
                // A failed release is reported in a message box that shows the exception text.
                MessageBox.Show("Unable to release the Object " + ex.ToString());
            }
            finally
            {
                GC.Collect();
            }
        }

        #endregion
    }
}
