/*
 * Backs a point-of-sale drawer list screen. RefreshForm merges the configured drawers with their
 * current session rows from POSDrawersDB into POSDrawerEntities, gives each a StatusText, and
 * keeps the selection by drawer name. The command handlers act on SelectedPOSDrawerEntity and use
 * StatusText as the state guard. Delete, unassign and cash out call the database directly; new,
 * edit, assign and close raise an event so a view can open a form; each handler then reloads the
 * list. Terminal mode is decided by the presence of TerminalSetup.xml: it filters the list to this
 * terminal's drawers, hides the New, Edit and Delete buttons, and makes unassign and cash out also
 * save offline drawer data.
 */
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Common.Shared;
using System;
using System.Linq;
using Palladium.Common.Helpers;
using Enums = Palladium.Common.Enums;
using Palladium.Entities;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight.Messaging;
using System.IO;
using System.Windows.Forms;
using Palladium.DataAccess.Repository.PointOfSale;
using System.Xml;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.PointOfSale
{
    public class POSDrawersViewModel : BaseViewModel
    {
        #region SelectedPOSDrawerEntity
        /// <summary>
        /// The drawer row every command acts on; each handler returns quietly when it is null.
        /// RefreshForm replaces it with the same-named row of each rebuilt list, so it never points
        /// at an object from an older list after a refresh.
        /// </summary>
        POSDrawersEntity _selectedPOSDrawerEntity;
        public POSDrawersEntity SelectedPOSDrawerEntity
        {
            get
            {
                return _selectedPOSDrawerEntity;
            }

            set
            {
                _selectedPOSDrawerEntity = value;
                RaisePropertyChanged(() => SelectedPOSDrawerEntity);
            }
        }
        #endregion
        #region POSDrawerEntities
        /// <summary>
        /// RefreshForm builds a new collection and assigns it here on each reload, so bindings are
        /// notified through this setter rather than by item-by-item edits to the old collection.
        /// </summary>
        ObservableCollection<POSDrawersEntity> _pOSDrawerEntities;
        public ObservableCollection<POSDrawersEntity> POSDrawerEntities
        {
            get
            {
                return _pOSDrawerEntities;
            }

            set
            {
                _pOSDrawerEntities = value;
                RaisePropertyChanged(() => POSDrawerEntities);
            }
        }
        #endregion

        #region STATIC
        /// <summary>
        /// A single data-access instance created in the constructor and shared by RefreshForm and
        /// every command handler.
        /// </summary>
        POSDrawersDB _pOSDrawersDB;
        #endregion

        #region IsNewButtonVisible
        /// <summary>
        /// The three button-visibility flags start true and are set false only in the constructor,
        /// and only when the app runs as a terminal.
        /// </summary>
        private bool _isNewButtonVisible = true;

        public bool IsNewButtonVisible
        {
            get { return _isNewButtonVisible; }
            set
            {
                _isNewButtonVisible = value;
                RaisePropertyChanged(() => IsNewButtonVisible);
            }
        }
        #endregion

        #region IsEditButtonVisible
        private bool _isEditButtonVisible = true;

        public bool IsEditButtonVisible
        {
            get { return _isEditButtonVisible; }
            set
            {
                _isEditButtonVisible = value;
                RaisePropertyChanged(() => IsEditButtonVisible);
            }
        }
        #endregion

        #region IsDeleteButtonVisible
        private bool _isDeleteButtonVisible = true;

        public bool IsDeleteButtonVisible
        {
            get { return _isDeleteButtonVisible; }
            set
            {
                _isDeleteButtonVisible = value;
                RaisePropertyChanged(() => IsDeleteButtonVisible);
            }
        }
        #endregion

        #region COMMANDS
        public RelayCommand NewDrawerCommand { get; set; }
        public RelayCommand EditDrawerCommand { get; set; }
        public RelayCommand DeleteDrawerCommand { get; set; }
        public RelayCommand TransactionModeCommand { get; set; }
        public RelayCommand AssignDrawerCommand { get; set; }
        public RelayCommand UnassignDrawerCommand { get; set; }
        public RelayCommand CashOutDrawerCommand { get; set; }
        public RelayCommand CloseDrawerCommand { get; set; }
        public RelayCommand RefreshCommand { get; set; }
        #endregion

        #region Delegates
        /// <summary>
        /// Raised with (false, "") for a new drawer and (true, selected name) for an edit;
        /// RefreshForm runs right after the handler returns, so the list reloads with whatever the
        /// handler changed.
        /// </summary>
        public delegate void DlgtOpenDrawerForm(bool isEdit, string drawerName);
        public event DlgtOpenDrawerForm EventOpenDrawerForm;

        public delegate void DlgtOpenAssignDrawerForm(string drawerName);
        public event DlgtOpenAssignDrawerForm EventOpenAssignDrawerForm;

        public delegate void DlgtOpenCloseDrawerForm(string drawerName);
        public event DlgtOpenCloseDrawerForm EventOpenCloseDrawerForm;
        #endregion

        #region Constructor
        /// <summary>
        /// RefreshForm is async void, so the constructor continues as soon as RefreshForm reaches
        /// its first await. The terminal button flags may therefore be set before the list is
        /// filled.
        /// </summary>
        public POSDrawersViewModel()
        {
            NewDrawerCommand = new RelayCommand(NewDrawerClick);
            EditDrawerCommand = new RelayCommand(EditDrawerClick);
            DeleteDrawerCommand = new RelayCommand(DeleteDrawerClick);
            AssignDrawerCommand = new RelayCommand(AssignDrawerClick);
            UnassignDrawerCommand = new RelayCommand(UnassignDrawerClick);
            CashOutDrawerCommand = new RelayCommand(CashOutDrawerClick);
            CloseDrawerCommand = new RelayCommand(CloseDrawerClick);
            RefreshCommand = new RelayCommand(RefreshForm);
            POSDrawerEntities = new ObservableCollection<POSDrawersEntity>();
            _pOSDrawersDB = new POSDrawersDB();
            RefreshForm();
            if (IsTerminal())
            {
                IsNewButtonVisible = false;
                IsEditButtonVisible = false;
                IsDeleteButtonVisible = false;
            }
        }

        /// <summary>
        /// Loads all configured drawers and all session rows, then builds one display row per
        /// configured drawer. Callers cannot await it; any exception is caught here, which empties
        /// the list and shows the error dialog.
        /// </summary>
        public async void RefreshForm()
        {
            try
            {
                ObservableCollection<POSDrawerEntity> allPOSDrawerdata = new ObservableCollection<POSDrawerEntity>(await _pOSDrawersDB.GetAllPOSDrawerData());
                var posDrawers = new ObservableCollection<POSDrawersEntity>(await _pOSDrawersDB.GetPOSDrawers());
                POSDrawerEntities = new ObservableCollection<POSDrawersEntity>();
                foreach (var item in allPOSDrawerdata)
                {
                    // On a terminal that has a terminal id, only drawers whose OfflineTerminalId
                    // equals that id are kept. For example, id "4" keeps rows with
                    // OfflineTerminalId 4 and skips the rest. GetTerminalId rereads the XML file
                    // on each iteration.
                    if (IsTerminal() && !string.IsNullOrEmpty(GetTerminalId()))
                    {
                        if (Convert.ToInt32(GetTerminalId()) != item.OfflineTerminalId)
                            continue;
                    }
                    var drawer = new POSDrawersEntity();

                    // The first session row with the same drawer name and a status other than 3
                    // becomes the display row itself, so the list holds the session entities
                    // returned by GetPOSDrawers.
                    drawer = posDrawers.Where(x => x.DrawerName == item.DrawerName && x.Status != 3).FirstOrDefault();
                    if (drawer != null)
                    {
                        // Any status outside the three mapped values throws. This aborts the whole
                        // loop, and the catch block leaves an empty list.
                        drawer.IsDrawerAssigned = true;
                        if (drawer.Status == Enums.POSDrawerStatus.Assigned.ToInt())
                        {
                            drawer.StatusText = "Assigned";
                        }
                        else if (drawer.Status == Enums.POSDrawerStatus.InUse.ToInt())
                        {
                            drawer.StatusText = "In Use";
                        }
                        else if (drawer.Status == Enums.POSDrawerStatus.CashedOut.ToInt())
                        {
                            drawer.StatusText = "Cashed Out";
                        }
                        else
                        {
                            throw new InvalidUserOperationException("Invalid POS Drawer Status was passed");
                        }
                        // Date and currency strings are filled only for rows with a session;
                        // available drawers keep the entity's defaults.
                        drawer.SessionDateString = drawer.SessionDate.ToShortDateString();
                        drawer.TotalSalesWithCurrency = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(drawer.TotalSales, SystemVariables.PL_HomeCurrencyCode);
                        drawer.CashBalWithCurrency = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(drawer.CashBal, SystemVariables.PL_HomeCurrencyCode);
                    }
                    else
                    {
                        // With no matching session, a fresh row carries just the name and
                        // "Available", which is the exact text the Edit and Assign guards compare
                        // against.
                        drawer = new POSDrawersEntity();
                        drawer.DrawerName = item.DrawerName;
                        drawer.StatusText = "Available";
                        drawer.IsDrawerAssigned = false;
                    }
                    // The group comes from the configured drawer in both branches and is turned
                    // into an empty string when null or empty.
                    drawer.DrawerGroup = string.IsNullOrEmpty(item.DrawerGroup) ? string.Empty : item.DrawerGroup;
                    POSDrawerEntities.Add(drawer);
                }

                // The selection moves to the drawer with the same name in the new list, or to the
                // first drawer when there is no match.
                if (POSDrawerEntities != null)
                {
                    // For example, if "Front" was selected and the new list is Back, Front, the
                    // new Front instance is selected. If "Front" is gone, Back is selected; on an
                    // empty list the selection becomes null.
                    var previousSelection = SelectedPOSDrawerEntity;
                    SelectedPOSDrawerEntity = (previousSelection == null ? null : POSDrawerEntities.FirstOrDefault(x => x.DrawerName == previousSelection.DrawerName)) ?? POSDrawerEntities.FirstOrDefault();
                }
            }
            catch (Exception ex)
            {
                // POSDrawerEntities already refers to the new, possibly partly filled collection
                // at this point, so clearing it leaves the screen with an empty list.
                POSDrawerEntities.Clear();
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region ButtonClicked Events
        /// <summary>
        /// No status guard here: the form opens in create mode with an empty drawer name, and this
        /// runs on a terminal too, even though the button is hidden there.
        /// </summary>
        public void NewDrawerClick()
        {
            try
            {
                if (EventOpenDrawerForm != null)
                {
                    EventOpenDrawerForm(false, "");
                }
                RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        public void EditDrawerClick()
        {
            try
            {
                // On a terminal, edit is refused silently, matching the hidden Edit button;
                // otherwise only an "Available" drawer may be edited.
                if (SelectedPOSDrawerEntity == null || IsTerminal())
                    return;
                if (String.Compare(SelectedPOSDrawerEntity.StatusText, "Available") != 0)
                {
                    throw new InvalidUserOperationException("POS Drawer cannot be modified unless it has an available status.");
                }

                if (EventOpenDrawerForm != null)
                {
                    EventOpenDrawerForm(true, SelectedPOSDrawerEntity.DrawerName);
                }
                RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Deletes by drawer name after a Yes/No prompt, with no status guard. Only an explicit No
        /// cancels.
        /// </summary>
        public async void DeleteDrawerClick()
        {
            try
            {
                if (SelectedPOSDrawerEntity == null)
                    return;
                if (System.Windows.Forms.MessageBox.Show("Are you sure you want to remove this item ? ", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                    return;

                await _pOSDrawersDB.DeletePOSDrawer(SelectedPOSDrawerEntity.DrawerName);
                RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Requires "Available". The assign form receives the drawer name, and the list reloads
        /// after the handler returns.
        /// </summary>
        public void AssignDrawerClick()
        {
            try
            {
                if (SelectedPOSDrawerEntity == null)
                    return;

                if (String.Compare(SelectedPOSDrawerEntity.StatusText, "Available") != 0)
                {
                    throw new InvalidUserOperationException("POS Drawer cannot be assigned unless it has an available status.");
                }

                if (EventOpenAssignDrawerForm != null)
                {
                    EventOpenAssignDrawerForm(SelectedPOSDrawerEntity.DrawerName);
                }
                RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        public async void UnassignDrawerClick()
        {
            try
            {
                if (SelectedPOSDrawerEntity == null)
                    return;

                if (String.Compare(SelectedPOSDrawerEntity.StatusText, "Assigned") != 0)
                {
                    throw new InvalidUserOperationException("POS Drawer cannot be changed to available unless it has an assigned status.");
                }
                // Counts list rows with the same name, status 0 and a set OfflineTerminalId. On a
                // terminal, the selected drawer must belong to this terminal's id; off a terminal,
                // any such row blocks the unassign.
                int iFetchForRestrictionCount = POSDrawerEntities.Where(x => x.DrawerName == SelectedPOSDrawerEntity.DrawerName && x.Status == 0 && x.OfflineTerminalId != null).Count();
                if ((IsTerminal() && SelectedPOSDrawerEntity.OfflineTerminalId != Convert.ToInt32(GetTerminalId())) || (!IsTerminal() && iFetchForRestrictionCount > 0))
                {
                    throw new InvalidUserOperationException("POS Drawer cannot be Unassigned as it is being used by an Offline POS Terminal.");
                }
                // The offline JSON is built before the database call but saved only when
                // UnassignDrawer completes without throwing and the app is a terminal.
                POSUnAssignedDrawerHelperEntity oPOSUnAssignedDrawerHelperEntity=new POSUnAssignedDrawerHelperEntity();
                oPOSUnAssignedDrawerHelperEntity.DrawerName = SelectedPOSDrawerEntity.DrawerName;
                oPOSUnAssignedDrawerHelperEntity.UnassignedUser = SystemVariables.UserName;
                string offlineData = oPOSUnAssignedDrawerHelperEntity.JSONSerilaize();

                await _pOSDrawersDB.UnassignDrawer(SelectedPOSDrawerEntity.DrawerName,SystemVariables.UserName);
                if (IsTerminal())
                {
                    _pOSDrawersDB.SaveOfflineDrawerData(offlineData, Enums.PosDrawerTransactionType.Unassign.ToInt());
                }
                RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public async void CashOutDrawerClick()
        {
            try
            {
                if (SelectedPOSDrawerEntity == null)
                    return;

                if (String.Compare(SelectedPOSDrawerEntity.StatusText, "In Use") != 0)
                {
                    throw new InvalidUserOperationException("POS Drawer cannot be cashed out unless it has an In Use status.");
                }
                // This is the same file test as IsTerminal. On a terminal with pending invoice
                // sync, cash out is refused; the check waits synchronously on the task's Result.
                if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml"))
                {
                    TerminalSetupDB terminalSetupDB = new TerminalSetupDB();
                    if (terminalSetupDB.IsSyncInvoicePending().Result)
                    {
                        throw new InvalidUserOperationException("There are Unsynchronized Transactions. Please wait for all Transactions to Synchronize before cashing out the Drawer");
                    }
                }
                // Any answer other than Yes cancels, and nothing has been changed at that point.
                if (MessageBox.Show("Cashing out a drawer that is still in use will result in that session being closed." + Environment.NewLine + Environment.NewLine + "Would you like to Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                {
                    return;
                }
                // Off a terminal, a same-named row with status 1 and a set OfflineTerminalId
                // blocks cash out; on a terminal this check is not applied.
                int iFetchForRestrictionCount = POSDrawerEntities.Where(x => x.DrawerName == SelectedPOSDrawerEntity.DrawerName && x.Status == 1 && x.OfflineTerminalId != null).Count();
                if (!IsTerminal() && iFetchForRestrictionCount > 0)
                {
                    throw new InvalidUserOperationException("POS Drawer cannot be cashed out as it is being used by offline pos terminal.");
                }

                // Only the drawer name is serialized as offline data. It is saved with the Cashout
                // transaction type after CashOutDrawer succeeds, and only on a terminal.
                var offlineData = SelectedPOSDrawerEntity.DrawerName.JSONSerilaize();
                await _pOSDrawersDB.CashOutDrawer(SelectedPOSDrawerEntity.DrawerName);
                if (IsTerminal())
                {
                    _pOSDrawersDB.SaveOfflineDrawerData(offlineData, Enums.PosDrawerTransactionType.Cashout.ToInt());
                }
                RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Requires "Cashed Out". The close itself is left to whatever handles
        /// EventOpenCloseDrawerForm; this method only checks and then reloads the list.
        /// </summary>
        public void CloseDrawerClick()
        {
            try
            {
                if (SelectedPOSDrawerEntity == null)
                    return;

                if (String.Compare(SelectedPOSDrawerEntity.StatusText, "Cashed Out") != 0)
                {
                    throw new InvalidUserOperationException("POS Drawer cannot be closed unless it has a Cashed Out status.");
                }
                // Off a terminal, a same-named row with status 2 and a set OfflineTerminalId
                // blocks closing.
                int iFetchForRestrictionCount = POSDrawerEntities.Where(x => x.DrawerName == SelectedPOSDrawerEntity.DrawerName && x.Status == 2 && x.OfflineTerminalId != null).Count();
                if (!IsTerminal() && iFetchForRestrictionCount > 0)
                {
                    throw new InvalidUserOperationException("POS Drawer cannot be closed as it is being used by offline pos terminal.");
                }


                if (EventOpenCloseDrawerForm != null)
                {
                    EventOpenCloseDrawerForm(SelectedPOSDrawerEntity.DrawerName);
                }
                RefreshForm();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Get terminal bool value
        /// </summary>
        /// <returns></returns>
        public bool IsTerminal()
        {
            // Terminal mode rests only on whether TerminalSetup.xml exists in the Palladium folder
            // under the roaming application-data folder; the file's contents are not read here.
            bool isTerminal = false;
            string TerminalSetupFilePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
            if (File.Exists(TerminalSetupFilePath))
                isTerminal = true;

            return isTerminal;
        }

        /// <summary>
        /// Get Terminal Id
        /// </summary>
        /// <returns></returns>
        private string GetTerminalId()
        {
            // Returns the inner text of /TerminalSetup/TerminalId, or an empty string when the
            // file is missing. Callers turn the text into a number with Convert.ToInt32.
            string TerminalSetupFilePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
            if (File.Exists(TerminalSetupFilePath))
            {
                XmlDocument doc = new XmlDocument();
                doc.XmlResolver = null;
                doc.Load(TerminalSetupFilePath);
                return doc.DocumentElement.SelectSingleNode("/TerminalSetup/TerminalId").InnerText;
            }
            return "";
        }
        #endregion
    }
}
