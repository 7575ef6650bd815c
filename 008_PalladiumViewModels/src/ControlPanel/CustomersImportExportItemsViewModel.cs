/*
 * Lets a user view, load from a spreadsheet, trim and import the item records held for one
 * customer name. BindCustomerItems fetches stored rows on a worker thread and reports progress
 * while doing so. LoadFile reads a spreadsheet, renames its leading columns and shows the
 * converted rows; RemoveItem drops the selected row from the shown list. ImportFile sends every
 * shown row to the database inside one transaction scope, then reports either the insert and
 * update counts or the first error. BindCustomerItems and ImportFile share the _isLoading guard,
 * so a new run of either is turned away while one of them is in progress.
 */
using System;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using System.Collections.ObjectModel;
using Palladium.CustomControls;
using System.Data;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System.Collections.Generic;
using System.Windows.Controls;
using System.Windows;
using System.Windows.Forms;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using System.Threading.Tasks;
using System.Windows.Threading;
using System.Threading;
using System.Transactions;

namespace Palladium.ViewModels.ControlPanel
{
    public class CustomersImportExportItemsViewModel : BaseViewModel
    {
        #region Private Properties
        private ObservableCollection<CustomerItemEntity> _customerItemsEntities  = new ObservableCollection<CustomerItemEntity>();
        private CustomerItemEntity _selectedCustomerItemsEntity = new CustomerItemEntity();

        /// <summary>
        /// Holds the rows converted by the last LoadFile. The grid works on a separate collection
        /// built from it, so RemoveItem does not change this list.
        /// </summary>
        private List<CustomerItemEntity> _lstExcelData = new List<CustomerItemEntity>();
        private CustomerItemsImportExportDB _customerItemsImportExportDB;
        private bool _isVisibleCustomerItemsEntities;
        /// <summary>
        /// Set while BindCustomerItems or ImportFile is running. _isReturn marks a
        /// BindCustomerItems call that was turned away by this guard, so that call's finally leaves
        /// the progress status alone.
        /// </summary>
        private bool _isLoading = false;
        private bool _isReturn = false;
        /// <summary>
        /// Parallel arrays: LoadFile renames the column named by each entry of _arrayFieldsOld to
        /// the entry at the same position in _arrayFields.
        /// </summary>
        string[] _arrayFields = { "Part Number", "Customer Name", "Item Code", "Item Desc" };
        string[] _arrayFieldsOld = { "strPartNumber", "strCustName", "strItemCode", "strItemDesc" };
        #endregion

        #region Public Properties
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        public delegate void DlgtOpenProgressStatus();
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;
        /// <summary>
        /// Customer filter passed to GetCustomerItemsData; it is an empty string when the
        /// constructor gets no name.
        /// </summary>
        public string customerName = string.Empty;
        public RelayCommand GetCustomersItemsCommand { get; set; }
        public RelayCommand LoadFileCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public ObservableCollection<CustomerItemEntity> CustomerItemsEntities
        {
            get
            {
                return _customerItemsEntities;
            }
            set
            {
                _customerItemsEntities = value;
                RaisePropertyChanged(() => CustomerItemsEntities);
            }
        }
        public CustomerItemEntity SelectedCustomerItemsEntity
        {
            get
            {
                return _selectedCustomerItemsEntity;
            }
            set
            {
                _selectedCustomerItemsEntity = value;
                RaisePropertyChanged(() => SelectedCustomerItemsEntity);
            }
        }
        public bool IsVisibleCustomerItemsEntities
        {
            get
            {
                return _isVisibleCustomerItemsEntities;
            }
            set
            {
                _isVisibleCustomerItemsEntities = value;
                RaisePropertyChanged(() => IsVisibleCustomerItemsEntities);
            }
        }
        #endregion

        #region Constructor
        public CustomersImportExportItemsViewModel(string custName = "")
        {
            customerName = custName;
            // Sets a shared, process-wide default only when no home currency is configured.
            if (string.IsNullOrEmpty(SystemVariables.PL_HomeCurrencyCode))
            {
                SystemVariables.PL_HomeCurrencyCode = "ZAR";
            }
            // The constructor only wires commands; no data is fetched until
            // GetCustomersItemsCommand runs.
            _customerItemsImportExportDB = new CustomerItemsImportExportDB();
            GetCustomersItemsCommand = new RelayCommand(BindCustomerItems);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
        }
        #endregion

