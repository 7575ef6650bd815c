using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq.Expressions;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using System.Windows.Threading;
using System.Transactions;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// to bind and excel import the invContainer items data
    /// </summary>
    public class InvContainerItemsImportViewModel : BaseViewModel
    {
        /// <summary>
        /// instance to InvContainerItemsImportDB class
        /// </summary>
        InvContainerItemsImportDB _invContainerItemsImportDB;

        /// <summary>
        /// variable to hold InvContainerEntity
        /// </summary>
        ObservableCollection<InvContainerEntity> _invContainerEntities = new ObservableCollection<InvContainerEntity>();

        /// <summary>
        /// variable to hold selected items
        /// </summary>
        InvContainerEntity _selectedItem = new InvContainerEntity();

        /// <summary>
        /// variable to hold the data loaded from the excel file
        /// </summary>
        List<InvContainerEntity> _lstExcelData = new List<InvContainerEntity>();

        /// <summary>
        /// variable to hold if the data grid is visible or not
        /// </summary>
        bool _isVisibleInvContainerEntities = false;

        /// <summary>
        /// boolean to represent the getting data into grid or not
        /// </summary>
        bool _isLoading = false;

        /// <summary>
        /// boolean to indicate the getting data cancel or not
        /// </summary>
        bool _isReturn = false;

        /// <summary>
        /// string array to hold the columns
        /// </summary>
        string[] _arrayFields = { "Part Number", "Container Item", "Quantity", "IsRoundUp" };

        /// <summary>
        /// string array to hold the old columns names
        /// </summary>
        string[] _arrayFieldsOld = { "strPartNumber", "strPartItemNumber", "decQuantity", "bitRoundUp" };

        /// <summary>
        /// command variable to get the InvContainer items
        /// </summary>
        public RelayCommand GetInvContainersCommand { get; set; }

        /// <summary>
        /// command variable to load the excel file
        /// </summary>
        public RelayCommand LoadFileCommand { get; set; }

        /// <summary>
        /// command variable to import the excel file
        /// </summary>
        public RelayCommand ImportFileCommand { get; set; }

        /// <summary>
        /// command variable to Remove selected item
        /// </summary>
        public RelayCommand DeleteCommand { get; set; }

        /// <summary>
        /// collection of InvContainerEntity shown in the data grid
        /// </summary>
        public ObservableCollection<InvContainerEntity> InvContainerEntities
        {
            get
            {
                return _invContainerEntities;
            }
            set
            {
                _invContainerEntities = value;
                RaisePropertyChanged(() => InvContainerEntities);
            }
        }

        /// <summary>
        /// variable to hold selected InvContainerEntity
        /// </summary>
        public InvContainerEntity SelectedInvContainerEntity
        {
            get
            {
                return _selectedItem;
            }

            set
            {
                _selectedItem = value;
                RaisePropertyChanged(() => SelectedInvContainerEntity);
            }
        }

        /// <summary>
        /// boolean to indicate whether the data grid is visible or not
        /// </summary>
        public bool IsVisibleInvContainerEntities
        {
            get
            {
                return _isVisibleInvContainerEntities;
            }

            set
            {
                _isVisibleInvContainerEntities = value;
                RaisePropertyChanged(() => IsVisibleInvContainerEntities);
            }
        }

        /// <summary>
        /// This delegate is used to update the progress status
        /// </summary>
        /// <param name="i"></param>
        public delegate void DlgtOpenProgressStatusUpdate(string i);

        /// <summary>
        /// This event is used to update the progress status
        /// </summary>
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        /// <summary>
        /// This delegate is declared to update the progess status into the main window form
        /// </summary>
        public delegate void DlgtOpenProgressStatus();

        /// <summary>
        /// This event is used to update the progess status into the main window form
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        /// <summary>
        /// constructor to initialize the variables
        /// </summary>
        public InvContainerItemsImportViewModel()
        {
            _invContainerItemsImportDB = new InvContainerItemsImportDB();
            GetInvContainersCommand = new RelayCommand(BindVendors);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
        }

        /// <summary>
        /// to Bind the InvContainer items
        /// </summary>
        async void BindVendors()
        {
            bool ownsLoad = false;
            try
            {
                // A second request while a load is running does not start another one. It only
                // sets _isReturn, which stops the finally block of the running call from clearing
                // the progress text.
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }

                _isLoading = true;
                ownsLoad = true;
                IsVisibleInvContainerEntities = true;

                // The database read and the progress loop run off the UI thread. Each event is
                // marshalled through the dispatcher when the caller is not on the UI thread.
                await Task.Run(async () =>
                {
                    IEnumerable<InvContainerEntity> lstVendors = await _invContainerItemsImportDB.GetInvContainerData();
                    ObservableCollection<InvContainerEntity> TempList;

                    TempList = new ObservableCollection<InvContainerEntity>(lstVendors);

                    if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                    {
                        // EvenOpenProgressStatus is raised without a null check here and in
                        // ImportFile, so a subscriber must be attached before either command runs.
                        EvenOpenProgressStatus();
                    }
                    else
                    {
                        System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, (System.Threading.ThreadStart)delegate ()
                        {
                            EvenOpenProgressStatus();
                        });
                    }

                    if (EventUpdateProgressStatus != null)
                    {
                        // The loop only reports counts from 0 to Count-1 after all rows are
                        // already fetched. For 3 rows it reports 0/3, 1/3 and 2/3.
                        for (int i = 0; i < TempList.Count; i++)
                        {
                            if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                            {
                                EventUpdateProgressStatus(String.Format(SystemVariables.GetStatusStatic, i, TempList.Count));
                            }
                            else
                            {
                                System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, (System.Threading.ThreadStart)delegate ()
                                {
                                    EventUpdateProgressStatus(String.Format(SystemVariables.GetStatusStatic, i, TempList.Count));
                                });
                            }
                        }
                    }
                    // Assigned from the background thread, so the property-changed notification is
                    // raised off the UI thread.
                    InvContainerEntities = TempList;
                });
                _isReturn = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Cleared even after a failure so the command can run again. _isReturn is not
                // reset on failure, so the next successful load clears the progress text.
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
        /// load the excel file into the grid
        /// </summary>
        void LoadFile()
        {
            try
            {
                DataTable dt = CommonFunctions.GetDataTableFromExcel();
                if (dt != null)
                {
                    int index = 0;
                    foreach (DataColumn dc in dt.Columns)
                    {
                        try
                        {
                            // Files with the older column headers are renamed to the current ones
                            // in place. The rename throws when a file has no such column, and the
                            // empty catch ignores that so files with current headers pass through
                            // unchanged.
                            dt.Columns[_arrayFieldsOld[index]].ColumnName = _arrayFields[index];
                        }
                        catch (Exception) { }

                        // The first four columns must match _arrayFields by name and in order.
                        // Extra columns after the fourth are not checked, and a file with fewer
                        // than four columns is rejected after this loop.
                        if (String.Compare(_arrayFields[index], dc.ToString()) != 0)
                        {
                            throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[index]));
                        }

                        index = index + 1;

                        if (index == _arrayFields.Length)
                        {
                            break;
                        }
                    }

                    if (index < _arrayFields.Length)
                    {
                        throw new ImportArgumentException(String.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[index]));
                    }

                    // Renamed after validation so the ConvertTo mapping finds a column named
                    // "PartItemNumber". This rename throws if the file had no "Container Item"
                    // column.
                    dt.Columns[_arrayFields[1]].ColumnName = "PartItemNumber";

                    // Replaces any earlier file's rows and any rows loaded from the database, and
                    // deselection and removal work on this new collection.
                    _lstExcelData = CommonFunctions.ConvertTo<InvContainerEntity>(dt, false, false);

                    InvContainerEntities = new ObservableCollection<InvContainerEntity>(_lstExcelData);

                    IsVisibleInvContainerEntities = true;
                }
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Import the selected file into the database
        /// </summary>
        async void ImportFile()
        {
            bool ownsLoad = false;
            try
            {
                // This shares the _isLoading flag with BindVendors, so an import is ignored while
                // a database load runs, and the reverse also holds.
                if (_isLoading)
                {
                    return;
                }

                _isLoading = true;
                ownsLoad = true;

                // An empty grid does nothing, and no message is shown.
                if (InvContainerEntities.Count > 0)
                {
                    DialogResult result = System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);

                    if (result == DialogResult.Yes)
                    {
                        EvenOpenProgressStatus();

                        string importResult = string.Empty;
                        int insertCount = 0;
                        int updateCount = 0;

                        await Task.Run(async () =>
                        {
                            // Async flow is enabled, so the ambient transaction flows across the
                            // await inside the loop and every ImportInvContainers call runs within
                            // the scope's ambient context.
                            using (var scope = new TransactionScope(TransactionScopeAsyncFlowOption.Enabled))
                            {
                                int itemIndex = 0;
                                // The collection is read from the background thread. Rows must not
                                // be removed from the grid while the import runs, or enumeration
                                // throws.
                                foreach (InvContainerEntity entity in InvContainerEntities)
                                {
                                    itemIndex = itemIndex + 1;
                                    importResult = await _invContainerItemsImportDB.ImportInvContainers(entity);

                                    if (importResult.ToLower().Contains("error"))
                                    {
                                        // The 1-based position of the failing row is appended to
                                        // the error text, so the values shown to the user end with
                                        // the row number.
                                        importResult = importResult + itemIndex;
                                        break;
                                    }
                                    else
                                    {
                                        // A successful result is read as "<text>: <flag>", taking
                                        // the text two characters after the first colon; a flag of
                                        // "1" counts as an insert, and anything else, including an
                                        // empty result, counts as an update.
                                        if (!string.IsNullOrEmpty(importResult) && importResult.Substring(importResult.IndexOf(":") + 2) == "1")
                                        {
                                            insertCount = insertCount + 1;
                                        }
                                        else
                                        {
                                            updateCount = updateCount + 1;
                                        }
                                    }

                                    if (EventUpdateProgressStatus != null)
                                    {
                                        if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                                        {
                                            EventUpdateProgressStatus(String.Format(SystemVariables.ImportStatus, itemIndex, InvContainerEntities.Count));
                                        }
                                        else
                                        {
                                            System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, (System.Threading.ThreadStart)delegate ()
                                            {
                                                EventUpdateProgressStatus(String.Format(SystemVariables.ImportStatus, itemIndex, InvContainerEntities.Count));
                                            });
                                        }
                                    }
                                }

                                // The scope is completed only when no row failed. Otherwise
                                // disposing it rolls back every row already written, so an import
                                // is all or nothing.
                                if (!importResult.ToLower().Contains("error"))
                                {
                                    scope.Complete();
                                }
                            }

                            // Leading and trailing double quotes are stripped after the scope is
                            // disposed, so the error check before Complete sees the raw text.
                            importResult = importResult.TrimStart('"');
                            importResult = importResult.TrimEnd('"');
                        });

                        if (importResult.ToLower().Contains("error"))
                        {
                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus("");
                            }

                            // Expects the trimmed result to look like "<word> <number>:<values>":
                            // the text between the first space and the first colon is parsed as
                            // the error number and the rest becomes errorValues. Convert.ToInt16
                            // throws when that text is not a number, and the outer catch then
                            // shows it in the error dialog.
                            int errorNo = Convert.ToInt16(importResult.Substring(importResult.ToLower().IndexOf(' ') + 1, importResult.IndexOf(':') - importResult.IndexOf(' ') - 1));

                            string errorValues = importResult.Substring(importResult.IndexOf(':') + 1);

                            // Numbers 547 and 8152 get their own message. Any other error number
                            // shows the returned error text.
                            if (errorNo == 547)
                            {
                                System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ImportInventoryContainerError547, errorValues), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                            }
                            else if (errorNo == 8152)
                            {
                                System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ImportError8152, errorValues), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                            }
                            else
                            {
                                System.Windows.Forms.MessageBox.Show(importResult, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                            }
                        }
                        else
                        {
                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus("");
                            }

                            System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportCount, updateCount, insertCount), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Clears the progress text before showing the error, so a failed import does not
                // leave stale progress.
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                if (ownsLoad)
                    _isLoading = false;
            }
        }

        /// <summary>
        /// to Remove selected item
        /// </summary>
        void RemoveItem()
        {
            // The grid may clear the selection to null, so removal is skipped in that case. A
            // selection that is no longer in the collection is ignored by Remove.
            if (SelectedInvContainerEntity != null)
            {
                InvContainerEntities.Remove(SelectedInvContainerEntity);
            }
        }
    }
}
