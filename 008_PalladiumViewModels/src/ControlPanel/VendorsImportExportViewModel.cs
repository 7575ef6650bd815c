/*
 * Lists vendors from the database, loads a vendor spreadsheet into the same grid for review, lets
 * the user drop rows, and writes the grid rows to the database in one transaction. BindVendors and
 * LoadFile both replace VendorEntities and dtOldVendorData, which ImportFile then reads as the
 * rows to write and as the accounts held before the import. After a successful import, and only
 * when control accounts are allowed, ImportFile compares each vendor's AP and prepayment accounts
 * with the old data. It then either posts balancing journals or puts the previous accounts back.
 * The _isLoading flag keeps BindVendors and ImportFile from running at the same time, and
 * EvenOpenProgressStatus is raised without a null check, so the view needs to subscribe to it
 * before either runs.
 */
#region "--REFERENCES--"
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Threading;

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;

using Palladium.Common.Shared;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Helpers;
using Palladium.CustomControls;

using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Common.Enums;

using System.Transactions;

using MimeKit;
using DevExpress.Xpf.Bars;

#endregion

namespace Palladium.ViewModels.ControlPanel
{
    public class VendorsImportExportViewModel : BaseViewModel
    {
        #region --Attributes--

        /// <summary>
        /// The grid rows. BindVendors and LoadFile replace the whole collection, RemoveItem shrinks
        /// it, and ImportFile writes each remaining row in order.
        /// </summary>
        ObservableCollection<VendorEntity> _vendorEntities = new ObservableCollection<VendorEntity>();
        /// <summary>
        /// Starts as an empty entity rather than null. RemoveItem passes it to Remove, which leaves
        /// the collection as it is when the entity is not in it.
        /// </summary>
        VendorEntity _selectedVendor = new VendorEntity();

        /// <summary>
        /// The rows converted from the last sheet that passed the header check; LoadFile sets it
        /// and copies it into the grid.
        /// </summary>
        List<VendorEntity> _lstExcelData = new List<VendorEntity>();
        DataTable dtOldVendorData = new DataTable();
        /// <summary>
        /// The database rows as a list, kept by BindVendors as the source for dtOldVendorData.
        /// </summary>
        List<VendorEntity> lstOldVendorData = new List<VendorEntity>();

        CurrencyDB _currencydb;

        /// <summary>
        /// _isLoading is true while a BindVendors or ImportFile call owns the work; _isReturn
        /// records that a BindVendors call arrived during a running load.
        /// </summary>
        bool _isVisibleVendorEntities, _isLoading, _isReturn;

        VendorsImportExportDB _vendorsImportExportDB = null;

        #region --ExcelCheckCols--

        /// <summary>
        /// Expected sheet headers in column order. LoadFile checks the sheet's column at position i
        /// against entry i here, so a new column has to go into both arrays at the same index.
        /// </summary>
        string[] _arrayFields = new string[]
        {"Vendor Name","Description","Contact","Street1","Street2","City","Province",
         "Postal","Country","Country Code","Phone","Cell Phone","Fax","Email","VAT","CK",
         "Field1","Field2","Field3","Field4","Field5","Field6","Field7","Field8","Field9","Field10",
         "Field11","Field12","Notes","Term","Category","Department","Currency","Tender Type","Trade Disc Perc", "IsInactive",
         "IsInvWorkflowNew","IsInvWorkflowGRV","IsInvWorkflowPO","Website", "Tax Code", "AP Account", "Prepay Account"};

        /// <summary>
        /// Older header names, index-aligned with _arrayFields. A sheet that still uses them is
        /// renamed first, so a column "strVendName" becomes "Vendor Name" before the header check.
        /// </summary>
        string[] _arrayFieldsOld = new string[]
        {"strVendName","strVendDesc","strContact","strStreet1","strStreet2","strCity","strProvince",
         "strPostal","strCountry","strCountryCode","strPhone","strCellPhone","strFax","strEmail","strVAT","strCK",
         "strField1","strField2","strField3","strField4","strField5","strField6","strField7","strField8","strField9","strField10",
         "strField11","strField12","strNotes","strTerm","strVendCategory","intDept","strCurrency","strTenderType","decTradeDiscPerc", "bitInactive",
         "bitInvWorkflowNew","bitInvWorkflowGRV","bitInvWorkflowPO","strWebsite","strTaxCode", "intGLNumberAP", "intGLNumberPrePay"};

