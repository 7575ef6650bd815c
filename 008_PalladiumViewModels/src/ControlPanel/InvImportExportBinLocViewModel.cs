/*
 * Lets the user load inventory bin-location rows, either from the database for a chosen location
 * or from an Excel sheet, remove rows, and send the list back to the database for that location.
 * Commands created in the constructor drive each step. All of them share InventoryBinLocEntities
 * as the one list shown and imported, while SelectedLocation chooses which location is read or
 * written. Database loading and importing raise EvenOpenProgressStatus first, then report text
 * through EventUpdateProgressStatus, and send an empty string to clear it when done or failed.
 */
namespace Palladium.ViewModels.ControlPanel
{
    using GalaSoft.MvvmLight;
    using GalaSoft.MvvmLight.Command;
    using Palladium.Common.Helpers;
    using Palladium.Common.Shared;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository.ControlPanel;
    using Palladium.Entities;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Data;
    using System.Linq;
    using System.Threading;
    using System.Threading.Tasks;
    using System.Windows;
    using System.Windows.Forms;
    using System.Windows.Threading;
    using Application = System.Windows.Application;
    using MessageBox = System.Windows.Forms.MessageBox;


    public class InvImportExportBinLocViewModel : BaseViewModel
    {
        #region Constructor

        /// <summary>
        /// _invLocImportDB must exist before GetLocationsList starts, since that method reads the
        /// locations from it; LocationsList and SelectedLocation stay null until its query
        /// finishes.
        /// </summary>
        public InvImportExportBinLocViewModel()
        {
            _invImportExportBinLocDB = new InvImportExportBinLocDB();
            _invLocImportDB = new InvLocImportDB();
            GetInventoryBinLocCommand = new RelayCommand(BindInventoryBinLoc);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
            GetLocationsList();
        }

        #endregion Constructor

        #region private member

        private InvImportExportBinLocDB _invImportExportBinLocDB;
        private InvLocImportDB _invLocImportDB;

        private bool _isVisibleInventoryBinLocEntities;
        /// <summary>
        /// Shared list behind the grid: BindInventoryBinLoc or LoadFile fills it, RemoveItem trims
        /// it and ImportFile sends it whole.
        /// </summary>
        private ObservableCollection<InvBinLocEntity> _inventoryBinLocEntities = new ObservableCollection<InvBinLocEntity>();
        private InvBinLocEntity _selectedInvBinLocEntity = new InvBinLocEntity();
        private ObservableCollection<String> _locationsList;
        private string _selectedLocation;

        #endregion private member

        /// <summary>
        /// Holds the rows from the last Excel load; the grid gets a copy of this list in a new
        /// ObservableCollection, so rows removed from the grid stay here.
        /// </summary>
        private List<InvBinLocEntity> _lstExcelData = new List<InvBinLocEntity>();
        /// <summary>
        /// Column headers expected in the sheet, in order; each index lines up with
        /// _arrayFieldsOld, whose entry at the same index is the older header that is renamed to
        /// this one.
        /// </summary>
        private String[] _arrayFields = new string[] { "Part Number", "Desc", "Bin Code", "Bin Desc", "IsAllowed", "IsPickingBin", "IsReceivingBin", "IsProductionBin", "IstStockingBin", "Maximum Qty" };
        private String[] _arrayFieldsOld = new string[] { "strPartNumber", "strDesc", "strBinCode", "strBinDesc", "bitAllowed", "bitPickingBin", "bitReceivingBin", "bitProductionBin", "bitStockingBin", "decMaximumQty" };


        #region Commands

        public RelayCommand GetInventoryBinLocCommand
        {
            get;
            set;
        }

        public RelayCommand LoadFileCommand
        {
            get;
            set;
        }

        public RelayCommand ImportFileCommand
        {
            get;
            set;
        }

        public RelayCommand DeleteCommand
        {
            get;
            set;
        }

        #endregion Commands

        #region Properties

        public ObservableCollection<InvBinLocEntity> InventoryBinLocEntities
        {
            get { return _inventoryBinLocEntities; }
            set
            {
                _inventoryBinLocEntities = value;
                RaisePropertyChanged(() => InventoryBinLocEntities);
            }
        }

