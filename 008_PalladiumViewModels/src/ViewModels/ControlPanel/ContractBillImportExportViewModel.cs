/*
 * Loads contract bill entries into a bindable list, either from the database over a date range or
 * from an Excel sheet, and imports that list back into the database. Data reaches ContractBillList
 * through GetDataFromDatabase or LoadFile. DeleteSelectedData can trim the list. ImportToDatabase
 * then checks every entry against reference lists fetched up front and writes the entries one by
 * one inside a single transaction on a worker thread. The two async handlers share the _isLoading
 * flag, so a fetch and an import cannot overlap. Both report progress through the two events, and
 * the view attaches handlers to show it.
 */
namespace Palladium.ViewModels.ViewModels.ControlPanel
{
    using Palladium.DataAccess.Repository;
    using Palladium.DataAccess.Repository.ControlPanel;
    using Palladium.Entities;
    using NorreLio.Palladium.Common.Settings;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Data;
    using System.Linq;
    using System.Threading.Tasks;
    using Palladium.Common.Shared;
    using Palladium.CustomControls;
    using GalaSoft.MvvmLight.Command;
    using Palladium.Common.Enums;
    using System.Transactions;
    using Palladium.Common.Helpers;
    using System.Windows.Forms;
    using System.Threading;
    using InvalidUserOperationException = Palladium.Common.Helpers.InvalidUserOperationException;

    /// <summary>
    /// ContractBillImportExportViewModel
    /// </summary>
    public class ContractBillImportExportViewModel : BaseViewModel
    {
        /// <summary>
        /// Repository that reads contract bills for a date range and writes each imported entry. It
        /// is set once in the constructor.
        /// </summary>
        private readonly ContractBillInvoiceImportExportDB _contractBillInvoiceImportExportDb;
        /// <summary>
        /// Supplies the customer, tender type, inventory, location, tax code and sales person lists
        /// that import validation matches entries against.
        /// </summary>
        private SalesImportExportDB _salesImportExportDB;
        /// <summary>
        /// Used during import validation to look up each entry's contract billing type, with one
        /// query per entry.
        /// </summary>
        private CommonAccessDB _commonAccessDB;
        private DateTime _selectedStartDate;
        private DateTime _selectedEndDate;
        /// <summary>
        /// Passed unchanged, together with the two dates, to the repository query in
        /// GetDataFromDatabase.
        /// </summary>
        private DateFilter _selectedateFilter;
        /// <summary>
        /// Backing field for ContractBillList. It is replaced as a whole by a fetch or a file load,
        /// and edited in place only by DeleteSelectedData.
        /// </summary>
        private ObservableCollection<ContractBillEntity> _contractBillList;
        private bool _isVisibleContractBillEntities;
        /// <summary>
        /// Busy flag shared by the fetch and the import. While it is true, a second call to either
        /// handler returns at once. Only the call that set it clears it, which is what the local
        /// ownsLoad records.
        /// </summary>
        private bool _isLoading;
        /// <summary>
        /// Set when a fetch is refused because another one is running. The refused call's finally
        /// block then leaves the running fetch's progress text alone. The running fetch sets it
        /// back to false once its work completes.
        /// </summary>
        private bool _isReturn;

        /// <summary>
        /// Signature of the event raised once before per-entry progress updates start.
        /// </summary>
        public delegate void DlgtOpenProgressStatus();
        /// <summary>
        /// Raised on the UI dispatcher during a fetch, and after validation passes during an
        /// import. Neither call checks for null, so a handler has to be attached before either
        /// command runs.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        /// <summary>
        /// Signature of the progress event. The string is a ready-formatted status line.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);

        /// <summary>
        /// Carries one status line per processed entry. An empty string is sent when the work ends
        /// or fails, so handlers can clear the display.
        /// </summary>
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        /// <summary>
        /// Creates the three repositories and sets the default date range.
        /// </summary>
        public ContractBillImportExportViewModel()
        {
            _contractBillInvoiceImportExportDb = new ContractBillInvoiceImportExportDB();
            _salesImportExportDB = new SalesImportExportDB();
            _commonAccessDB = new CommonAccessDB();
            // The default range starts one month before the session date, for example 15 March
            // gives 15 February. It ends at the current year end.
            _selectedStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
            _selectedEndDate = mSysVariables.dteCurrentYearEnds;
        }

        #region RelayCommand


        /// <summary>
        /// GetData
        /// </summary>
        public RelayCommand GetDataCommand
        {
            // Each read creates a new command bound to the handler. No CanExecute is supplied, so
            // the command is always enabled, and reentry is guarded inside the handler instead.
            get { return new RelayCommand(GetDataFromDatabase); }
        }


        /// <summary>
        /// LoadFile
        /// </summary>
        public RelayCommand LoadFileCommand
        {
            // Bound to LoadFile. It replaces the list with rows read from an Excel sheet.
            get { return new RelayCommand(LoadFile); }
        }


        /// <summary>
        /// ImportFile
        /// </summary>
        public RelayCommand ImportFileCommand
        {
            // Bound to ImportToDatabase. It validates and then writes the whole current list.
            get { return new RelayCommand(ImportToDatabase); }
        }

        /// <summary>
        /// Delete
        /// </summary>
        public RelayCommand DeleteCommand
        {
            // Bound to DeleteSelectedData. It removes the selected entry from the in-memory list.
            get { return new RelayCommand(DeleteSelectedData); }
        }


