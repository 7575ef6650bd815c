/*
 * Backs a screen that shows serial and lot number tracking rows and writes the shown rows back to
 * the database. The rows come either from the database for one selected type or from an Excel
 * sheet. The type combo box holds the description text of each SerialNumberType value, and a fetch
 * maps the chosen text back to its enum value. Both the sheet load and the fetch replace
 * SerialNumberTrackingEntityList, and the import sends what that list holds at the time, so rows
 * removed with the delete command are left out. Fetch and import share the _isLoading flag so only
 * one of them runs at a time, and the view learns of progress through the two events.
 */
using Palladium.Common.Enums;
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
using MessageBox = System.Windows.Forms.MessageBox;
using RelayCommand = GalaSoft.MvvmLight.Command.RelayCommand;

namespace Palladium.ViewModels.ControlPanel
{
    public class SerialNumberImportExportViewModel : BaseViewModel
    {
        #region const

        /// <summary>
        /// Repository shared by the fetch and the import, created once in the constructor.
        /// </summary>
        private readonly SerialNumberImportExportDb _serialNumberImportExportDb;

        #endregion const
        public SerialNumberImportExportViewModel()
        {
            _serialNumberImportExportDb = new SerialNumberImportExportDb();
            SerialNumberTrackingEntityList = new ObservableCollection<SerialNumberTrackingEntity>();
            // Preselects the first combo entry, so a fetch made before any user choice still has a
            // type to look up.
            GetTypeComboBox();
        }

        #region Events

        // This is the method that is passed
        public delegate void DlgtOpenProgressStatusUpdate(string i);

        /// <summary>
        /// Signature of the event raised once before a fetch or import starts sending progress
        /// text.
        /// </summary>
        public delegate void DlgtOpenProgressStatus();

        // Defines the event
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        /// <summary>
        /// Invoked directly, unlike the update event, so the view must attach a handler before a
        /// fetch or import runs.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        #endregion Events

        #region Private Variables

        /// <summary>
        /// Rows converted from the last loaded sheet; the grid gets them through a new
        /// ObservableCollection built from this list.
        /// </summary>
        private List<SerialNumberTrackingEntity> _lstExcelData = new List<SerialNumberTrackingEntity>();

        /// <summary>
        /// Expected sheet headers in the order the columns must appear: entry n here must match
        /// column n of the sheet.
        /// </summary>
        private string[] _arrayFields = new string[]
        {
            "Part Number",
            "Type",
            "Serial Number",
            "Updated Date",
            "Location",
            "Isexpired",
            "Expiry Date",
            "Quantity",
            "Bin Code"
         };

        /// <summary>
        /// Older header names at the same positions; a sheet that still uses them has each one
        /// renamed to the matching _arrayFields entry before the header check.
        /// </summary>
        private string[] _arrayFieldsOld = new string[]
        {
            "strPartNumber",
            "intType",
            "strSerialLotNumber",
            "dteUpdatedDate",
            "strLocation",
            "bitExpiryDate",
            "dteExpiryDate",
            "decQuantity",
            "strBinCode"
        };

        private ObservableCollection<SerialNumberTrackingEntity> _serialNumberTrackingEntityList;
        private SerialNumberType _selectedSerialNumberType;
        private bool _isVisibleSerialNumberTrackingEntityList;
        private ObservableCollection<string> _serialNumberEntities;
        private string _selectedSerialNumberEntity=string.Empty;
        private bool _isLoading;
        /// <summary>
        /// Set by a fetch that was refused because another load was running, so that call's finally
        /// block leaves the shared progress text alone.
        /// </summary>
        private bool _isReturn;

        #endregion Private Variables

        #region Properties

        /// <summary>
        /// Each get builds a new RelayCommand with no CanExecute, so the buttons stay enabled and
        /// the methods must guard themselves against overlapping runs.
        /// </summary>
        public RelayCommand GetDataCommand
        {
            get
            {
                return new RelayCommand(GetDataFromDatabase);
            }
        }

        public RelayCommand LoadFileCommand
        {
            get
            {
                return new RelayCommand(LoadFile);
            }
        }

        public RelayCommand ImportFileCommand
        {
            get
            {
                return new RelayCommand(ImportToDatabase);
            }
        }

        public RelayCommand DeleteCommand
        {
            get
            {
                return new RelayCommand(DeleteSelectedData);
            }
        }

        public RelayCommand ExportCommand { get; set; }

        public ObservableCollection<SerialNumberTrackingEntity> SerialNumberTrackingEntityList
        {
            get
            {
                return _serialNumberTrackingEntityList;
            }
            set
            {
                _serialNumberTrackingEntityList = value;
                RaisePropertyChanged(() => SerialNumberTrackingEntityList);
            }
        }

