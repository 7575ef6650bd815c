/*
 * Backs a form that creates or edits a point-of-sale drawer record. The constructor wires the
 * relay commands and starts LoadData, which fills the pick lists (tender types, offline terminals,
 * departments, locations, drawer groups) from POSDrawersDB. In edit mode, LoadEditData then copies
 * a stored drawer into the bound properties, and it relies on lists that LoadData fills. Account,
 * customer and profit-center choices are handed to the view through events, and tender-type
 * choices come back through SelectedTenderTypesList and TenderTypeSelectionChanged. Setters of the
 * required fields re-run GoodToGo to gate IsOkEnable, and RecordClick saves or updates a
 * POSDrawerEntity and then raises EventCloseForm(true).
 */
namespace Palladium.ViewModels.ViewModels.PointOfSale
{
    #region Using Directives

    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Linq;

    using Entities;
    using Entities.PointOfSale;

    using Palladium.Common.Helpers;
    using Palladium.Common.Shared;

    using ViewModels;
    using DataAccess.Repository.PointOfSale;

    using CustomControls;
    using HelperClasses;

    using GalaSoft.MvvmLight.Command;

    using ControlPanel;
    using Palladium.ViewModels.ControlPanel;

    using NorreLio.Palladium.Common.Settings;

    #endregion Using Directives

    public class POSDrawerViewModel : BaseViewModel
    {
        #region MEMBERS
        private string _drawerName;
        private ObservableCollection<ListItem> _tenderTypesList;
        private List<object> _selectedTenderTypesList;
        private List<string> locNames;
        private ObservableCollection<string> _pedIDs;
        private List<string> _departmentList;
        private string _pettyCash;
        private string _pettyCashDesc;
        private string _overShort;
        private string _overShortDesc;
        private string _accReceipt;
        private string _accReceiptDesc;
        private int _dept;
        private Guid? _centerID;
        private string _custName;
        private string _locName;
        private string _pedID;
        private string _customerName;
        private string _profitCenters;
        private bool _isDepartmentVisible = true;
        private string _department;
        private int _selectedDepartmentId;
        /// <summary>
        /// Set once in LoadData from the company option ARDefDept; when true, the current user's
        /// ARDefaultDepartment is used to preselect Department.
        /// </summary>
        private bool _isARDefDept;
        private bool _isOkEnable;
        private bool _isPEDIdEnable;
        /// <summary>
        /// Replaced with a fresh picker view model on every OpenProfitCenterPicker call, before
        /// EventOpenProfitCenterForm is raised, so handlers of that event see the new instance.
        /// </summary>
        public CenterPickerViewModel CenterPickerViewModelObj;
        /// <summary>
        /// Shared by the three Find*Click methods: each one replaces it, hands it to
        /// EventAccountPicker, and then reads the picked account from it.
        /// </summary>
        private AccountPickerViewModel accountPickerViewModel;
        private POSDrawersDB _posDrawersDB;
        /// <summary>
        /// Filled by LoadData from GetTerminalIds; in edit mode LoadEditData appends the drawer's
        /// terminal rows with decrypted connection fields.
        /// </summary>
        private ObservableCollection<TerminalSetupEntity> _offlineTerminalIds;
        private TerminalSetupEntity _offlineTerminalId;
        /// <summary>
        /// Decides whether LoadEditData does anything and whether RecordClick updates an existing
        /// drawer or saves a new one.
        /// </summary>
        public bool IsEdit = false;
        /// <summary>
        /// Key by which LoadEditData fetches the drawer and its tender types.
        /// </summary>
        public string EditDrawerName = "";
        public string EditDrawerStatus = "";
        private List<string> _drawerGroupNames;
        private string _drawerGroupName;
        #endregion MEMBERS
        #region PROPERTIES
        public ObservableCollection<TerminalSetupEntity> OfflineTerminalIds
        {
            get { return _offlineTerminalIds; }
            set
            {
                _offlineTerminalIds = value;
                RaisePropertyChanged(() => OfflineTerminalIds);
            }
        }

