/*
 * Shows manufacturing bill-of-materials rows in a grid and imports them. Rows come either from the
 * repository or from a spreadsheet whose 27 headers must appear in a fixed order.
 * BindManufactureBOM and ImportFile share the _isLoading flag, so only one runs at a time. Both
 * drive progress through two events, sending status text to the UI thread when called from a
 * worker. ImportFile trims and checks part numbers, then sends each row with the current user's
 * name inside one transaction. It adds up the update and insert counts parsed from each reply, or
 * stops at the first error reply.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using System.Windows.Forms;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using Application = System.Windows.Application;

namespace Palladium.ViewModels.ControlPanel
{
    public class ManufactureBOMImportViewModel : BaseViewModel
    {
        #region Members

        /// <summary>
        /// Repository that returns the stored BOM rows and takes one row per import call, together
        /// with the current user's name.
        /// </summary>
        private ManufactureBOMImportDB _manufactureBOMImportDB;
        private ObservableCollection<Palladium.Entities.ManufactureBOMEntity> _manufactureBOMEntities;
        private Palladium.Entities.ManufactureBOMEntity _selectedManufactureBOM;
        /// <summary>
        /// Rows converted from the last accepted spreadsheet. The grid receives a copy, so removals
        /// in the grid do not change this list.
        /// </summary>
        private System.Collections.Generic.List<Palladium.Entities.ManufactureBOMEntity> _lstExcelData;
        private Boolean _isVisibleManufactureBOMEntities;
        /// <summary>
        /// Raised by the first of BindManufactureBOM or ImportFile to start, and cleared only by
        /// that same call. While it is set, every other call returns at once.
        /// </summary>
        private bool _isLoading;
        /// <summary>
        /// Marks a BindManufactureBOM call that was turned away, so its finally leaves the running
        /// load's status text alone.
        /// </summary>
        private bool _isReturn;

        #endregion

        #region RelayCommands

        public RelayCommand GetManufactureBOMCommand { get; set; }
        public RelayCommand LoadFileCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }

        #endregion

        #region Public Properties

        public ObservableCollection<Palladium.Entities.ManufactureBOMEntity> ManufactureBOMEntities
        {
            get { return _manufactureBOMEntities; }
            set
            {
                _manufactureBOMEntities = value;
                RaisePropertyChanged(() => ManufactureBOMEntities);
            }
        }

        public Palladium.Entities.ManufactureBOMEntity SelectedManufactureBOMEntity
        {
            get { return _selectedManufactureBOM; }
            set
            {
                _selectedManufactureBOM = value;
                RaisePropertyChanged(() => SelectedManufactureBOMEntity);
            }
        }

        public Boolean IsVisibleManufactureBOMEntities
        {
            get { return _isVisibleManufactureBOMEntities; }
            set
            {
                _isVisibleManufactureBOMEntities = value;
                RaisePropertyChanged(() => IsVisibleManufactureBOMEntities);
            }
        }

        #endregion

        #region Delegates & Events

        public delegate void DlgtOpenProgressStatusUpdate(string i);
        /// <summary>
        /// Receives status text. An empty string clears the display when a load or import ends.
        /// </summary>
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        public delegate void DlgtOpenProgressStatus();
        /// <summary>
        /// Raised without a null check, so a handler must be attached before the load or import
        /// reaches it.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        #endregion

        /// <summary>
        /// Current spreadsheet headers, in required order. _arrayFieldsOld gives the older header
        /// at the same index, for example "intType" for "Type" and "strWCCode" for "Work Centre".
        /// Both arrays must keep 27 aligned entries.
        /// </summary>
        private string[] _arrayFields = { "Type", "BOM Part Number", "BOM Part Desc", "BOM Location", "BOM Revision Date", "BOM Quantity", "Is BOM Inactive", "Is BOM Print Inv", "Is BOM Print SO", "Is BOM Print DN", "Line Number", "ByProdCompInvPartNumber", "ByProdCompInvLocation", "ByProdCompInvQty", "Work Centre", "Notes", "LabMachCode", "Variable Hours", "Variable Rate", "Setup Hours", "Setup Rate", "Breakdown Hours", "Breakdown Rate", "GL Number", "Department", "Profit Center", "Amount" };
        private string[] _arrayFieldsOld = { "intType", "strBOMPartNumber", "strBOMPartDesc", "strBOMLocation", "dteBOMRevDate", "decBOMQty", "bitBOMInactive", "bitBOMPrintInv", "bitBOMPrintSO", "bitBOMPrintDN", "intLineNo", "strByProdCompInvPartNumber", "strByProdCompInvLocation", "decByProdCompInvQty", "strWCCode", "strNotes", "strLabMachCode", "decVariableHours", "decVariableRate", "decSetupHours", "decSetupRate", "decBreakdownHours", "decBreakdownRate", "intGLNumber", "intDept", "strCenter", "decAmount" };

        #region Constructor

        public ManufactureBOMImportViewModel()
        {
            _manufactureBOMImportDB = new ManufactureBOMImportDB();
            GetManufactureBOMCommand = new RelayCommand(BindManufactureBOM);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
            ManufactureBOMEntities = new ObservableCollection<ManufactureBOMEntity>();
            // An empty row that is not in the collection, so RemoveItem before any selection is a
            // no-op.
            SelectedManufactureBOMEntity = new ManufactureBOMEntity();
        }
        #endregion

        #region Methods

        /// <summary>
        /// Fetches every stored BOM row on a worker thread, opens the progress display, steps a
        /// status counter through the rows and then replaces the grid collection. Errors are shown
        /// through ErrorDialog, and the finally releases the load flag only if this call set it.
        /// </summary>
        private async void BindManufactureBOM()
        {
            // Ensures a call that was turned away does not clear _isLoading while another load is
            // still running.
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
                IsVisibleManufactureBOMEntities = true;

                await Task.Run(async () =>
                {
                    var manufactureBOMEntities = await _manufactureBOMImportDB.GetManufactureBOM();

                    var TempList = new ObservableCollection<Palladium.Entities.ManufactureBOMEntity>(manufactureBOMEntities);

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

                    // Counts through rows already fetched, with a 1 ms sleep each, so 300 rows
                    // hold the status for at least about 0.3 s. Dispatcher.Invoke waits for the
                    // handler, so the captured i still holds the current row's index when the text
                    // is formatted.
                    for (int i = 0; i < TempList.Count; i++)
                    {
                        System.Threading.Thread.Sleep(1);

                        if (EventUpdateProgressStatus != null)
                        {
                            if (Application.Current.Dispatcher.CheckAccess())
                            {
                                EventUpdateProgressStatus(String.Format(SystemVariables.GetStatusStatic, i, TempList.Count));
                            }
                            else
                            {
                                Application.Current.Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Normal,
                                    new Action(() =>
                                    {
                                        EventUpdateProgressStatus(String.Format(SystemVariables.GetStatusStatic, i, TempList.Count));
                                    }));
                            }
                        }
                    }
                    ManufactureBOMEntities = TempList;
                });

                // Reached only after a completed fetch, so the finally sends the empty status
                // text.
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
        /// Accepts a spreadsheet only when it has all 27 expected columns in order, after renaming
        /// any older headers. The converted rows then replace the grid contents. Any mismatch
        /// throws an ImportArgumentException that the catch shows through ErrorDialog, leaving the
        /// grid unchanged.
        /// </summary>
        private void LoadFile()
        {
            try
            {
                var excelFileDataTable = CommonFunctions.GetDataTableFromExcel();
                if (excelFileDataTable != null)
                {
                    int index = 0;
                    foreach (System.Data.DataColumn dataColumn in excelFileDataTable.Columns)
                    {
                        try
                        {
                            // Renames the column that has the older header for this index, if
                            // present. A missing column makes the rename fail, and the empty catch
                            // ignores that, so sheets that already use current headers pass.
                            excelFileDataTable.Columns[_arrayFieldsOld[index]].ColumnName = _arrayFields[index];
                        }
                        catch (Exception)
                        {
                        }

                        // The column at this position must now carry the expected name exactly;
                        // the comparison is case-sensitive. A sheet with "BOM Location" in second
                        // place fails here, naming "BOM Part Number".
                        if (String.Compare(_arrayFields[index], dataColumn.ToString()) != 0)
                        {
                            switch (_arrayFields[index])
                            {
                                case "ByProdCompInvPartNumber":
                                    throw new ImportArgumentException("By Product / Component Part Number");
                                case "ByProdCompInvLocation":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "By Product / Component Location"));
                                case "ByProdCompInvQty":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "By Product / Component Quantity"));
                                case "LabMachCode":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "Labour / Machinery Code"));
                                default:
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[index]));
                            }
                        }

                        // Stops after all 27 columns match, so any columns beyond them are
                        // ignored.
                        if (++index == _arrayFields.Length)
                        {
                            break;
                        }
                    }

                    // Rejects a sheet with too few columns. For example, 20 matching columns leave
                    // index at 20, and the message names "Setup Rate".
                    if (index < _arrayFields.Length)
                    {
                        throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[index]));
                    }

                    _lstExcelData = CommonFunctions.ConvertTo<Palladium.Entities.ManufactureBOMEntity>(excelFileDataTable, false, false);
                    ManufactureBOMEntities = new ObservableCollection<Palladium.Entities.ManufactureBOMEntity>(_lstExcelData);
                    IsVisibleManufactureBOMEntities = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Checks the rows first, then sends each row that has a part number inside one transaction
        /// and sums the counts from each reply. It then reports the totals, or a message chosen by
        /// the error code.
        /// </summary>
        private async void ImportFile()
        {
            bool ownsLoad = false;
            try
            {
                if (_isLoading)
                {
                    return;
                }

                _isLoading = true;
                ownsLoad = true;
                // A null or empty collection skips the import. Declining the prompt returns early,
                // and the finally still releases _isLoading.
                if (ManufactureBOMEntities != null)
                {
                    if (ManufactureBOMEntities.Count > 0)
                    {
                        if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                        {
                            return;
                        }

                        // Trims each part number in place, so the trimmed value is what gets
                        // imported. The component part number is compared untrimmed, and a match
                        // stops the command before any row is sent.
                        foreach (var itm in ManufactureBOMEntities)
                        {
                            // Rows with no part number are skipped here as in the import loop.
                            if (itm.BOMPartNumber == null)
                            {
                                continue;
                            }
                            itm.BOMPartNumber = itm.BOMPartNumber.Trim();
                            if (itm.BOMPartNumber == itm.ByProdCompInvPartNumber)
                            {
                                System.Windows.Forms.MessageBox.Show("Selecting the same Inventory Component as the Manufactured Item is not Allowed." + System.Environment.NewLine + System.Environment.NewLine + itm.BOMPartNumber, System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                return;
                            }
                        }

                        EvenOpenProgressStatus();

                        int insertCount = 0;
                        int updateCount = 0;
                        string importResult = string.Empty;

                        await Task.Run(async () =>
                        {
                            // Required scope with a 20-minute timeout. Async flow lets the ambient
                            // transaction follow each awaited import call.
                            using (System.Transactions.TransactionScope scope = new System.Transactions.TransactionScope(System.Transactions.TransactionScopeOption.Required, new TimeSpan(0, 20, 0), System.Transactions.TransactionScopeAsyncFlowOption.Enabled))
                            {
                                int itemIndex = 0;

                                foreach (var TempCustomerEntity in ManufactureBOMEntities)
                                {
                                    itemIndex++;

                                    // Rows with a null or empty part number are not sent, but they
                                    // still advance itemIndex and the progress count.
                                    if (!string.IsNullOrEmpty(TempCustomerEntity.BOMPartNumber))
                                    {
                                        importResult = await _manufactureBOMImportDB.ImportManufactureBOM(TempCustomerEntity, CommonProperties.PL_oCurrentUser.UserName);

                                        // The 1-based row number is appended to the reply, and the
                                        // scope is disposed without Complete, so its transaction
                                        // is not committed; the loop then stops.
                                        if (importResult.Contains("Error"))
                                        {
                                            importResult += itemIndex;
                                            scope.Dispose();
                                            break;
                                        }
                                        else
                                        {
                                            // Expects a reply whose text after ": " reads
                                            // "updates,inserts". A reply ending in ": 2,3" adds 2
                                            // to updateCount and 3 to insertCount. An empty reply
                                            // adds nothing.
                                            if (!string.IsNullOrEmpty(importResult))
                                            {
                                                updateCount += Convert.ToInt16(importResult.Substring((importResult.IndexOf(":") + 2), importResult.IndexOf(',') - importResult.IndexOf(':') - 2));
                                                insertCount += Convert.ToInt16(importResult.Substring(importResult.IndexOf(",") + 1));
                                            }
                                        }
                                    }

                                    if (EventUpdateProgressStatus != null)
                                    {
                                        if (Application.Current.Dispatcher.CheckAccess())
                                        {
                                            EventUpdateProgressStatus(String.Format(SystemVariables.ImportStatus, itemIndex, ManufactureBOMEntities.Count));
                                        }
                                        else
                                        {
                                            // Invoke blocks until the handler runs, so the
                                            // captured itemIndex is still the current row when the
                                            // text is formatted.
                                            Application.Current.Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Normal,
                                                new Action(() =>
                                                {
                                                    EventUpdateProgressStatus(String.Format(SystemVariables.ImportStatus, itemIndex, ManufactureBOMEntities.Count));
                                                }));
                                        }
                                    }
                                }

                                // Reached only when the last reply has no error, so only a run in
                                // which no reply contained "Error" commits.
                                if (!importResult.Contains("Error"))
                                {
                                    scope.Complete();
                                    scope.Dispose();
                                }
                            }

                            // Strips surrounding double quotes from the last reply before it is
                            // tested and parsed.
                            importResult = importResult.TrimStart('"');
                            importResult = importResult.TrimEnd('"');
                        });

                        if (importResult.ToLower().Contains("error"))
                        {
                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus("");
                            }

                            // Takes the number between the first space and the first colon as the
                            // error code, so "Error 547: text" gives 547 and the message "text".
                            // Codes other than 547 and 8152 show the returned error text.
                            int exceptionCode = Convert.ToInt16(importResult.Substring(importResult.ToLower().IndexOf(' ') + 1, importResult.IndexOf(':') - importResult.IndexOf(' ') - 1));
                            // The message starts two characters after the first colon and ends
                            // with the appended row number. A code that is not a number or
                            // overflows Int16 throws, and the outer catch shows it.
                            var exceptionMessage = importResult.Substring(importResult.IndexOf(':') + 2);

                            if (exceptionCode == 547)
                            {
                                MessageBox.Show(String.Format(SystemVariables.ImportManufactureBOMError547, exceptionMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                            else if (exceptionCode == 8152)
                            {
                                MessageBox.Show(String.Format(SystemVariables.ImportError8152, exceptionMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                            else
                            {
                                MessageBox.Show(importResult, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                        }
                        else
                        {
                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus("");
                            }
                            // Shows the summed update count first, then the insert count.
                            MessageBox.Show(String.Format(SystemVariables.ImportCount, updateCount, insertCount), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Clears the status text before showing any failure, including one raised while
                // parsing an error reply.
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
        /// Removes the selected row from the grid only, so ImportFile no longer sends it.
        /// </summary>
        private void RemoveItem()
        {
            if (this.SelectedManufactureBOMEntity != null)
            {
                ManufactureBOMEntities.Remove(SelectedManufactureBOMEntity);
            }
        }

        #endregion

    }
}