        #endregion

        #endregion

        #region --Command--

        /// <summary>
        /// The four commands are created in the constructor, and each one runs a parameterless
        /// method of this class.
        /// </summary>
        public RelayCommand GetVendorsCommand { get; set; }

        public RelayCommand LoadFileCommand { get; set; }

        public RelayCommand ImportFileCommand { get; set; }

        public RelayCommand DeleteCommand { get; set; }

        #endregion

        #region --Properties--

        /// <summary>
        /// BindVendors assigns this from inside Task.Run, so the setter and its change notification
        /// can run off the UI thread.
        /// </summary>
        public ObservableCollection<VendorEntity> VendorEntities
        {
            get
            {
                return _vendorEntities;
            }
            set
            {
                _vendorEntities = value;
                RaisePropertyChanged(() => VendorEntities);
            }
        }

        /// <summary>
        /// The row that DeleteCommand removes from the grid.
        /// </summary>
        public VendorEntity SelectedVendorEntity
        {
            get
            {
                return _selectedVendor;
            }
            set
            {
                _selectedVendor = value;
                RaisePropertyChanged(() => SelectedVendorEntity);
            }
        }

        /// <summary>
        /// Set to true by BindVendors and LoadFile; nothing in this class sets it back to false.
        /// </summary>
        public bool IsVisibleVendorEntities
        {
            get
            {
                return _isVisibleVendorEntities;
            }

            set
            {
                _isVisibleVendorEntities = value;
                RaisePropertyChanged(() => IsVisibleVendorEntities);
            }
        }

        #endregion

        #region --Constructor--

        public VendorsImportExportViewModel()
        {
            // The home currency code is set here only when none is set yet, and every import
            // passes it to ImportVendors.
            if (string.IsNullOrWhiteSpace(SystemVariables.PL_HomeCurrencyCode))
                SystemVariables.PL_HomeCurrencyCode = "ZAR";
            // Both data objects are created once here and reused by every command of this view
            // model.
            _currencydb = new CurrencyDB();
            _vendorsImportExportDB = new VendorsImportExportDB();

            GetVendorsCommand = new RelayCommand(BindVendors);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
        }

        #endregion

        #region --Method--

        /// <summary>
        /// Reads every vendor on a worker thread, opens the progress display, and keeps the rows as
        /// the old data for ImportFile. It then steps the progress text once per row and shows the
        /// rows in the grid.
        /// </summary>
        async void BindVendors()
        {
            // Marks that this call set _isLoading, so an early-returning second call never clears
            // the flag of the load it found running.
            bool ownsLoad = false;
            try
            {
                // A second call made while a load is running sets _isReturn and returns. Its
                // finally block leaves _isLoading to the load still in progress.
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }
                _isLoading = true;
                ownsLoad = true;
                IsVisibleVendorEntities = true;


                // The database read and the progress loop run on a pool thread, and each progress
                // event is marshalled back to the dispatcher.
                await Task.Run(async () =>
                {
                    var result = new ObservableCollection<VendorEntity>(await _vendorsImportExportDB.GetVendorsData());


                    // Inside Task.Run this is normally false, so the Invoke branch runs; the
                    // direct call covers the case where the code is already on the dispatcher
                    // thread.
                    if (Application.Current.Dispatcher.CheckAccess())
                    {
                        EvenOpenProgressStatus.Invoke();
                    }
                    else
                    {
                        Application.Current.Dispatcher.Invoke(
                            DispatcherPriority.Normal
                            , new Action
                            (
                                delegate
                                {

                                    EvenOpenProgressStatus.Invoke();
                                }
                            )
                        );

                    }

                    // Overwrites whatever LoadFile stored, so an import after this compares
                    // against the database rows just read.
                    lstOldVendorData = result.ToList();

                    dtOldVendorData = CommonFunctions.ToDataTable(lstOldVendorData);


                    // The loop does no work per row beyond a sleep of at least one millisecond and
                    // a synchronous dispatcher call, so 2000 vendors take at least two seconds.
                    for (int intRow = 0; intRow < result.Count; intRow++)
                    {
                        System.Threading.Thread.Sleep(1);
                        if (EventUpdateProgressStatus != null)
                        {
                            // Dispatcher.Invoke blocks until the handler has run, so the captured
                            // intRow is still the current value. It is zero-based, so the first
                            // step shows 0 of the count.
                            Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, new Action(() => EventUpdateProgressStatus.Invoke(string.Format(SystemVariables.GetStatusStatic, intRow, result.Count()))));
                        }
                    }

                    VendorEntities = result;


                });