        #region Methods
        /// <summary>
        /// Loads the stored items for customerName. A call made while a load or import is running
        /// sets _isReturn and returns at once, and its finally then skips the status reset. A call
        /// that finishes normally sets _isReturn back to false before its own finally clears the
        /// status.
        /// </summary>
        private async void BindCustomerItems()
        {
            try
            {
                if (_isLoading == true)
                {
                    _isReturn = true;
                    return;
                }
                _isLoading = true;
                IsVisibleCustomerItemsEntities = true;
                // The fetch and the progress loop run on a thread-pool thread. The open-progress
                // event is sent through the UI dispatcher when this thread does not own it.
                await Task.Run(async () =>
                {
                    var customerItemsData = new ObservableCollection<CustomerItemEntity>(await _customerItemsImportExportDB.GetCustomerItemsData(customerName));
                    if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                    {
                        EvenOpenProgressStatus();
                    }
                    else
                    {
                        System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, new Action(() => EvenOpenProgressStatus()));
                    }
                    // Sends one progress report per fetched row, with a 1 ms pause each,
                    // formatting the index and total with GetStatusStatic. For 3 rows it passes
                    // index 0, 1 and 2, each with total 3.
                    for (int i = 0; i < customerItemsData.Count; i++)
                    {
                        Thread.Sleep(1);
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(string.Format(SystemVariables.GetStatusStatic, i, customerItemsData.Count));
                        }
                    }
                    // The loaded rows replace the shown list only after every progress report has
                    // been sent.
                    CustomerItemsEntities = customerItemsData;
                });
                // Reached only when the fetch succeeded; the catch path clears _isLoading but not
                // _isReturn.
                _isReturn = false;
                _isLoading = false;
            }
            catch (Exception e)
            {
                _isLoading = false;
                ErrorDialog.ShowDialog(e);
            }
            finally
            {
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
        /// Reads a spreadsheet into a table through GetDataTableFromExcel. A null result leaves the
        /// current list untouched.
        /// </summary>
        private void LoadFile()
        {
            try
            {
                DataTable dtResult = CommonFunctions.GetDataTableFromExcel();
                if (dtResult != null)
                {
                    int index = 0;
                    // The foreach serves only as a counter of at most four passes. On pass n it
                    // renames the column named _arrayFieldsOld[n], wherever that column sits, to
                    // _arrayFields[n]. A table with only two columns gets two passes, so the third
                    // and fourth old names are never tried.
                    foreach (DataColumn item in dtResult.Columns)
                    {
                        try
                        {
                            // When an old name is absent, the name indexer returns null and
                            // setting ColumnName throws. The empty catch then skips that field and
                            // moves on to the next.
                            dtResult.Columns[_arrayFieldsOld[index]].ColumnName = _arrayFields[index];
                        }
                        catch (Exception)
                        {
                        }
                        ++index;
                        if (index == 4)
                        {
                            break;
                        }
                    }
                    // The renamed table is converted to entities, and the shown list becomes a new
                    // collection over that result.
                    _lstExcelData = CommonFunctions.ConvertTo<CustomerItemEntity>(dtResult);
                    CustomerItemsEntities = new ObservableCollection<CustomerItemEntity>(_lstExcelData);
                    IsVisibleCustomerItemsEntities = true;
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }
        /// <summary>
        /// Imports every row in CustomerItemsEntities after the user confirms. ownsLoad records
        /// that this call set _isLoading, so the finally clears the guard only for that call, never
        /// for one turned away at the entry check.
        /// </summary>
        private async void ImportFile()
        {
            bool ownsLoad = false;
            try
            {
                if (_isLoading == true)
                {
                    return;
                }
                _isLoading = true;
                ownsLoad = true;
                int itemIndex = 0;
                int insertCount = 0;
                int updateCount = 0;

                // With no rows, nothing is asked or sent, and the finally still releases the
                // guard.
                if (CustomerItemsEntities.Count > 0)
                {
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        EvenOpenProgressStatus();
                        string importResult = string.Empty;
                        await Task.Run(async () =>
                        {
                            // The scope is created inside Task.Run and awaits inside its using
                            // block with async flow enabled, so it may be completed and
                            // disposed on a different thread than the one that created it.
                            using (TransactionScope scope = new TransactionScope(TransactionScopeAsyncFlowOption.Enabled))
                            {
                                // Rows are sent one at a time in list order. itemIndex counts from
                                // 1 and serves both for progress and to tag the failing row.
                                foreach (var itemsData in CustomerItemsEntities)
                                {
                                    ++itemIndex;
                                    importResult = await _customerItemsImportExportDB.ImportCustomerItems(itemsData);
                                    if (EventUpdateProgressStatus != null)
                                    {
                                        EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatus, itemIndex, CustomerItemsEntities.Count));
                                    }
                                    // A result containing Error stops the loop and gets the row
                                    // number appended; a failure on row 3 turns text ending in
                                    // detail into detail3. Later rows are not sent.
                                    if (importResult.Contains("Error"))
                                    {
                                        importResult = importResult + itemIndex;
                                        break;
                                    }
                                    else
                                    {
                                        // Success text is read from two characters past the first
                                        // colon. For x: 1 the colon is at index 1, the substring
                                        // starts at 3 and yields 1, which counts as an insert. Any
                                        // other text there, including a longer number, counts as
                                        // an update.
                                        if (importResult.Substring(importResult.IndexOf(":") + 2) == "1")
                                        {
                                            ++insertCount;
                                        }
                                        else
                                        {
                                            ++updateCount;
                                        }
                                    }
                                }
                                // Complete is called only when no row failed. Disposing the scope
                                // without it aborts the transaction, so work enlisted in it is not
                                // kept.
                                if (!importResult.Contains("Error"))
                                {
                                    scope.Complete();
                                }
                            }
                        });
                        // The guard is released as soon as the worker finishes, before any result
                        // message is shown.
                        _isLoading = false;
                        // Surrounding double quotes are stripped before the result is inspected
                        // and shown.
                        importResult = importResult.TrimStart(new Char[] { '"' });
                        importResult = importResult.TrimEnd(new Char[] { '"' });
                        if (importResult.ToLower().Contains("error"))
                        {
                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus("");
                            }
                            // Reads the number between the first space and the first colon as the
                            // error code; 547 and 8152 get specific messages, other codes show the
                            // raw text. Convert.ToInt16 throws on values outside the Int16 range,
                            // which goes to the catch below.
                            int errorCode = Convert.ToInt16(importResult.Substring(importResult.ToLower().IndexOf(' ') + 1, importResult.IndexOf(':') - (importResult.IndexOf(' ') + 1)));
                            // For Error 547: detail3, the code slice runs from index 6 up to the
                            // colon at 9, giving 547. result is then " detail3", leading space
                            // included, and it fills the message templates for the two known
                            // codes.
                            var result = importResult.Substring(importResult.IndexOf(':') + 1);
                            if (errorCode == 547)
                            {
                                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportContactError547, SystemVariables.PL_NameVendors, result), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                            else if (errorCode == 8152)
                            {
                                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportError8152, result), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                            else
                            {
                                System.Windows.Forms.MessageBox.Show(importResult, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                        }
                        else
                        {
                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus("");
                            }
                            // The count message receives the update count first, then the insert
                            // count.
                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportCount, updateCount, insertCount), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        }
                    }
                }
            }
            catch (Exception e)
            {
                // Any exception, including a failed parse of the error code, clears the status and
                // shows the error dialog.
                _isLoading = false;
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
                ErrorDialog.ShowDialog(e);
            }
            finally
            {
                // Clears the guard on every exit of the call that set it, including cancelling the
                // confirmation or having no rows.
                if (ownsLoad)
                    _isLoading = false;
            }
        }
        /// <summary>
        /// Removes the selected row from the shown list only; the database and _lstExcelData are
        /// left as they are. A selection that is not in the list leaves the list unchanged.
        /// </summary>
        private void RemoveItem()
        {
            if (SelectedCustomerItemsEntity != null)
            {
                CustomerItemsEntities.Remove(SelectedCustomerItemsEntity);
            }
        }
        #endregion
    }
}
