/*
 * A WPF view model for maintaining payment terms: it lists them, edits one in a pop-up form, and
 * saves or deletes through TermDB. The form binds to wrapper properties that read and write one
 * working TermEntity. Several setters cascade into each other: TermType resets AllowedIn,
 * MaxSettleDays, ISMonths and IsHP, and NetDue and SettleDays keep settlement days within NetDue
 * for type 0. OpenAddForm fills the working entity and option lists, then raises eventOpenAddForm
 * for the view. The save, edit and delete commands await the database, raise eventCloseAddForm and
 * reload the list.
 */
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// The view subscribes to eventOpenAddForm and eventCloseAddForm to show and hide the form;
    /// this class only raises them.
    /// </summary>
    public class TermViewModel : BaseViewModel
    {
        /// <summary>
        /// Backing field for the working entity that every wrapper property dereferences, so it
        /// must be non-null before any of them is read.
        /// </summary>
        private TermEntity _termEntity;
        public RelayCommand ReadAllCommand { get; set; }
        /// <summary>
        /// The bool parameter is passed straight to OpenAddForm: true loads the first selected
        /// term, false starts a blank one.
        /// </summary>
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public delegate void dlgtOpenAddForm(bool isEdit);
        /// <summary>
        /// Raised from OpenAddForm only after the working entity and lists are ready, with the same
        /// edit flag the command received.
        /// </summary>
        public event dlgtOpenAddForm eventOpenAddForm;
        public RelayCommand CloseAddFormCommand { get; set; }
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand EditCommand { get; set; }
        /// <summary>
        /// Data-access object shared by the read, save, edit and delete paths and by the
        /// confirmation check before saving.
        /// </summary>
        private TermDB _termdb;
        #region To which contains details of TermEntities

        private ObservableCollection<TermEntity> _termEntities { get; set; }

        public ObservableCollection<TermEntity> TermEntities
        {
            get { return _termEntities; }
            set
            {
                _termEntities = value;
                RaisePropertyChanged(() => TermEntities);
            }
        }
        #endregion

        #region To which contain details of Single container for Term
        /// <summary>
        /// Private because the form binds to the wrapper properties below; OpenAddForm replaces
        /// this instance when adding, and SaveTerm and EditTerm send it to the database.
        /// </summary>
        private TermEntity TermEntity
        {
            get { return _termEntity; }
            set
            {
                _termEntity = value;
                RaisePropertyChanged(() => TermEntity);
            }
        }
        #endregion

        #region Selected TermEntities on grid

        private ObservableCollection<TermEntity> _selectedTermEntities { get; set; }

        /// <summary>
        /// DeleteTerm deletes every entry here, while OpenAddForm copies only entry 0 into the
        /// form.
        /// </summary>
        public ObservableCollection<TermEntity> SelectedTermEntities
        {
            get { return _selectedTermEntities; }
            set
            {
                _selectedTermEntities = value;
                RaisePropertyChanged(() => SelectedTermEntities);
            }
        }
        #endregion

        #region Selected TermEntity on grid
        private TermEntity _selectedTerm;
        public TermEntity SelectedTerm
        {
            get
            {
                return _selectedTerm;
            }
            set
            {
                _selectedTerm = value;
                RaisePropertyChanged(() => SelectedTerm);
            }
        }
        #endregion

        public string Term
        {
            get { return TermEntity.Term; }
            set { TermEntity.Term = value; RaisePropertyChanged("Term"); }
        }

        public byte AllowedIn
        {
            get { return TermEntity.AllowedIn; }
            set
            {
                TermEntity.AllowedIn = value;
                RaisePropertyChanged("AllowedIn");
                // Value 0 clears DefVendors and value 1 clears DefCustomers; any other value, such
                // as the 2 that TermType assigns, leaves both flags as they were.
                switch (value)
                {
                    case 0:
                        DefVendors = false;
                        RaisePropertyChanged("DefVendors");
                        break;
                    case 1:
                        DefCustomers = false;
                        RaisePropertyChanged("DefCustomers");
                        break;
                }
            }
        }

        public int NetDue
        {
            get { return TermEntity.NetDue; }
            set
            {
                TermEntity.NetDue = value;
                RaisePropertyChanged("NetDue");
                // NetDue caps settlement days only for TermType 0. If SettleDays exceeds the new
                // NetDue, it is pulled down through its own setter; for example, setting NetDue to
                // 20 while SettleDays is 30 leaves SettleDays at 20.
                if (TermType == 0)
                {
                    MaxSettleDays = value;
                    if (SettleDays > value)
                    {
                        SettleDays = value;
                        RaisePropertyChanged("SettleDays");
                        RaisePropertyChanged("MaxSettleDays");
                    }
                }
            }
        }

        public byte NetCalcBy
        {
            get { return TermEntity.NetCalcBy; }
            set { TermEntity.NetCalcBy = value; RaisePropertyChanged("NetCalcBy"); }
        }

        public decimal SettleDisc
        {
            get { return TermEntity.SettleDisc; }
            set { TermEntity.SettleDisc = value; RaisePropertyChanged("SettleDisc"); }
        }

        public int SettleDays
        {
            get { return TermEntity.SettleDays; }
            set
            {
                // For TermType 0, a value above NetDue is stored as NetDue, so entering 45 with
                // NetDue 30 stores 30. Every other case stores the value unchanged and resets the
                // upper bound to 999.
                if (value > NetDue && TermType == 0)
                {
                    MaxSettleDays = NetDue;
                    TermEntity.SettleDays = NetDue;
                }
                else
                {
                    TermEntity.SettleDays = value;
                    MaxSettleDays = 999;
                }
                RaisePropertyChanged("SettleDays");
                RaisePropertyChanged("MaxSettleDays");
            }
        }

        public byte SettleCalcBy
        {
            get { return TermEntity.SettleCalcBy; }
            set { TermEntity.SettleCalcBy = value; RaisePropertyChanged("SettleCalcBy"); }
        }

        public byte StatCalculated
        {
            get { return TermEntity.StatCalculated; }
            set { TermEntity.StatCalculated = value; RaisePropertyChanged("StatCalculated"); }
        }

        public bool COD
        {
            get { return TermEntity.COD; }
            set { TermEntity.COD = value; RaisePropertyChanged("COD"); }
        }

        public bool DefCustomers
        {
            get { return TermEntity.DefCustomers; }
            set { TermEntity.DefCustomers = value; RaisePropertyChanged("DefCustomers"); }
        }

        public bool DefVendors
        {
            get { return TermEntity.DefVendors; }
            set { TermEntity.DefVendors = value; RaisePropertyChanged("DefVendors"); }
        }

        public int TermType
        {
            get { return TermEntity.TermType; }
            set
            {
                TermEntity.TermType = value;
                RaisePropertyChanged("TermType");
                // Types 0 and 1 both set AllowedIn to 2, ISMonths to 1 and IsHP to false; they
                // differ only in MaxSettleDays (NetDue versus 999). Type 2 sets AllowedIn to 0,
                // which clears DefVendors through that setter, and sets IsHP true but leaves
                // ISMonths alone. Other values change nothing else.
                switch (value)
                {
                    case 0:
                        AllowedIn = 2;
                        MaxSettleDays = NetDue;
                        ISMonths = 1;
                        IsHP = false;
                        break;
                    case 1:
                        AllowedIn = 2;
                        MaxSettleDays = 999;
                        ISMonths = 1;
                        IsHP = false;
                        break;
                    case 2:
                        AllowedIn = 0;
                        MaxSettleDays = 999;
                        IsHP = true;
                        break;
                }
                RaisePropertyChanged("AllowedIn");
                RaisePropertyChanged("MaxSettleDays");
            }
        }

        public int CalCalcBy
        {
            get { return TermEntity.CalCalcBy; }
            set { TermEntity.CalCalcBy = value; RaisePropertyChanged("CalCalcBy"); }
        }

        public int ISMonths
        {
            get { return TermEntity.ISMonths; }
            // Zero is stored as 1, so this setter never leaves ISMonths at 0; for example, 0
            // becomes 1 and 3 stays 3.
            set { TermEntity.ISMonths = value == 0 ? 1 : value; RaisePropertyChanged("ISMonths"); }
        }
        public bool IsHP
        {
            get { return TermEntity.IsHP; }
            set { TermEntity.IsHP = value; RaisePropertyChanged("IsHP"); }
        }

        /// <summary>
        /// Kept on the view model rather than the entity, so it is never saved. NetDue, SettleDays,
        /// TermType and OpenAddForm recompute it.
        /// </summary>
        private int _maxSettleDays;
        public int MaxSettleDays
        {
            get
            {
                return _maxSettleDays;
            }
            set
            {
                _maxSettleDays = value;
                RaisePropertyChanged(() => MaxSettleDays);
            }
        }
        #region Customer Label
        private string _customerLabel;
        public string CustomerLabel
        {
            get
            {
                return _customerLabel;
            }
            set
            {
                _customerLabel = value;
                RaisePropertyChanged(() => CustomerLabel);
            }
        }
        #endregion

        #region Vendor Label
        private string _vendorLabel;
        public string VendorLabel
        {
            get
            {
                return _vendorLabel;
            }
            set
            {
                _vendorLabel = value;
                RaisePropertyChanged(() => VendorLabel);
            }
        }
        #endregion

        #region To which contain details of AllowedInlist

        private ObservableCollection<string> _allowedInList { get; set; }

        /// <summary>
        /// This and the three lists below start empty and are rebuilt by the Get…List methods each
        /// time OpenAddForm runs.
        /// </summary>
        public ObservableCollection<string> AllowedInList
        {
            get { return _allowedInList; }
            set
            {
                _allowedInList = value;
                RaisePropertyChanged(() => AllowedInList);
            }
        }

        #endregion

        #region To which contain details of CalcByList

        private ObservableCollection<string> _calcByList { get; set; }

        public ObservableCollection<string> CalcByList
        {
            get { return _calcByList; }
            set
            {
                _calcByList = value;
                RaisePropertyChanged(() => CalcByList);
            }
        }

        #endregion

        #region To which contain details of CalCalcByList

        private ObservableCollection<string> _calCalcByList { get; set; }

        public ObservableCollection<string> CalCalcByList
        {
            get { return _calCalcByList; }
            set
            {
                _calCalcByList = value;
                RaisePropertyChanged(() => CalCalcByList);
            }
        }

        #endregion

        #region To which contain details of StatCalculatedList

        private ObservableCollection<string> _statCalculatedList { get; set; }

        public ObservableCollection<string> StatCalculatedList
        {
            get { return _statCalculatedList; }
            set
            {
                _statCalculatedList = value;
                RaisePropertyChanged(() => StatCalculatedList);
            }
        }

        #endregion

        #region For Term Enable

        private bool _isTermEnable;
        /// <summary>
        /// Set false when editing and true when adding, so the Term value that DeleteTerm and the
        /// database calls rely on can only be typed for a new term.
        /// </summary>
        public bool IsTermEnable
        {
            get
            {
                return _isTermEnable;
            }
            set
            {
                _isTermEnable = value;
                RaisePropertyChanged(() => IsTermEnable);
            }
        }
        #endregion

        /// <summary>
        /// True only when Term has a non-whitespace character. The indexer below raises this
        /// property's change notification so the view re-reads it.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                return !string.IsNullOrWhiteSpace(Term);
            }
        }
        /// <summary>
        /// Constructor for TermViewModel
        /// </summary>
        public TermViewModel()
        {
            // The working entity and the selection collection are created before anything reads
            // them, because the wrapper properties and DeleteTerm dereference them.
            _termdb = new TermDB();
            TermEntities = new ObservableCollection<TermEntity>();
            TermEntity = new TermEntity();
            SelectedTermEntities = new ObservableCollection<TermEntity>();
            // Keeps DeleteCommand's enabled state re-queried whenever rows are added to or removed
            // from the selection.
            SelectedTermEntities.CollectionChanged += SelectedTermEntities_CollectionChanged;
            AllowedInList = new ObservableCollection<string>();
            CalcByList = new ObservableCollection<string>();
            CalCalcByList = new ObservableCollection<string>();
            StatCalculatedList = new ObservableCollection<string>();

            ReadAllCommand = new RelayCommand(GetTerms);
            SaveCommand = new RelayCommand(SaveTerm);
            DeleteCommand = new RelayCommand(DeleteTerm);
            EditCommand = new RelayCommand(EditTerm);

            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);

            // GetTerms is async void, so the constructor returns before the list arrives;
            // TermEntities is replaced once the query completes.
            GetTerms();
        }
        private void SelectedTermEntities_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            DeleteCommand.RaiseCanExecuteChanged();
        }

        /// <summary>
        /// Asks TermDB for a flag. Only when that flag is false does it show a yes/no prompt,
        /// returning true on Yes. A true flag returns false without prompting. The result becomes
        /// the second argument of AddTerm and EditTerm.
        /// </summary>
        private async Task<bool> GetARReciptsOnSalesOrder()
        {
            bool IsChargeLateFeeOnInstallment = await _termdb.GetARReciptsOnSalesOrder();
            if (!IsChargeLateFeeOnInstallment)
            {
                if (MessageBox.Show(SystemVariables.IsInstallmentTermSelected, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo,
                    MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Save Term detail in DB.
        /// </summary>
        private async void SaveTerm()
        {
            try
            {
                // The inner await runs first, so any prompt appears before the insert. If either
                // call throws, the catch shows the error, the form stays open and the list is not
                // reloaded.
                await _termdb.AddTerm(TermEntity, await GetARReciptsOnSalesOrder());
                CloseAddForm();
                GetTerms();
            }
            catch (Exception error)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(error, false);
            }
        }

        /// <summary>
        /// Edit Term detail in DB.
        /// </summary>
        private async void EditTerm()
        {
            try
            {
                // Same sequence as SaveTerm but calls EditTerm; which command runs depends on the
                // view, not on the edit flag passed to OpenAddForm.
                await _termdb.EditTerm(TermEntity, await GetARReciptsOnSalesOrder());
                CloseAddForm();
                GetTerms();
            }
            catch (Exception error)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(error, false);
            }
        }
        /// <summary>
        /// Delete Term detail in DB.
        /// </summary>
        private async void DeleteTerm()
        {
            try
            {
                // With nothing selected, the method returns silently with no prompt and no
                // database call.
                if (SelectedTermEntities.Count > 0)
                {

                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo,
                        MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }
                    // Walks from the last index down. The Count check skips an index if the
                    // selection shrank while an earlier delete was being awaited.
                    for (int i = SelectedTermEntities.Count - 1; i >= 0; i--)
                    {
                        if (SelectedTermEntities.Count > i)
                        {
                            // Deletes run one at a time by term name; an exception stops the
                            // remaining deletes and skips the reload below.
                            await _termdb.DeleteTerm(SelectedTermEntities[i].Term);
                        }
                    }
                    // Reloading replaces TermEntities, which updates the grid once the query
                    // finishes.
                    GetTerms();

                }
            }
            catch (Exception error)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(error, false);
            }
        }

        /// <summary>
        /// Read Term detail and fill into Model
        /// </summary>
        public async void GetTerms()
        {
            System.Collections.Generic.IEnumerable<TermEntity> termList = await _termdb.GetTermList();
            // Replaces the collection instead of filling the old one; the setter's notification
            // makes bindings pick up the new instance.
            TermEntities = new ObservableCollection<TermEntity>(termList);
        }

        public void GetAllowedInList()
        {
            // Builds the display strings from the TermAllowedIn enum through CommonFunctions; the
            // other three list methods work the same way with their own enums.
            AllowedInList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<Common.Enums.TermAllowedIn>());
        }

        public void GetCalcByList()
        {
            CalcByList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<Common.Enums.TermCalcBy>());
        }

        public void GetCalCalcByList()
        {
            CalCalcByList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<Common.Enums.CalCalcBy>());
        }
        public void GetStatCalculatedList()
        {
            StatCalculatedList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<Common.Enums.StatCalculated>());
        }

        /// <summary>
        /// Every lookup returns an empty string, so no column ever reports a message. Each lookup
        /// also raises IsValidSave's change, refreshing the save state whenever a column is
        /// queried.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                RaisePropertyChanged("IsValidSave");
                return string.Empty;
            }
        }

        public void OpenAddForm(bool isEditForm)
        {
            if (isEditForm)
            {
                // In edit mode with no selection, nothing is loaded and the form is not opened.
                if (SelectedTermEntities.Count() > 0)
                {
                    // Values are copied into the existing working entity, and the order matters.
                    // TermType is set after NetDue, so its switch sees the loaded NetDue; its
                    // resets of AllowedIn, ISMonths and IsHP are then overwritten by later lines.
                    // SettleDays follows TermType, so a type 0 term with NetDue 30 and SettleDays
                    // 45 loads 30. DefCustomers and DefVendors come after AllowedIn, so
                    // AllowedIn's clearing does not stick.
                    Term = SelectedTermEntities[0].Term;
                    NetDue = SelectedTermEntities[0].NetDue;
                    NetCalcBy = SelectedTermEntities[0].NetCalcBy;
                    SettleDisc = SelectedTermEntities[0].SettleDisc;
                    TermType = SelectedTermEntities[0].TermType;
                    SettleDays = SelectedTermEntities[0].SettleDays;
                    SettleCalcBy = SelectedTermEntities[0].SettleCalcBy;
                    StatCalculated = SelectedTermEntities[0].StatCalculated;
                    COD = SelectedTermEntities[0].COD;
                    AllowedIn = SelectedTermEntities[0].AllowedIn;
                    DefCustomers = SelectedTermEntities[0].DefCustomers;
                    DefVendors = SelectedTermEntities[0].DefVendors;
                    CalCalcBy = SelectedTermEntities[0].CalCalcBy;
                    ISMonths = SelectedTermEntities[0].ISMonths;
                    IsHP = SelectedTermEntities[0].IsHP;
                    IsTermEnable = false;
                    CustomerLabel = "Default Term for New " + SystemVariables.PL_NameCustomer;
                    VendorLabel = "Default Term for New " + SystemVariables.PL_NameVendors;
                    // Recomputed after all fields load because the SettleDays setter may have left
                    // the bound at 999 even for type 0.
                    if (TermType == 0)
                    {
                        MaxSettleDays = NetDue;
                    }
                    else
                    {
                        MaxSettleDays = 999;
                    }
                    GetAllowedInList();
                    GetCalcByList();
                    GetCalCalcByList();
                    GetStatCalculatedList();

                    // The event is raised only when a handler is attached; without one, the fields
                    // are loaded but no form appears.
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }
            }
            else
            {
                // A fresh entity is created so edits to a previously opened term are not carried
                // over. ISMonths is not set directly here, but TermType 0 sets it to 1. Tracing
                // the defaults: SettleDays 10 under NetDue 30 first sets the bound to 999, then
                // TermType 0 and the later line set it back to 30.
                TermEntity = new TermEntity();
                Term = string.Empty;
                NetDue = 30;
                NetCalcBy = 0;
                SettleDisc = 0.0M;
                SettleDays = 10;
                SettleCalcBy = 0;
                StatCalculated = 0;
                COD = false;
                TermType = 0;
                AllowedIn = 2;
                DefCustomers = false;
                DefVendors = false;
                CalCalcBy = 1;
                IsHP = false;
                IsTermEnable = true;
                CustomerLabel = "Default Term for New " + SystemVariables.PL_NameCustomer;
                VendorLabel = "Default Term for New " + SystemVariables.PL_NameVendors;
                MaxSettleDays = NetDue;
                GetAllowedInList();
                GetCalcByList();
                GetCalCalcByList();
                GetStatCalculatedList();
                if (eventOpenAddForm != null)
                {
                    eventOpenAddForm(isEditForm);
                }
            }
        }

        /// <summary>
        /// Only raises the event; the working entity keeps its values until the next OpenAddForm.
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }
    }
}