        public TerminalSetupEntity OfflineTerminalId
        {
            get { return _offlineTerminalId; }
            set
            {
                _offlineTerminalId = value;
                RaisePropertyChanged(() => OfflineTerminalId);
            }
        }

        #region DBVariables
        public List<string> LocNames
        {
            get { return locNames; }
            set
            {
                locNames = value;
                RaisePropertyChanged(() => LocNames);
            }
        }

        public ObservableCollection<string> PEDIDs
        {
            get
            {
                return _pedIDs;
            }
            set
            {
                _pedIDs = value;
                RaisePropertyChanged(() => PEDIDs);
            }
        }

        public List<string> DepartmentList
        {
            get { return _departmentList; }
            set
            {
                _departmentList = value;
                RaisePropertyChanged(() => DepartmentList);
            }
        }

        /// <summary>
        /// Holds one DepartmentList entry. Entries are matched on their first four characters
        /// against department numbers, and the text "- None -" means no department, so RecordClick
        /// leaves the entity's Department unset.
        /// </summary>
        public string Department
        {
            get
            {
                return _department;
            }
            set
            {
                _department = value;
                RaisePropertyChanged(() => Department);
            }
        }

        public int SelectedDepartmentId
        {
            get
            {
                return _selectedDepartmentId;
            }
            set
            {
                _selectedDepartmentId = value;
                RaisePropertyChanged(() => SelectedDepartmentId);
            }
        }

        public string DrawerName
        {
            get
            {
                return _drawerName;
            }
            set
            {
                _drawerName = value;
                RaisePropertyChanged(() => DrawerName);
                // Re-evaluates IsOkEnable after every change; the PettyCash, OverShort, AccReceipt
                // and CustName setters do the same, so the OK state follows the fields as the user
                // edits them.
                GoodToGo();
            }
        }

        public ObservableCollection<ListItem> TenderTypesList
        {
            get { return _tenderTypesList; }
            set
            {
                _tenderTypesList = value;
                RaisePropertyChanged(() => TenderTypesList);
            }
        }

        /// <summary>
        /// <para>Gets or sets SelectedTenderTypesList.</para>
        /// </summary>
        public virtual List<object> SelectedTenderTypesList
        {
            // Elements are cast to ListItem by both TenderTypeSelectionChanged and RecordClick, so
            // any other element type throws InvalidCastException, which those methods catch and
            // show with ErrorDialog.
            get
            {
                return this._selectedTenderTypesList;
            }

            set
            {
                this._selectedTenderTypesList = value;
                this.RaisePropertyChanged(() => this.SelectedTenderTypesList);
            }
        }

        public string PettyCash
        {
            get
            {
                return _pettyCash;
            }
            set
            {
                _pettyCash = value;
                RaisePropertyChanged(() => PettyCash);
                GoodToGo();
            }
        }

        public string PettyCashDesc
        {
            get
            {
                return _pettyCashDesc;
            }
            set
            {
                _pettyCashDesc = value;
                RaisePropertyChanged(() => PettyCashDesc);
            }
        }

        public string OverShort
        {
            get
            {
                return _overShort;
            }
            set
            {
                _overShort = value;
                RaisePropertyChanged(() => OverShort);
                GoodToGo();
            }
        }

        public string OverShortDesc
        {
            get
            {
                return _overShortDesc;
            }
            set
            {
                _overShortDesc = value;
                RaisePropertyChanged(() => OverShortDesc);
            }
        }

        public int Dept
        {
            get
            {
                return _dept;
            }
            set
            {
                _dept = value;
                RaisePropertyChanged(() => Dept);
            }
        }

        /// <summary>
        /// A null value means no profit center; RecordClick copies it to the entity as is.
        /// </summary>
        public Guid? CenterID
        {
            get
            {
                return _centerID;
            }
            set
            {
                _centerID = value;
                RaisePropertyChanged(() => CenterID);
            }
        }

        public string AccReceipt
        {
            get
            {
                return _accReceipt;
            }
            set
            {
                _accReceipt = value;
                RaisePropertyChanged(() => AccReceipt);
                GoodToGo();
            }
        }