        public InvBinLocEntity SelectedInvBinLocEntity
        {
            get { return _selectedInvBinLocEntity; }
            set
            {
                _selectedInvBinLocEntity = value;
                RaisePropertyChanged(() => SelectedInvBinLocEntity);
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether IsVisible or not.
        /// </summary>
        public bool IsVisibleInventoryBinLocEntities
        {
            get { return _isVisibleInventoryBinLocEntities; }
            set
            {
                _isVisibleInventoryBinLocEntities = value;
                RaisePropertyChanged(() => IsVisibleInventoryBinLocEntities);
            }
        }

        public ObservableCollection<string> LocationsList
        {
            get { return _locationsList; }
            set
            {
                _locationsList = value;
                RaisePropertyChanged(() => LocationsList);
            }
        }

        /// <summary>
        /// Location used both to fetch rows in BindInventoryBinLoc and as the target of ImportFile;
        /// it is set to the first location once GetLocationsList finishes.
        /// </summary>
        public string SelectedLocation
        {
            get { return _selectedLocation; }
            set
            {
                _selectedLocation = value;
                RaisePropertyChanged(() => SelectedLocation);
            }
        }

        #endregion Properties

        #region Events

        /// <summary>
        /// Raised once before the per-row progress updates start, by BindInventoryBinLoc and by
        /// ImportFile.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        public delegate void DlgtOpenProgressStatus();

        /// <summary>
        /// Receives a formatted progress text; an empty string is sent to clear it.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);

        #endregion Events

        #region Methods

        /// <summary>
        /// Fetches the rows for SelectedLocation on a worker thread, then steps through the count
        /// to report progress before the new list replaces InventoryBinLocEntities. A fault in the
        /// fetch or in a handler is rethrown by the await and shown by ErrorDialog, and the finally
        /// clears the status in every case.
        /// </summary>
        private async void BindInventoryBinLoc()
        {
            try
            {
                IsVisibleInventoryBinLocEntities = true;

                await Task.Run(async () =>
                {
                    var inventoryMaterialUOMs = new ObservableCollection<InvBinLocEntity>(await _invImportExportBinLocDB.GetInventoryBinLocData(SelectedLocation));
                    // Inside Task.Run this is normally a pool thread, so Invoke marshals to the UI
                    // thread and waits for the handler to return before the first progress update;
                    // a direct call happens only when already on the UI thread.
                    if (Application.Current.Dispatcher.CheckAccess())
                        EvenOpenProgressStatus();
                    else
                        Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, (Action)(() =>
                        {
                            EvenOpenProgressStatus();
                        }));
                    // The rows are already loaded, so this loop only paces the progress text,
                    // sleeping 1 ms per row; with 3 rows it reports indices 0, 1 and 2 against a
                    // total of 3.
                    for (int i = 0; i < inventoryMaterialUOMs.Count; i++)
                    {
                        Thread.Sleep(1);
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(String.Format(SystemVariables.GetStatusStatic, i, inventoryMaterialUOMs.Count()));
                        }
                    }
                    // Replacing the collection rather than adding to it raises one property
                    // change, so the grid rebinds to the new list.
                    InventoryBinLocEntities = inventoryMaterialUOMs;
                });
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
            finally
            {
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
            }
        }

        /// <summary>
        /// Reads a sheet through CommonFunctions.GetDataTableFromExcel, checks its leading headers,
        /// converts the rows to InvBinLocEntity and shows them. A null table or a header problem
        /// raises ImportArgumentException, which ErrorDialog shows like any other error, and the
        /// current list is left unchanged.
        /// </summary>
        private void LoadFile()
        {
            try
            {
                DataTable excelData = CommonFunctions.GetDataTableFromExcel();
                if (excelData != null)
                {
                    // i is the index of the next expected header, and it only advances when the
                    // current column matches, so the headers must appear in the order of
                    // _arrayFields.
                    int i = 0;
                    foreach (DataColumn column in excelData.Columns)
                    {
                        try
                        {
                            // Renames an old-style header to the current name; when the sheet has
                            // no column by that old name, the indexer gives null and the resulting
                            // exception is swallowed, leaving the sheet's header as it is.
                            excelData.Columns[_arrayFieldsOld[i]].ColumnName = _arrayFields[i];
                        }
                        catch (Exception)
                        {
                        }
                        // Example: a sheet whose first column is "Bin Code" fails at i = 0 and
                        // reports the missing Part Number column.
                        if (String.Compare(_arrayFields[i], column.ToString()) != 0)
                        {
                            // Maps the expected header to the label used in the missing-column
                            // message; a header without its own case falls to default and uses its
                            // own name.
                            switch (_arrayFields[i])
                            {
                                case "Part Number":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "Part Number"));
                                case "Desc":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "Description"));
                                case "Bin Code":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "Bin Code"));
                                case "Bin Desc":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "Bin Description"));
                                case "IsAllowed":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "Allowed"));
                                case "IsPickingBin":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "PickingBin"));
                                case "IsReceivingBin":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "ReceivingBin"));
                                case "IsProductionBin":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "ProductionBin"));
                                case "IsStockingBin":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "StockingBin"));
                                case "Maximum Qty":
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, "Maxiumum Level"));
                                default:
                                    throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[i]));
                            }
                        }
                        else
                            i++;
                        // Only the first six headers, Part Number through IsPickingBin, are
                        // checked and renamed; the columns after them pass unchecked.
                        if (i == 6)
                            break;
                    }
                    _lstExcelData = CommonFunctions.ConvertTo<InvBinLocEntity>(excelData, true);
                    InventoryBinLocEntities = new ObservableCollection<InvBinLocEntity>(_lstExcelData);
                    IsVisibleInventoryBinLocEntities = true;
                }
                else
                {
                    throw new ImportArgumentException(string.Format(ExceptionMessage.BlankExcelMessage));
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Asks for confirmation, then sends the whole InventoryBinLocEntities list to the
        /// repository for SelectedLocation on a worker thread. Returned text containing "error" in
        /// any case is treated as a failure and parsed, and any other text is shown as the result
        /// message. Nothing happens when the list is null or empty.
        /// </summary>
        private async void ImportFile()
        {
            string sqlError, sqlErrorMessage;
            try
            {
                if (InventoryBinLocEntities != null && InventoryBinLocEntities.Count > 0)
                {
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                        return;

                    EvenOpenProgressStatus();

                    string importResult = string.Empty;
                    await Task.Run(async () =>
                    {
                        importResult = await _invImportExportBinLocDB.ImportInvBinLoc(InventoryBinLocEntities, SelectedLocation);
                        // Strips surrounding double quotes from the returned text so the parsing
                        // below starts at its first real character.
                        importResult = importResult.TrimStart('\"');
                        importResult = importResult.TrimEnd('\"');
                        // Progress is stepped through only on success, after the import has
                        // already returned.
                        if (!importResult.ToLower().Contains("error"))
                            for (int i = 0; i < InventoryBinLocEntities.Count; i++)
                            {
                                Thread.Sleep(1);
                                if (EventUpdateProgressStatus != null)
                                {
                                    EventUpdateProgressStatus(String.Format(SystemVariables.ImportStatus, i, InventoryBinLocEntities.Count));
                                }
                            }
                    });

                    if (importResult.ToLower().Contains("error"))
                    {
                        if (EventUpdateProgressStatus != null)
                            EventUpdateProgressStatus("");

                        // Takes the text between the first space and the first colon as the error
                        // number. For "Error 547: conflict" the space is at 5 and the colon at 9,
                        // giving Substring(6, 3) = "547", and the message becomes " conflict". If
                        // the colon comes before the space, the length is negative and Substring
                        // throws into the catch.
                        sqlError = importResult.Substring((importResult.ToLower().IndexOf(' ') + 1), (importResult.IndexOf(':') - importResult.IndexOf(' ')) - 1);
                        sqlErrorMessage = importResult.Substring((importResult.IndexOf(':') + 1));

                        // When nothing lies between the space and the colon, sqlError is empty, no
                        // message box is shown, and the method ends with the status already
                        // cleared.
                        if (!String.IsNullOrEmpty(sqlError))
                        {
                            // Only error numbers 547 and 8152 get a specific message. Any other
                            // number shows the returned error text, and a non-numeric value makes
                            // Convert.ToInt32 throw into the catch.
                            if (Convert.ToInt32(sqlError) == 547)
                                MessageBox.Show(string.Format(SystemVariables.ImportContactError547, SystemVariables.PL_NameVendors, sqlErrorMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            else if (Convert.ToInt32(sqlError) == 8152)
                                MessageBox.Show(string.Format(SystemVariables.ImportError8152, sqlErrorMessage), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            else
                                MessageBox.Show(importResult, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            return;
                        }
                    }
                    else
                    {
                        if (EventUpdateProgressStatus != null)
                            EventUpdateProgressStatus("");
                        // The repository's returned text is shown as the outcome message, with the
                        // same warning icon as the failure messages.
                        MessageBox.Show(string.Format(importResult), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                }
            }
            catch (Exception e)
            {
                // Clears the status for failures from the confirmation onward, including
                // exceptions from the worker task that the await rethrows.
                if (EventUpdateProgressStatus != null)
                    EventUpdateProgressStatus("");
                ErrorDialog.ShowDialog(e);
            }
        }

        /// <summary>
        /// Removes the grid's selected row from the shared list, so it is neither shown nor
        /// imported; if the selection is not in the list, Remove leaves the list unchanged.
        /// </summary>
        private void RemoveItem()
        {
            if (SelectedInvBinLocEntity != null)
                InventoryBinLocEntities.Remove(SelectedInvBinLocEntity);
        }

        /// <summary>
        /// Runs from the constructor and is not awaited. SelectedLocation is set to the first
        /// entry. A failed query, or ElementAt(0) on an empty list, is shown in the error dialog.
        /// </summary>
        private async void GetLocationsList()
        {
            try
            {
                var locationsLists = new ObservableCollection<InvLocEntity>(await _invLocImportDB.GetInvLocationList());

                // Keeps only each location's LocName, in the order the repository returned them.
                LocationsList = new ObservableCollection<string>(locationsLists.AsEnumerable().Select(dr => dr.LocName).ToList());

                SelectedLocation = LocationsList.ElementAt(0);
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e);
            }
        }

        #endregion Methods
    }
}
