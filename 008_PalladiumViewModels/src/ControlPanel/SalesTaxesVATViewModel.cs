/*
 * Backs a control-panel screen for sales tax/VAT with two tabs: tax definitions (a tax name plus a
 * sales and a purchase account) and tax codes, each of which owns a list of per-tax lines (status,
 * rate, included, refundable). The constructor loads both grids from TaxesDB. The add/edit forms
 * each work on one working entity per kind, exposed through wrapper properties, and the forms are
 * shown and closed by raising events the view subscribes to. SelectedTab decides whether the
 * shared open, close, save and delete commands act on definitions (0) or codes (any other value).
 * Tax code lines are edited only in memory through TaxCodeExtEntities and reach the database when
 * the tax code is saved, by deleting the code's stored lines and re-adding the list.
 */
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
    public class SalesTaxesVATViewModel : BaseViewModel
    {
        #region Private Properties
        /// <summary>
        /// Each of the three record kinds has a grid collection, a working entity edited by the
        /// form, and the grid's selected row; the working entity is filled from the selected row
        /// rather than being that row.
        /// </summary>
        private ObservableCollection<TaxDefEntity> _taxDefEntities;
        private TaxDefEntity _taxDefEntity;
        private TaxDefEntity _selectedTaxDefEntity;
        private ObservableCollection<TaxCodeEntity> _taxCodeEntities;
        private TaxCodeEntity _taxCodeEntity;
        private TaxCodeEntity _selectedTaxCodeEntity;
        private ObservableCollection<TaxCodeExtEntity> _taxCodeExtEntities;
        private TaxCodeExtEntity _taxCodeExtEntity;
        private TaxCodeExtEntity _selectedTaxCodeExtEntity;
        private string _vendorDefTooltip;
        private string _custDefToolTip;
        private string _vendorDefHeader;
        private string _custDefHeader;
        private string _vendorName;
        private string _custName;
        private string _defPaymentText;
        private string _defReceiptText;
        private bool _canDefVendor;
        private bool _canDefCust;
        private bool _isTaxable;
        private ObservableCollection<string> _allowJournalList { get; set; }
        private ObservableCollection<string> _statusList { get; set; }
        private int _selectedTab;
        private bool _isEditMode;
        /// <summary>
        /// Chooses between updating an existing line and appending a new one in
        /// UpdateTaxCodeExtList; nothing inside this class assigns it.
        /// </summary>
        public bool isEditTaxCodeExtMode = false;
        /// <summary>
        /// Original name captured when an edit form opens. It is shared by the tax definition edit,
        /// where it is passed to EditTaxDefination with the edited entity, and the tax code line
        /// edit, where it is used to find the line in TaxCodeExtEntities. Whichever of those forms
        /// opened last owns its value.
        /// </summary>
        public string oldTaxName;
        /// <summary>
        /// Tax names offered in the tax code line form, built by OpenAddTaxCodeExtForm.
        /// </summary>
        private List<string> taxes;
        #endregion Private Properties

        #region Public Properties
        /// <summary>
        /// Data access object created in the constructor; every load, save and delete in this class
        /// goes through it.
        /// </summary>
        private TaxesDB _taxesDb;
        #endregion Public Properties

        #region Relay Commands
        /// <summary>
        /// Commands bound by the view; the bool parameter is an edit flag for the open commands,
        /// the sales/purchase choice for the account picker, and whether to ask for confirmation
        /// for DeleteCommand.
        /// </summary>
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand<bool> DeleteCommand { get; set; }
        public RelayCommand<bool> OpenAddTaxCodeExtCommand { get; set; }
        public RelayCommand CloseAddTaxCodeExtCommand { get; set; }
        public RelayCommand SaveTaxCodeExtCommand { get; set; }
        public RelayCommand DeleteTaxCodeExtCommand { get; set; }
        public RelayCommand UpdateCommand { get; set; }
        public RelayCommand<bool> OpenAccountPickerCommand { get; set; }
        #endregion Commands

        /// <summary>
        /// The view subscribes to these to show and close its dialogs; each is raised only when it
        /// has a handler.
        /// </summary>
        public event dlgtOpenAddDefForm eventOpenAddDefForm;
        public event dlgtCloseAddDefForm eventCloseAddDefForm;
        public event dlgtOpenAddCodeForm eventOpenAddCodeForm;
        public event dlgtCloseAddCodeForm eventCloseAddCodeForm;
        public event dlgtOpenAddCodeForm eventOpenAddCodeExtForm;
        public event dlgtCloseAddCodeExtForm eventCloseAddCodeExtForm;
        public event dlgtOpenAccountPicker eventOpenAccountPicker;

        /// <summary>
        /// Decides in SaveTaxDefinitions and SaveTaxCodes whether the working entity is edited or
        /// added; this class only reads it.
        /// </summary>
        public bool isEditMode { get { return _isEditMode; } set { _isEditMode = value; RaisePropertyChanged(() => isEditMode); } }
        /// <summary>
        /// 0 selects the tax definition tab; any other value makes the shared commands act on tax
        /// codes.
        /// </summary>
        public int SelectedTab { get { return _selectedTab; } set { _selectedTab = value; RaisePropertyChanged(() => SelectedTab); } }

        #region Tax Definition Property Declaration

        public ObservableCollection<TaxDefEntity> TaxDefEntities { get { return _taxDefEntities; } set { _taxDefEntities = value; RaisePropertyChanged(() => TaxDefEntities); } }
        public TaxDefEntity TaxDefEntity { get { return _taxDefEntity; } set { _taxDefEntity = value; RaisePropertyChanged(() => TaxDefEntity); } }
        public TaxDefEntity SelectedTaxDefEntity { get { return _selectedTaxDefEntity; } set { _selectedTaxDefEntity = value; RaisePropertyChanged(() => SelectedTaxDefEntity); } }
        /// <summary>
        /// These wrappers read and write the working TaxDefEntity directly, so they throw if it is
        /// null; replacing TaxDefEntity raises no change notification for them.
        /// </summary>
        public string TaxName { get { return TaxDefEntity.TaxName; } set { TaxDefEntity.TaxName = value; RaisePropertyChanged(() => TaxName); } }
        public string PurchaseAccountNo { get { return TaxDefEntity.PurchaseAccountNo; } set { TaxDefEntity.PurchaseAccountNo = value; RaisePropertyChanged(() => PurchaseAccountNo); } }
        public string PurchaseAccountName { get { return TaxDefEntity.PurchaseAccountName; } set { TaxDefEntity.PurchaseAccountName = value; RaisePropertyChanged(() => PurchaseAccountName); } }
        public string SalesAccountNo { get { return TaxDefEntity.SalesAccountNo; } set { TaxDefEntity.SalesAccountNo = value; RaisePropertyChanged(() => SalesAccountNo); } }
        public string SalesAccountName { get { return TaxDefEntity.SalesAccountName; } set { TaxDefEntity.SalesAccountName = value; RaisePropertyChanged(() => SalesAccountName); } }

        /// <summary>
        /// True only when the name and both account numbers are non-empty; account names are not
        /// checked. Null and empty string count alike, so the add form's empty name and null
        /// accounts are both treated as missing.
        /// </summary>
        public bool IsValidTaxDef
        {
            get
            {
                if (string.IsNullOrEmpty(TaxName) || string.IsNullOrEmpty(PurchaseAccountNo) || string.IsNullOrEmpty(SalesAccountNo))
                    return false;
                return true;
            }
        }

        #endregion Tax Definition Property Declaration

        #region Tax Code Property Declaration

        public ObservableCollection<TaxCodeEntity> TaxCodeEntities { get { return _taxCodeEntities; } set { _taxCodeEntities = value; RaisePropertyChanged(() => TaxCodeEntities); } }
        public TaxCodeEntity TaxCodeEntity { get { return _taxCodeEntity; } set { _taxCodeEntity = value; RaisePropertyChanged(() => TaxCodeEntity); } }
        public TaxCodeEntity SelectedTaxCodeEntity { get { return _selectedTaxCodeEntity; } set { _selectedTaxCodeEntity = value; RaisePropertyChanged(() => SelectedTaxCodeEntity); } }
        /// <summary>
        /// Same wrapper pattern over the working TaxCodeEntity.
        /// </summary>
        public string TaxCode { get { return TaxCodeEntity.TaxCode; } set { TaxCodeEntity.TaxCode = value; RaisePropertyChanged(() => TaxCode); } }
        public string Description { get { return TaxCodeEntity.Description; } set { TaxCodeEntity.Description = value; RaisePropertyChanged(() => Description); } }
        /// <summary>
        /// Changing the journal setting re-runs AllowJournalChanged, which may clear the vendor or
        /// customer default flag.
        /// </summary>
        public int AllowedJournalsCode { get { return TaxCodeEntity.AllowedJournalsCode; } set { TaxCodeEntity.AllowedJournalsCode = value; RaisePropertyChanged(() => AllowedJournalsCode); AllowJournalChanged(); } }
        public bool IsDefVendor { get { return TaxCodeEntity.IsDefVendor; } set { TaxCodeEntity.IsDefVendor = value; RaisePropertyChanged(() => IsDefVendor); } }
        public bool IsDefCustomer { get { return TaxCodeEntity.IsDefCustomer; } set { TaxCodeEntity.IsDefCustomer = value; RaisePropertyChanged(() => IsDefCustomer); } }
        public bool IsDefPayment { get { return TaxCodeEntity.IsDefPayment; } set { TaxCodeEntity.IsDefPayment = value; RaisePropertyChanged(() => IsDefPayment); } }
        public bool IsDefReceipt { get { return TaxCodeEntity.IsDefReceipt; } set { TaxCodeEntity.IsDefReceipt = value; RaisePropertyChanged(() => IsDefReceipt); } }

        /// <summary>
        /// A tax code is valid only with a code, a description, a journal value of zero or more,
        /// and at least one tax line. For example, a new code whose line list is empty stays
        /// invalid until a line is added through the line form.
        /// </summary>
        public bool IsValidTaxCode
        {
            get
            {
                if (string.IsNullOrEmpty(TaxCode))
                    return false;
                if (string.IsNullOrEmpty(Description) || AllowedJournalsCode < 0)
                    return false;
                if (TaxCodeExtEntities.Count <= 0)
                    return false;
                return true;
            }
        }

        /// <summary>
        /// Enable flags for the vendor and customer default options, set by AllowJournalChanged.
        /// </summary>
        public bool CanDefVendor { get { return _canDefVendor; } set { _canDefVendor = value; RaisePropertyChanged(() => CanDefVendor); } }
        public bool CanDefCust { get { return _canDefCust; } set { _canDefCust = value; RaisePropertyChanged(() => CanDefCust); } }
        public ObservableCollection<string> AllowJournalList { get { return _allowJournalList; } set { _allowJournalList = value; RaisePropertyChanged(() => AllowJournalList); } }

        #endregion Tax Code Property Declaration

        #region Tax Code Ext Property Declaration

        /// <summary>
        /// Also raises IsValidTaxCode, because validity depends on the line count. Adding to or
        /// removing from the existing collection does not call this setter, which is why the list
        /// methods assign a new collection afterwards.
        /// </summary>
        public ObservableCollection<TaxCodeExtEntity> TaxCodeExtEntities { get { return _taxCodeExtEntities; } set { _taxCodeExtEntities = value; RaisePropertyChanged(() => TaxCodeExtEntities); RaisePropertyChanged(() => IsValidTaxCode); } }
        public TaxCodeExtEntity TaxCodeExtEntity { get { return _taxCodeExtEntity; } set { _taxCodeExtEntity = value; RaisePropertyChanged(() => TaxCodeExtEntity); } }
        public TaxCodeExtEntity SelectedTaxCodeExtEntity { get { return _selectedTaxCodeExtEntity; } set { _selectedTaxCodeExtEntity = value; RaisePropertyChanged(() => SelectedTaxCodeExtEntity); } }
        /// <summary>
        /// Same wrapper pattern over the working TaxCodeExtEntity, which OpenAddTaxCodeExtForm
        /// replaces on every open.
        /// </summary>
        public string TaxCodeExt { get { return TaxCodeExtEntity.TaxCode; } set { TaxCodeExtEntity.TaxCode = value; RaisePropertyChanged(() => TaxCodeExt); } }

        /// <summary>
        /// Setting the tax name enables the OK button only for a non-empty name; when every tax is
        /// already used, FirstOrDefault yields null and the button starts disabled.
        /// </summary>
        public string TaxNameExt
        {
            get { return TaxCodeExtEntity.TaxName; }
            set
            {
                TaxCodeExtEntity.TaxName = value; RaisePropertyChanged(() => TaxNameExt);
                if (!string.IsNullOrEmpty(TaxNameExt))
                {
                    IsOkButtonEnable = true;
                }
                else
                {
                    IsOkButtonEnable = false;
                }
            }
        }

        private bool _isOkButtonEnable;
        public bool IsOkButtonEnable { get { return _isOkButtonEnable; } set { _isOkButtonEnable = value; RaisePropertyChanged(() => IsOkButtonEnable); } }

        /// <summary>
        /// Setting Status runs TaxStatusChanged, which for not-taxable or exempt zeroes Rate and
        /// clears IsIncluded and IsRefundable.
        /// </summary>
        public int Status { get { return TaxCodeExtEntity.Status; } set { TaxCodeExtEntity.Status = value; RaisePropertyChanged(() => Status); TaxStatusChanged(); } }
        public decimal Rate { get { return TaxCodeExtEntity.Rate; } set { TaxCodeExtEntity.Rate = value; RaisePropertyChanged(() => Rate); } }
        public bool IsIncluded { get { return TaxCodeExtEntity.IsIncluded; } set { TaxCodeExtEntity.IsIncluded = value; RaisePropertyChanged(() => IsIncluded); } }
        public bool IsRefundable { get { return TaxCodeExtEntity.IsRefundable; } set { TaxCodeExtEntity.IsRefundable = value; RaisePropertyChanged(() => IsRefundable); } }
        /// <summary>
        /// Held on the view model rather than on the entity; TaxStatusChanged sets it from Status.
        /// </summary>
        public bool IsTaxable { get { return _isTaxable; } set { _isTaxable = value; RaisePropertyChanged(() => IsTaxable); } }
        public ObservableCollection<string> StatusList { get { return _statusList; } set { _statusList = value; RaisePropertyChanged(() => StatusList); } }

        /// <summary>
        /// Reports no per-column error, always returning an empty string. Each lookup is used to
        /// refresh IsValidTaxDef and IsValidTaxCode, so the validity flags follow edits in any
        /// bound field.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                RaisePropertyChanged(() => IsValidTaxDef);
                RaisePropertyChanged(() => IsValidTaxCode);
                return string.Empty;
            }
        }

        #endregion Tax Code Ext Property Declaration

        /// <summary>
        /// Label texts, filled once by LoadData.
        /// </summary>
        public string VendorDefToolTip { get { return _vendorDefTooltip; } set { _vendorDefTooltip = value; RaisePropertyChanged(() => VendorDefToolTip); } }
        public string CustDefToolTip { get { return _custDefToolTip; } set { _custDefToolTip = value; RaisePropertyChanged(() => CustDefToolTip); } }
        public string VendorDefHeader { get { return _vendorDefHeader; } set { _vendorDefHeader = value; RaisePropertyChanged(() => VendorDefHeader); } }
        public string CustDefHeader { get { return _custDefHeader; } set { _custDefHeader = value; RaisePropertyChanged(() => CustDefHeader); } }
        public string VendorName { get { return _vendorName; } set { _vendorName = value; RaisePropertyChanged(() => VendorName); } }
        public string CustName { get { return _custName; } set { _custName = value; RaisePropertyChanged(() => CustName); } }
        public string DefPaymentText { get { return _defPaymentText; } set { _defPaymentText = value; RaisePropertyChanged(() => DefPaymentText); } }
        public string DefReceiptText { get { return _defReceiptText; } set { _defReceiptText = value; RaisePropertyChanged(() => DefReceiptText); } }

        public List<string> Taxes { get { return taxes; } set { taxes = value; RaisePropertyChanged(() => Taxes); } }

        /// <summary>
        /// Labels are set first, then the data access object, then the working entities and empty
        /// collections. The loads come last because they use _taxesDb, and they are started without
        /// waiting, so the grids fill in after the constructor returns.
        /// </summary>
        public SalesTaxesVATViewModel()
        {
            LoadData();
            _taxesDb = new TaxesDB();

            #region Properties Initialization

            // The working entities must exist before the wrapper properties or validity flags are
            // read, since those dereference them.
            TaxDefEntity = new TaxDefEntity();
            TaxDefEntities = new ObservableCollection<TaxDefEntity>();

            TaxCodeEntity = new TaxCodeEntity();
            TaxCodeEntities = new ObservableCollection<TaxCodeEntity>();
            TaxCodeExtEntities = new ObservableCollection<TaxCodeExtEntity>();

            #endregion Properties Initialization

            #region Command Object Initialization

            // SaveTaxCodeExtCommand only updates the in-memory line list; the database is written
            // when the tax code itself is saved.
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            SaveCommand = new RelayCommand(SaveRecord);
            DeleteCommand = new RelayCommand<bool>(DeleteRecord);

            OpenAddTaxCodeExtCommand = new RelayCommand<bool>(OpenAddTaxCodeExtForm);
            CloseAddTaxCodeExtCommand = new RelayCommand(CloseAddTaxCodeExtForm);
            SaveTaxCodeExtCommand = new RelayCommand(UpdateTaxCodeExtList);
            DeleteTaxCodeExtCommand = new RelayCommand(DeleteTaxCodeExtFromList);

            OpenAccountPickerCommand = new RelayCommand<bool>(OpenAccountPicker);
            UpdateCommand = new RelayCommand(UpdateClick);

            #endregion Command Object Initialization

            GetAllTaxDefinitions(); // Get all tax definitions and binds to grid
            GetAllTaxCodes(); // Get all tax codes and binds to grid
        }

        #region Add/ Edit Form Operations

        /// <summary>
        /// Open form for Adding/ Editing Tax Definition / Tax Code 
        /// </summary>
        /// <param name="isEditForm"></param>
        public void OpenAddForm(bool isEditForm)
        {
            try
            {
                // Tax Definition
                if (SelectedTab == 0)
                {
                    // Edit copies the selected row's values into the working entity, so the grid
                    // row is not changed by the form; add clears the working entity instead.
                    if (isEditForm)
                    {
                        // With no selection, the form is not opened.
                        if (SelectedTaxDefEntity == null)
                            return;

                        // The original name is kept in oldTaxName for the edit save.
                        TaxName = oldTaxName = SelectedTaxDefEntity.TaxName;
                        SalesAccountNo = SelectedTaxDefEntity.SalesAccountNo;
                        SalesAccountName = SelectedTaxDefEntity.SalesAccountName;
                        PurchaseAccountNo = SelectedTaxDefEntity.PurchaseAccountNo;
                        PurchaseAccountName = SelectedTaxDefEntity.PurchaseAccountName;
                    }
                    else
                    {
                        TaxName = "";
                        SalesAccountNo = null;
                        SalesAccountName = null;
                        PurchaseAccountNo = null;
                        PurchaseAccountName = null;
                    }

                    if (eventOpenAddDefForm != null)
                        eventOpenAddDefForm(isEditForm);
                }
                else // Tax Code
                {
                    if (isEditForm)
                    {
                        if (SelectedTaxCodeEntity == null)
                            return;

                        // AllowedJournalsCode is assigned before the default flags, because its
                        // switch may clear IsDefVendor or IsDefCustomer. The next lines then write
                        // the stored flags from the selected row.
                        TaxCode = SelectedTaxCodeEntity.TaxCode;
                        Description = SelectedTaxCodeEntity.Description;
                        AllowedJournalsCode = SelectedTaxCodeEntity.AllowedJournalsCode;
                        IsDefVendor = SelectedTaxCodeEntity.IsDefVendor;
                        IsDefCustomer = SelectedTaxCodeEntity.IsDefCustomer;
                        IsDefPayment = SelectedTaxCodeEntity.IsDefPayment;
                        IsDefReceipt = SelectedTaxCodeEntity.IsDefReceipt;
                    }
                    else
                    {
                        // In add mode the journal value 0 is also passed through
                        // AllowJournalChanged by the setter.
                        TaxCode = "";
                        Description = "";
                        AllowedJournalsCode = 0;
                        IsDefVendor = false;
                        IsDefCustomer = false;
                        IsDefPayment = false;
                        IsDefReceipt = false;
                    }

                    // Lines are loaded after TaxCode is set, since GetTaxCodeExt queries by it; in
                    // add mode TaxCode is empty, so the line list starts empty. GetTaxCodeExt is
                    // not awaited, so the form event can be raised before the lines arrive.
                    GetAllowJournalList(); // Get Allow Journal list
                    GetTaxCodeExt(); // Get tax code Ext

                    if (eventOpenAddCodeForm != null)
                        eventOpenAddCodeForm(isEditForm);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Close the Tax Definition / Tax Code form
        /// </summary>
        public void CloseAddForm()
        {
            if (SelectedTab == 0)
            {
                if (eventCloseAddDefForm != null)
                    eventCloseAddDefForm();
            }
            else
            {
                if (eventCloseAddCodeForm != null)
                    eventCloseAddCodeForm();
            }
        }

        #endregion Add/ Edit Form Operations

        #region Tax Code Ext

        #region Add/Edit TaxCodeExt

        /// <summary>
        /// Raised by UpdateClick when the view has subscribed.
        /// </summary>
        public event DlgtOpenSalesTaxesUpdateForm EventOpenSalesTaxesUpdateForm;
        /// <summary>
        /// Open Add Tax Code Ext Form in Add/ Edit Mode
        /// </summary>
        /// <param name="isEditForm"></param>
        public async void OpenAddTaxCodeExtForm(bool isEditForm)
        {
            try
            {
                // A fresh working line on every open, so a line appended by UpdateTaxCodeExtList
                // is never the same object as an earlier one.
                TaxCodeExtEntity = new TaxCodeExtEntity();

                // Consider the already selected taxes
                var taxCodeExtEntities = new HashSet<string>(TaxCodeExtEntities.Select(x => x.TaxName));

                // Taxes offers only definitions not yet used by a line of this code, and in edit
                // mode the line's own tax as well. Example: with definitions A, B and C and lines
                // for A and B, editing B offers B and C, while adding offers only C. The order
                // follows TaxDefEntities.
                if (isEditForm) // In Add or Edit Mode
                {
                    if (SelectedTaxCodeExtEntity == null)
                        return;

                    Taxes = (new List<TaxDefEntity>(TaxDefEntities.Where(x => x.TaxName == SelectedTaxCodeExtEntity.TaxName || !taxCodeExtEntities.Contains(x.TaxName))))
                        .Select(t => t.TaxName).ToList();

                    // Each line carries the parent code, taken from the code form's TaxCode.
                    TaxCodeExt = TaxCode;
                    // oldTaxName remembers the line's current name so UpdateTaxCodeExtList can
                    // still find the line if the name is changed in the form.
                    TaxNameExt = oldTaxName = SelectedTaxCodeExtEntity.TaxName;
                    // Status is set before Rate and the flags: for a not-taxable or exempt line
                    // TaxStatusChanged zeroes them, and the following lines then restore the
                    // stored values.
                    Status = SelectedTaxCodeExtEntity.Status;
                    Rate = SelectedTaxCodeExtEntity.Rate;
                    IsIncluded = SelectedTaxCodeExtEntity.IsIncluded;
                    IsRefundable = SelectedTaxCodeExtEntity.IsRefundable;                   
                }
                else
                {
                    Taxes = new List<TaxDefEntity>(TaxDefEntities.Where(x => !taxCodeExtEntities.Contains(x.TaxName))).Select(t => t.TaxName).ToList();

                    TaxCodeExt = TaxCode;
                    // First available tax, or null when none is left.
                    TaxNameExt = Taxes.FirstOrDefault();
                    // Taxable sets IsTaxable through TaxStatusChanged; the default rate of 15 and
                    // the flags follow.
                    Status = (int)TaxStatusEnum.Taxable;
                    Rate = (decimal)15.0; // As of now it is hard coded.
                    IsIncluded = false;
                    IsRefundable = true;
                }

                // Rebuilt on every open from the TaxStatusEnum descriptions.
                GetStatusList(); // Get Status list

                if (eventOpenAddCodeExtForm != null)
                    eventOpenAddCodeExtForm(isEditForm);
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Close Add Tax Code Ext Form
        /// </summary>
        public void CloseAddTaxCodeExtForm()
        {
            if (eventCloseAddCodeExtForm != null)
                eventCloseAddCodeExtForm();
        }
        #endregion Add/Edit TaxCodeExt

        #region Account Picker

        /// <summary>
        /// Only forwards the sales/purchase flag to the handler of eventOpenAccountPicker.
        /// </summary>
        public void OpenAccountPicker(bool isSalesAccount)
        {
            if (eventOpenAccountPicker != null)
                eventOpenAccountPicker(isSalesAccount);
        }

        #endregion Account Picker

        #endregion Tax Code Ext

        #region Tax Definitions
        /// <summary>
        /// To get all the Registered Tax Definitions
        /// </summary>
        public async void GetAllTaxDefinitions()
        {
            try
            {
                // This method is async void, so callers cannot await it and a save or delete
                // returns before the grid is reloaded. On a load error the dialog is shown and the
                // previous collection stays.
                var taxDefinations = await _taxesDb.GetAllTaxDef();
                TaxDefEntities = new ObservableCollection<TaxDefEntity>(taxDefinations);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// To save Tax Definition
        /// </summary>
        /// <returns></returns>
        public async Task SaveTaxDefinitions()
        {
            try
            {
                // Edit passes oldTaxName, the name the definition had when the form opened,
                // together with the edited entity.
                if (isEditMode)
                {
                    await _taxesDb.EditTaxDefination(TaxDefEntity, oldTaxName);
                }
                else
                {
                    await _taxesDb.AddTaxDefination(TaxDefEntity);
                }

                // The reload is started but not awaited.
                GetAllTaxDefinitions();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// To delete the selected Tax Definition
        /// </summary>
        private async void DeleteTaxDefination(bool isKeyPressed)
        {
            try
            {
                if (SelectedTaxDefEntity != null)
                {
                    // Confirmation is asked only when isKeyPressed is true; with false the
                    // definition is deleted without a prompt.
                    if (isKeyPressed && MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName,
                        MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                        return;

                    // A definition with a reference count above zero is refused with
                    // InvalidUserOperationException, which the catch below shows as an error
                    // dialog.
                    var isReferenced = await _taxesDb.GetTaxDefReferences(SelectedTaxDefEntity.TaxName);
                    if (isReferenced > 0)
                        throw new InvalidUserOperationException(ExceptionMessage.TaxAuthorityDeleteMessage);

                    await _taxesDb.DeleteTaxDefination(SelectedTaxDefEntity.TaxName);
                    GetAllTaxDefinitions();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion Tax Definitions

        #region Tax Codes

        /// <summary>
        /// To get all the Registered Tax Codes
        /// </summary>
        public async void GetAllTaxCodes()
        {
            try
            {
                var taxCodes = await _taxesDb.GetAllTaxCodes();
                TaxCodeEntities = new ObservableCollection<TaxCodeEntity>(taxCodes);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// To save Tax Code 
        /// </summary>
        /// <returns></returns>
        public async Task SaveTaxCodes()
        {
            try
            {
                // The code record is saved before its lines.
                if (isEditMode)
                    await _taxesDb.EditTaxCode(TaxCodeEntity);
                else
                    await _taxesDb.AddTaxCode(TaxCodeEntity);

                // The lines are written by an async void method that is not awaited. Its errors
                // are shown by that method and never reach this catch, and GetAllTaxCodes starts
                // while the lines may still be writing.
                SaveTaxCodeExtToDB();
                GetAllTaxCodes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// To delete the selected Tax Code
        /// </summary>
        /// <param name="isKeyPressed"></param>
        private async void DeleteTaxCode(bool isKeyPressed)
        {
            try
            {
                if (SelectedTaxCodeEntity != null)
                {
                    // Same prompt rule as for definitions; no reference check is made before
                    // deleting a code.
                    if (isKeyPressed && MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName,
                        MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                        return;

                    await _taxesDb.DeleteTaxCode(SelectedTaxCodeEntity.TaxCode);
                    GetAllTaxCodes();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion Tax Codes

        #region Tax Code Ext
        /// <summary>
        /// Get TaxCodeExt for the current TaxCode
        /// </summary>
        public async void GetTaxCodeExt()
        {
            try
            {
                // Without a code, as in the add form, the list becomes an empty collection instead
                // of a query.
                if (!string.IsNullOrEmpty(TaxCode))
                {
                    var taxCodes = await _taxesDb.GetTaxCodeExt(TaxCode);
                    // Assigning a new collection also refreshes IsValidTaxCode.
                    TaxCodeExtEntities = new ObservableCollection<TaxCodeExtEntity>(taxCodes);
                }
                else
                {
                    TaxCodeExtEntities = new ObservableCollection<TaxCodeExtEntity>();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Saves Tax Code Ext in the Database
        /// </summary>
        public async void SaveTaxCodeExtToDB()
        {
            try
            {
                // Replace-all: every stored line of the code is deleted, then each line in memory
                // is added in list order, so removed lines disappear and edited lines are written
                // as new rows. If an add throws, the lines added before it remain and the rest are
                // not written.
                await _taxesDb.DeleteTaxCodeExtRecord(TaxCode);

                foreach (TaxCodeExtEntity taxCodeExt in TaxCodeExtEntities)
                {
                    await _taxesDb.AddTaxCodeExt(taxCodeExt);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Updates the TaxCodeExt in the List
        /// </summary>
        public void UpdateTaxCodeExtList()
        {
            // Edit copies the form values into the existing line found by its original name,
            // leaving its TaxCode as it was. Add appends the working entity itself.
            if (isEditTaxCodeExtMode)
            {
                var selectedValue = TaxCodeExtEntities.FirstOrDefault(t => t.TaxName == oldTaxName);
                selectedValue.TaxName = TaxNameExt;
                selectedValue.Status = Status;
                selectedValue.Rate = Rate;
                selectedValue.IsIncluded = IsIncluded;
                selectedValue.IsRefundable = IsRefundable;
            }
            else
            {
                TaxCodeExtEntities.Add(TaxCodeExtEntity);
                // Rebuilding the collection makes the setter raise IsValidTaxCode; the new
                // collection holds the same line objects.
                TaxCodeExtEntities = new ObservableCollection<TaxCodeExtEntity>(TaxCodeExtEntities);
            }

            // The line form closes after either branch.
            CloseAddTaxCodeExtForm();
        }

        /// <summary>
        /// Deletes TaxCodeExt from the List
        /// </summary>
        private void DeleteTaxCodeExtFromList()
        {
            try
            {
                if (SelectedTaxCodeExtEntity != null)
                {
                    // This delete always asks for confirmation. It only changes the in-memory
                    // list, and the database follows when the tax code is saved.
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName,
                        MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                        return;

                    TaxCodeExtEntities.Remove(SelectedTaxCodeExtEntity);
                    // Reassigned so the setter refreshes IsValidTaxCode after the removal.
                    TaxCodeExtEntities = new ObservableCollection<TaxCodeExtEntity>(TaxCodeExtEntities);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion Tax Code Ext
        #region Common Methods

        /// <summary>
        /// To add values for the labels
        /// </summary>
        private void LoadData()
        {
            // Labels join the configured names with fixed text; for example, a vendor name
            // "Supplier" gives "Set All Suppliers to Default Tax Code" and "Suppliers".
            VendorDefToolTip = "Set All " + SystemVariables.PL_NameVendors + "s to Default Tax Code";
            CustDefToolTip = "Set All " + SystemVariables.PL_NameCustomer + "s to Default Tax Code";
            VendorDefHeader = SystemVariables.PL_NameVendors + " Default";
            CustDefHeader = SystemVariables.PL_NameCustomer + " Default";
            VendorName = SystemVariables.PL_NameVendors + "s";
            CustName = SystemVariables.PL_NameCustomer + "s";
            DefPaymentText = "Payments / " + SystemVariables.PL_NameVendors + "s";
            DefReceiptText = "Receipts / " + SystemVariables.PL_NameCustomer + "s";
        }

        /// <summary>
        /// Gets List of Availability in Vendors, Customers or Both.
        /// </summary>
        private void GetAllowJournalList()
        {
            // Descriptions of TaxCodeJournalAllowedInEnum from CommonFunctions, rebuilt each time
            // a tax code form opens.
            AllowJournalList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<TaxCodeJournalAllowedInEnum>());
        }

        /// <summary>
        /// Gets the status list
        /// </summary>
        private void GetStatusList()
        {
            StatusList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<TaxStatusEnum>());
        }

        /// <summary>
        /// To manage Contained in Dropdown value
        /// </summary>
        private void AllowJournalChanged()
        {
            // The journal value is cast to the enum. None enables both default options. SL
            // disables and clears the vendor default while enabling the customer option. PL does
            // the reverse. Any other value leaves the flags unchanged.
            switch ((TaxCodeJournalAllowedInEnum)AllowedJournalsCode)
            {
                case TaxCodeJournalAllowedInEnum.None:
                    CanDefVendor = CanDefCust = true;
                    break;
                case TaxCodeJournalAllowedInEnum.SL:
                    CanDefVendor = IsDefVendor = false;
                    CanDefCust = true;
                    break;
                case TaxCodeJournalAllowedInEnum.PL:
                    CanDefCust = IsDefCustomer = false;
                    CanDefVendor = true;
                    break;
            }
        }

        /// <summary>
        /// Manages other fields when Status changed
        /// </summary>
        private void TaxStatusChanged()
        {
            // Taxable only sets IsTaxable and keeps the rate. NotTaxable and Exempt zero the rate
            // and clear both flags. Other values change nothing.
            switch ((TaxStatusEnum)(Status))
            {
                case TaxStatusEnum.Taxable:
                    IsTaxable = true;
                    break;

                case TaxStatusEnum.NotTaxable:
                case TaxStatusEnum.Exempt:
                    IsTaxable = false;
                    Rate = 0;
                    IsIncluded = IsRefundable = false;
                    break;
            }            
        }

        /// <summary>
        /// To close the form after Saving the Tax Definitions/ Codes
        /// </summary>
        private async void SaveRecord()
        {
            try
            {
                // Tax Definition
                if (SelectedTab == 0)
                    await SaveTaxDefinitions();
                else
                    await SaveTaxCodes();

                // Both save methods handle their own exceptions, so the form closes whether or not
                // the save succeeded.
                CloseAddForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// To delete the Tax record
        /// </summary>
        /// <param name="isKeyPressed"></param>
        private void DeleteRecord(bool isKeyPressed = false)
        {
            try
            {
                // Each delete method is async void and shows its own errors; this catch only
                // covers the synchronous start of the call.
                if (SelectedTab == 0)
                    DeleteTaxDefination(isKeyPressed);
                else
                    DeleteTaxCode(isKeyPressed);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion Common Methods

        /// <summary>
        /// Only raises EventOpenSalesTaxesUpdateForm when it has a handler.
        /// </summary>
        private void UpdateClick()
        {
            if(EventOpenSalesTaxesUpdateForm != null)
            {
                EventOpenSalesTaxesUpdateForm();
            }
        }

        #region Delegates

        /// <summary>
        /// Delegate types for the view events; eventOpenAddCodeExtForm is declared with
        /// dlgtOpenAddCodeForm, which has the same signature as dlgtOpenAddCodeExtForm.
        /// </summary>
        public delegate void dlgtOpenAddDefForm(bool isEdit);
        public delegate void dlgtCloseAddDefForm();
        public delegate void dlgtOpenAddCodeForm(bool isEdit);
        public delegate void dlgtCloseAddCodeForm();
        public delegate void dlgtOpenAddCodeExtForm(bool isEdit);
        public delegate void dlgtCloseAddCodeExtForm();
        public delegate void dlgtOpenAccountPicker(bool isSalesAccount);
        public delegate void DlgtOpenSalesTaxesUpdateForm();
        #endregion Delegates
    }
}
