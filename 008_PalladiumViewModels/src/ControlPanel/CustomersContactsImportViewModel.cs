/*
 * Imports customer contacts following the same pattern as the asset import: list from the
 * database, load an Excel sheet with 16 fixed headers, or import the grid rows one by one in one
 * transaction. BindCustomerContacts and ImportFile share the _isLoading flag, and progress reaches
 * the view through the open and update events, with an empty string sent to close the display.
 * Unlike the asset version, progress updates are marshalled to the dispatcher, the transaction has
 * a 15-minute timeout, rows are not validated before the import, and a failed import shows only
 * the error and returns. Constructing the view model can set a global home currency default.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using System.Windows.Threading;
using Palladium.Common.Helpers;
using Palladium.Entities;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Import of Customer Contacts viewmodel
    /// </summary>
    public class CustomersContactsImportViewModel : BaseViewModel
    {
        #region Delegates
        /// <summary>
        /// Signature of the event raised once before progress updates begin.
        /// </summary>
        public delegate void DlgtOpenProgressStatus();
        /// <summary>
        /// Signature of the status text event; the methods pass an empty string at the points where
        /// they close the progress display.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        #endregion

        #region Variables
        /// <summary>
        /// the following is the concrete import customer contacts access repository
        /// </summary>
        private CustomerContactsImportDB _customerContactsImportDB;
        /// <summary>
        /// Grid source: replaced by BindCustomerContacts and LoadFile, and reduced in place by
        /// RemoveItem.
        /// </summary>
        private ObservableCollection<CustomerContactsEntity> _customerContactEntities = new ObservableCollection<CustomerContactsEntity>();
        private CustomerContactsEntity _selectedCustomerContactEntity = new CustomerContactsEntity();
        /// <summary>
        /// Rows converted from the last loaded sheet; the grid holds a copy, so the import reads
        /// the grid and not this list.
        /// </summary>
        private List<CustomerContactsEntity> _lstExcelData = new List<CustomerContactsEntity>();
        private bool _isVisibleCustomerContactEntities;

        /// <summary>
        /// Expected headers in column order, parallel to the legacy names in the next array; both
        /// hold 16 entries, matching the cut-off in LoadFile.
        /// </summary>
        private string[] _arrayFields = new string[] { "Name", "Customer Name", "Job Title", "Email", "Telephone", "Fax", "Cell Phone", "Street1", "Street2", "City", "Province", "Postal", "Notes", "Facebook", "LinkedIn", "Skype" };

        // Old names
        private string[] _arrayFieldsOld = new string[] { "strName", "strCustName", "strJobTitle", "strEmail", "strTel", "strFax", "strCell", "strStreet1", "strStreet2", "strCity", "strProvince", "strPostal", "strNotes", "strFacebook", "strLinkedIn", "strSkype" };

        #endregion

        #region Properties

        /// <summary>
        /// command to get customer contacts
        /// </summary>
        public RelayCommand GetCustomersCommand { get; set; }

        /// <summary>
        /// command to load a file
        /// </summary>
        public RelayCommand LoadFileCommand { get; set; }

        /// <summary>
        /// command to import the file
        /// </summary>
        public RelayCommand ImportFileCommand { get; set; }

        /// <summary>
        /// command to remove the selected contact
        /// </summary>
        public RelayCommand DeleteCommand { get; set; }

        /// <summary>
        /// Raised with status text; the worker loops here send it through the dispatcher.
        /// </summary>
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        /// <summary>
        /// Invoked without a null check, so the view must attach a handler before loading or
        /// importing.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        /// <summary>
        /// Bound to the grid; assigning it raises a property change so the grid rebinds.
        /// </summary>
        public ObservableCollection<CustomerContactsEntity> CustomerContactEntities
        {
            get { return _customerContactEntities; }
            set
            {
                _customerContactEntities = value;
                RaisePropertyChanged(() => CustomerContactEntities);
            }
        }

        /// <summary>
        /// Row chosen in the grid; RemoveItem deletes this item from CustomerContactEntities.
        /// </summary>
        public CustomerContactsEntity SelectedCustomerContactEntity
        {
            get { return _selectedCustomerContactEntity; }
            set
            {
                _selectedCustomerContactEntity = value;
                RaisePropertyChanged(() => SelectedCustomerContactEntity);
            }
        }

        /// <summary>
        /// Set to true by loading and by reading a sheet; nothing here sets it to false.
        /// </summary>
        public bool IsVisibleCustomerContactEntities
        {
            get { return _isVisibleCustomerContactEntities; }
            set
            {
                _isVisibleCustomerContactEntities = value;
                RaisePropertyChanged(() => IsVisibleCustomerContactEntities);
            }
        }

        #endregion

        #region Constructors

        public CustomersContactsImportViewModel()
        {
            // Sets the global default only when no home currency is configured yet.
            if (string.IsNullOrEmpty(SystemVariables.PL_HomeCurrencyCode))
                SystemVariables.PL_HomeCurrencyCode = "ZAR";
            // Creates the repository and wires each command to its method; nothing is loaded until
            // GetCustomersCommand runs.
            _customerContactsImportDB = new CustomerContactsImportDB();
            GetCustomersCommand = new RelayCommand(BindCustomerContacts);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
        }

        #endregion

        #region Methods

        /// <summary>
        /// Busy flag shared by BindCustomerContacts and ImportFile; only the call that set it
        /// clears it.
        /// </summary>
        private bool _isLoading;
        /// <summary>
        /// Set by a BindCustomerContacts call that was turned away, so its finally leaves the
        /// running call's status display open.
        /// </summary>
        private bool _isReturn;

        /// <summary>
        /// Fetches every contact on a pool thread, opens the progress display, reports the rows one
        /// by one, then replaces the grid source.
        /// </summary>
        private async void BindCustomerContacts()
        {
            var ownsLoad = false;
            try
            {
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }

                _isLoading = true;
                ownsLoad = true;
                IsVisibleCustomerContactEntities = true;

                await Task.Run(async () =>
                {
                    // The repository result is copied into a new collection before it is assigned
                    // to the grid.
                    var list = new ObservableCollection<CustomerContactsEntity>(await _customerContactsImportDB.GetCustomerContactsData());

                    // Inside Task.Run the check normally fails, so the open event goes through a
                    // synchronous dispatcher Invoke.
                    if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                    {
                        EvenOpenProgressStatus();
                    }
                    else
                    {
                        System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, (Action)delegate
                        {
                            EvenOpenProgressStatus();
                        });
                    }

                    // Invoke blocks the worker until the UI thread handles each update, so the
                    // lambda reads the current i; 2 rows send (0, 2) and then (1, 2).
                    for (var i = 0; i < list.Count; i++)
                    {
                        System.Threading.Thread.Sleep(1);
                        if (EventUpdateProgressStatus != null)
                        {
                            // update status and display temporarily
                            System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, (Action)(() => EventUpdateProgressStatus(string.Format(SystemVariables.GetStatusStatic, i, list.Count))));
                        }
                    }

                    // Assigned only after every progress update has been handled.
                    CustomerContactEntities = list;
                });

                // Clears the flag left by any rejected call, so this call's finally closes the
                // status display.
                _isReturn = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Only the call that took the flag releases it.
                if (ownsLoad)
                    _isLoading = false;
                // A call that returned early sends no closing message, because the running call is
                // still showing progress.
                if (!_isReturn)
                    EventUpdateProgressStatus?.Invoke("");
            }
        }


        /// <summary>
        /// this method will get the excel file
        /// </summary>
        private void LoadFile()
        {
            // Runs on the calling thread and does not check _isLoading.
            try
            {
                // get the data table from excel
                var dataTable = CommonFunctions.GetDataTableFromExcel();
                // When no table is returned, the grid and the stored rows stay as they were.
                if (dataTable != null)
                {
                    // check to make sure the excel document has the correct format
                    var iCount = 0;
                    // Checks each sheet column by position, renaming a legacy header first when
                    // one exists.
                    foreach (System.Data.DataColumn dColumn in dataTable.Columns)
                    {

                        try
                        {
                            // A missing legacy name makes the indexer return null, and the empty
                            // catch turns that into "keep the current header".
                            dataTable.Columns[_arrayFieldsOld[iCount]].ColumnName = _arrayFields[iCount];
                        }
                        catch (Exception)
                        { }

                        // Case-sensitive comparison against the expected header at the same
                        // position.
                        if (string.Compare(_arrayFields[iCount], dColumn.ToString()) != 0)
                        {
                            // The customer, province and postal columns are reported with their
                            // configured labels, so the message uses the user's own terms.
                            switch (_arrayFields[iCount])
                            {
                                case "Customer Name":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameCustomer + " Name"));
                                case "Province":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameStateProv));
                                case "Postal":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NamePostal));
                                default:
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[iCount]));
                            }
                        }
                        iCount++;
                        // Stops after the 16 known columns; any extra columns are not checked.
                        if (iCount == 16)
                            break;
                    }

                    // Converted with the first flag set to true, unlike the asset loader; the grid
                    // is rebuilt from a copy of the result.
                    _lstExcelData = dataTable.ConvertTo<CustomerContactsEntity>(true, false);
                    CustomerContactEntities = new ObservableCollection<CustomerContactsEntity>(_lstExcelData);
                    IsVisibleCustomerContactEntities = true;
                }
            }
            catch (Exception ex)
            {
                // A header mismatch stops at the first bad column, so the grid stays as before.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// this method will import the customer contacts in the grid on the UI into the database
        /// </summary>
        private async void ImportFile()
        {
            // Only a call that took _isLoading clears it in the finally.
            var ownsLoad = false;
            try
            {
                // Returns with no message while a load or another import holds the flag.
                if (_isLoading)
                    return;
                _isLoading = true;
                ownsLoad = true;

                var insertCount = 0;
                var updateCount = 0;

                // Incremented inside the dispatched callback; because Invoke is synchronous, the
                // status reads 1 of N, 2 of N, and so on in order.
                var counter = 0;

                // check to make sure there are contacts to import
                if (CustomerContactEntities.Count > 0)
                {
                    // Answering anything but Yes returns before the progress display opens; the
                    // finally still releases the flag.
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName,
                            System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                    {
                        return;
                    }
                    // No per-row validation runs first, so bad values surface only as database
                    // replies or exceptions.
                    EvenOpenProgressStatus();
                    var importResult = string.Empty;

                    // The whole loop runs on a pool thread; the reply is parsed after the await,
                    // back on the calling context.
                    await Task.Run(async () =>
                    {
                        // Required scope with a 15-minute timeout and async flow, so each awaited
                        // call joins the same ambient transaction; if the timeout is exceeded, the
                        // transaction aborts.
                        using (var scope = new System.Transactions.TransactionScope(System.Transactions.TransactionScopeOption.Required, TimeSpan.FromMinutes(15),
                            System.Transactions.TransactionScopeAsyncFlowOption.Enabled))
                        {
                            // Contacts are sent in grid order, one awaited call at a time.
                            foreach (CustomerContactsEntity item in CustomerContactEntities)
                            {
                                importResult = await _customerContactsImportDB.ImportCustomerContacts(item);

                                // Marshalled to the UI thread, unlike the asset import, which
                                // raises the event from the worker.
                                if (EventUpdateProgressStatus != null)
                                {
                                    // update status and display temporarily
                                    System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, (Action)(() => EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatus, ++counter, CustomerContactEntities.Count))));
                                }

                                // Case-insensitive check; the loop stops at the first error, and
                                // unlike the asset import, no row number is added.
                                if (importResult.ToLower().Contains("error"))
                                {
                                    break;
                                }

                                // 1 = inserted and 0 = updated
                                if (importResult.Substring(importResult.IndexOf(":") + 2) == "1")
                                {
                                    // Counts a reply whose text two characters after the first
                                    // colon is "1".
                                    insertCount += 1;
                                }
                                else
                                {
                                    // Any other value after the colon is counted as an update.
                                    updateCount += 1;
                                }
                            }

                            // Completes only when the last reply has no error; otherwise disposing
                            // the scope rolls back every contact sent.
                            if(!importResult.ToLower().Contains("error"))
                                scope.Complete();
                        }

                    });

                    // Strips surrounding quote characters before the reply is parsed.
                    importResult = importResult.TrimStart('"');
                    importResult = importResult.TrimEnd('"');
                    // The progress display is closed here before the message box, because this
                    // branch returns early.
                    if (importResult.ToLower().Contains("error"))
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            // close progress status message
                            EventUpdateProgressStatus("");
                        }

                        // The number lies between the first space and the first colon; "Error 547:
                        // text" gives Substring(6, 3) = "547", and a value that is not a number
                        // throws to the outer catch.
                        var iErrorNumber = Convert.ToInt16(importResult.Substring(importResult.ToLower().IndexOf(' ') + 1,
                            importResult.IndexOf(':') - importResult.IndexOf(' ') - 1));
                        // Uses +1, so the leading space stays: "Error 547: text" gives " text".
                        var errorMsg = importResult.Substring(importResult.IndexOf(':') + 1);

                        if (iErrorNumber == 547)
                        {
                            // The 547 message is filled with the vendor label and the error text.
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportContactError547, SystemVariables.PL_NameVendors, errorMsg),
                                SystemVariables.ApplicationProductName,
                                System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                        }
                        else if (iErrorNumber == 8152)
                        {
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportError8152, errorMsg), SystemVariables.ApplicationProductName,
                                System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                        }
                        else
                        {
                            // Any other number shows the whole trimmed reply, not just the text
                            // after the colon.
                            System.Windows.Forms.MessageBox.Show(importResult, SystemVariables.ApplicationProductName,
                                System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                        }

                        // Returning here skips the count summary, so a failed import shows only
                        // the error dialog.
                        return;
                    }

                    // Closes the progress display on the success path before the count summary.
                    if (EventUpdateProgressStatus != null)
                    {
                        // close progress status message
                        EventUpdateProgressStatus("");
                    }

                    // Shown only when no error came back; the first argument is the update count
                    // and the second is the insert count.
                    System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ImportCount, updateCount, insertCount), SystemVariables.ApplicationProductName,
                        System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                }
            }
            catch (Exception ex)
            {
                // Closes any open progress display before the error dialog.
                if (EventUpdateProgressStatus != null)
                {
                    // close progress status message
                    EventUpdateProgressStatus("");
                }

                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Releases the flag on every exit, including the cancel and error paths.
                if (ownsLoad)
                    _isLoading = false;
            }
        }

        /// <summary>
        /// Removes the selected contact from the grid only; the database is not changed.
        /// </summary>
        private void RemoveItem()
        {
            if (SelectedCustomerContactEntity != null)
            {
                CustomerContactEntities.Remove(SelectedCustomerContactEntity);
            }
        }

        #endregion

    }
}
