/*
 * Backs a screen that lists vendor contacts and imports the listed rows in one transaction. The
 * contacts are either fetched from the database or read from an Excel sheet. The constructor
 * builds the commands once, pointing them at the fetch, sheet load, import and remove methods, all
 * of which work on VendorContactEntities. Fetch and import share the _isLoading flag, so a second
 * request while one runs is ignored. Progress reaches the view through the two events, with
 * per-row updates marshaled to the UI thread. The import ends with a message box showing either
 * the update and insert counts or the error it met.
 */
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Transactions;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Threading;
using RelayCommand = GalaSoft.MvvmLight.Command.RelayCommand;

namespace Palladium.ViewModels.ControlPanel
{
    public class VendorsContactsImportViewModel : BaseViewModel
    {
        #region const

        /// <summary>
        /// Repository used by both the fetch and the import.
        /// </summary>
        private VendorContactsImportDB _vendorContactsImportDB;

        #endregion const

        #region Public declarations

        public RelayCommand GetVendorsCommand { get; set; }
        public RelayCommand LoadFileCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }

        #endregion Public declarations

        #region Events

        // This is the method that is passed
        public delegate void DlgtOpenProgressStatusUpdate(string i);

        /// <summary>
        /// Signature of the event raised before a fetch or import starts reporting progress.
        /// </summary>
        public delegate void DlgtOpenProgressStatus();

        // Defines the event
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        /// <summary>
        /// Invoked without a null check, so the view must attach a handler before a fetch or import
        /// runs.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpentProgressStatus;

        #endregion Events

        #region Private variables

        /// <summary>
        /// Starts as an empty collection, which ImportFile relies on when it reads Count directly.
        /// </summary>
        private ObservableCollection<VendorContactsEntity> _vendorContactEntities = new ObservableCollection<VendorContactsEntity>();
        public ObservableCollection<VendorContactsEntity> VendorContactEntities
        {
            get
            {
                return _vendorContactEntities;
            }
            set
            {
                _vendorContactEntities = value;
                RaisePropertyChanged(() => VendorContactEntities);
            }
        }

        /// <summary>
        /// Starts as a fresh entity that is not in the list, so RemoveItem before any selection
        /// passes its null check and removes nothing.
        /// </summary>
        private VendorContactsEntity _selectedVendorContactEntity = new VendorContactsEntity();

        public VendorContactsEntity SelectedVendorContactEntity
        {
            get { return _selectedVendorContactEntity; }
            set { _selectedVendorContactEntity = value; RaisePropertyChanged(() => SelectedVendorContactEntity); }
        }

        /// <summary>
        /// Rows converted from the last loaded sheet.
        /// </summary>
        private List<VendorContactsEntity> _lstExcelData = new List<VendorContactsEntity>();

        /// <summary>
        /// Expected headers, in the order the sheet's first sixteen columns must have.
        /// </summary>
        private string[] _arrayFields = new string[]
        {
            "Name",
            "Vendor Name",
            "Job Title",
            "Email",
            "Telephone",
            "Fax",
            "Cell Phone",
            "Street1",
            "Street2",
            "City",
            "Province",
            "Postal",
            "Notes",
            "Facebook",
            "LinkedIn",
            "Skype"
         };

        /// <summary>
        /// Older header names at the same positions; a sheet that still uses them has each one
        /// renamed to the matching _arrayFields entry before the header check.
        /// </summary>
        private string[] _arrayFieldsOld = new string[]
        {
            "strName",
            "strVendName",
            "strJobTitle",
            "strEmail",
            "strTel",
            "strFax",
            "strCell",
            "strStreet1",
            "strStreet2",
            "strCity",
            "strProvince",
            "strPostal",
            "strNotes",
            "strFacebook",
            "strLinkedIn",
            "strSkype"
        };

        private bool _isVisibleVendorContactEntities;
        private bool _isLoading;
        /// <summary>
        /// Marks a fetch refused because another load was running, so its finally block leaves the
        /// progress text alone.
        /// </summary>
        private bool _isReturn;

        public bool IsVisibleVendorContactEntities
        {
            get
            {
                return _isVisibleVendorContactEntities;
            }

            set
            {
                _isVisibleVendorContactEntities = value;
                RaisePropertyChanged(() => IsVisibleVendorContactEntities);
            }
        }

        #endregion Private variables

        #region constructor

        public VendorsContactsImportViewModel()
        {
            // Sets the global default only when no home currency is configured yet.
            if (string.IsNullOrEmpty(SystemVariables.PL_HomeCurrencyCode))
                SystemVariables.PL_HomeCurrencyCode = "ZAR";
            _vendorContactsImportDB = new VendorContactsImportDB();
            // Built once here without CanExecute, so each method has to guard itself against
            // repeated runs.
            GetVendorsCommand = new RelayCommand(BindVendorContacts);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
        }