        /// <summary>
        /// Home
        /// </summary>
        public RelayCommand HomeCommand { get; set; }

        #endregion

        #region properties

        /// <summary>
        /// ContractBillList
        /// </summary>
        public ObservableCollection<ContractBillEntity> ContractBillList
        {
            get
            {
                return _contractBillList;
            }
            set
            {
                _contractBillList = value;
                // Notifies on every assignment, even the same reference, so the grid rebinds
                // whenever a fetch or load supplies a new collection.
                RaisePropertyChanged(() => ContractBillList);
            }
        }


        /// <summary>
        /// SelectedContractBill
        /// </summary>
        public ContractBillEntity SelectedContractBill { get; set; }


        /// <summary>
        /// SelectedStartDate
        /// </summary>
        public DateTime SelectedStartDate
        {
            get
            {
                return _selectedStartDate;
            }
            set
            {
                _selectedStartDate = value;
                RaisePropertyChanged(() => SelectedStartDate);
            }
        }


        /// <summary>
        /// SelectedEndDate
        /// </summary>
        public DateTime SelectedEndDate
        {
            get
            {
                return _selectedEndDate;
            }
            set
            {
                _selectedEndDate = value;
                RaisePropertyChanged(() => SelectedEndDate);
            }
        }


        /// <summary>
        /// SelectedDateFilter
        /// </summary>
        public DateFilter SelectedDateFilter
        {
            get
            {
                return _selectedateFilter;
            }
            set
            {
                // The backing field's spelling differs from the property name. Only this getter
                // and setter use it.
                _selectedateFilter = value;
                RaisePropertyChanged(() => SelectedDateFilter);
            }
        }


        /// <summary>
        /// IsVisibleContractBillEntities
        /// </summary>
        public bool IsVisibleContractBillEntities
        {
            get
            {
                return _isVisibleContractBillEntities;
            }
            set
            {
                _isVisibleContractBillEntities = value;
                RaisePropertyChanged(() => IsVisibleContractBillEntities);
            }
        }

        #endregion


