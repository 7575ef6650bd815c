/*
 * View model for a screen that imports inventory locations. At construction it fills the item
 * type, status and location filters. Its commands fetch existing location rows from the
 * repository, load an Excel sheet into rows after checking the headers, remove a selected row, and
 * send the rows to the repository import. ImportInvLocEntities is the one collection that the
 * grid, the loader, the delete command and the import all share. Progress is reported through two
 * events. The open event is raised without a null check, so a subscriber has to be attached before
 * the fetch or import commands run.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Exposes filter lists, the row grid and four commands, and reports progress through events
    /// for a separate progress form.
    /// </summary>
    public class InvLocImportViewModel : BaseViewModel
    {
        #region Fields

        /// <summary>
        /// Repository used for the location list, the row fetch, the import and the post-import
        /// count check.
        /// </summary>
        private InvLocImportDB _invLocImportDB;

        private ObservableCollection<InvLocEntity> _invLocEntity;

        private ObservableCollection<string> _itemTypesList;
        private string _selectedItemType;

        private ObservableCollection<string> _statusList;
        private string _selectedStatus;

        private ObservableCollection<ImportInvLocEntity> _importInvLocEntities;

        /// <summary>
        /// Created up front so the SelectedLocation getter has an object to read before the
        /// location list arrives.
        /// </summary>
        private InvLocEntity _selectedLocation = new InvLocEntity();

        private ImportInvLocEntity _selectedInvLoc;
        /// <summary>
        /// Rows converted from the most recently loaded sheet; the grid gets a copy of this list.
        /// </summary>
        private List<ImportInvLocEntity> lstExcelData;

        /// <summary>
        /// Expected header names, in column order; the first seven sheet columns are compared
        /// against these by position.
        /// </summary>
        string[] _arrayFields = new string[]
                                {
                                   "Part Number", "Description"
                                  ,"Location Name", "Account Set"
                                  ,"Bin Location", "InActive"
                                  ,"DefaultLoc"
                                };

        /// <summary>
        /// Older header names at the same indexes as _arrayFields; a sheet column with one of these
        /// names is renamed to its newer name before the check.
        /// </summary>
        string[] _arrayFieldsOld = new string[]
                                {
                                   "strPartNumber", "strDesc"
                                  ,"strLocName", "strAcctSet"
                                  ,"strBinLoc", "bitInactive"
                                  ,"bitDefault"
                                };
        private string _title;
        private bool _isVisibleImportInvLocEntities;

        #endregion

        #region Properties

        public RelayCommand GetInvLocCommand { get; set; }
        public RelayCommand LoadFileCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }

        public delegate void DlgtOpenProgressStatus();
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        public delegate void DlgtOpenProgressStatusUpdate(string i);
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        public ObservableCollection<string> ItemTypesList
        {
            get { return _itemTypesList; }
            set
            {
                _itemTypesList = value;
                RaisePropertyChanged(() => ItemTypesList);
            }
        }
        public string SelectedItemType
        {
            get { return _selectedItemType; }
            set
            {
                _selectedItemType = value;
                RaisePropertyChanged(() => SelectedItemType);
                // Runs after the change notification so the window title follows the new item
                // type.
                ChangeSelectedItem();
            }
        }

        public ObservableCollection<string> StatusList
        {
            get { return _statusList; }
            set
            {
                _statusList = value;
                RaisePropertyChanged(() => StatusList);
            }
        }
        public string SelectedStatus
        {
            get { return _selectedStatus; }
            set
            {
                _selectedStatus = value;
                RaisePropertyChanged(() => SelectedStatus);
            }
        }

        public ObservableCollection<InvLocEntity> LocationList
        {
            get { return _invLocEntity; }
            set
            {
                _invLocEntity = value;
                RaisePropertyChanged(() => LocationList);
            }
        }
        /// <summary>
        /// The setter writes the name into the single _selectedLocation object rather than choosing
        /// a list item; this name is what the fetch sends as its location filter.
        /// </summary>
        public string SelectedLocation
        {
            get { return _selectedLocation.LocName; }
            set
            {
                _selectedLocation.LocName = value;
                RaisePropertyChanged(() => SelectedLocation);
            }
        }

        public string WindowTitle
        {
            get { return _title; }
            set
            {
                _title = value;
                RaisePropertyChanged(() => WindowTitle);
            }
        }

        // import result
        public ObservableCollection<ImportInvLocEntity> ImportInvLocEntities
        {
            get { return _importInvLocEntities; }
            set
            {
                _importInvLocEntities = value;
                RaisePropertyChanged(() => ImportInvLocEntities);
            }
        }

        public ImportInvLocEntity SelectedInvLoc
        {
            get { return _selectedInvLoc; }
            set
            {
                _selectedInvLoc = value;
                RaisePropertyChanged(() => SelectedInvLoc);
            }
        }
        public bool IsVisibleImportInvLocEntities
        {
            get { return _isVisibleImportInvLocEntities; }
            set
            {
                _isVisibleImportInvLocEntities = value;
                RaisePropertyChanged(() => IsVisibleImportInvLocEntities);
            }
        }
        #endregion

        #region  Constructors

        /// <summary>
        /// GetLocationList is async void, so the constructor returns before the locations have
        /// loaded; any failure there is shown by that method itself.
        /// </summary>
        public InvLocImportViewModel()
        {
            _invLocImportDB = new InvLocImportDB();

            GetInvLocCommand = new RelayCommand(BindInventoryLocation);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);

            GetItemTypesList();
            GetLocationList();
            GetStatusList();
        }

        #endregion

        #region Methods

        private void GetItemTypesList()
        {
            // The list has to be assigned first, because setting SelectedItemType calls
            // ChangeSelectedItem, which looks the value up in this list.
            ItemTypesList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<Common.Enums.ItemType>());
            SelectedItemType = CommonFunctions.GetDescription<ItemType>(ItemType.Item);
        }

        private async void GetLocationList()
        {
            try
            {
                var locationList = await _invLocImportDB.GetInvLocationList();
                LocationList = new ObservableCollection<InvLocEntity>(locationList);

                // A placeholder entry is put at index 0 and selected, so the default filter value
                // is that placeholder's name.
                LocationList.Insert(0, new InvLocEntity { LocName = "<<All Locations>>" });
                SelectedLocation = LocationList.ElementAt(0).LocName;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void GetStatusList()
        {
            StatusList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<InvStatus>());
            SelectedStatus = CommonFunctions.GetDescription<InvStatus>(InvStatus.All);
        }

        private void ChangeSelectedItem()
        {
            // The item's position in the list is cast straight to the enum, so the list order has
            // to match the enum values; a value not found gives -1, matches no case and leaves the
            // title unchanged.
            switch ((Common.Enums.ItemType)ItemTypesList.IndexOf(SelectedItemType))
            {
                case Common.Enums.ItemType.Item:
                    WindowTitle = SystemVariables.ImportInvLocItem;
                    break;
                case Common.Enums.ItemType.Service:
                    WindowTitle = SystemVariables.ImportInvLocService;
                    break;
                case Common.Enums.ItemType.Buyout:
                    WindowTitle = SystemVariables.ImportInvLocBuyout;
                    break;
            }
        }

        /// <summary>
        /// The item type and status are sent as their list indexes, not as their text.
        /// </summary>
        private async void BindInventoryLocation()
        {
            try
            {
                IsVisibleImportInvLocEntities = true;
                await Task.Run(async () =>
                {

                    var results =
                        new ObservableCollection<ImportInvLocEntity>(
                            await _invLocImportDB.GetInventoryLocData(SelectedLocation, ItemTypesList.IndexOf(SelectedItemType), StatusList.IndexOf(SelectedStatus), SystemVariables.PL_InvSortDescription)); // finding master data

                    // This code runs inside Task.Run and so is normally off the UI thread; in that
                    // case the open event is marshalled through the dispatcher.
                    if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                    { // call the event when it is main thread
                        EvenOpenProgressStatus();
                    }
                    else
                    {
                        System.Windows.Application.Current.Dispatcher.Invoke(delegate
                        {
                            EvenOpenProgressStatus(); // calling an event of progress form by binder
                        });
                    }

                    // No work is done per row here; the loop only reports a counter with a
                    // one-millisecond pause between updates. For 500 rows, i runs from 0 to 499
                    // against a total of 500.
                    for (int i = 0; i < results.Count; i++)
                    {
                        Thread.Sleep(1);
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(string.Format(SystemVariables.GetStatusStatic, i, results.Count()));
                        }
                    }
                    // The results are assigned from the background task, so the change
                    // notification is raised on that thread.
                    ImportInvLocEntities = results;

                });
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // An empty status string is sent on success and on failure alike, so the listener
                // always gets a final update.
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }

            }
        }

        private void LoadFile()
        {
            try
            {
               // If no table comes back, nothing changes: the grid and lstExcelData keep their
               // earlier contents.
               DataTable dtExcelData = CommonFunctions.GetDataTableFromExcel();
                int ind = 0;

                if (dtExcelData != null)
                {
                    foreach (DataColumn col in dtExcelData.Columns)
                    {
                        try
                        {
                            // If the sheet has no column with the old name, the lookup throws, and
                            // the empty catch ignores it. The header check below still decides
                            // whether the sheet is accepted.
                            dtExcelData.Columns[_arrayFieldsOld[ind]].ColumnName = _arrayFields[ind];
                        }
                        catch (Exception ex)
                        {
                        }
                        // The check is by position. For example, a first column named
                        // strPartNumber is renamed to Part Number above and then passes. Any
                        // column at index ind whose name differs from the expected one stops the
                        // load with a message naming the expected header.
                        if (string.Compare(_arrayFields[ind], col.ToString()) != 0)
                            throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[ind]));

                        ind = ind + 1;
                        // Only the first seven columns are checked, and extra columns are not. A
                        // sheet with fewer columns ends the loop early without an error.
                        if (ind == 7)
                            break;

                    }



                    // Each data row is mapped onto an ImportInvLocEntity and becomes the new grid
                    // contents.
                    lstExcelData = CommonFunctions.ConvertTo<ImportInvLocEntity>(dtExcelData);
                    ImportInvLocEntities = new ObservableCollection<ImportInvLocEntity>(lstExcelData);
                    IsVisibleImportInvLocEntities = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void ImportFile()
        {

            try
            {                
                    if (ImportInvLocEntities != null && ImportInvLocEntities.Count > 0)
                    {
                        List<string> PartNums = new List<string>();
                        foreach (var p in ImportInvLocEntities)
                        {
                            PartNums.Add(p.PartNumber);
                        }
                        // Duplicates are dropped so each part number is sent once to the count
                        // check after the import.
                        string partNumbers = string.Join(",", PartNums.Distinct());
               
                if (ImportInvLocEntities != null && ImportInvLocEntities.Count > 0)
                {
                    // Choosing anything other than Yes ends the method before any progress is
                    // shown.
                    if (MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName,
                                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                        return;

                    EvenOpenProgressStatus();

                    string ImportResult = string.Empty;

                    await Task.Run(async () =>
                    {
                        ImportResult = await _invLocImportDB.ImportInventoryLocations(ImportInvLocEntities);

                        // Quotes are removed from both ends of the returned text before it is
                        // searched for success or error words.
                        ImportResult = ImportResult.TrimStart('"');
                        ImportResult = ImportResult.TrimEnd('"');

                        // The progress counter runs only when the result text does not contain
                        // "error"; the count is the number of rows sent.
                        if (!ImportResult.ToLower().Contains("error"))
                        {
                            for (int i = 0; i < ImportInvLocEntities.Count; i++)
                            {
                                Thread.Sleep(1);
                                if (EventUpdateProgressStatus != null)
                                {
                                    EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatus, i, ImportInvLocEntities.Count));
                                }
                            }
                        }
                    });

                    // The word checks ignore case. Text containing neither "success" nor "error"
                    // is thrown and shown through the catch block.
                    if (!ImportResult.ToLower().Contains("success"))
                    {
                        if (ImportResult.ToLower().Contains("error"))
                        {
                            //confine following logic to only stored procedure error

                            if (EventUpdateProgressStatus != null)
                                EventUpdateProgressStatus("");

                            // The error number is the text between the first space and the first
                            // colon. For example, for "Error 547:detail" the space is at 5 and the
                            // colon at 9, so Substring(6, 3) gives "547". Text that is not
                            // numeric, or a number above 32767, throws and is handled by the catch
                            // block.
                            int ErrorNumber = Convert.ToInt16(ImportResult.Substring(ImportResult.ToLower().IndexOf(' ') + 1, ImportResult.IndexOf(':') - ImportResult.IndexOf(' ') - 1));
                            // Everything after the first colon becomes the message inserted into
                            // the 547 and 8152 templates.
                            string ErrorMsg = ImportResult.Substring(ImportResult.IndexOf(':') + 1);

                            // Error numbers 547 and 8152 get their own message; any other number
                            // shows the returned error text.
                            if (ErrorNumber == 547)
                            {
                                MessageBox.Show(string.Format(SystemVariables.ImportInventoryLocError547, ErrorMsg), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                            else if (ErrorNumber == 8152)
                            {
                                MessageBox.Show(string.Format(SystemVariables.ImportError8152, ErrorMsg), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                            else
                            {
                                MessageBox.Show(ImportResult, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                        }
                        else
                            throw new InvalidUserOperationException(ImportResult);

                        if (EventUpdateProgressStatus != null)
                            EventUpdateProgressStatus("");
                        // All failure paths return here, so the count check and the summary
                        // message run only after a success.
                        return;
                    }
                    // The updated count is read from two characters past the first colon. For
                    // example, "Success: 12" has its colon at index 7, so the parse starts at
                    // index 9 and gives 12.
                    int updateCount = Convert.ToInt16(ImportResult.Substring(ImportResult.IndexOf(":") + 2));
                    if (EventUpdateProgressStatus != null)
                        EventUpdateProgressStatus("");

                    // A non-empty reply from this check is treated as an error and shown through
                    // the catch block instead of the summary.
                    string strError = await _invLocImportDB.GetCountInvLocImport(partNumbers);
                    if (!string.IsNullOrEmpty(strError))
                        throw new ImportArgumentException(strError);

                    // The summary shows the count reported by the import next to the number of
                    // rows sent.
                    MessageBox.Show(string.Format(SystemVariables.ImportUpdateCount, updateCount, ImportInvLocEntities.Count), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                }
                    }
            }
            catch (Exception ex)
            {
                // Clears the progress display before the error dialog, whether the failure came
                // from the import, the parsing or the count check.
                if (EventUpdateProgressStatus != null)
                    EventUpdateProgressStatus("");

                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Removes the row from the shared collection only, so a later import leaves that row out;
        /// with nothing selected this does nothing.
        /// </summary>
        private void RemoveItem()
        {
            if(SelectedInvLoc != null)
            {
                ImportInvLocEntities.Remove(SelectedInvLoc);
            }
        }
        #endregion
    }
}
