/*
 * Shows customer delivery location rows in a grid and writes them back to the database. Rows come
 * either from the repository or from a spreadsheet whose header order is checked first.
 * BindCustomersLoc and ImportFile share the _isLoading flag, so neither can start while the other
 * is running. Both report through the same two events: one opens the progress display, and the
 * other carries status text, with an empty string clearing it. ImportFile sends whatever the grid
 * holds after LoadFile and any RemoveItem calls, one row at a time inside a single transaction.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Transactions;
using Microsoft.VisualBasic;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System.Windows.Forms;
using Application = System.Windows.Application;

namespace Palladium.ViewModels.ControlPanel
{
    public class CustomersDelLocsImportExportViewModel : BaseViewModel
    {
        #region Members

        /// <summary>
        /// Repository that supplies the stored rows in BindCustomersLoc and takes each row, one
        /// call per row, in ImportFile.
        /// </summary>
        private CustomersDelLocImportExportDB _customersDelLocImportExportDB;
        private ObservableCollection<CustomerLocEntity> _customerLocEntities;
        private CustomerLocEntity _selectedCustomerLoc;
        /// <summary>
        /// Rows converted from the last spreadsheet accepted by LoadFile. The grid gets a new
        /// collection copied from this list, so removing rows from the grid leaves the list as it
        /// was.
        /// </summary>
        private List<CustomerLocEntity> _lstExcelData;
        private Boolean _isVisibleCustomerLocEntities;
        /// <summary>
        /// Set by whichever of BindCustomersLoc or ImportFile starts first. While it is set, the
        /// other command, or a repeat click, returns at once.
        /// </summary>
        private bool _isLoading;
        /// <summary>
        /// Set when BindCustomersLoc is turned away by a running load. The rejected call's finally
        /// then does not blank the status text that the running load is still updating.
        /// </summary>
        private bool _isReturn;

        #endregion

        #region RelayCommands

        public RelayCommand GetCustomersLocCommand { get; set; }
        public RelayCommand LoadFileCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }

        #endregion

        #region Public Properties

        public ObservableCollection<CustomerLocEntity> CustomerLocEntities
        {
            get { return _customerLocEntities; }
            set
            {
                _customerLocEntities = value;
                RaisePropertyChanged(() => CustomerLocEntities);
            }
        }

        public CustomerLocEntity SelectedCustomerLocEntity
        {
            get { return _selectedCustomerLoc; }
            set
            {
                _selectedCustomerLoc = value;
                RaisePropertyChanged(() => SelectedCustomerLocEntity);
            }
        }

        public Boolean IsVisibleCustomerLocEntities
        {
            get { return _isVisibleCustomerLocEntities; }
            set
            {
                _isVisibleCustomerLocEntities = value;
                RaisePropertyChanged(() => IsVisibleCustomerLocEntities);
            }
        }

        #endregion

        #region Delegates & Events

        public delegate void DlgtOpenProgressStatusUpdate(string i);
        /// <summary>
        /// Receives formatted progress text. An empty string is sent when a load or import ends, to
        /// clear the display.
        /// </summary>
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        public delegate void DlgtOpenProgressStatus();
        /// <summary>
        /// Raised without a null check, so a handler must be attached before BindCustomersLoc or
        /// ImportFile reaches it. It is raised once, before the progress updates begin.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        #endregion

        /// <summary>
        /// Expected spreadsheet headers, in their required order. _arrayFieldsOld holds the older
        /// header for the same position, so the two arrays must stay the same length and aligned;
        /// index 0, for example, pairs "strCustName" with "Customer Name".
        /// </summary>
        private string[] _arrayFields = { "Customer Name", "Location Name", "Street1", "Street2", "City", "Province", "Postal", "Country", "Country Code", "DelRouteCode", "Sales Name", "DelMethodCode", "Distance" };
        private string[] _arrayFieldsOld = { "strCustName", "strLocName", "strStreet1", "strStreet2", "strCity", "strProvince", "strPostal", "strCountry", "strCountryCode", "strDelRouteCode", "strSalesName", "strDelMethodCode", "decDistance" };

        #region Constructor

        public CustomersDelLocsImportExportViewModel()
        {
            _customersDelLocImportExportDB = new CustomersDelLocImportExportDB();
            GetCustomersLocCommand = new RelayCommand(BindCustomersLoc);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
            CustomerLocEntities = new ObservableCollection<CustomerLocEntity>();
            // Starts as an empty row that is not in the collection, so RemoveItem before any
            // selection removes nothing.
            SelectedCustomerLocEntity = new CustomerLocEntity();
        }
        #endregion

        #region Methods

        /// <summary>
        /// Fetches every stored row on a worker thread. It then raises the open-progress event
        /// through the dispatcher and steps a status counter through the rows before the grid
        /// collection is replaced. Any exception is shown through ErrorDialog.
        /// </summary>
        private async void BindCustomersLoc()
        {
            // Records that this call set _isLoading, so the finally of a call that was turned away
            // does not clear the flag of the load still running.
            bool ownsLoad = false;
            try
            {
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }

                _isLoading = true;
                ownsLoad = true;
                IsVisibleCustomerLocEntities = true;

                await Task.Run(async () =>
                {
                    var customerLocEntities = new ObservableCollection<CustomerLocEntity>(await _customersDelLocImportExportDB.GetCustomerDelLocData());

                    if (Application.Current.Dispatcher.CheckAccess())
                    {
                        EvenOpenProgressStatus();
                    }
                    else
                    {
                        Application.Current.Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Normal,
                            new Action(() =>
                            {
                                EvenOpenProgressStatus();
                            }));
                    }

                    // Counts through rows that are already fetched, sleeping 1 ms per row. With
                    // 500 rows the status runs for at least about half a second before the grid is
                    // filled. The handler is called on the worker thread here.
                    for (int i = 0; i < customerLocEntities.Count; i++)
                    {
                        System.Threading.Thread.Sleep(1);
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(String.Format(SystemVariables.GetStatusStatic, i, customerLocEntities.Count));
                        }
                    }

                    CustomerLocEntities = customerLocEntities;
                });
                // Reached only when the fetch finishes. Resetting the flag lets the finally below
                // send the empty status text.
                _isReturn = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                if (ownsLoad)
                    _isLoading = false;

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
        /// Reads a spreadsheet and renames older headers to the current ones. It accepts the sheet
        /// only if the first 13 columns carry the expected names in order. On success, the grid
        /// shows the converted rows; on failure, ErrorDialog shows which column is missing and the
        /// grid is left unchanged.
        /// </summary>
        private void LoadFile()
        {
            try
            {
                var excelFileDataTable = CommonFunctions.GetDataTableFromExcel();
                if (excelFileDataTable != null)
                {
                    int index = 0;
                    foreach (DataColumn dataColumn in excelFileDataTable.Columns)
                    {
                        try
                        {
                            // Renames the column that has the old header for this position, if
                            // there is one. When it is absent, the lookup yields no column and the
                            // empty catch ignores the failure, so sheets that already use the new
                            // headers pass.
                            excelFileDataTable.Columns[_arrayFieldsOld[index]].ColumnName = _arrayFields[index];
                        }
                        catch (Exception)
                        {
                        }

                        // Position is checked, not just presence: the column at this index must
                        // now carry the expected name, compared case-sensitively. For example, a
                        // sheet whose first column is "Location Name" fails at index 0 with the
                        // customer-name message.
                        if (String.Compare(_arrayFields[index], dataColumn.ToString()) != 0)
                        {
                            switch (_arrayFields[index])
                            {
                                case "Customer Name":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameCustomer + " Name"));
                                case "Province":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameStateProv));
                                case "Postal":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NamePostal));
                                case "DelRouteCode":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "Delivery Route Code"));
                                case "DelMethodCode":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "Delivery Method Code"));
                                default:
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[index]));
                            }
                        }

                        // Stops after the 13th match, so any columns after them are not checked.
                        if (++index == _arrayFields.Length)
                        {
                            break;
                        }
                    }

                    _lstExcelData = CommonFunctions.ConvertTo<CustomerLocEntity>(excelFileDataTable, false, false);
                    CustomerLocEntities = new ObservableCollection<CustomerLocEntity>(_lstExcelData);
                    IsVisibleCustomerLocEntities = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Checks every row's Distance, then sends the rows one at a time inside one transaction.
        /// Each reply is counted as an insert or an update, or the loop stops at the first error.
        /// Finally it shows either the counts or a message chosen by the error code in the reply.
        /// </summary>
        private async void ImportFile()
        {
            // Inclusive upper bound for Distance. The check below runs over every row before any
            // row is sent.
            int maxDistance = 9999999;
            bool ownsLoad = false;
            try
            {
                if (_isLoading)
                {
                    return;
                }

                _isLoading = true;
                ownsLoad = true;
                int itemIndex = 0;
                int insertCount = 0;
                int updateCount = 0;
                string result = string.Empty;

                // An empty grid skips the prompt and the import. An answer other than Yes returns
                // early, and the finally still releases _isLoading.
                if (CustomerLocEntities.Count > 0)
                {
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        return;
                    }

                    int row = 0;
                    foreach (var itm in CustomerLocEntities)
                    {
                        row++;
                        // Row numbers in the message count from 1. A Distance of -5 on the third
                        // row throws with row 3; the catch shows it and nothing is imported.
                        if (itm.Distance < 0 || itm.Distance > maxDistance)
                        {
                            throw new InvalidUserOperationException($"Distance can only be between 0 and 9999999 on row: {row} {Environment.NewLine}Import Cancelled");
                        }
                    }

                    EvenOpenProgressStatus();

                    string importResult = string.Empty;

                    await Task.Run(async () =>
                    {
                        // Required scope with a 15-minute timeout. Async flow is enabled so the
                        // ambient transaction follows each awaited repository call.
                        using (TransactionScope scope = new TransactionScope(TransactionScopeOption.Required, new TimeSpan(0, 15, 0), TransactionScopeAsyncFlowOption.Enabled))
                        {
                            foreach (var itm in CustomerLocEntities)
                            {
                                itemIndex++;
                                importResult = await _customersDelLocImportExportDB.ImportCustomerDelLoc(itm);

                                if (EventUpdateProgressStatus != null)
                                {
                                    EventUpdateProgressStatus(String.Format(SystemVariables.ImportStatus, itemIndex, CustomerLocEntities.Count));
                                }

                                // The first reply containing "Error" gets the 1-based row number
                                // appended and stops the loop, so later rows are not sent.
                                if (importResult.Contains("Error"))
                                {
                                    importResult += itemIndex;
                                    break;
                                }
                                // The text two characters after the first colon decides the count.
                                // A reply ending in ": 1" counts as an insert; any other reply
                                // counts as an update.
                                if (importResult.Substring((importResult.IndexOf(":") + 2)) == "1")
                                {
                                    insertCount++;

                                }
                                else
                                {
                                    updateCount++;
                                }

                                result = "Success: " + updateCount + ", " + insertCount;
                            }

                            // Complete is called only when the last reply has no error. Otherwise,
                            // disposing the scope aborts the transaction, so work from earlier
                            // rows that was enlisted in it is not committed.
                            if (!importResult.Contains("Error"))
                            {
                                scope.Complete();
                            }
                        }

                        // Strips leading and trailing double quotes from the last reply before it
                        // is tested and parsed below.
                        importResult = importResult.TrimStart('"');
                        importResult = importResult.TrimEnd('"');
                    });

                    if (importResult.ToLower().Contains("error"))
                    {
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus("");
                        }

                        // Reads the number between the first space and the first colon as the
                        // error code, e.g. "Error 8152: text" gives 8152. Other codes show
                        // the reply text.
                        int exceptionCode = Convert.ToInt16(importResult.Substring(importResult.ToLower().IndexOf(' ') + 1, importResult.IndexOf(':') - importResult.IndexOf(' ') - 1));
                        // The message starts two characters after the first colon and carries the
                        // row number appended in the loop. A code that is not a number or lies
                        // outside the Int16 range throws, and the outer catch shows it through
                        // ErrorDialog.
                        var exceptionMessage = importResult.Substring(importResult.IndexOf(':') + 2);

                        if (exceptionCode == 547)
                        {
                            System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ImportCustDelivery547, exceptionMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        }
                        else if (exceptionCode == 8152)
                        {
                            System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ImportError8152, exceptionMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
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
                        // ImportCount receives the update count first, then the insert count.
                        System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ImportCount, updateCount, insertCount), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                }
            }
            catch (Exception ex)
            {
                // Clears the status text before showing any failure, including the distance check
                // and a failed parse of the error code.
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                if (ownsLoad)
                    _isLoading = false;
            }
        }

        /// <summary>
        /// Removes the selected row from the grid only, and ImportFile sends whatever remains.
        /// </summary>
        private void RemoveItem()
        {
            if (this.SelectedCustomerLocEntity != null)
            {
                CustomerLocEntities.Remove(SelectedCustomerLocEntity);
            }
        }

        #endregion
    }
}
