/*
 * Lists point-of-sale documents that have not reached the server and lets the user push them by
 * hand. The constructor loads the list through POSDashboardDB, and changing SearchText narrows the
 * displayed collection. SyncDocuments checks the network, reads and decrypts the terminal's server
 * settings, pauses the shared SyncOfflinePos timer and handles the selected document's error code.
 * StartSync then runs SyncOfflinePos.ApplyManualSync on a background task. That task, or
 * SyncDocuments' own finally when no task is running, restarts the timer, and the task reloads the
 * list when it ends.
 */
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Net.Http;
using System.Text;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.Entities.PointOfSale;
using Newtonsoft.Json;
using Palladium.Entities;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.ViewModels.ViewModels.PointOfSale;
using System.Windows.Forms;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using System.Threading;
using System.Threading.Tasks;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.ViewModels.PointOfSale
{
    public class POSUnsyncDocumentsViewModel : BaseViewModel
    {
        #region Private Variables
        private ObservableCollection<POSUnsyncDocumentsEntity> _posUnsyncDocumentsEntities;
        /// <summary>
        /// Holds the full loaded list. FilteredResult always reads from here and replaces only
        /// POSUnsyncDocumentsEntities, which is the displayed subset.
        /// </summary>
        private ObservableCollection<POSUnsyncDocumentsEntity> _posUnsyncDocumentsFilteredData;
        private POSUnsyncDocumentsEntity _selectedItem;
        private POSDashboardDB _posDashboardDB;
        /// <summary>
        /// The manual sync task started by StartSync. While it is not completed, no second sync
        /// starts, and SyncDocuments leaves restarting the timer to this task.
        /// </summary>
        private Task _syncTask;
        private string _searchText;
        #endregion
        #region Public Variables
        public ObservableCollection<POSUnsyncDocumentsEntity> POSUnsyncDocumentsEntities
        {
            get { return _posUnsyncDocumentsEntities; }
            set
            {
                _posUnsyncDocumentsEntities = value;
                RaisePropertyChanged(() => POSUnsyncDocumentsEntities);
            }
        }
        public ObservableCollection<POSUnsyncDocumentsEntity> POSUnsyncDocumentsFilteredData
        {
            get { return _posUnsyncDocumentsFilteredData; }
            set
            {
                _posUnsyncDocumentsFilteredData = value;
                RaisePropertyChanged(() => POSUnsyncDocumentsFilteredData);
            }
        }
        public POSUnsyncDocumentsEntity SelectedItem
        {
            get { return _selectedItem; }
            set
            {
                _selectedItem = value;
                RaisePropertyChanged(() => SelectedItem);
            }
        }
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                // Each assignment reapplies the filter straight away, so the shown list follows
                // every change to the text.
                RaisePropertyChanged(() => SearchText); FilteredResult();
            }
        }
        public RelayCommand SyncDocumentsCommand { get; set; }
        #endregion

        /// <summary>
        /// StartSync does nothing unless both events have subscribers. EventUpdateProgressStatus is
        /// raised from the background task, so a handler that touches controls must marshal to the
        /// UI thread itself. An empty string marks the end of the sync.
        /// </summary>
        public event POSUnsyncDocumentsViewModel.DlgtOpenProgressDialog EventOpenProgressDialog;
        public event POSUnsyncDocumentsViewModel.UpdateProgressStatus EventUpdateProgressStatus;
        public delegate void DlgtOpenProgressDialog();
        public delegate void UpdateProgressStatus(string progressDialog);

        public POSUnsyncDocumentsViewModel()
        {
            this._posDashboardDB = new POSDashboardDB();
            SyncDocumentsCommand = new RelayCommand(SyncDocuments);
            LoadDocumentsData();
        }
        #region Private Methods
        /// <summary>
        /// Blocks the calling thread on the repository task's Result until the query finishes.
        /// Afterwards both properties point at the same collection instance, and the filter keeps
        /// that instance as its source. It runs from the constructor and again at the end of each
        /// manual sync, on the background thread.
        /// </summary>
        private void LoadDocumentsData()
        {
            POSUnsyncDocumentsEntities = new ObservableCollection<POSUnsyncDocumentsEntity>();
            POSUnsyncDocumentsFilteredData =
                POSUnsyncDocumentsEntities =
                    new ObservableCollection<POSUnsyncDocumentsEntity>(_posDashboardDB.GetPOSUnsyncDocuments().Result);
        }
        private void SyncDocuments()
        {
            try
            {
                // Returns when nothing is listed. The return still passes through finally, which
                // restarts the timer.
                if (POSUnsyncDocumentsEntities == null || POSUnsyncDocumentsEntities.Count == 0)
                    return;
                string connectionString = string.Empty;

                #region Check Network

                if (!CommonFunctions.CheckNet())
                    throw new Palladium.Common.Helpers.InvalidUserOperationException("Internet connection must be available for tender process.");

                #endregion
                // The connection string is built only when settings exist. Below, it is used only
                // to create a missing drawer session.
                TerminalServerConfiguration _terminalServerConfiguration = GetTerminalServerConfiguration();
                if (_terminalServerConfiguration != null)
                {
                    connectionString = MakeConnectionString(_terminalServerConfiguration.ServerName,
                        _terminalServerConfiguration.Database, _terminalServerConfiguration.UserName,
                        _terminalServerConfiguration.Password);
                }

                if (SelectedItem != null)
                {
                    if (SyncOfflinePos._timer != null)
                    {
                        // Change(-1, -1) disables the shared timer so that automatic sync does not
                        // run while the user decides and the manual push starts.
                        SyncOfflinePos._timer.Change(-1, -1);
                    }
                    // A null RequiredAdminAction counts as false. On such a document, code 1
                    // offers to create the missing drawer session on the server from the
                    // document's JSON, and answering No still goes on to StartSync.
                    if (!(SelectedItem.RequiredAdminAction ?? false))
                    {
                        if (SelectedItem.SyncErrorCode == 1)
                        {
                            DialogResult dialogResult = MessageBox.Show(
                              "Drawer Session ID doesn’t exist on the server." + Environment.NewLine + Environment.NewLine + "Would you like us to create one?",
                                    SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                            if (dialogResult == DialogResult.Yes)
                            {
                                var obj = Extensions.JSONDeserilaize<SalesHelperEntity>(SelectedItem.DocumentData);
                                var posDashboardObj = new POSDashboardDB(connectionString);
                                posDashboardObj.InsertPOSDrs(obj);
                            }
                        }
                    }
                    else
                    {
                        // When admin action is required, code 4 stops before any sync and the
                        // catch shows the message. Other codes fall through to StartSync.
                        if (SelectedItem.SyncErrorCode == 4)
                        {
                            throw new Palladium.Common.Helpers.InvalidUserOperationException("Unknown error occurred, please contact your Administrator.");
                        }
                    }
                    StartSync();

                }
                return;
            }
            catch (Exception ex)
            {
                // Failures from the network check, the settings, the drawer insert or StartSync
                // all end here and are shown in the error dialog.
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Restarts the timer, immediately and then every 45 seconds, even after an
                // error. While a manual push is still running, its task restarts the timer when
                // it ends.
                if (SyncOfflinePos._timer != null && (_syncTask == null || _syncTask.IsCompleted))
                {
                    SyncOfflinePos._timer.Change(0, 45000);
                }
            }
        }
        /// <summary>
        /// Reads the stored server settings and decrypts server, database, user and password in
        /// place with the ownership key, so callers get plain values. Returns null when the
        /// repository has none.
        /// </summary>
        public TerminalServerConfiguration GetTerminalServerConfiguration()
        {
            var posRepository = this._posDashboardDB;
            var _terminalServerConfiguration = posRepository.GetTerminalServerConfiguration();
            if (_terminalServerConfiguration != null)
            {
                _terminalServerConfiguration.Database = EncryptionHelper.DecryptString(_terminalServerConfiguration.Database, SystemVariables.PL_EncryptKeyOwnership);
                _terminalServerConfiguration.ServerName = EncryptionHelper.DecryptString(_terminalServerConfiguration.ServerName, SystemVariables.PL_EncryptKeyOwnership);
                _terminalServerConfiguration.UserName = EncryptionHelper.DecryptString(_terminalServerConfiguration.UserName, SystemVariables.PL_EncryptKeyOwnership);
                _terminalServerConfiguration.Password = EncryptionHelper.DecryptString(_terminalServerConfiguration.Password, SystemVariables.PL_EncryptKeyOwnership);
            }
            return _terminalServerConfiguration;
        }
        /// <summary>
        /// Joins the values into a SqlClient-style string without escaping. For example, ("srv",
        /// "db", "u", "p") gives "data source=srv;initial catalog=db;persist security
        /// info=True;user id=u;password=p;MultipleActiveResultSets=True;App=EntityFramework".
        /// </summary>
        public string MakeConnectionString(string dBServer, string dbName, string dBUserID, string dBPassword)
        {
            StringBuilder entityConnection = new StringBuilder();
            entityConnection.Append("data source=" + dBServer + ";");
            entityConnection.Append("initial catalog=" + dbName + ";");
            entityConnection.Append("persist security info=True;");
            entityConnection.Append("user id=" + dBUserID + ";" + "password=" + dBPassword + ";");
            entityConnection.Append("MultipleActiveResultSets=True;");
            entityConnection.Append("App=EntityFramework");
            return entityConnection.ToString();
        }
        /// <summary>
        /// Opens the progress dialog on every call but starts a background task only when no
        /// earlier one is running, so a second request during a sync only reopens the dialog.
        /// </summary>
        private void StartSync()
        {
            try
            {
                if (EventOpenProgressDialog != null && EventUpdateProgressStatus != null)
                {
                    EventOpenProgressDialog();
                    if (_syncTask == null || _syncTask.IsCompleted)
                    {
                        // Captured here, on the calling thread, so that the fault handler below
                        // runs on the UI thread. TaskScheduler.FromCurrentSynchronizationContext
                        // throws when the calling thread has no synchronization context.
                        var uiScheduler = TaskScheduler.FromCurrentSynchronizationContext();
                        _syncTask = Task.Run(() =>
                        {
                            try
                            {
                                EventUpdateProgressStatus("Sending documents to server ...");
                                new SyncOfflinePos().ApplyManualSync();
                            }
                            finally
                            {
                                // Runs whether ApplyManualSync succeeds or throws. It resumes
                                // automatic sync, clears the progress text and reloads the list
                                // from the repository.
                                if (SyncOfflinePos._timer != null)
                                {
                                    SyncOfflinePos._timer.Change(0, 45000);
                                }
                                if (EventUpdateProgressStatus != null)
                                {
                                    EventUpdateProgressStatus(string.Empty);
                                }
                                LoadDocumentsData();
                            }
                        });
                        // Runs only when the task faults. GetBaseException unwraps the
                        // AggregateException to its innermost exception before showing it on the
                        // UI thread.
                        _syncTask.ContinueWith(t => ErrorDialog.ShowDialog(t.Exception.GetBaseException(), false),
                            CancellationToken.None, TaskContinuationOptions.OnlyOnFaulted, uiScheduler);
                    }
                }
            }
            catch (Exception ex)
            {
                // Clears the progress text before passing the error up to the catch in
                // SyncDocuments.
                EventUpdateProgressStatus(string.Empty);
                throw ex;
            }
        }
        public void FilteredResult()
        {
            // Whitespace-only text counts as empty and restores the full list. Otherwise the match
            // is a case-insensitive substring test on SyncDocID, so searching "ab" keeps "XAB12"
            // and drops "X12". When the source is empty, the displayed list is left as it is.
            if (!string.IsNullOrEmpty(SearchText) && !string.IsNullOrEmpty(SearchText.Trim()))
            {
                if (POSUnsyncDocumentsFilteredData != null && POSUnsyncDocumentsFilteredData.Count > 0)
                {
                    POSUnsyncDocumentsEntities = new ObservableCollection<POSUnsyncDocumentsEntity>(POSUnsyncDocumentsFilteredData.Where(t => t.SyncDocID.ToLower().Contains(SearchText.ToLower())));
                }
            }
            else
            {
                POSUnsyncDocumentsEntities = new ObservableCollection<POSUnsyncDocumentsEntity>(POSUnsyncDocumentsFilteredData);
            }
        }
        #endregion        
    }
}
