/*
 * Manages the offline terminal list and a single add/edit form through commands bound to the view,
 * and talks back to the windows only through the events it raises. The constructor wires the
 * commands and starts loading the list without waiting for it. Add and Edit put a terminal into
 * TerminalSetupEntity and open the form, and the browse and OK commands fill ServerName from the
 * server browser. SaveTerminal runs its steps in a fixed order (record, create database, write
 * connection, download each table, set last IDs), gathers failures into FailedStatus and can run
 * the whole save again. RemoveTerminal needs an administrator's authorisation first.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities.PointOfSale;
using Palladium.Entities;

namespace Palladium.ViewModels.PointOfSale
{
    /// <summary>
    /// Offline POS terminals (TerminalSetup list, TerminalSetupAdd form, TerminalServerList server
    /// browser share this view model). Saving a terminal records it, creates its offline database on
    /// its server, gives that database the head office's connection, downloads the tables a
    /// terminal keeps and starts its document numbers from the head office's.
    /// </summary>
    public class TerminalSetupViewModel : BaseViewModel
    {
        /// <summary>
        /// SaveTerminal treats a ServerName equal to this text as if no server had been chosen.
        /// </summary>
        public const string BrowseForMore = "Browse For More...";

        public delegate void DlgtOpenAddForm(bool isEditForm);
        /// <summary>
        /// RemoveTerminal goes ahead only when the handler returns true.
        /// </summary>
        public delegate bool DlgtOpenAuthorization(AuthorizationViewModel authorizationViewModel);
        public delegate void DlgtCloseForm();
        public delegate void DlgtUpdateProgressStatus(string status);
        public delegate bool DlgtOpenFailedStatusForm();

        public event DlgtOpenAddForm eventOpenAddForm;
        public event DlgtOpenAuthorization EventOpenAuthorization;
        public event DlgtCloseForm EventCloseTreeviewServerListForm;
        public event DlgtCloseForm eventCloseTerminalAddForm;
        public event DlgtCloseForm EventOpenProgressDialog;
        public event DlgtUpdateProgressStatus EventUpdateProgressStatus;
        public event DlgtCloseForm EventBroseSQLServerListForm;
        /// <summary>
        /// A true return from the handler makes SaveTerminal run the whole save again.
        /// </summary>
        public event DlgtOpenFailedStatusForm EvenOpenTerminalSetupFailedStatusForm;

        private readonly TerminalSetupDB _terminalSetupDB = new TerminalSetupDB();

        private ObservableCollection<TerminalSetupEntity> _terminalSetupEntities = new ObservableCollection<TerminalSetupEntity>();
        public ObservableCollection<TerminalSetupEntity> TerminalSetupEntities { get { return _terminalSetupEntities; } set { _terminalSetupEntities = value; RaisePropertyChanged(() => TerminalSetupEntities); } }

        /// <summary>The terminal of the add/edit form.</summary>
        private TerminalSetupEntity _terminalSetupEntity = new TerminalSetupEntity();
        /// <summary>
        /// ServerName is raised as well, because it reads through the entity that has just been
        /// replaced.
        /// </summary>
        public TerminalSetupEntity TerminalSetupEntity { get { return _terminalSetupEntity; } set { _terminalSetupEntity = value; RaisePropertyChanged(() => TerminalSetupEntity); RaisePropertyChanged(() => ServerName); } }
        /// <summary>
        /// Has no storage of its own; it reads and writes the current entity's ServerName.
        /// </summary>
        public string ServerName { get { return TerminalSetupEntity.ServerName; } set { TerminalSetupEntity.ServerName = value; RaisePropertyChanged(() => ServerName); } }

        public ObservableCollection<TerminalServerListEntity> LocalServerList { get; } = new ObservableCollection<TerminalServerListEntity>();
        public ObservableCollection<TerminalServerListEntity> NetworkServerList { get; } = new ObservableCollection<TerminalServerListEntity>();
        /// <summary>
        /// Set by the view; the OK command copies it into ServerName as it stands, null included.
        /// </summary>
        public string SelectedTreeviewItem { get; set; }

        /// <summary>The tables that failed in the last save, one a line ("table: error").</summary>
        private string _failedStatus;
        public string FailedStatus { get { return _failedStatus; } set { _failedStatus = value; RaisePropertyChanged(() => FailedStatus); } }

        public RelayCommand AddCommand { get; }
        public RelayCommand<TerminalSetupEntity> EditCommand { get; }
        public RelayCommand TestCommand { get; }
        public RelayCommand SaveCommand { get; }
        public RelayCommand RemoveCommand { get; }
        public RelayCommand BrowseServerCommand { get; }
        public RelayCommand ServerListOkCommand { get; }

        public TerminalSetupViewModel()
        {
            // Add starts from a fresh entity, and false tells the form it is not editing.
            AddCommand = new RelayCommand(() => { TerminalSetupEntity = new TerminalSetupEntity(); eventOpenAddForm?.Invoke(false); });
            EditCommand = new RelayCommand<TerminalSetupEntity>(t =>
            {
                if (t == null) return;
                // The form works on a copy, so edits do not touch the list's entity; the list is
                // reloaded after a save or removal.
                TerminalSetupEntity = new TerminalSetupEntity { TerminalId = t.TerminalId, TerminalCode = t.TerminalCode, Description = t.Description, ServerName = t.ServerName, UserName = t.UserName, Password = t.Password };
                eventOpenAddForm?.Invoke(true);
            });
            // The command does not wait for these async methods, so the view keeps running while
            // the database work goes on.
            TestCommand = new RelayCommand(async () => await TestConnection());
            SaveCommand = new RelayCommand(async () => await SaveTerminal());
            RemoveCommand = new RelayCommand(async () => await RemoveTerminal());
            BrowseServerCommand = new RelayCommand(async () => await BrowseServers());
            ServerListOkCommand = new RelayCommand(() => { ServerName = SelectedTreeviewItem; EventCloseTreeviewServerListForm?.Invoke(); });
            // The list fills in only when the query finishes, after the constructor has returned.
            LoadData();
        }

        private async void LoadData()
        {
            // The collection is replaced rather than refilled, so the setter raises the change for
            // the bound list.
            TerminalSetupEntities = new ObservableCollection<TerminalSetupEntity>(await _terminalSetupDB.GetTerminalSetup());
        }

        /// <summary>Fills the server browser with the SQL Servers found: this machine's and the network's.</summary>
        public async Task BrowseServers()
        {
            DataTable servers = await _terminalSetupDB.SQLServerList();
            LocalServerList.Clear();
            NetworkServerList.Clear();
            foreach (DataRow row in servers.Rows)
            {
                string instance = row["InstanceName"] as string;
                // For ServerName "SRV1" and InstanceName "SQLEXPRESS" the entry is
                // "SRV1\SQLEXPRESS"; an empty or non-string instance gives "SRV1". Rows whose
                // ServerName matches this machine's name, ignoring case, go to the local list and
                // all others to the network list.
                var server = new TerminalServerListEntity { ServerName = row["ServerName"] + (string.IsNullOrEmpty(instance) ? "" : "\\" + instance) };
                (string.Equals(row["ServerName"] as string, Environment.MachineName, StringComparison.OrdinalIgnoreCase) ? LocalServerList : NetworkServerList).Add(server);
            }
            // The browser opens only after both lists have been filled.
            EventBroseSQLServerListForm?.Invoke();
        }

        /// <summary>
        /// Records the form's terminal and sets up its offline database. Tables that fail to download
        /// are listed in FailedStatus; the failed-status form then decides whether to run again.
        /// </summary>
        public async Task SaveTerminal()
        {
            var terminal = TerminalSetupEntity;
            // A missing code or server returns quietly, without opening the progress dialog.
            if (string.IsNullOrWhiteSpace(terminal.TerminalCode) || string.IsNullOrWhiteSpace(terminal.ServerName) || terminal.ServerName == BrowseForMore) return;
            var failed = new List<string>();
            EventOpenProgressDialog?.Invoke();
            try
            {
                EventUpdateProgressStatus?.Invoke("Saving terminal " + terminal.TerminalCode);
                // The new id is stored on the entity before the later steps receive it.
                terminal.TerminalId = await _terminalSetupDB.AddTerminalSetup(terminal);
                EventUpdateProgressStatus?.Invoke("Creating the terminal's database");
                // The database has to exist before its connection string can be written into it.
                await _terminalSetupDB.CreateOfflinePOSDb(terminal);
                await _terminalSetupDB.AddServerConnectionString(terminal);
                // Each table has its own try, so one failed download does not stop the rest, and a
                // table's success status is written only once its rows have been copied.
                foreach (var table in _terminalSetupDB.GetSyncDefaultDataTableNames().ToList())
                {
                    EventUpdateProgressStatus?.Invoke("Downloading " + table.TableName);
                    try
                    {
                        DataTable rows = _terminalSetupDB.GetSyncDefaultDataByTableName(table.TableName, table.TableType, 1, int.MaxValue);
                        await _terminalSetupDB.SyncDefaultDataMainServerToLocalServer(terminal, rows);
                        await _terminalSetupDB.UpdatePOSSyncStatus(terminal, "success", "", DateTime.Now, table.TableName);
                    }
                    catch (Exception ex)
                    {
                        // Recorded as, for example, "Items: timeout".
                        failed.Add(table.TableName + ": " + ex.Message);
                    }
                }
                // Reached only when no step outside the per-table tries has thrown; such an error
                // skips every remaining step and records its message without a table name.
                await _terminalSetupDB.UpdateLastIDs(terminal, _terminalSetupDB.GetNextDocNumbersPosSales());
            }
            catch (Exception ex)
            {
                failed.Add(ex.Message);
            }
            finally
            {
                // The status is cleared even when a step failed.
                EventUpdateProgressStatus?.Invoke("");
            }
            // Becomes an empty string when nothing failed.
            FailedStatus = string.Join(Environment.NewLine, failed);
            // The retry repeats every step, AddTerminalSetup included; it awaits the inner run,
            // and that run's own reload and close stand for the retry. Failures with no handler
            // attached, or a false answer, fall through to closing the form.
            if (failed.Count > 0 && EvenOpenTerminalSetupFailedStatusForm != null && EvenOpenTerminalSetupFailedStatusForm())
            {
                await SaveTerminal();
                return;
            }
            // Reload and close happen even when failures were left in place.
            LoadData();
            eventCloseTerminalAddForm?.Invoke();
        }

        /// <summary>Connects to the form's server and says whether the terminal's database is there yet.</summary>
        public async Task TestConnection()
        {
            string message;
            try
            {
                // Any exception from the check becomes the message shown, instead of propagating.
                message = await _terminalSetupDB.CheckDatabaseExists(TerminalSetupEntity)
                    ? "Connection succeeded. The terminal's database exists on " + ServerName + "."
                    : "Connection succeeded. The terminal's database will be created on " + ServerName + " when the terminal is saved.";
            }
            catch (Exception ex)
            {
                message = ex.Message;
            }
            System.Windows.Forms.MessageBox.Show(message, SystemVariables.ApplicationProductName);
        }

        /// <summary>With an administrator's authorisation, removes the form's terminal and frees its drawers.</summary>
        public async Task RemoveTerminal()
        {
            var terminal = TerminalSetupEntity;
            // A terminal whose id is still 0 has not been recorded, so there is nothing to remove.
            if (terminal.TerminalId == 0) return;
            // With no handler attached, nothing is removed.
            if (EventOpenAuthorization == null || !EventOpenAuthorization(new AuthorizationViewModel(AuthorizationType.Admin))) return;
            await _terminalSetupDB.DeleteTerminalSetup(terminal.TerminalId);
            // Once the terminal row is deleted, its drawers are given status 0.
            await _terminalSetupDB.UpdatePOSDrsStatusByTerminalId(terminal.TerminalId, 0);
            LoadData();
            eventCloseTerminalAddForm?.Invoke();
        }
    }
}