        public string AccReceiptDesc
        {
            get
            {
                return _accReceiptDesc;
            }
            set
            {
                _accReceiptDesc = value;
                RaisePropertyChanged(() => AccReceiptDesc);
            }
        }

        public string CustName
        {
            get
            {
                return _custName;
            }
            set
            {
                _custName = value;
                RaisePropertyChanged(() => CustName);
                GoodToGo();
            }
        }

        public string LocName
        {
            get
            {
                return _locName;
            }
            set
            {
                _locName = value;
                RaisePropertyChanged(() => LocName);
            }
        }

        public string PEDID
        {
            get
            {
                return _pedID;
            }
            set
            {
                _pedID = value;
                RaisePropertyChanged(() => PEDID);
            }
        }

        /// <summary>
        /// Display path of the chosen profit center, built in LoadEditData from its non-empty
        /// levels joined by backslashes.
        /// </summary>
        public string ProfitCenters
        {
            get
            {
                return _profitCenters;
            }
            set
            {
                _profitCenters = value;
                RaisePropertyChanged(() => ProfitCenters);
            }
        }

        public bool IsDepartmentVisible
        {
            get
            {
                return _isDepartmentVisible;
            }
            set
            {
                _isDepartmentVisible = value;
                RaisePropertyChanged(() => IsDepartmentVisible);
            }
        }

        /// <summary>
        /// Written only by GoodToGo.
        /// </summary>
        public bool IsOkEnable
        {
            get
            {
                return _isOkEnable;
            }
            set
            {
                _isOkEnable = value;
                RaisePropertyChanged(() => IsOkEnable);
            }
        }

        /// <summary>
        /// Set by TenderTypeSelectionChanged: true when the selected tender types yielded at least
        /// one PED id.
        /// </summary>
        public bool IsPEDIdEnable
        {
            get
            {
                return _isPEDIdEnable;
            }
            set
            {
                _isPEDIdEnable = value;
                RaisePropertyChanged(() => IsPEDIdEnable);
            }
        }

        /// <summary>
        /// Raw tender types from GetTenderTypes; it stays null until LoadData's await for them
        /// completes, and TenderTypeSelectionChanged searches it by name for PEDIdList.
        /// </summary>
        public IEnumerable<TenderTypesEntity> TenderTypes { get; set; }

        /// <summary>
        /// Gets or sets DrawerGroupNames.
        /// </summary>
        public List<string> DrawerGroupNames
        {
            get
            {
                return this._drawerGroupNames;
            }

            set
            {
                this._drawerGroupNames = value;
                this.RaisePropertyChanged(() => this.DrawerGroupNames);
            }
        }

        /// <summary>
        /// Gets or sets DrawerGroupName.
        /// </summary>
        public string DrawerGroupName
        {
            get
            {
                return this._drawerGroupName;
            }

            set
            {
                this._drawerGroupName = value;
                this.RaisePropertyChanged(() => this.DrawerGroupName);
            }
        }
        #endregion DBVariables
        #endregion
        #region EVENTS
        /// <summary>
        /// The Find*Click methods keep the current account when a handler returns false; with no
        /// handler attached they read the fresh picker's values directly.
        /// </summary>
        public delegate bool DlgtOpenAccountPicker(AccountPickerViewModel accountPickerViewModel);
        public event DlgtOpenAccountPicker EventAccountPicker;

        /// <summary>
        /// OpenCustomerPicker raises this and ignores the returned bool.
        /// </summary>
        public delegate bool DlgtOpenCustomerPickerForm();
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;

        public delegate void DlgtOpenProfitCenterForm();
        public event DlgtOpenProfitCenterForm EventOpenProfitCenterForm;

        /// <summary>
        /// LoadEditData raises this with the names of the tender types stored for the drawer being
        /// edited.
        /// </summary>
        public delegate void DlgtSelectTenderTypeItems(List<string> SelectTenderTypeItems);
        public event DlgtSelectTenderTypeItems EventSelectTenderTypeItems;