                // Reached only when the load finished without an exception. Clearing the flag here
                // lets the finally block reset _isLoading and clear the progress text.
                _isReturn = false;



            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
            finally
            {
                // Trace: a second call that returned early has _isReturn true and ownsLoad false,
                // so it does nothing. The owning call that finishes normally has reset _isReturn
                // to false, so it clears both. An owning call that threw after a second call set
                // _isReturn takes the else branch and clears only _isLoading.
                if (_isReturn == false)
                {
                    _isLoading = false;
                    if (EventUpdateProgressStatus != null)
                        EventUpdateProgressStatus.Invoke("");
                }
                else if (ownsLoad)
                {
                    _isLoading = false;
                }
            }
        }
        /// <summary>
        /// Raised with formatted progress text, or with an empty string to clear the display.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        /// <summary>
        /// Raised once before progress starts, by BindVendors and by ImportFile after the user
        /// confirms.
        /// </summary>
        public delegate void DlgtOpenProgressStatus();

        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        /// <summary>
        /// Reads a sheet through CommonFunctions, renames old headers, and checks each column
        /// position against the expected names. It then snapshots the stored vendor accounts and
        /// shows the sheet rows in the grid. A null table leaves the grid and the old data
        /// unchanged.
        /// </summary>
        void LoadFile()
        {
            try
            {
                DataTable dtExcelData = CommonFunctions.GetDataTableFromExcel();
                if (dtExcelData != null)
                {

                    int count = 0;
                    // count indexes both header arrays while the sheet's columns are walked by
                    // position. Columns after the last expected one are never checked because of
                    // the break below. A sheet with fewer columns ends the loop after its last
                    // column, so only the columns it has are checked.
                    foreach (DataColumn dc in dtExcelData.Columns)
                    {
                        try
                        {
                            // Renames the column that carries the old name at this index, wherever
                            // it sits. When no column has that name, the name lookup gives null,
                            // the assignment throws, and the empty catch skips the rename.
                            dtExcelData.Columns[_arrayFieldsOld[count]].ColumnName = _arrayFields[count];
                        }
                        catch (Exception) { }

                        // The header now at this position must equal the expected name exactly,
                        // case included, so "vendor name" in the first column stops the load.
                        if (String.Compare(_arrayFields[count], dc.ToString()) != 0)
                        {
                            // A few headers are reported under display names from SystemVariables,
                            // and the rest by their expected header. The first mismatch aborts the
                            // load, and the grid keeps its previous rows.
                            switch (_arrayFields[count])
                            {
                                case "Vendor Name":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameVendors + " Name"));
                                case "Description":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameVendors + " Description"));
                                case "Province":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameStateProv));
                                case "Postal":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NamePostal));
                                case "Trade Disc Perc":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Trade Discount Percentage"));
                                case "Inv Workflow New":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Invoice Workflow: New"));
                                case "Inv Workflow GRV":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Invoice Workflow: Goods Received Voucher"));
                                case "Inv Workflow PO":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Invoice Workflow: Purchase Order"));
                                default:
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[count]));
                            }
                        }
                        // count moves on before the test, so the loop stops once every expected
                        // name has been checked.
                        if (++count == _arrayFields.Length)
                        {
                            break;
                        }
                    }
                    // The vendors' accounts as stored in the database when the sheet is loaded
                    // become the "old" data, which ImportFile compares its account changes against.
                    dtOldVendorData = CommonFunctions.ToDataTable(_vendorsImportExportDB.GetVendorssWithAccountNumbers(null));

                    // The rows become VendorEntity objects and replace the grid contents, so a
                    // later ImportFile writes the sheet rather than the database list.
                    _lstExcelData = dtExcelData.ConvertTo<VendorEntity>(false, false);
                    VendorEntities = new ObservableCollection<VendorEntity>(_lstExcelData);
                    IsVisibleVendorEntities = true;
                }
            }
            catch (Exception ex)
            {
                // Header mismatches arrive here as ImportArgumentException and are shown to the
                // user.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Imports every grid row in one transaction after the user confirms and every currency is
        /// known. When control accounts are allowed, it then reconciles changed AP and prepayment
        /// accounts through journals or by restoring the previous accounts. The account data is
        /// read before the transaction because the import overwrites it.
        /// </summary>
        async void ImportFile()
        {
            // The vendor accounts read before the import; the catch block writes them back if a
            // later step fails.
            List<VendorEntity> allVendorEntities = new List<VendorEntity>();
            // Together with blnJournalsPosted this decides whether the catch restores the
            // accounts.
            bool blnAllowControlAccAP = false;
            bool ownsLoad = false;
            bool blnJournalsPosted = false;
            try
            {
                // Returns silently while another load or import runs. ownsLoad stays false, so the
                // finally block does not clear the other call's flag.
                if (_isLoading) return;
                _isLoading = true;
                ownsLoad = true;
                int itemIndex = 0;
                int insertCount = 0, updateCount = 0;
                string result = string.Empty;

                // An empty grid does nothing.
                if (VendorEntities.Count > 0)
                {
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName,
                        System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                    {
                        EvenOpenProgressStatus.Invoke();
                        string importResult = string.Empty;
                        // The old data comes from dtOldVendorData. After BindVendors this holds
                        // the database rows; after LoadFile it holds the vendors' accounts read
                        // from the database when the sheet was loaded.
                        List<VendorEntity> _lstOldData = dtOldVendorData.ConvertTo<VendorEntity>(false, false);

                        //To get old data for Vendor Accounts
                        allVendorEntities = _vendorsImportExportDB.GetVendorssWithAccountNumbers(null);

                        //To GET Default AP Prepay Accounts
                        Tuple<string, string> tupleDefaultAccounts = _vendorsImportExportDB.GetDefaultAccountsForAPPrepay();

                        //To store Accounts for which Vendors have been changed from the DB vs the Same of those from the Excel
                        List<VendorEntity> fromVendorsAccounts = new List<VendorEntity>();
                        List<VendorEntity> toVendorAccounts = new List<VendorEntity>();

                        //To GET History of Changed Accounts for Vendors
                        toVendorAccounts = VendorEntities.Where(vendor => vendor.APAccount != tupleDefaultAccounts.Item1 || vendor.PrepayAccount != tupleDefaultAccounts.Item2).ToList();
                        // Old rows with non-default accounts, which the next statement swaps for
                        // the grid entities of the same name.
                        List<VendorEntity> oldVendorAccounts = _lstOldData.Where(x => x.APAccount != tupleDefaultAccounts.Item1 || x.PrepayAccount != tupleDefaultAccounts.Item2).ToList();

                        oldVendorAccounts = (from vend in VendorEntities
                                             join old in oldVendorAccounts on vend.VendorName equals old.VendorName
                                             select vend).ToList();

                        // The grid vendors with non-default accounts and the grid vendors that had
                        // non-default accounts before are combined. A vendor in both lists appears
                        // once, so its balances are counted once in the sums below.
                        toVendorAccounts = toVendorAccounts.Concat(oldVendorAccounts).Distinct().ToList();
                        // The accounts these vendors hold in the database now, read before the
                        // transaction, so they still show the pre-import values.
                        fromVendorsAccounts = _vendorsImportExportDB.GetVendorssWithAccountNumbers(toVendorAccounts.Select(x => x.VendorName).ToArray());


                        var currencies = new ObservableCollection<CurrencyEntity>(await _currencydb.GetCurrencyList());

                        //To GET the Due Balances for the Changed and Unchanged Accounts For Vendors
                        for (int i = 0; i < toVendorAccounts.Count; i++)
                        {
                            string oldAPAcc = string.Empty;
                            if (fromVendorsAccounts != null && fromVendorsAccounts.Count > 0
                                && fromVendorsAccounts.FirstOrDefault(x => x.VendorName == toVendorAccounts[i].VendorName) != null)
                            {
                                oldAPAcc = fromVendorsAccounts.FirstOrDefault(x => x.VendorName == toVendorAccounts[i].VendorName).APAccount;
                            }


                            if (toVendorAccounts[i].APAccount != oldAPAcc)
                            {
                                toVendorAccounts[i].APAccountBalance = _vendorsImportExportDB.GetVendorDueBalance(toVendorAccounts[i].VendorName, Convert.ToInt32(LinkedAccountPickerType.Vendor));
                                toVendorAccounts[i].APJournalDate = _vendorsImportExportDB.GetVendorJournalDate(toVendorAccounts[i].VendorName, Convert.ToInt32(LinkedAccountPickerType.Vendor)) ?? DateTime.Now;

                            }

                            string oldPrepayAcc = string.Empty;
                            if (fromVendorsAccounts != null && fromVendorsAccounts.Count > 0
                                && fromVendorsAccounts.FirstOrDefault(x => x.VendorName == toVendorAccounts[i].VendorName) != null)
                            {
                                oldPrepayAcc = fromVendorsAccounts.FirstOrDefault(x => x.VendorName == toVendorAccounts[i].VendorName).PrepayAccount;
                            }

                            if (toVendorAccounts[i].PrepayAccount != oldPrepayAcc)
                            {
                                toVendorAccounts[i].PrepayAccountBalance = _vendorsImportExportDB.GetVendorDueBalance(toVendorAccounts[i].VendorName, Convert.ToInt32(LinkedAccountPickerType.PrepaymentAccount));
                                toVendorAccounts[i].PrepayJournalDate = _vendorsImportExportDB.GetVendorJournalDate(toVendorAccounts[i].VendorName, Convert.ToInt32(LinkedAccountPickerType.PrepaymentAccount)) ?? DateTime.Now;
                            }
                        }


                        //To check if Currencies Exist or Not other than the ones given by DB
                        for (int intRow = 0; intRow < VendorEntities.Count; intRow++)
                        {
                            if (currencies.Where(x => x.CurrencyCode == VendorEntities[intRow].Currency).Count() <= 0)
                            {
                                if (EventUpdateProgressStatus != null)
                                {
                                    EventUpdateProgressStatus.Invoke("");
                                }
                                System.Windows.Forms.MessageBox.Show("Please enter valid Currency on row: " + (intRow + 1), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                                return;
                            }
                        }



                        await Task.Run(async () =>
                        {
                            // All rows run inside one TransactionScope with a fifteen-minute
                            // timeout, so the import saves every row or none of them. The
                            // ImportVendors calls are awaited inside the scope with async flow
                            // enabled, so they join the ambient transaction on whatever thread each
                            // one resumes on.
                            using (TransactionScope scope = new TransactionScope(TransactionScopeOption.Required, new TimeSpan(0, 15, 0), TransactionScopeAsyncFlowOption.Enabled))
                            {
                                foreach (VendorEntity vendors in VendorEntities)
                                {
                                    // One-based position of the row, passed to ImportVendors and
                                    // shown in the progress text.
                                    itemIndex++;
                                    importResult = await _vendorsImportExportDB.ImportVendors(vendors, SystemVariables.PL_HomeCurrencyCode, itemIndex);
                                    if (EventUpdateProgressStatus != null)
                                    {
                                        Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, new Action(() => EventUpdateProgressStatus.Invoke(string.Format(SystemVariables.ImportStatus, itemIndex, VendorEntities.Count()))));
                                    }
                                    // The first result containing "error" stops the loop, and the
                                    // scope is left without Complete.
                                    if (importResult.ToLower().Contains("error"))
                                    {
                                        break;
                                    }
                                    // The text two characters after the first colon decides the
                                    // count. "Result: 1" gives "1" and counts an insert, and any
                                    // other value counts an update.
                                    if (importResult.Substring(importResult.IndexOf(":") + 2) == "1")
                                    {
                                        insertCount++;
                                    }
                                    else
                                    {
                                        updateCount++;
                                    }

                                    result = "Success: " + updateCount + ", " + insertCount;
                                }
                                if (!importResult.ToLower().Contains("error"))
                                {
                                    scope.Complete();
                                }
                            }
                        });

                        // Surrounding quotes are removed before the error text is parsed.
                        importResult = importResult.TrimStart('"');
                        importResult = importResult.TrimEnd('"');
                        if (importResult.ToLower().Contains("error"))
                        {

                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus.Invoke("");
                            }
                            // The error number sits between the first space and the first colon.
                            // For "Error 547: text" the space is at 5 and the colon at 9, so
                            // Substring(6, 3) gives "547" and message is " text". Text that is not
                            // a number there throws and reaches the catch, where the account
                            // restore does not run because blnAllowControlAccAP is still false.
                            int i = Convert.ToInt16(importResult.Substring(importResult.ToLower().IndexOf(' ') + 1, importResult.IndexOf(':') - importResult.IndexOf(' ') - 1));
                            string message = importResult.Substring(importResult.IndexOf(':') + 1);
                            // Only 547 and 8152 get their own warning text. Any other error number
                            // shows the returned error text.
                            if (i == 547)
                            {
                                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportVendError547, message), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                                return;
                            }
                            else if (i == 8152)
                            {
                                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportError8152, message), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                                return;
                            }
                            else
                            {
                                System.Windows.Forms.MessageBox.Show(importResult, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                                return;
                            }

                        }
                        else
                        {
                            // This result also arms the account restore in the catch block.
                            blnAllowControlAccAP = _vendorsImportExportDB.IsAllowControlAccAP();
                            if (blnAllowControlAccAP)
                            {
                                // Blank old accounts are filled with the defaults, so a vendor
                                // that had no stored account counts as being on the default and is
                                // not seen as changed when its grid row carries the default.
                                for (int i = 0; i < _lstOldData.Count; i++)
                                {
                                    if (string.IsNullOrWhiteSpace(_lstOldData[i].APAccount))
                                    {
                                        _lstOldData[i].APAccount = tupleDefaultAccounts.Item1;
                                    }
                                    if (string.IsNullOrWhiteSpace(_lstOldData[i].PrepayAccount))
                                    {
                                        _lstOldData[i].PrepayAccount = tupleDefaultAccounts.Item2;
                                    }
                                }

                                var vendorsWithUpdatedAccounts = VendorEntities.Where(vendor => vendor.APAccount != tupleDefaultAccounts.Item1 || vendor.PrepayAccount != tupleDefaultAccounts.Item2).ToList();

                                // The grid entities whose AP or prepayment account differs from
                                // the old row of the same name.
                                var vendorsWithTheirOldAccounts = (from updatedVendor in VendorEntities
                                                                   join oldVendor in _lstOldData on updatedVendor.VendorName equals oldVendor.VendorName
                                                                   where updatedVendor.APAccount != oldVendor.APAccount || updatedVendor.PrepayAccount != oldVendor.PrepayAccount
                                                                   select updatedVendor).ToList();


                                // The old rows for those same vendors.
                                var vendorsWithTheirNewAccounts = (from oldVendor in _lstOldData
                                                                   join updatedVendor in vendorsWithTheirOldAccounts on oldVendor.VendorName equals updatedVendor.VendorName
                                                                   select oldVendor).ToList();


                                if (vendorsWithTheirOldAccounts.Count != 0 || vendorsWithUpdatedAccounts.Count != 0 || vendorsWithTheirNewAccounts.Count != 0)
                                {
                                    string prompt = string.Empty;
                                    // The sums pick the message. An AP sum of 1500 with a
                                    // prepayment sum of 0 gives the AP-only text, and both zero
                                    // gives no prompt. A negative sum in either falls through to
                                    // the last, general text.
                                    if (toVendorAccounts.Sum(x => x.APAccountBalance) > 0.00M && toVendorAccounts.Sum(y => y.PrepayAccountBalance) > 0.00M)
                                    {
                                        prompt = "Please be advised that some of the AP Accounts and Prepayment Accounts have changed for specific Vendors. In order to Balance the General Ledger, a Journal Entry will be Processed." + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay;
                                    }
                                    else if (toVendorAccounts.Sum(x => x.APAccountBalance) > 0.00M && toVendorAccounts.Sum(y => y.PrepayAccountBalance) == 0.00M)
                                    {
                                        prompt = "Please be advised that some of the AP Accounts have changed for specific Vendors. In order to Balance the General Ledger, a Journal Entry will be Processed." + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay;
                                    }
                                    else if (toVendorAccounts.Sum(x => x.APAccountBalance) == 0.00M && toVendorAccounts.Sum(y => y.PrepayAccountBalance) > 0.00M)
                                    {
                                        prompt = "Please be advised that some of the Prepayment Accounts have changed for specific Vendors. In order to Balance the General Ledger, a Journal Entry will be Processed." + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay;
                                    }
                                    else if (toVendorAccounts.Sum(x => x.APAccountBalance) == 0.00M && toVendorAccounts.Sum(y => y.PrepayAccountBalance) == 0.00M)
                                    {
                                        prompt = string.Empty;
                                    }
                                    else
                                    {
                                        prompt = "Please be advised that some of the AP Accounts and/or Prepayment Accounts have changed for specific Vendors. In order to Balance the General Ledger, a Journal Entry will be Processed." + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay;
                                    }



                                    // With no prompt, the else branch updates the account flags
                                    // without posting a journal.
                                    if (!string.IsNullOrWhiteSpace(prompt))
                                    {
                                        if (System.Windows.Forms.MessageBox.Show(prompt, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                                        {
                                            // Select only runs its lambda when enumerated, so
                                            // ToList is what actually stamps the home currency and
                                            // the current user on each entity before the journals
                                            // are created.
                                            toVendorAccounts.Select(c => { c.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode; return c; }).ToList();
                                            toVendorAccounts.Select(c => { c.CurrentUser = CommonProperties.PL_oCurrentUser.UserName; return c; }).ToList();

                                            _vendorsImportExportDB.CreateJournalEntriesToBalanceAccounts(toVendorAccounts, fromVendorsAccounts);
                                            // Set right after the journals return and before the
                                            // flag updates, so a failure in those updates no
                                            // longer triggers the account restore.
                                            blnJournalsPosted = true;
                                            _vendorsImportExportDB.UpdateAccountsFlags(vendorsWithUpdatedAccounts, vendorsWithTheirOldAccounts, vendorsWithTheirNewAccounts);
                                            _vendorsImportExportDB.CheckAPPrepayFlagUpdatedCorrectly(tupleDefaultAccounts.Item1, tupleDefaultAccounts.Item2);

                                        }
                                        else
                                        {
                                            // On No, the pre-import accounts go back to the
                                            // database. The matching grid rows are then given the
                                            // same accounts, so the grid shows what is stored.
                                            // ForEach runs at once, so the captured i is the
                                            // current index.
                                            _vendorsImportExportDB.SetVendorsAccountsToDefaultAccounts(fromVendorsAccounts);
                                            for (int i = 0; i < fromVendorsAccounts.Count; i++)
                                            {
                                                VendorEntities.Where(x => x.VendorName == fromVendorsAccounts[i].VendorName).ToList().ForEach(x => x.APAccount = fromVendorsAccounts[i].APAccount);
                                                VendorEntities.Where(y => y.VendorName == fromVendorsAccounts[i].VendorName).ToList().ForEach(y => y.PrepayAccount = fromVendorsAccounts[i].PrepayAccount);

                                            }
                                        }
                                    }
                                    else
                                    {
                                        _vendorsImportExportDB.UpdateAccountsFlags(vendorsWithUpdatedAccounts, vendorsWithTheirOldAccounts, vendorsWithTheirNewAccounts);
                                        _vendorsImportExportDB.CheckAPPrepayFlagUpdatedCorrectly(tupleDefaultAccounts.Item1, tupleDefaultAccounts.Item2);

                                    }
                                }
                            }

                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus.Invoke("");
                            }
                            // Reports the update and insert counts from the transaction loop.
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportCount, updateCount, insertCount), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                        }


                    }
                }
            }
            catch (Exception ex)
            {
                // AllowControlAccAP is switched on only after the import has committed. A failure
                // after that point writes back the vendor accounts that were read before the
                // import, so a failed journal or flag update leaves the previous ledger accounts in
                // place. Once a journal is posted, the imported accounts stay to match it.
                if (VendorEntities.Count > 0 && blnAllowControlAccAP == true && !blnJournalsPosted)
                {
                    _vendorsImportExportDB.UpdateVendorsAccounts(allVendorEntities);
                }
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus.Invoke("");
                }
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Only the call that set _isLoading clears it, including the early returns inside
                // the try block.
                if (ownsLoad)
                    _isLoading = false;
            }
        }

        /// <summary>
        /// Removes the selected row from the grid only; nothing is deleted in the database, and the
        /// next import simply skips that row.
        /// </summary>
        private void RemoveItem()
        {
            if (SelectedVendorEntity != null)
            {
                VendorEntities.Remove(SelectedVendorEntity);
            }
        }
        #endregion
    }
}