        public SerialNumberTrackingEntity SelectedSerialNumberTrackingEntity { get; set; }

        public SerialNumberType SelectedSerialNumberType
        {
            get
            {
                return _selectedSerialNumberType;
            }

            set
            {
                _selectedSerialNumberType = value;
                RaisePropertyChanged(() => SelectedSerialNumberType);
            }
        }

        public string SelectedSerialNumberEntity
        {
            get
            {
                return _selectedSerialNumberEntity;
            }

            set
            {
                _selectedSerialNumberEntity = value;
                RaisePropertyChanged(() => SelectedSerialNumberEntity);
            }
        }

        public ObservableCollection<string> SerialNumberEntities
        {
            get
            {
                return _serialNumberEntities;
            }

            set
            {
                _serialNumberEntities = value;
                RaisePropertyChanged(() => SerialNumberEntities);
            }
        }

        public bool IsVisibleSerialNumberTrackingEntityList
        {
            get
            {
                return _isVisibleSerialNumberTrackingEntityList;
            }

            set
            {
                _isVisibleSerialNumberTrackingEntityList = value;
                RaisePropertyChanged(() => IsVisibleSerialNumberTrackingEntityList);
            }
        }

        #endregion Properties

        #region Methods
        /// <summary>
        /// Loads the rows of the selected type on a worker thread, reports one progress step per
        /// row, then replaces the grid list.
        /// </summary>
        private async void GetDataFromDatabase()
        {
            bool ownsLoad = false;
            try
            {
                // A second call during a fetch or import returns at once, and _isReturn stops its
                // finally block from clearing the status the running operation still shows.
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }
                _isLoading = true;
                ownsLoad = true;
                IsVisibleSerialNumberTrackingEntityList = true;
                // Picks the first enum value whose description equals the combo text, or the
                // enum's default value if none matches.
                SelectedSerialNumberType = Enum.GetValues(typeof(SerialNumberType)).Cast<SerialNumberType>().Where(a => a.GetDescriptionAttribute() == SelectedSerialNumberEntity).ToList().FirstOrDefault();

                await Task.Run(async () =>
                {
                    var result = await _serialNumberImportExportDb.GetSerialNumerData(SelectedSerialNumberType);

                    if (result != null)
                    {
                        var entityList = new ObservableCollection<SerialNumberTrackingEntity>(result);

                        // Raises the start event on the UI thread: directly if already there,
                        // otherwise through a synchronous Dispatcher.Invoke.
                        if (Application.Current.Dispatcher.CheckAccess())
                        {
                            EvenOpenProgressStatus();
                        }
                        else
                        {
                            Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, new Action(
                            delegate
                            {
                                EvenOpenProgressStatus();
                            }));
                        }

                        // Each row waits 1 ms and reports i of Count, so for 3 rows the texts use
                        // 0, 1 and 2 with total 3; these updates are raised from the worker
                        // thread.
                        for (int i = 0; i < entityList.Count; i++)
                        {
                            Thread.Sleep(1);

                            EventUpdateProgressStatus?.Invoke(string.Format(SystemVariables.GetStatusStatic, i, entityList.Count()));
                        }

                        // Assigned only when the repository returned a list; a null result leaves
                        // the previous rows in place.
                        SerialNumberTrackingEntityList = entityList;
                    }
                });
                _isReturn = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Only the call that set the flag clears it, so a refused second call cannot end
                // the running call's lock.
                if (ownsLoad)
                    _isLoading = false;
                if (!_isReturn)
                {
                    // Clears the progress text once the fetch ends, whether it succeeded or
                    // failed.
                    EventUpdateProgressStatus?.Invoke("");
                }
            }
        }

        /// <summary>
        /// Reads a sheet into the grid after checking the first nine headers by position; any
        /// mismatch aborts the load with an ImportArgumentException shown in the error dialog.
        /// </summary>
        public void LoadFile()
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
                            // pass through.
                            dataTable.Columns[_arrayFieldsOld[count]].ColumnName = _arrayFields[count];
                        }
                        catch (Exception ex)
                        {
                            // Do nothing
                        }
                        // Case-sensitive check of the expected name against the actual header at
                        // this position. For example, a sheet whose second column is "Serial
                        // Number" fails at position 1 with the Type message.
                        if (string.Compare(_arrayFields[count], column.ToString()) != 0)
                        {
                            switch (_arrayFields[count])
                            {
                                // These two positions name the missing column in the message with
                                // a label that differs from the header text they expect.
                                case "Serial Number":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, ("Serial / Lot Number")));

                                case "Expiry Date":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, ("Expiry Date Flag")));

                                default:
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, (_arrayFields[count])));
                            }
                        }
                        count += 1;
                        // Stops after the ninth column; any extra columns are not checked and stay
                        // in the table.
                        if (count == 9)
                        {
                            break;
                        }
                    }

                    // Renamed only after the check has passed, so the check still sees "Quantity"
                    // while the converted table carries "Qty".
                    dataTable.Columns["Quantity"].ColumnName = "Qty";

                    // The converted rows replace whatever the grid showed before, including any
                    // earlier fetch or removals.
                    _lstExcelData = CommonFunctions.ConvertTo<SerialNumberTrackingEntity>(dataTable, false);
                    SerialNumberTrackingEntityList = new ObservableCollection<SerialNumberTrackingEntity>(_lstExcelData);
                    IsVisibleSerialNumberTrackingEntityList = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Writes every row of the grid list inside one transaction and stops at the first row
        /// whose import returns a non-empty message.
        /// </summary>
        private async void ImportToDatabase()
        {
            bool ownsLoad = false;
            try
            {
                // Refused silently while another fetch or import runs; unlike the fetch, it leaves
                // the status text untouched.
                if (_isLoading)
                return;
                _isLoading = true;
                ownsLoad = true;
                var itemIndex = 0;
                if (SerialNumberTrackingEntityList != null && SerialNumberTrackingEntityList.Count > 0)
                {
                    // Declining returns through the finally block, which releases the flag.
                    if (MessageBox.Show(ExceptionMessage.ImportConfirm, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                        return;
                    EvenOpenProgressStatus();

                    // Read on the UI thread before the worker starts, so every row is saved under
                    // the same user name.
                    string userName = CommonProperties.PL_oCurrentUser.UserName;
                    string importResult = string.Empty;

                    await Task.Run(async () =>
                   {
                       // Async flow is enabled, because the awaits inside may resume on another
                       // thread.
                       using (var scope = new TransactionScope(TransactionScopeAsyncFlowOption.Enabled))
                       {
                           // itemIndex counts rows attempted, including a failing one. For
                           // example, with 3 rows and a message from the second, the loop stops
                           // with itemIndex 2, and no progress text is sent for row 2.
                           foreach (var item in SerialNumberTrackingEntityList)
                           {
                               itemIndex++;
                               importResult = await _serialNumberImportExportDb.ImportSerialNumberData(item, userName);
                               if (!string.IsNullOrEmpty(importResult))
                               {
                                   break;
                               }

                               EventUpdateProgressStatus?.Invoke(string.Format(SystemVariables.ImportStatus, itemIndex, SerialNumberTrackingEntityList.Count));
                           }
                           // Any message leaves the scope uncompleted, so disposing it rolls back
                           // the rows already saved in this run.
                           if (string.IsNullOrEmpty(importResult))
                           {
                               scope.Complete();
                           }
                       }
                   });

                    EventUpdateProgressStatus?.Invoke("");

                    try
                    {
                        if (!string.IsNullOrEmpty(importResult))
                        {
                            ErrorDialog.ShowDialog(null, "Warning", importResult, string.Empty, MessageType.Warning);
                        }
                        else
                        {
                            // On success itemIndex equals the number of rows in the list, and that
                            // number is reported as added.
                            if (Convert.ToInt32(itemIndex) >= 0)
                                MessageBox.Show(string.Format("Added: {0}", itemIndex), System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
    System.Windows.Forms.MessageBoxIcon.Information);
                        }
                    }
                    catch (Exception)
                    {
                        // Fallback if showing either dialog throws: shows the warning box with
                        // importResult, which may be empty here.
                        ErrorDialog.ShowDialog(null, "Warning", importResult, string.Empty, MessageType.Warning);
                    }
                }
            }
            catch (Exception ex)
            {
                // Clears the progress text before the error dialog, whether the failure came from
                // the worker or from the UI code.
                EventUpdateProgressStatus?.Invoke("");
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                if (ownsLoad)
                    _isLoading = false;
            }
        }

        /// <summary>
        /// Removes the selected row from the in-memory list only: nothing is deleted in the
        /// database, but the row is left out of the next import.
        /// </summary>
        private void DeleteSelectedData()
        {
            if (SerialNumberTrackingEntityList != null && SelectedSerialNumberTrackingEntity != null)
            {
                SerialNumberTrackingEntityList.Remove(SelectedSerialNumberTrackingEntity);
            }
        }

        /// <summary>
        /// Lists each SerialNumberType description in enum order and selects the first one.
        /// </summary>
        private void GetTypeComboBox()
        {
            SerialNumberEntities = new ObservableCollection<string>(Enum.GetValues(typeof(SerialNumberType)).Cast<SerialNumberType>().Select(a => a.GetDescriptionAttribute()).ToList());
            SelectedSerialNumberEntity = SerialNumberEntities.ElementAt(0);
        }
        #endregion Methods
    }
}