        /// <summary>
        /// RecordClick raises this with true only after the save or update call returned without an
        /// exception.
        /// </summary>
        public delegate void DlgtEventCloseForm(bool isOk);
        public event DlgtEventCloseForm EventCloseForm;
        #endregion
        #region COMMANDS
        public RelayCommand RecordCommand { get; set; }
        public RelayCommand FindPettyCashCommand { get; set; }
        public RelayCommand FindOverShortCommand { get; set; }
        public RelayCommand FindAccountRecieptCommand { get; set; }
        public RelayCommand FindCustomerCommand { get; set; }
        public RelayCommand FindProfitCenterIdCommand { get; set; }
        #endregion
        #region CONTRUCTORS
        /// <summary>
        /// With the default arguments the view model works in new-drawer mode and LoadEditData does
        /// nothing.
        /// </summary>
        public POSDrawerViewModel(bool isEdit = false, string drawerName = "")
        {
            IsEdit = isEdit;
            EditDrawerName = drawerName;
            _posDrawersDB = new POSDrawersDB();
            FindAccountRecieptCommand = new RelayCommand(FindAccountRecieptClick);
            FindPettyCashCommand = new RelayCommand(FindPettyCashClick);
            FindOverShortCommand = new RelayCommand(FindOverShortClick);
            FindCustomerCommand = new RelayCommand(OpenCustomerPicker);
            FindProfitCenterIdCommand = new RelayCommand(OpenProfitCenterPicker);

            RecordCommand = new RelayCommand(RecordClick);
            // LoadData is async void and is not awaited, so the constructor returns once LoadData
            // reaches its first incomplete await; the pick lists can still be empty or null at
            // that point.
            LoadData();
        }
        #endregion
        #region METHODS
        #region CRUD
        /// <summary>
        /// Fills every pick list and default selection. Any exception is shown through ErrorDialog,
        /// and properties assigned before the failure keep their values.
        /// </summary>
        public async void LoadData()
        {
            try
            {
                // The company option record is taken with a blocking Result; its ARDefDept flag
                // decides the department preselection below.
                var getSalesPersonDepartment = _posDrawersDB.GetSalesPersonDepartment();
                CoOptEntity retCoOpt = getSalesPersonDepartment.Result;
                _isARDefDept = Convert.ToBoolean(retCoOpt.ARDefDept);
                TenderTypes = await _posDrawersDB.GetTenderTypes();
                // Assigns through the property, so a change notification for TenderTypesList is
                // raised here.
                TenderTypesList = new ObservableCollection<ListItem>();
                foreach (TenderTypesEntity row in TenderTypes)
                {
                    _tenderTypesList.Add(new ListItem { Item = row.Name });
                }

                OfflineTerminalIds = new ObservableCollection<TerminalSetupEntity>(_posDrawersDB.GetTerminalIds().Result.ToList());
                if (SystemVariables.PL_DepartmentsEnabled)
                {
                    var departments = await _posDrawersDB.GetAllDepartments();
                    DepartmentList = new List<string>(departments);
                    // "- None -" goes first so that index 0 stands for no department; RecordClick
                    // recognises the same text and skips the department.
                    DepartmentList.Insert(0, "- None -");

                    // Starts at "- None -"; the AR default below can only overwrite this.
                    Department = DepartmentList.First();

                    if (_isARDefDept)
                    {
                        // A user default of zero or less keeps "- None -". Otherwise each entry
                        // whose first four characters equal the default is chosen, e.g. default
                        // 1200 picks "1200 Sales". The loop does not break, so the last matching
                        // entry wins, and entries shorter than four characters are skipped.
                        if (Convert.ToInt32(CommonProperties.PL_oCurrentUser.ARDefaultDepartment) > 0)
                        {
                            foreach (string s in DepartmentList)
                            {
                                if (s.ToString().Length >= 4 && s.Substring(0, 4) == CommonProperties.PL_oCurrentUser.ARDefaultDepartment.ToString())
                                {
                                    Department = s;
                                }
                            }
                        }
                        else
                        {
                            Department = DepartmentList.FirstOrDefault();
                        }
                    }
                }
                else
                {
                    // With departments off, the list holds only "- None -" and the department
                    // control is hidden, so RecordClick never sets a department.
                    DepartmentList = new List<string>();
                    DepartmentList.Insert(0, "- None -");

                    Department = DepartmentList.First();

                    IsDepartmentVisible = false;
                }

                // Keeps locations whose LocCount is zero or more and whose LocName is not empty.
                var locations = _posDrawersDB.GetPOSDrsLocations(CommonProperties.PL_oCurrentUser.UserName).Result.Where(s => (s.LocCount == 0 || s.LocCount > 0) && !string.IsNullOrEmpty(s.LocName)).ToList();

                if (locations != null)
                {
                    LocNames = locations.Select(s => s.LocName).ToList();
                    // Preselects the first location flagged IsDefault; if none is flagged, LocName
                    // becomes null.
                    LocName = locations.Where(s => s.IsDefault).Select(s => s.LocName).FirstOrDefault();
                }

                var drawerGroups = new ObservableCollection<POSDrawerGroupEntity>(await this._posDrawersDB.GetAllDrawerGroups(CommonProperties.PL_oCurrentUser.UserName));
                this.DrawerGroupNames = new List<string>();
                if (drawerGroups != null)
                {
                    // Only active drawer groups are offered; "- None -" is then put first and
                    // selected, so new drawers start with no group.
                    this.DrawerGroupNames = drawerGroups.Where(x => x.Inactive == false).Select(y => y.DrawerGroup).ToList();
                }

                this.DrawerGroupNames.Insert(0, "- None -");
                this.DrawerGroupName = this.DrawerGroupNames.First();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Copies the stored drawer named EditDrawerName into the bound properties; nothing happens
        /// unless IsEdit is set and the drawer is found. It reads DepartmentList and
        /// OfflineTerminalIds, so it must run after LoadData has filled them; a null DepartmentList
        /// makes the department lookup throw, and that is caught and shown.
        /// </summary>
        public async void LoadEditData()
        {
            try
            {
            if (IsEdit)
            {
                var selectedDrawersData = _posDrawersDB.GetPOSDrByDrName(EditDrawerName).Result;

                if (selectedDrawersData != null)
                {
                    // Each of these setters runs GoodToGo, and the final GoodToGo call below sees
                    // every field loaded.
                    DrawerName = EditDrawerName;
                    PettyCash = selectedDrawersData.PettyCash;
                    OverShort = selectedDrawersData.OverShort;
                    AccReceipt = selectedDrawersData.AccReceipt;

                    // Descriptions are looked up by the account number that
                    // mSysFunctions.GetAccountNumber derives from each stored account string.
                    PettyCashDesc = await _posDrawersDB.GetAccountDesc(mSysFunctions.GetAccountNumber(PettyCash));

                    OverShortDesc = await _posDrawersDB.GetAccountDesc(mSysFunctions.GetAccountNumber(OverShort));

                    AccReceiptDesc = await _posDrawersDB.GetAccountDesc(mSysFunctions.GetAccountNumber(AccReceipt));

                    if (selectedDrawersData.Dept.HasValue)
                    {
                        // Matches the stored department number against the first four characters
                        // of each entry, e.g. Dept 1200 selects "1200 Sales". Here every entry
                        // must be at least four characters long, or Substring throws. If nothing
                        // matches, Department becomes null, which RecordClick saves as no
                        // department.
                        Department =
                            DepartmentList.Where(s => s.Substring(0, 4) == selectedDrawersData.Dept.ToString()).FirstOrDefault();
                    }

                    if (selectedDrawersData.CenterID == null)
                    {
                        ProfitCenters = string.Empty;
                        CenterID = null;
                    }
                    else
                    {
                        CenterID = selectedDrawersData.CenterID;
                        var ent = new CustomerCenterEntity();
                        ent = _posDrawersDB.GetProfitCentersByCenterId(CenterID.Value).Result;
                        if (ent != null)
                        {
                            // Appends each non-empty level after Level1 with a backslash. For
                            // example, Level1 "East", Level2 "Retail", an empty Level3 and Level4
                            // "Store1" give "East\Retail\Store1"; empty levels leave no double
                            // backslash.
                            var levels = ent.Level1;
                            if (!string.IsNullOrEmpty(ent.Level2))
                            {
                                levels = levels + "\\" + ent.Level2;
                            }
                            if (!string.IsNullOrEmpty(ent.Level3))
                            {
                                levels = levels + "\\" + ent.Level3;
                            }
                            if (!string.IsNullOrEmpty(ent.Level4))
                            {
                                levels = levels + "\\" + ent.Level4;
                            }
                            if (!string.IsNullOrEmpty(ent.Level5))
                            {
                                levels = levels + "\\" + ent.Level5;
                            }
                            ProfitCenters = levels;
                        }
                        else
                        {
                            // The stored center id no longer resolves, so it is cleared and a
                            // later save stores no profit center.
                            CenterID = null;
                            ProfitCenters = string.Empty;
                        }
                    }

                    IEnumerable<POSDrTenderTypesEntity> posDrawerTenderTypes =
                        _posDrawersDB.GetPOSDrTenderTypesByDrawerName(EditDrawerName).Result;

                    // The event is raised only when at least one tender type is stored for the
                    // drawer and a handler is attached.
                    if (posDrawerTenderTypes != null && posDrawerTenderTypes.ToList().Count > 0)
                    {
                        if (EventSelectTenderTypeItems != null)
                        {
                            List<string> tenderTypeItems = posDrawerTenderTypes.Select(s => s.TenderTypeName).ToList();
                            EventSelectTenderTypeItems(tenderTypeItems);
                        }
                    }

                    // Null PEDID, CustName and LocName become empty strings. An empty CustName
                    // keeps OK disabled, and a null DrawerGroup leaves the "- None -" selection
                    // from LoadData.
                    PEDID = selectedDrawersData.PEDID == null ? string.Empty : selectedDrawersData.PEDID;
                    if (selectedDrawersData.CustName == null)
                    {
                        CustName = string.Empty;
                    }
                    else
                    {
                        CustName = selectedDrawersData.CustName;
                    }

                    if (selectedDrawersData.LocName == null)
                    {
                        LocName = string.Empty;
                    }
                    else
                    {
                        LocName = selectedDrawersData.LocName;
                    }
                    if (selectedDrawersData.DrawerGroup != null)
                    {
                        this.DrawerGroupName = selectedDrawersData.DrawerGroup;
                    }
                    if (selectedDrawersData.OfflineTerminalId != null)
                    {
                        var terminalIds = new TerminalSetupDB();
                        // Loads the terminal setup rows with the drawer's terminal id. Their
                        // ServerName, UserName and Password are decrypted with the ownership key
                        // from SystemVariables, and the rows are then appended to the list.
                        var terminals = terminalIds.GetTerminalSetup().Result.Where(s => s.TerminalId == selectedDrawersData.OfflineTerminalId).ToList();
                        foreach (var terminal in terminals)
                        {
                            terminal.ServerName = EncryptionHelper.DecryptString(terminal.ServerName, SystemVariables.PL_EncryptKeyOwnership);
                            terminal.UserName = EncryptionHelper.DecryptString(terminal.UserName, SystemVariables.PL_EncryptKeyOwnership);
                            terminal.Password = EncryptionHelper.DecryptString(terminal.Password, SystemVariables.PL_EncryptKeyOwnership);
                            OfflineTerminalIds.Add(terminal);
                        }

                        // FirstOrDefault returns the earliest entry with this id: an entry from
                        // LoadData's list if that list already held it, otherwise the row just
                        // appended.
                        this.OfflineTerminalId = this.OfflineTerminalIds.Where(s => s.TerminalId == selectedDrawersData.OfflineTerminalId.Value).FirstOrDefault();
                    }
                    GoodToGo();
                }
            }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Opens a receipt-kind account picker. A false handler result leaves AccReceipt untouched.
        /// Otherwise an empty PickedAccountDesc clears both fields; if not empty,
        /// PickedAcctDeptString becomes the account and PickedAccountDesc its description.
        /// </summary>
        public void FindAccountRecieptClick()
        {
            accountPickerViewModel = new AccountPickerViewModel(Palladium.Common.Enums.AcctToFind.Receipt, false, false, "", "", mEnums.PL_DepartmentReq.No, null, false, "");
            if (EventAccountPicker != null)
            {
                var res = EventAccountPicker(accountPickerViewModel);
                if (!res)
                {
                    return;
                }
            }
            AccReceipt = !string.IsNullOrEmpty(accountPickerViewModel.PickedAccountDesc) ? accountPickerViewModel.PickedAcctDeptString : string.Empty;
            AccReceiptDesc = !string.IsNullOrEmpty(accountPickerViewModel.PickedAccountDesc) ? accountPickerViewModel.PickedAccountDesc : string.Empty;
        }

        public void FindPettyCashClick()
        {
            // Same flow as FindAccountRecieptClick, but it searches BankTransferFrom accounts and
            // fills PettyCash, which GoodToGo requires.
            accountPickerViewModel = new AccountPickerViewModel(Palladium.Common.Enums.AcctToFind.BankTransferFrom, false, false, "", "", mEnums.PL_DepartmentReq.No, null, false, "");
            if (EventAccountPicker != null)
            {
                var res = EventAccountPicker(accountPickerViewModel);
                if (!res)
                {
                    return;
                }
            }
            PettyCash = !string.IsNullOrEmpty(accountPickerViewModel.PickedAccountDesc) ? accountPickerViewModel.PickedAcctDeptString : string.Empty;
            PettyCashDesc = !string.IsNullOrEmpty(accountPickerViewModel.PickedAccountDesc) ? accountPickerViewModel.PickedAccountDesc : string.Empty;
        }

        public void FindOverShortClick()
        {
            // Same flow again, searching Expense accounts and filling OverShort.
            accountPickerViewModel = new AccountPickerViewModel(Palladium.Common.Enums.AcctToFind.Expense, false, false, "", "", mEnums.PL_DepartmentReq.No, null, false, "");
            if (EventAccountPicker != null)
            {
                var res = EventAccountPicker(accountPickerViewModel);
                if (!res)
                {
                    return;
                }
            }
            OverShort = !string.IsNullOrEmpty(accountPickerViewModel.PickedAccountDesc) ? accountPickerViewModel.PickedAcctDeptString : string.Empty;
            OverShortDesc = !string.IsNullOrEmpty(accountPickerViewModel.PickedAccountDesc) ? accountPickerViewModel.PickedAccountDesc : string.Empty;
        }

        /// <summary>
        /// Rebuilds PEDIDs from the selected tender types. For each selection it takes the first
        /// tender type with the same name and IsEFTIntegration set, splits its PEDIdList on commas
        /// and drops empty pieces, e.g. "P1,,P2" adds P1 and P2. Ids shared by several types are
        /// added once per type. A null selection returns early and leaves PEDIDs and IsPEDIdEnable
        /// as they were.
        /// </summary>
        public void TenderTypeSelectionChanged()
        {
            try
            {
                if (SelectedTenderTypesList == null)
                {
                    return;
                }
                PEDIDs = new ObservableCollection<string>();
                foreach (ListItem obj in SelectedTenderTypesList)
                {
                    var tenderType =
                        TenderTypes.
                        Where(s => s.Name == obj.Item && s.IsEFTIntegration == true).
                        Select(s => s.PEDIdList).FirstOrDefault();
                    if (!string.IsNullOrEmpty(tenderType))
                    {
                        List<string> pedIds = tenderType.Split(new char[] { ',' }).ToList();
                        foreach (var single in pedIds.Where(x => !string.IsNullOrEmpty(x)))
                        {
                            PEDIDs.Add(single);
                        }
                    }
                }
                if (PEDIDs.Count > 0)
                {
                    IsPEDIdEnable = true;
                }
                else
                {
                    IsPEDIdEnable = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }
        }

        private void OpenCustomerPicker()
        {
            if (EventOpenCustomerPickerForm != null)
            {
                EventOpenCustomerPickerForm();
            }
        }

        private void OpenProfitCenterPicker()
        {
            try
            {
                // A new picker is built on each call, so no choice carries over from an earlier
                // opening.
                CenterPickerViewModelObj = new CenterPickerViewModel(false, true, "");
                if (EventOpenProfitCenterForm != null)
                {
                    EventOpenProfitCenterForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }
        }

        /// <summary>
        /// Builds the drawer entity from the bound properties and saves it, or updates it when
        /// IsEdit is set. A null SelectedTenderTypesList throws in the first loop; that is caught
        /// and shown, nothing is saved and the form stays open.
        /// </summary>
        private void RecordClick()
        {
            try
            {
                var posDrTenderTypeslist = new List<POSDrTenderTypesEntity>();
                foreach (var r in SelectedTenderTypesList)
                {
                    // One row per selected tender type, each marked IsUsed and keyed by
                    // DrawerName.
                    posDrTenderTypeslist.Add(new POSDrTenderTypesEntity
                    {
                        DrawerName = DrawerName,
                        IsUsed = true,
                        TenderTypeName = ((Palladium.Entities.PointOfSale.ListItem)(r)).Item,
                    });
                }

                var posDrawerEntity = new POSDrawerEntity();
                posDrawerEntity.DrawerName = DrawerName;
                posDrawerEntity.OverShort = OverShort;
                posDrawerEntity.PettyCash = PettyCash;
                if (Department != null && Department != "- None -")
                {
                    posDrawerEntity.Department = Department;
                }

                posDrawerEntity.CenterID = CenterID;
                posDrawerEntity.CustName = CustName;
                posDrawerEntity.LocName = LocName;
                // "- None -" maps to no drawer group, just as it maps to no department above.
                if (this.DrawerGroupName != null && this.DrawerGroupName != "- None -")
                {
                    posDrawerEntity.DrawerGroup = this.DrawerGroupName;
                }

                posDrawerEntity.PEDID = PEDID;
                posDrawerEntity.AccReceipt = AccReceipt;
                posDrawerEntity.PL_DepartmentsEnabled = Palladium.Common.Shared.SystemVariables.PL_DepartmentsEnabled;
                posDrawerEntity.pOSDrTenderTypesEntityList = posDrTenderTypeslist;
                // With no offline terminal chosen, OfflineTerminalId on the entity stays at its
                // default.
                if (OfflineTerminalId != null)
                {
                    posDrawerEntity.OfflineTerminalId = OfflineTerminalId.TerminalId;
                }

                // The save and update calls are awaited with a blocking Result and their results
                // are not read; only an exception stops the close event below.
                if (IsEdit)
                {
                    var updateRes = _posDrawersDB.UpdatePOSDrawerData(posDrawerEntity).Result;
                }
                else
                {
                    var saveRes = _posDrawersDB.SavePOSDrawerData(posDrawerEntity).Result;
                }

                if (EventCloseForm != null)
                {
                    EventCloseForm(true);
                }

                return;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }
        }
        #endregion CRUD
        /// <summary>
        /// OK is enabled only when DrawerName, PettyCash and CustName are all non-empty and
        /// TenderTypesList holds at least one entry. The count is of available tender types, not
        /// selected ones, and OverShort and AccReceipt are not required even though their setters
        /// call this. For example, a name and petty-cash account with an empty CustName leave OK
        /// disabled.
        /// </summary>
        private void GoodToGo()
        {
            IsOkEnable = false;

            if (!string.IsNullOrEmpty(DrawerName) &&
                TenderTypesList != null && TenderTypesList.Count > 0 &&
                !string.IsNullOrEmpty(PettyCash) &&
                !string.IsNullOrEmpty(CustName))
            {
                if (Palladium.Common.Shared.SystemVariables.PL_DepartmentsEnabled)
                {
                    IsOkEnable = true;
                }
                else
                {
                    if (!Palladium.Common.Shared.SystemVariables.PL_DepartmentsEnabled)
                    {
                        IsOkEnable = true;
                    }
                }
            }
        }
        #endregion
    }
}