        /// <summary>
        /// GetDataFromDatabase
        /// </summary>
        private async void GetDataFromDatabase()
        {
            // Records whether this call took the busy flag, so the finally block releases the flag
            // only in the call that set it.
            bool ownsLoad = false;
            try
            {
                // A fetch arriving while a fetch or import runs marks itself refused and returns.
                // Its finally block then neither clears the flag nor blanks the progress text.
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }
                _isLoading = true;
                ownsLoad = true;
                // The grid is made visible before the date check, so it stays visible even when
                // the check below stops the fetch.
                IsVisibleContractBillEntities = true;
                // Equal dates pass. Only a start strictly after the end shows the warning. The
                // finally block then releases the flag and clears the progress text.
                if (SelectedStartDate > SelectedEndDate)
                {
                    MessageBox.Show(ExceptionMessage.StartDateEndDateValidation, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }

                // The query and the progress loop run on a thread-pool thread so the window stays
                // responsive. The await resumes on the calling context afterwards.
                await Task.Run(async () =>
                {
                    // Wraps the repository result in a new collection, so the list currently bound
                    // stays untouched until the assignment below.
                    var contractBillList = new ObservableCollection<ContractBillEntity>(await _contractBillInvoiceImportExportDb.GetDataContractBillData(SelectedStartDate, SelectedEndDate, SelectedDateFilter));
                    // On the worker thread CheckAccess returns false. The open event is therefore
                    // marshalled to the UI dispatcher with Invoke, which waits until the handlers
                    // finish before the loop starts.
                    if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                    {
                        EvenOpenProgressStatus();
                    }
                    else
                    {
                        System.Windows.Application.Current.Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Normal,
                        (System.Action)delegate
                        {
                            EvenOpenProgressStatus();
                        }
                        );
                    }
                    // Sends one update per entry, with the counter running from 0 to Count-1. For
                    // three entries the updates carry 0, 1 and 2 against 3. These updates are
                    // raised on the worker thread itself, and each step sleeps for one
                    // millisecond.
                    for (int i = 0; i < contractBillList.Count; i++)
                    {
                        Thread.Sleep(1);
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(string.Format(SystemVariables.GetStatusStatic, i, contractBillList.Count()));
                        }
                    }

                    // Assigned from the worker thread, so the setter's change notification is
                    // raised from that thread too.
                    ContractBillList = contractBillList;

                });
                // Reached only when the query and the loop finished without an exception. It
                // clears a refusal mark left by a call that was turned away meanwhile, so the
                // finally block below clears the progress text.
                _isReturn = false;
            }
            catch (Exception exception)
            {
                // Errors appear in the error dialog and are not rethrown. This matters because an
                // async void method has no caller to receive them.
                ErrorDialog.ShowDialog(exception, false);
            }
            finally
            { 
                // A refused call leaves the flag set, because the owning fetch still needs it.
                if (ownsLoad)
                    _isLoading = false;
                // The progress text is cleared after a finished fetch, a failed one or a date
                // warning, but not after a refused one.
                if (!_isReturn)
                {
                    if (EventUpdateProgressStatus != null)
                    {
                        EventUpdateProgressStatus("");
                    }
                }
            }
        }


        /// <summary>
        /// LoadFile
        /// </summary>
        private void LoadFile()
        {
            // Any conversion or missing-column error aborts the whole load in the catch, and the
            // previous list stays in place.
            try
            {

                // A null table leaves the current list and grid visibility untouched.
                DataTable excelDataTable = CommonFunctions.GetDataTableFromExcel();
                if (excelDataTable != null)
                {
                    List<ContractBillEntity> contractBills = new List<ContractBillEntity>();
                    // Each sheet row becomes one ContractBillEntity with exactly one detail line
                    // in ContractBillDTEntity.
                    foreach (DataRow dataRow in excelDataTable.Rows)
                    {
                        ContractBillEntity contractBill = new ContractBillEntity();

                        // Convert.ToString turns a DBNull cell into an empty string, so a blank
                        // contract number is caught by the check below. Every column name read in
                        // this loop must exist in the sheet, or the indexer throws.
                        contractBill.ContDocID = Convert.ToString(dataRow["Contract Number"]);
                        #region Validation

                        // Rows without a contract number are skipped silently rather than
                        // reported. Import validation never sees them.
                        if (contractBill.ContDocID == string.Empty)
                        {
                            continue;
                        }

                        #endregion
                        // Convert.ToDateTime and Convert.ToDecimal throw on DBNull or unparsable
                        // text. A blank date or amount in any kept row therefore fails the whole
                        // load.
                        contractBill.SystemDate = Convert.ToDateTime(dataRow["System Date"]);
                        contractBill.JournalDate = Convert.ToDateTime(dataRow["Journal Date"]);
                        contractBill.UserName = Convert.ToString(dataRow["User Name"]);
                        contractBill.CustName = Convert.ToString(dataRow["Customer Name"]);
                        contractBill.ContractTo = Convert.ToString(dataRow["Contract To"]);


                        contractBill.Reference = Convert.ToString(dataRow["Reference"]);
                        contractBill.SubTotal = Convert.ToDecimal(dataRow["Sub Total"]);
                        contractBill.Total = Convert.ToDecimal(dataRow["Total"]);
                        contractBill.Notes = Convert.ToString(dataRow["Notes"]);
                        contractBill.CustAccount = Convert.ToString(dataRow["Customer Account"]);

                        // Flag columns count as true only when the trimmed text is exactly "1".
                        // The values "0", "true", "yes" and a blank cell all give false.
                        contractBill.Printed = Convert.ToBoolean(dataRow["Printed"].ToString().Trim() == "1" ? true : false);
                        contractBill.Emailed = Convert.ToBoolean(dataRow["Emailed"].ToString().Trim() == "1" ? true : false);
                        contractBill.SalesName = Convert.ToString(dataRow["Sales Name"]);
                        contractBill.AddInfo = Convert.ToString(dataRow["Additional Info"]);
                        contractBill.Currency = Convert.ToString(dataRow["Currency"]);


                        contractBill.Term = Convert.ToString(dataRow["Terms"]);
                        contractBill.Field1 = Convert.ToString(dataRow["Field1"]);
                        contractBill.Field2 = Convert.ToString(dataRow["Field2"]);
                        contractBill.Field3 = Convert.ToString(dataRow["Field3"]);
                        contractBill.Field4 = Convert.ToString(dataRow["Field4"]);


                        contractBill.Field5 = Convert.ToString(dataRow["Field5"]);
                        contractBill.Field6 = Convert.ToString(dataRow["Field6"]);
                        contractBill.Field7 = Convert.ToString(dataRow["Field7"]);
                        contractBill.Field8 = Convert.ToString(dataRow["Field8"]);
                        contractBill.Field9 = Convert.ToString(dataRow["Field9"]);


                        contractBill.Field10 = Convert.ToString(dataRow["Field10"]);
                        contractBill.Field11 = Convert.ToString(dataRow["Field11"]);
                        contractBill.Field12 = Convert.ToString(dataRow["Field12"]);
                        // Field13 and Field14 are read as dates, so every kept row must hold a
                        // parsable date in both columns.
                        contractBill.Field13 = Convert.ToDateTime(dataRow["Field13"]);
                        contractBill.Field14 = Convert.ToDateTime(dataRow["Field14"]);


                        contractBill.SubFormated = Convert.ToString(dataRow["Sub Formated"]);
                        contractBill.TotFormatted = Convert.ToString(dataRow["Tot Formatted"]);
                        contractBill.DiscPerc = Convert.ToDecimal(dataRow["Disc %"]);
                        contractBill.DiscAmt = Convert.ToDecimal(dataRow["Disc Amount"]);
                        contractBill.DiscAmtF = Convert.ToDecimal(dataRow["Disc AmountF"]);


                        contractBill.DiscFormatted = Convert.ToString(dataRow["Disc Formatted"]);
                        contractBill.PaidBy = Convert.ToString(dataRow["Paid By"]);
                        contractBill.DelMethodCode = Convert.ToString(dataRow["Del Method Code"]);
                        contractBill.ContBillType = Convert.ToString(dataRow["Cont Bill Type"]);
                        contractBill.AllowAnnualIncrease = Convert.ToBoolean(dataRow["Allow Annual Increase"].ToString().Trim() == "1" ? true : false);

                        // A blank cell becomes null. Any other value goes through Convert.ToInt16,
                        // which throws on non-numeric text or on numbers outside -32768 to 32767,
                        // such as "40000".
                        if (Convert.ToString(dataRow["Contract Price Increase"]) == "")
                        {
                            contractBill.ContractPriceIncrease = null;
                        }
                        else
                        {
                            contractBill.ContractPriceIncrease = Convert.ToInt16(dataRow["Contract Price Increase"]);
                        }
                        DateTime NewDT;
                        // TryParse is used here, so a blank or unparsable increase date leaves the
                        // property as constructed instead of failing the row.
                        if (DateTime.TryParse(Convert.ToString(dataRow["Increase Start Date"]), out NewDT))
                        {
                            contractBill.IncreaseStartDate = NewDT;
                        }
                        // The Status column fills Inactive, so "1" in Status marks the bill
                        // inactive.
                        contractBill.Inactive = Convert.ToBoolean(dataRow["Status"].ToString().Trim() == "1" ? true : false);
                        contractBill.ShipTo = Convert.ToString(dataRow["Ship To"]);
                        contractBill.VAT = Convert.ToDecimal(dataRow["VAT"]);

                        // Only a "1" sets IsForeign. Any other value leaves it as the entity was
                        // constructed.
                        if (Convert.ToBoolean(dataRow["Is Foreign"].ToString().Trim() == "1" ? true : false))
                        {
                            contractBill.IsForeign = true;
                        }

                        // Currency, Allow Annual Increase and Cont Bill Type are read again for
                        // the detail line, so header and line hold the same values for these. Line
                        // No goes through Convert.ToInt16 and throws above 32767.
                        contractBill.ContractBillDTEntity = new ContractBillDTEntity
                        {
                            LineNo = Convert.ToInt16(dataRow["Line No"]),
                            PartNumber = Convert.ToString(dataRow["Part Number"]),
                            Location = Convert.ToString(dataRow["Location"]),
                            PartDesc = Convert.ToString(dataRow["Part Description"]),
                            Currency = Convert.ToString(dataRow["Currency"]),
                            Qty = Convert.ToDecimal(dataRow["Qty"]),
                            Unit = Convert.ToString(dataRow["Unit"]),
                            Price = Convert.ToDecimal(dataRow["Price"]),
                            LineTot = Convert.ToDecimal(dataRow["Line Total"]),
                            LineDiscAmt = Convert.ToDecimal(dataRow["Line Discount Amt"]),
                            LineTaxAmt = Convert.ToDecimal(dataRow["Line Tax Amt"]),
                            TaxCode = Convert.ToString(dataRow["Tax Code"]),
                            DiscountTax = Convert.ToBoolean(dataRow["Discount Tax"].ToString().Trim() == "1" ? true : false),
                            AllowAnnualIncrease = Convert.ToBoolean(dataRow["Allow Annual Increase"].ToString().Trim() == "1" ? true : false),
                            ContBillType = Convert.ToString(dataRow["Cont Bill Type"]),
                            LineDiscPerc = Convert.ToDecimal(dataRow["Line Disc %"]),
                            LineDiscAmtF = Convert.ToDecimal(dataRow["Line Disc AmtF"])
                        };
                        contractBills.Add(contractBill);
                    }
                    // The list is replaced only after every row converted, so a failed load never
                    // shows a partial list.
                    ContractBillList = new ObservableCollection<ContractBillEntity>(contractBills);
                    // Shows the grid after a successful load, matching what a fetch does.
                    IsVisibleContractBillEntities = true;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }


        /// <summary>
        /// ImportToDatabase
        /// </summary>
        private async void ImportToDatabase()
        {
            // Multiplier that flips the header VAT and Total when their sign disagrees with
            // signQty.
            int sign = -1;
            bool ownsLoad = false;
            try
            {
                // A busy import returns without touching _isReturn or the progress text, so a
                // running fetch finishes its own reporting.
                if (_isLoading)
                {
                    return;
                }
                _isLoading = true;
                ownsLoad = true;
                // A null or empty list skips the confirmation and everything after it. No message
                // is shown.
                if (ContractBillList != null && ContractBillList.Count > 0)
                {

                    // Any answer other than Yes ends the call, and the finally block releases the
                    // flag.
                    if (System.Windows.Forms.MessageBox.Show(ExceptionMessage.ImportConfirm, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                    {
                        return;
                    }

                    // The reference lists are fetched once before the loop, and every entry is
                    // checked against these in-memory copies. Contract billing types are the one
                    // lookup queried per entry.
                    IEnumerable<CustomerEntity> customerEntities = await _salesImportExportDB.GetAllCustomer();
                    List<CustomerEntity> customers = new List<CustomerEntity>(customerEntities);

                    IEnumerable<TenderTypesEntity> tenderTypeEntities = await _salesImportExportDB.GetAllTenderType();
                    List<TenderTypesEntity> tenderTypes = new List<TenderTypesEntity>(tenderTypeEntities);


                    IEnumerable<InvEntity> invEntities = await _salesImportExportDB.GetAllInventory();
                    List<InvEntity> inventory = new List<InvEntity>(invEntities);

                    IEnumerable<InvLocEntity> invLocEntities = await _salesImportExportDB.GetAllInvLocation();
                    List<InvLocEntity> inventoryLocation = new List<InvLocEntity>(invLocEntities);

                    IEnumerable<TaxCodeEntity> taxCodeEntities = await _salesImportExportDB.GetAllTaxCodes();
                    List<TaxCodeEntity> taxCodes = new List<TaxCodeEntity>(taxCodeEntities);

                    IEnumerable<SalesPersonEntity> salesPersonEntities = await _salesImportExportDB.GetAllSalesPerson();
                    List<SalesPersonEntity> salesPersons = new List<SalesPersonEntity>(salesPersonEntities);

                    int itemIndex = 0;

                    int totalInserted = 0;
                    int totalUpdated = 0;

                    // Starts as true and gates the VAT sign rule and the tax code checks below.
                    bool isTaxSetup = true;

                    // The whole list is validated before any write. The first failing entry
                    // throws, the catch shows the message and nothing is imported. Normalisations
                    // made along the way stay on the entities even when a later entry fails: null
                    // text set to empty, negative percentages made positive, and Unit taken from
                    // inventory.
                    foreach (ContractBillEntity contractBillEntity in ContractBillList)
                    {
                        itemIndex = itemIndex + 1;

                        #region Validation

                        // This is a case-sensitive prefix test: "CB-0001" passes and "cb-0001"
                        // fails.
                        if (!contractBillEntity.ContDocID.StartsWith("CB-"))
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Contract Number invalid", itemIndex));
                        }
                        // The dates are nullable on the entity. Entries from LoadFile always carry
                        // them, but entries from a database fetch may not.
                        if (!contractBillEntity.SystemDate.HasValue)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: System Date Is Required.", itemIndex));
                        }

                        if (!contractBillEntity.JournalDate.HasValue)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Journal Date Is Required.", itemIndex));
                        }
                        if (string.IsNullOrEmpty(contractBillEntity.UserName))
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: User Name Is Required.", itemIndex));
                        }

                        if (string.IsNullOrEmpty(contractBillEntity.CustAccount))
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: {1} Account Is Required.", itemIndex, SystemVariables.PL_NameCustomer));
                        }
                        if (contractBillEntity.CustName.Length > 100)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of {1} Name Is 100.", itemIndex, SystemVariables.PL_NameCustomer));
                        }
                        // The account text is compared with CustomerName using an exact,
                        // case-sensitive match. The name is checked the same way a few lines
                        // below.
                        if (customers.Where(c => c.CustomerName == contractBillEntity.CustAccount).FirstOrDefault() == null)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: {1} Account Doesn't Exist ({2}).", itemIndex, SystemVariables.PL_NameCustomer, contractBillEntity.CustAccount));
                        }
                        if (string.IsNullOrEmpty(contractBillEntity.CustName))
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: {1} Name Is Required.", itemIndex, SystemVariables.PL_NameCustomer));
                        }
                        if (contractBillEntity.CustName.Length > 100)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of {1} Name Is 100.", itemIndex, SystemVariables.PL_NameCustomer));
                        }
                        if (customers.Where(c => c.CustomerName == contractBillEntity.CustName).FirstOrDefault() == null)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: {1} Name Doesn't Exist ({2}).", itemIndex, SystemVariables.PL_NameCustomer, contractBillEntity.CustName));
                        }

                        if (string.IsNullOrEmpty(contractBillEntity.ContractTo))
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Contract To Is Required.", itemIndex));
                        }
                        if (contractBillEntity.ContractTo.Length > 1000)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract To Is 1000.", itemIndex));
                        }
                        if (string.IsNullOrEmpty(contractBillEntity.ShipTo))
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Ship To Is Required.", itemIndex));
                        }
                        if (contractBillEntity.ShipTo.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Ship To Is 200.", itemIndex));
                        }
                        // Optional text fields follow one rule: null becomes an empty string, and
                        // text over the limit throws. For Reference the limit is 100 characters.
                        if (contractBillEntity.Reference == null)
                        {
                            contractBillEntity.Reference = string.Empty;
                        }
                        else if (contractBillEntity.Reference.Length > 100)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Reference Is 100.", itemIndex));
                        }


                        // Sign reference for the header amounts below. A value of zero on either
                        // side of a sign comparison leaves the amount as it is.
                        decimal signQty = 0;
                        if (contractBillEntity.VAT == null)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: VAT Amount Is Required.", itemIndex));
                        }
                        if (isTaxSetup)
                        {
                            // VAT is multiplied by sign only when it is positive against a
                            // negative signQty, or negative against a positive one.
                            if (signQty < 0 && contractBillEntity.VAT > 0 ||
                            signQty > 0 && contractBillEntity.VAT < 0)
                            {
                                contractBillEntity.VAT = contractBillEntity.VAT * sign;
                            }
                        }
                        if (contractBillEntity.Total == null)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Total Amount Is Required.", itemIndex));
                        }
                        // Total follows the same sign rule as VAT, but it is not gated by
                        // isTaxSetup.
                        if (signQty < 0 && contractBillEntity.Total > 0 ||
                            signQty > 0 && contractBillEntity.Total < 0)
                        {
                            contractBillEntity.Total = contractBillEntity.Total * sign;
                        }
                        if (contractBillEntity.SalesName == null)
                        {
                            contractBillEntity.SalesName = string.Empty;
                        }
                        else
                        {
                            if (contractBillEntity.SalesName.Length > 100)
                            {
                                throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Sales Name Is 100.", itemIndex));
                            }

                            // A non-empty sales name must match a SalesName in the sales person
                            // list exactly. An empty name is accepted.
                            if (!string.IsNullOrEmpty(contractBillEntity.SalesName) && salesPersons.Where(s => s.SalesName == contractBillEntity.SalesName).FirstOrDefault() == null)
                            {
                                throw new InvalidUserOperationException(string.Format("Line {0}: Sales Name Doesn't Exist ({1}).", itemIndex, contractBillEntity.SalesName));
                            }
                        }

                        if (contractBillEntity.AddInfo == null)
                        {
                            contractBillEntity.AddInfo = string.Empty;
                        }
                        else if (contractBillEntity.AddInfo.Length > 100)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Additional Information Is 100.", itemIndex));
                        }
                        // The header discount percentage is made non-negative, so -5 becomes 5.
                        if (contractBillEntity.DiscPerc < 0)
                        {
                            contractBillEntity.DiscPerc = contractBillEntity.DiscPerc * -1;
                        }
                        // DiscAmt is given the opposite sign to signQty, so a same-signed discount
                        // is flipped.
                        if ((signQty < 0 && contractBillEntity.DiscAmt < 0) || (signQty > 0 && contractBillEntity.DiscAmt > 0))
                        {
                            contractBillEntity.DiscAmt = contractBillEntity.DiscAmt * -1;
                        }
                        // Each of Field1 to Field12 may be null, which becomes an empty string,
                        // and may hold at most 200 characters.
                        if (contractBillEntity.Field1 == null)
                        {
                            contractBillEntity.Field1 = string.Empty;
                        }
                        else if (contractBillEntity.Field1.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract Bill Invoice Optional Field (1) Is 200.", itemIndex));
                        }
                        if (contractBillEntity.Field2 == null)
                        {
                            contractBillEntity.Field2 = string.Empty;
                        }
                        else if (contractBillEntity.Field2.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract Bill Invoice Optional Field (2) Is 200.", itemIndex));
                        }
                        if (contractBillEntity.Field3 == null)
                        {
                            contractBillEntity.Field3 = string.Empty;
                        }
                        else if (contractBillEntity.Field3.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract Bill Invoice Optional Field (3) Is 200.", itemIndex));
                        }
                        if (contractBillEntity.Field4 == null)
                        {
                            contractBillEntity.Field4 = string.Empty;
                        }
                        else if (contractBillEntity.Field4.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract Bill Invoice Optional Field (4) Is 200.", itemIndex));
                        }
                        if (contractBillEntity.Field5 == null)
                        {
                            contractBillEntity.Field5 = string.Empty;
                        }
                        else if (contractBillEntity.Field5.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract Bill Invoice Optional Field (5) Is 200.", itemIndex));
                        }
                        if (contractBillEntity.Field6 == null)
                        {
                            contractBillEntity.Field6 = string.Empty;
                        }
                        else if (contractBillEntity.Field6.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract Bill Invoice Optional Field (6) Is 200.", itemIndex));
                        }
                        if (contractBillEntity.Field7 == null)
                        {
                            contractBillEntity.Field7 = string.Empty;
                        }
                        else if (contractBillEntity.Field7.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract Bill Invoice Optional Field (7) Is 200.", itemIndex));
                        }
                        if (contractBillEntity.Field8 == null)
                        {
                            contractBillEntity.Field8 = string.Empty;
                        }
                        else if (contractBillEntity.Field8.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract Bill Invoice Optional Field (8) Is 200.", itemIndex));
                        }
                        if (contractBillEntity.Field9 == null)
                        {
                            contractBillEntity.Field9 = string.Empty;
                        }
                        else if (contractBillEntity.Field9.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract Bill Invoice Optional Field (9) Is 200.", itemIndex));
                        }
                        if (contractBillEntity.Field10 == null)
                        {
                            contractBillEntity.Field10 = string.Empty;
                        }
                        else if (contractBillEntity.Field10.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract Bill Invoice Optional Field (10) Is 200.", itemIndex));
                        }
                        if (contractBillEntity.Field11 == null)
                        {
                            contractBillEntity.Field11 = string.Empty;
                        }
                        else if (contractBillEntity.Field11.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract Bill Invoice Optional Field (11) Is 200.", itemIndex));
                        }
                        if (contractBillEntity.Field12 == null)
                        {
                            contractBillEntity.Field12 = string.Empty;
                        }
                        else if (contractBillEntity.Field12.Length > 200)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Contract Bill Invoice Optional Field (12) Is 200.", itemIndex));
                        }
                        // Field13 and Field14 are required dates, which matches LoadFile reading
                        // them with Convert.ToDateTime.
                        if (!contractBillEntity.Field13.HasValue)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Contract Bill Invoice Optional Field (13) Is Required.", itemIndex));
                        }
                        if (!contractBillEntity.Field14.HasValue)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Contract Bill Invoice Optional Field (14) Is Required.", itemIndex));
                        }
                        if (string.IsNullOrEmpty(contractBillEntity.ContractBillDTEntity.PartNumber))
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Part Number Is Required.", itemIndex));
                        }
                        if (contractBillEntity.ContractBillDTEntity.PartNumber.Length > 100)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Part Number Is 100.", itemIndex));
                        }
                        // The part must exist in the inventory list by exact PartNumber.
                        if (inventory.Where(k => k.PartNumber == contractBillEntity.ContractBillDTEntity.PartNumber).FirstOrDefault() == null)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Part Number Doesn't Exist ({1}).", itemIndex, contractBillEntity.ContractBillDTEntity.PartNumber));
                        }

                        // Unit is overwritten with the inventory item's SellUnit, so the sheet's
                        // Unit column has no effect on the import.
                        contractBillEntity.ContractBillDTEntity.Unit = inventory.Where(k => k.PartNumber == contractBillEntity.ContractBillDTEntity.PartNumber).FirstOrDefault().SellUnit;

                        if (string.IsNullOrEmpty(contractBillEntity.ContractBillDTEntity.Location))
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Location Is Required.", itemIndex));
                        }
                        if (contractBillEntity.ContractBillDTEntity.Location.Length > 20)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Location Is 20.", itemIndex));
                        }
                        // The location must match a LocName exactly and be at most 20 characters
                        // long.
                        if (inventoryLocation.Where(l => l.LocName == contractBillEntity.ContractBillDTEntity.Location).FirstOrDefault() == null)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Location Doesn't Exist ({1}).", itemIndex, contractBillEntity.ContractBillDTEntity.Location));
                        }
                        // PriceEaInc is made non-negative. LoadFile does not set it, so file
                        // entries keep whatever the entity holds by default.
                        if (contractBillEntity.ContractBillDTEntity.PriceEaInc < 0)
                        {
                            contractBillEntity.ContractBillDTEntity.PriceEaInc = contractBillEntity.ContractBillDTEntity.PriceEaInc * -1;
                        }
                        if (isTaxSetup)
                        {
                            // The line tax takes the sign of Qty. Qty -2 with LineTaxAmt 5 gives
                            // -5. Qty 0 leaves the amount unchanged.
                            if ((contractBillEntity.ContractBillDTEntity.Qty < 0 && contractBillEntity.ContractBillDTEntity.LineTaxAmt > 0)
                                || (contractBillEntity.ContractBillDTEntity.Qty > 0 && contractBillEntity.ContractBillDTEntity.LineTaxAmt < 0))
                            {
                                contractBillEntity.ContractBillDTEntity.LineTaxAmt = contractBillEntity.ContractBillDTEntity.LineTaxAmt * -1;
                            }
                        }
                        // LineTotInc follows Qty's sign in the same way. LoadFile fills LineTot,
                        // not LineTotInc.
                        if ((contractBillEntity.ContractBillDTEntity.Qty < 0 && contractBillEntity.ContractBillDTEntity.LineTotInc > 0)
                                || (contractBillEntity.ContractBillDTEntity.Qty > 0 && contractBillEntity.ContractBillDTEntity.LineTotInc < 0))
                        {
                            contractBillEntity.ContractBillDTEntity.LineTotInc = contractBillEntity.ContractBillDTEntity.LineTotInc * -1;
                        }
                        // The line discount takes the opposite sign to Qty. Qty 3 with LineDiscAmt
                        // 4 gives -4, and Qty -3 with -4 gives 4.
                        if ((contractBillEntity.ContractBillDTEntity.Qty < 0 && contractBillEntity.ContractBillDTEntity.LineDiscAmt < 0)
                                || (contractBillEntity.ContractBillDTEntity.Qty > 0 && contractBillEntity.ContractBillDTEntity.LineDiscAmt > 0))
                        {
                            contractBillEntity.ContractBillDTEntity.LineDiscAmt = contractBillEntity.ContractBillDTEntity.LineDiscAmt * -1;
                        }
                        // A null tax code is rejected even before the isTaxSetup checks.
                        if (contractBillEntity.ContractBillDTEntity.TaxCode == null)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Tax Code Is Required.", itemIndex));
                        }
                        if (isTaxSetup)
                        {
                            if (string.IsNullOrEmpty(contractBillEntity.ContractBillDTEntity.TaxCode))
                            {
                                throw new InvalidUserOperationException(string.Format("Line {0}: Tax Code Is Required.", itemIndex));
                            }
                            // The tax code may be at most two characters long and must exist in
                            // the tax code list by exact match.
                            if (contractBillEntity.ContractBillDTEntity.TaxCode.Length > 2)
                            {
                                throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Tax Code Is 2.", itemIndex));
                            }
                            if (taxCodes.Where(t => t.TaxCode == contractBillEntity.ContractBillDTEntity.TaxCode).FirstOrDefault() == null)
                            {
                                throw new InvalidUserOperationException(string.Format("Line {0}: Tax Code Doesn't Exist ({1}).", itemIndex, contractBillEntity.ContractBillDTEntity.TaxCode));
                            }
                        }
                        else
                        {
                            contractBillEntity.ContractBillDTEntity.TaxCode = "";
                        }
                        if (contractBillEntity.ContractBillDTEntity.LineDiscPerc < 0)
                        {
                            contractBillEntity.ContractBillDTEntity.LineDiscPerc = contractBillEntity.ContractBillDTEntity.LineDiscPerc * -1;
                        }
                        if (contractBillEntity.Notes == null)
                        {
                            contractBillEntity.Notes = string.Empty;
                        }
                        else if (contractBillEntity.Notes.Length > 500)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Notes Is 500.", itemIndex));
                        }
                        // Paid By is required, may be at most 40 characters long, and must match a
                        // tender type Name exactly.
                        if (contractBillEntity.PaidBy == null)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Paid By Is Required.", itemIndex));
                        }
                        if (contractBillEntity.PaidBy.Length > 40)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: The Maximum Length Of Paid By Is 40.", itemIndex));
                        }
                        if (tenderTypes.Where(t => t.Name == contractBillEntity.PaidBy).FirstOrDefault() == null)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Paid By Doesn't Exist ({1}).", itemIndex, contractBillEntity.PaidBy));
                        }

                        if (string.IsNullOrEmpty(contractBillEntity.ContBillType))
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Contract Billing Types Is Required.", itemIndex));
                        }

                        // Awaited once per entry, so validation costs one database round trip per
                        // entry. A null result means the billing type is unknown.
                        if ((await _commonAccessDB.GetContractBillTypesData(contractBillEntity.ContBillType)) == null)
                        {
                            throw new InvalidUserOperationException(string.Format("Line {0}: Contract Billing Types Doesn't Exist ({1}).", itemIndex, contractBillEntity.ContBillType));
                        }

                        #endregion
                    }
                    // Raised only after every entry passed validation, before any write begins.
                    EvenOpenProgressStatus();

                    #region Fetch BizRule Details
                    

                    // GetConnection runs before connect is passed by reference into clTaxCodes.
                    // The same tax object is then handed to every import call.
                    GetConnection();

                    NorreLio.Palladium.Common.Tax.clTaxCodes TaxCodes = new NorreLio.Palladium.Common.Tax.clTaxCodes(NorreLio.Palladium.Common.Tax.modTxFunctions.PL_TaxType.PL_TaxType_TAXONLY, ref connect);

                    #endregion

                    // The counters are reset here. They are passed into each import call and
                    // replaced from its reply, so they run across the whole list.
                    itemIndex = 0;
                    totalInserted = 0;
                    totalUpdated = 0;
                    string importResult = string.Empty;
                    // The writes run on a thread-pool thread. The counters and importResult are
                    // captured by the lambda, so their final values are visible after the await.
                    await Task.Run(async () =>
                    {
                        // One transaction covers every write.
                        // TransactionScopeAsyncFlowOption.Enabled lets the ambient transaction
                        // follow the awaits inside it. Disposing the scope without Complete rolls
                        // back all the writes.
                        using (var scope = new TransactionScope(TransactionScopeAsyncFlowOption.Enabled))
                        {
                            foreach (ContractBillEntity contractBillEntity in ContractBillList)
                            {
                                itemIndex++;
                                // The reply is either "updated~inserted", an empty string, or an
                                // error message.
                                importResult = await _contractBillInvoiceImportExportDb.ImportContractBillData(contractBillEntity, TaxCodes, totalInserted, totalUpdated);
                                // A reply of "2~5" sets totalUpdated to 2 and totalInserted to 5.
                                // A reply with '~' that does not split into exactly two parts
                                // leaves the counts unchanged. A non-numeric part makes
                                // Convert.ToInt32 throw.
                                if (importResult.Contains('~'))
                                {
                                    string[] results = importResult.Split('~');
                                    if (results.Length == 2)
                                    {
                                        totalUpdated = Convert.ToInt32(results[0]);
                                        totalInserted = Convert.ToInt32(results[1]);
                                    }
                                }
                                else if (!string.IsNullOrEmpty(importResult))
                                {
                                    // Any other non-empty reply is treated as an error. Throwing
                                    // leaves the scope without Complete, so every entry written
                                    // earlier is rolled back. The message gets " : Line n" with
                                    // the one-based position appended.
                                    throw new InvalidUserOperationException(importResult + ": Line " + itemIndex);
                                }

                                if (EventUpdateProgressStatus != null)
                                {
                                    // From the worker thread this test is false, so each update is
                                    // marshalled to the UI dispatcher and waits for the handlers.
                                    if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                                    {
                                        EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatus, itemIndex, ContractBillList.Count));
                                    }
                                    else
                                    {
                                        System.Windows.Application.Current.Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Normal,
                                        (System.Action)delegate
                                        {
                                            EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatus, itemIndex, ContractBillList.Count));
                                        }
                                        );
                                    }
                                }
                            }
                            // Only the last reply decides the commit. If the final entry returned
                            // an empty string, the scope is disposed without Complete and all
                            // writes roll back without an error.
                            if (importResult.Contains('~'))
                            {
                                scope.Complete();
                            }
                        }
                    });

                    // Clears the progress text after a committed or silently rolled-back run.
                    if (EventUpdateProgressStatus != null)
                    {
                        EventUpdateProgressStatus("");
                    }

                    // Any error reply has already thrown, so importResult is non-empty here only
                    // when the last reply carried counts. The message lists updated before
                    // inserted, as the format arguments are ordered.
                    if (!string.IsNullOrEmpty(importResult))
                    {
                        MessageBox.Show(string.Format(ExceptionMessage.ContractBillUpdatedRecord, totalUpdated, totalInserted), System.Windows.Forms.Application.ProductName,
                           System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                    }

                }
            }
            catch (Exception exception)
            {
                // Clears the progress text for validation failures and write failures alike, then
                // shows the error. Nothing is rethrown.
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
                Palladium.CustomControls.ErrorDialog.ShowDialog(exception, false);
            }
            finally
            {
                // Released by the call that set it, including after an early return on No or on
                // an empty list.
                if (ownsLoad)
                    _isLoading = false;
            }
        }


        /// <summary>
        /// DeleteSelectedData
        /// </summary>
        private void DeleteSelectedData()
        {
            // Does nothing when no list is loaded or no entry is selected. Otherwise it removes
            // the entry from the in-memory collection only, and no repository is called.
            if (ContractBillList != null && SelectedContractBill != null)
            {
                ContractBillList.Remove(SelectedContractBill);
            }
        }
    }
}