        #endregion constructor

        #region Methods

        /// <summary>
        /// Fetches all vendor contacts on a worker thread, reports one progress step per row, then
        /// replaces the grid list.
        /// </summary>
        private async void BindVendorContacts()
        {
            bool ownsLoad = false;
            try
            {
                // A refused call sets _isReturn, so its finally block clears neither the flag nor
                // the status of the running operation.
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }

                _isLoading = true;
                ownsLoad = true;

                IsVisibleVendorContactEntities = true;

                await Task.Run(async () =>
                {
                    var entities = new ObservableCollection<VendorContactsEntity>(await _vendorContactsImportDB.GetVendorContactsData());

                    // Raises the start event on the UI thread, marshaling through a synchronous
                    // Invoke when called from the worker.
                    if (Application.Current.Dispatcher.CheckAccess())
                    {
                        EvenOpentProgressStatus();
                    }
                    else
                    {
                        Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, new Action(
                        delegate
                        {
                            EvenOpentProgressStatus();
                        }));
                    }

                    for (int i = 0; i < entities.Count; i++)
                    {
                        Thread.Sleep(1);

                        // Dispatcher.Invoke is synchronous, so the lambda reads i before the loop
                        // moves on. For 2 rows the texts use 0 and 1 with total 2, sent 1 ms
                        // apart.
                        Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, new Action(() => EventUpdateProgressStatus?.Invoke(string.Format(SystemVariables.GetStatusStatic, i, entities.Count()))));
                    }
                    // Assigned from the worker thread, after the progress loop ends.
                    VendorContactEntities = entities;
                });
                _isReturn = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Only the owning call releases the flag, and the status is cleared unless this
                // call was refused.
                if (ownsLoad)
                    _isLoading = false;
                if (!_isReturn)
                {
                    EventUpdateProgressStatus?.Invoke("");
                }
            }
        }

        /// <summary>
        /// Checks the first sixteen headers by position, renaming old names first, then converts
        /// the table and shows the rows. A mismatch throws ImportArgumentException, which is caught
        /// below and shown.
        /// </summary>
        private void LoadFile()
        {
            try
            {
                var dataTable = CommonFunctions.GetDataTableFromExcel();

                if (dataTable != null)
                {
                    int count = 0;
                    foreach (DataColumn column in dataTable.Columns)
                    {
                        try
                        {
                            // When the old name is absent, the name indexer yields no column and
                            // the rename throws; the exception is swallowed so new-style sheets
                            // pass.
                            dataTable.Columns[_arrayFieldsOld[count]].ColumnName = _arrayFields[count];
                        }
                        catch (Exception ex)
                        {
                            // Do nothing
                        }
                        // Case-sensitive check of the expected header against the actual one at
                        // this position. For example, a sheet starting with "Vendor Name", "Name"
                        // fails at position 0 with the Name message.
                        if (string.Compare(_arrayFields[count], column.ToString()) != 0)
                        {
                            switch (_arrayFields[count])
                            {
                                case "Vendor Name":
                                    // Three positions name the missing column with configurable
                                    // labels from SystemVariables instead of the fixed header
                                    // text.
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, (SystemVariables.PL_NameVendors) + " Name"));

                                case "Province":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, (SystemVariables.PL_NameStateProv)));

                                case "Postal":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, (SystemVariables.PL_NamePostal)));

                                default:
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, (_arrayFields[count])));
                            }
                        }

                        count += 1;

                        // Columns past the sixteenth are not checked and stay in the table.
                        if (count == 16)
                        {
                            break;
                        }
                    }
                    _lstExcelData = CommonFunctions.ConvertTo<VendorContactsEntity>(dataTable, true);
                    // The converted rows replace the grid contents, dropping any earlier fetch or
                    // removals.
                    VendorContactEntities = new ObservableCollection<VendorContactsEntity>(_lstExcelData);
                    IsVisibleVendorContactEntities = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Imports every listed contact in one transaction and counts inserts and updates from each
        /// result string. It stops at the first result that contains "error".
        /// </summary>
        private async void ImportFile()
        {
            bool ownsLoad = false;
            try
            {
                if (_isLoading)
                    return;
                _isLoading = true;
                ownsLoad = true;
                int insertCount = 0;
                int updateCount = 0;
                int importRslt = 0;
                // A declined confirmation returns through the finally block, which releases the
                // flag.
                if (VendorContactEntities.Count > 0)
                {
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                        return;

                    //Validate Null values before Import
                    for (int i = 0; i < VendorContactEntities.Count; i++)
                    {
                        // The change is made on the listed entities themselves, so the empty
                        // emails remain even if the import later fails.
                        if (VendorContactEntities[i].Email == null)
                        {
                            VendorContactEntities[i].Email = "";
                        }
                    }

                    EvenOpentProgressStatus();

                    string importResult = string.Empty;

                    await Task.Run(async () =>
                    {
                        // Required scope with a 15-minute timeout, so the whole batch must finish
                        // in that time. Async flow lets the ambient transaction follow the awaits
                        // onto other threads.
                        using (var scope = new TransactionScope(TransactionScopeOption.Required, new TimeSpan(0, 15, 0), TransactionScopeAsyncFlowOption.Enabled))
                        {
                            foreach (var vendorContactEntity in VendorContactEntities)
                            {
                                // Counts rows attempted, including a failing one, and feeds the
                                // progress text.
                                importRslt++;
                                importResult = await _vendorContactsImportDB.ImportVendorContacts(vendorContactEntity);

                                Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, new Action(() => EventUpdateProgressStatus?.Invoke(string.Format(SystemVariables.ImportStatus, importRslt, VendorContactEntities.Count))));

                                // The match is made on the lowercased text, so any casing of
                                // "error" stops the loop; the failing row's result stays in
                                // importResult for parsing below.
                                if (importResult.ToLower().Contains("error"))
                                {
                                    break;
                                }
                                else
                                {
                                    // Reads the text two characters past the first colon. For
                                    // example, "x: 1" gives "1" and counts an insert, while "x: 2"
                                    // or any other value counts an update.
                                    if (importResult.Substring(importResult.IndexOf(":") + 2) == "1")
                                    {
                                        insertCount += 1;
                                    }
                                    else
                                    {
                                        updateCount += 1;
                                    }
                                }
                            }

                            // The scope completes only when the last result has no error;
                            // otherwise disposing it rolls back every row saved in this run.
                            if (!importResult.ToLower().Contains("error"))
                            {
                                scope.Complete();
                            }
                        }
                    });

                    string errorMessage = string.Empty;
                    // Strips surrounding double quotes before the result is parsed.
                    importResult = importResult.TrimStart('"');
                    importResult = importResult.TrimEnd('"');

                    if (importResult.ToLower().Contains("error"))
                    {
                        EventUpdateProgressStatus?.Invoke("");
                        // The number is the text between the first space and the first colon. For
                        // "Error 547: text" the start is 6 and the length is 9-5-1 = 3, giving
                        // "547", and errorMessage becomes " text". Non-numeric text makes ToInt16
                        // throw, and the outer catch shows that exception.
                        var intErrorNumber = Convert.ToInt16(importResult.Substring((importResult.ToLower().IndexOf(' ') + 1), (importResult.IndexOf(':') - importResult.IndexOf(' ') - 1)));
                        errorMessage = importResult.Substring(importResult.IndexOf(':') + 1);

                        // Errors 547 and 8152 get their own message; other error numbers show
                        // the returned error text.
                        if (intErrorNumber == 547)
                        {
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportContactError547, SystemVariables.PL_NameVendors, errorMessage), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK,
   System.Windows.Forms.MessageBoxIcon.Warning);
                        }
                        else if (intErrorNumber == 8152)
                        {
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportError8152, errorMessage), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK,
   System.Windows.Forms.MessageBoxIcon.Warning);
                        }
                        else
                        {
                            System.Windows.Forms.MessageBox.Show(importResult, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK,
   System.Windows.Forms.MessageBoxIcon.Warning);
                        }

                        // Returns after the warning, so no counts are shown for a rolled-back
                        // batch.
                        return;
                    }

                    EventUpdateProgressStatus?.Invoke("");

                    // ImportCount receives the update count first and the insert count second.
                    System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportCount, (updateCount), (insertCount)), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK,
System.Windows.Forms.MessageBoxIcon.Information);
                }
            }
            catch (Exception ex)
            {
                // Clears the progress text and then shows the exception, for failures on either
                // thread.
                EventUpdateProgressStatus?.Invoke("");
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Releases the flag on every exit taken after it was set, including the declined
                // confirmation and the error return.
                if (ownsLoad)
                    _isLoading = false;
            }
        }

        /// <summary>
        /// Removes the selected contact from the in-memory list only: the database is untouched,
        /// and the row is skipped by the next import.
        /// </summary>
        private void RemoveItem()
        {
            if (SelectedVendorContactEntity != null)
                VendorContactEntities.Remove(SelectedVendorContactEntity);
        }

        #endregion Methods
    }
}
