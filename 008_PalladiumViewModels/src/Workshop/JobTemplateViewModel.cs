/*
 * Runs a form for keeping job templates: a header with code, description, serviceable item type,
 * frequency, notes and an inactive flag, plus a grid of detail lines whose amounts are worked out
 * as the user edits cells. The view talks to the class through bound properties, RelayCommands and
 * a set of events it handles, such as pickers, grid focus and the rich edit control. The class in
 * turn reads and writes through JobTemplateDB, ServiceableItemsDB, SalesDB, CommonAccessDB and
 * CreateQuotationDB. A record moves between three states: a blank editable one (ClearForm), a
 * locked read-only one after open, navigation or save (LockDownAfterOpen), and an editable one
 * again after Adjust (AdjustClick). _isEditMode and _actualTemplateCodeForEdit carry that edit
 * context into the duplicate-code check. Cell edits flow through GridAfterEdit, which recalculates
 * the line, appends a blank line once every line is complete and refreshes the per-type totals
 * that SaveJobTemplate writes with the header.
 */
using DevExpress.Mvvm;
using DevExpress.Xpf.Core;
using GalaSoft.MvvmLight.Command;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Palladium.ViewModels.Workshop
{
    /// <summary>
    /// JobTemplateViewModel
    /// </summary>
    public class JobTemplateViewModel : BaseViewModel
    {
        /// <summary>
        /// Holds the code the template had when Adjust was pressed. CheckForValidation drops this
        /// exact code from the list of existing codes, so a template can be saved again under its
        /// own code.
        /// </summary>
        private string _actualTemplateCodeForEdit = string.Empty;
        private JobTemplateDB _jobTemplateDB;
        /// <summary>
        /// Set to true after a record is opened or navigated to, and after Adjust. While it is
        /// true, CheckForValidation leaves out _actualTemplateCodeForEdit. ClearForm and a
        /// successful save set it back to false.
        /// </summary>
        private bool _isEditMode = false;
        private ServiceableItemsDB _serviceableItemsDB;
        /// <summary>
        /// Holds the full serviceable item type rows, replaced by LoadServiceableItemTypeCodeList.
        /// The SelectedServiceableItemType setter looks up the type ID here by code.
        /// </summary>
        private ObservableCollection<ServiceableItemTypesEntity> ServiceableItemTypeEntities = new ObservableCollection<ServiceableItemTypesEntity>();
        private ObservableCollection<string> _serviceableItemTypeCodeList;
        private string _selectedServiceableItemType;
        private long _serviceableItemTypeId;
        private bool _isEnabledServiceableItemType;
        private string _jobTemplateCode;
        private long _jobTemplateID;
        private string _jobTemplateDescription;
        private bool _isEnabledAdjust;
        private bool _isEnabledRecordButton;
        private bool _isAutoCompleteServiceableItemType;
        private bool _isCheckedInactive;
        private decimal _frequencyService;
        private string _notes;
        private JobTemplateEntity _jobTemplateMasterEntity;
        private CreateQuotationDB _createQuotationDB;
        private List<string> _taxNamesList;
        /// <summary>
        /// Holds the part text typed into the Number cell when it had no inventory match.
        /// GridAfterEdit sets it just before opening the inventory picker, and both
        /// PickInventoryItem and GridAfterEdit clear it again.
        /// </summary>
        public string AutoSearch;
        private string _inventoryTypeTotal;
        private string _labourTypeTotal;
        private string _buyoutTypeTotal;
        private string _recoveryTypeTotal;
        private string _totalSummary;
        private bool _isEnabledFreq;
        private bool _isEnabledJobTemplateGrid;
        private bool _isNotesReadOnly;
        private bool _isEnabledInactivechk;
        private bool _isEnabledAdjustBtn;
        /// <summary>
        /// Unformatted totals that SaveJobTemplate writes to the header. LoadForm fills them from
        /// the stored record, and CalculateSummaryAmount recomputes the inventory, labour and
        /// buyout ones and the overall total from the grid lines.
        /// </summary>
        private decimal _inventoryTotal;
        private decimal _labourTotal;
        private decimal _buyoutTotal;
        /// <summary>
        /// Set only by LoadForm. CalculateSummaryAmount adds this value into the overall total but
        /// does not sum it from the lines.
        /// </summary>
        private decimal _recoveryTotal;
        private decimal _totalSummaryAmount;
        private DXTabItem _selectedTabPage;
        private bool _isEnabledRemoveBtn;
        private bool _isVisibleTemplateNameMandatorySign = true;
        private bool _isVisibleDescriptionMandatorySign = true;
        private bool _isVisibleServiceableIetmTypeMandatorySign = true;
        private string _mandatoryFieldText;
        /// <summary>
        /// Date range handed to the workshop document picker. The constructor takes it either from
        /// fixed dates or from the session date, depending on SystemVariables.IsHybridApplication.
        /// </summary>
        public DateTime PickerStartDate;
        public DateTime PickerEndDate;
        /// <summary>
        /// Row and field of the grid cell being worked on. PickInventory, CellValueChanged and
        /// InsertRowAboveToolStripMenuItem read these after raising EventGetIndexOfCell.
        /// </summary>
        public int SelectedRowIndex;
        public int SelectedColumnIndex;
        public string FieldName;
        private int _selectedTabIndex;
        private JobTemplateDTEntity _selectedJobTemplateDTEntity;
        private ObservableCollection<JobTemplateDTEntity> _jobTemplateDTEntities;
        private DateTime _documentDate;
        /// <summary>
        /// Location passed to SalesDB.FetchInvLocation when a part number is entered and no
        /// override location is given.
        /// </summary>
        public string DefaultInvLocation;
        public clTaxCodes TaxCodes;
        private InvEntity _invList;
        private decimal _standardCost;
        private CommonAccessDB _commonAccessDB;
        private SalesDB _salesDB;
        private GPCalcInvLevelEnum _gpCalcInvLevel;
        private GPCalcLPPEnum _gpCalcLPP;
        public CustomerEntity RetrieveCustomerSetting;
        private bool _isDTLinesChanged;
        private bool _isNewLine;
        private bool _isBuyoutItemSelected;
        /// <summary>
        /// Adds one for each buyout item entered through the part number cell in GridAfterEdit.
        /// _isBuyoutItemSelected is set alongside it.
        /// </summary>
        private int _buyoutItemSelected;
        private CoOptEntity _defaultOptions;
        /// <summary>
        /// Decimal places for the quantity of the part last passed to SetDecimal. GridAfterEdit and
        /// CalculateTotals round Qty to this number of places.
        /// </summary>
        private int _decPlaces;
        /// <summary>
        /// Image count of the part checked most recently. It drives IsViewImagesEnabled.
        /// </summary>
        private int _imageCount;
        private bool _isViewImagesEnabled;
        public clTaxExemptions CustomerExemptions;
        private string _taxCode;
        /// <summary>
        /// Stock figures for the part and location last looked up by GetWarehouseDetails, which
        /// formats them into WarehouseInfo.
        /// </summary>
        private InvLocationPickerEntity _getWarehouseDetails;
        private string _warehouseInfo;
        private JobTemplateEntity _jobTemplateData;
        /// <summary>
        /// Text of the mandatory-field label. Only CheckMandatoryFieldsForLable sets it, and it
        /// names the first field still missing.
        /// </summary>
        public string MandatoryFieldText
        {
            get
            {
                return _mandatoryFieldText;
            }
            set
            {
                _mandatoryFieldText = value;
                RaisePropertyChanged(() => MandatoryFieldText);
            }
        }

        public int SelectedTabIndex
        {
            get { return _selectedTabIndex; }
            set
            {
                _selectedTabIndex = value;
                RaisePropertyChanged(() => SelectedTabIndex);
            }
        }

        /// <summary>
        /// Gets or Sets ServiceableItemTypeCodeList
        /// </summary>
        public ObservableCollection<string> ServiceableItemTypeCodeList
        {
            get { return _serviceableItemTypeCodeList; }
            set
            {
                _serviceableItemTypeCodeList = value;
                RaisePropertyChanged(() => ServiceableItemTypeCodeList);
            }
        }

        /// <summary>
        /// Gets or Sets SelectedServiceableItemType
        /// </summary>
        public string SelectedServiceableItemType
        {
            get { return _selectedServiceableItemType; }
            set
            {
                _selectedServiceableItemType = value;
                RaisePropertyChanged(() => SelectedServiceableItemType);

                //Set the serviceable Item Type code based on user selection
                if (_isAutoCompleteServiceableItemType == true)
                {
                    // FirstOrDefault yields 0 when no loaded type has this code, so an unknown or
                    // empty code leaves ServiceableItemTypeId at 0.
                    ServiceableItemTypeId = ServiceableItemTypeEntities.Where(x => x.ServiceableItemTypeCode == value).Select(x => x.ServiceableItemTypeId).FirstOrDefault();
                }

                // Shows the mandatory sign while no type is chosen. The sign's setter also
                // rebuilds MandatoryFieldText.
                if (string.IsNullOrEmpty(value))
                {
                    IsVisibleServiceableIetmTypeMandatorySign = true;
                }

                else
                {
                    IsVisibleServiceableIetmTypeMandatorySign = false;
                }

                // Re-evaluates the Record button after every change of this field, as the
                // JobTemplateCode and JobTemplateDescription setters also do.
                DoRecordEnabled();
            }
        }

        /// <summary>
        /// Gets or Sets IsEnabledServiceableItemType
        /// </summary>
        public bool IsEnabledServiceableItemType
        {
            get { return _isEnabledServiceableItemType; }
            set
            {
                _isEnabledServiceableItemType = value;
                RaisePropertyChanged(() => IsEnabledServiceableItemType);
            }
        }

        /// <summary>
        /// Gets or Sets ServiceableItemTypeId
        /// </summary>
        public long ServiceableItemTypeId
        {
            get { return _serviceableItemTypeId; }
            set
            {
                _serviceableItemTypeId = value;
                RaisePropertyChanged(() => ServiceableItemTypeId);
            }
        }

        /// <summary>
        /// Gets or Sets JobTemplateCode
        /// </summary>
        public string JobTemplateCode
        {
            get { return _jobTemplateCode; }
            set
            {
                _jobTemplateCode = value;
                RaisePropertyChanged(() => JobTemplateCode);

                // IsNullOrEmpty treats only null or zero length as empty. A code made only of
                // spaces therefore hides the sign, while DoRecordEnabled still keeps Record
                // disabled for it.
                if (string.IsNullOrEmpty(value))
                {
                    IsVisibleTemplateNameMandatorySign = true;
                }

                else
                {
                    IsVisibleTemplateNameMandatorySign = false;
                }

                DoRecordEnabled();
            }
        }

        /// <summary>
        /// Gets or Sets JobTemplateID
        /// </summary>
        public long JobTemplateID
        {
            get { return _jobTemplateID; }
            set
            {
                _jobTemplateID = value;
                RaisePropertyChanged(() => JobTemplateID);
            }
        }

        /// <summary>
        /// Gets or Sets JobTemplateDescription
        /// </summary>
        public string JobTemplateDescription
        {
            get { return _jobTemplateDescription; }
            set
            {
                _jobTemplateDescription = value;
                RaisePropertyChanged(() => JobTemplateDescription);

                // As with the code, text made only of spaces hides the mandatory sign, but
                // DoRecordEnabled treats it as missing.
                if (string.IsNullOrEmpty(value))
                {
                    IsVisibleDescriptionMandatorySign = true;
                }

                else
                {
                    IsVisibleDescriptionMandatorySign = false;
                }

                DoRecordEnabled();
            }
        }

        /// <summary>
        /// Gets or Sets IsEnabledAdjust
        /// </summary>
        public bool IsEnabledAdjust
        {
            get { return _isEnabledAdjust; }
            set
            {
                _isEnabledAdjust = value;
                RaisePropertyChanged(() => IsEnabledAdjust);
            }
        }

        /// <summary>
        /// Gets or Sets IsEnabledRecordButton
        /// </summary>
        public bool IsEnabledRecordButton
        {
            get { return _isEnabledRecordButton; }
            set
            {
                _isEnabledRecordButton = value;
                RaisePropertyChanged(() => IsEnabledRecordButton);
            }
        }
        /// <summary>
        /// ClearForm and AdjustClick set this straight to true. DoEnableImageButton and
        /// CalculateTotals set it from the image count of a part, and LockDownAfterOpen sets it to
        /// false.
        /// </summary>
        public bool IsViewImagesEnabled
        {
            get
            {
                return _isViewImagesEnabled;
            }
            set
            {
                _isViewImagesEnabled = value;
                RaisePropertyChanged(() => IsViewImagesEnabled);
            }
        }
        /// <summary>
        /// Gets or sets the frequency service.
        /// </summary>
        /// <value>
        /// The frequency service.
        /// </value>
        public decimal FrequencyService
        {
            get { return _frequencyService; }
            set
            {
                _frequencyService = value;
                RaisePropertyChanged(() => FrequencyService);
            }
        }

        /// <summary>
        /// Gets or sets the notes.
        /// </summary>
        /// <value>
        /// The notes.
        /// </value>
        public string Notes
        {
            get { return _notes; }
            set
            {
                _notes = value;
                RaisePropertyChanged(() => Notes);
            }
        }

        /// <summary>
        /// Gets or sets the IsCheckedInactive.
        /// </summary>
        /// <value>
        /// The  IsCheckedInactive.
        /// </value>
        public bool IsCheckedInactive
        {
            get { return _isCheckedInactive; }
            set
            {
                _isCheckedInactive = value;
                RaisePropertyChanged(() => IsCheckedInactive);
            }
        }

        /// <summary>
        /// Gets or sets the InventoryTypeTotal.
        /// </summary>
        /// <value>
        /// The  InventoryTypeTotal.
        /// </value>
        public string InventoryTypeTotal
        {
            get { return _inventoryTypeTotal; }
            set
            {
                _inventoryTypeTotal = value;
                RaisePropertyChanged(() => InventoryTypeTotal);
            }
        }

        /// <summary>
        /// Gets or sets the LabourTypeTotal.
        /// </summary>
        /// <value>
        /// The  LabourTypeTotal.
        /// </value>
        public string LabourTypeTotal
        {
            get { return _labourTypeTotal; }
            set
            {
                _labourTypeTotal = value;
                RaisePropertyChanged(() => LabourTypeTotal);
            }
        }

        /// <summary>
        /// Gets or sets the BuyoutTypeTotal.
        /// </summary>
        /// <value>
        /// The  BuyoutTypeTotal.
        /// </value>
        public string BuyoutTypeTotal
        {
            get { return _buyoutTypeTotal; }
            set
            {
                _buyoutTypeTotal = value;
                RaisePropertyChanged(() => BuyoutTypeTotal);
            }
        }

        /// <summary>
        /// Gets or sets the RecoveryTypeTotal.
        /// </summary>
        /// <value>
        /// The  RecoveryTypeTotal.
        /// </value>
        public string RecoveryTypeTotal
        {
            get { return _recoveryTypeTotal; }
            set
            {
                _recoveryTypeTotal = value;
                RaisePropertyChanged(() => RecoveryTypeTotal);
            }
        }

        /// <summary>
        /// Gets or sets the TotalSummary.
        /// </summary>
        /// <value>
        /// The  TotalSummary.
        /// </value>
        public string TotalSummary
        {
            get { return _totalSummary; }
            set
            {
                _totalSummary = value;
                RaisePropertyChanged(() => TotalSummary);
            }
        }

        /// <summary>
        /// Sets or gets the true or false for the IsEnabledFreq.
        /// </summary>
        /// <value>
        /// The IsEnabledFreq.
        /// </value>
        public bool IsEnabledFreq
        {
            get { return _isEnabledFreq; }
            set
            {
                _isEnabledFreq = value;
                RaisePropertyChanged(() => IsEnabledFreq);
            }
        }

        /// <summary>
        /// Sets or gets the true or false for the IsEnabledJobTemplateGrid.
        /// </summary>
        /// <value>
        /// The IsEnabledJobTemplateGrid.
        /// </value>
        public bool IsEnabledJobTemplateGrid
        {
            get { return _isEnabledJobTemplateGrid; }
            set
            {
                _isEnabledJobTemplateGrid = value;
                RaisePropertyChanged(() => IsEnabledJobTemplateGrid);
            }
        }

        /// <summary>
        /// Sets or gets the true or false for the IsNotesReadOnly.
        /// </summary>
        /// <value>
        /// The IsNotesReadOnly.
        /// </value>
        public bool IsNotesReadOnly
        {
            get { return _isNotesReadOnly; }
            set
            {
                _isNotesReadOnly = value;
                RaisePropertyChanged(() => IsNotesReadOnly);
            }
        }

        /// <summary>
        /// Sets or gets the true or false for the IsEnabledInactivechk.
        /// </summary>
        /// <value>
        /// The IsEnabledInactivechk.
        /// </value>
        public bool IsEnabledInactivechk
        {
            get { return _isEnabledInactivechk; }
            set
            {
                _isEnabledInactivechk = value;
                RaisePropertyChanged(() => IsEnabledInactivechk);
            }
        }

        /// <summary>
        /// Sets or gets the true or false for the IsEnabledAdjustBtn.
        /// </summary>
        /// <value>
        /// The IsEnabledAdjustBtn.
        /// </value>
        public bool IsEnabledAdjustBtn
        {
            get { return _isEnabledAdjustBtn; }
            set
            {
                _isEnabledAdjustBtn = value;
                RaisePropertyChanged(() => IsEnabledAdjustBtn);
            }
        }

        /// <summary>
        /// Sets or gets the  SelectedTabPage.
        /// </summary>
        /// <value>
        /// The SelectedTabPage.
        /// </value>
        public DXTabItem SelectedTabPage
        {
            get { return _selectedTabPage; }
            set
            {
                _selectedTabPage = value;
                RaisePropertyChanged(() => SelectedTabPage);
            }
        }

        /// <summary>
        /// Sets or gets the  IsEnabledRemoveBtn.
        /// </summary>
        /// <value>
        /// The IsEnabledRemoveBtn.
        /// </value>
        public bool IsEnabledRemoveBtn
        {
            get { return _isEnabledRemoveBtn; }
            set
            {
                _isEnabledRemoveBtn = value;
                RaisePropertyChanged(() => IsEnabledRemoveBtn);
            }
        }

        /// <summary>
        /// Gets or sets the true or false for the IsVisibleTemplateNameMandatorySign.
        /// </summary>
        /// <value>
        /// The IsVisibleTemplateNameMandatorySign.
        /// </value>
        public bool IsVisibleTemplateNameMandatorySign
        {
            get { return _isVisibleTemplateNameMandatorySign; }
            set
            {
                _isVisibleTemplateNameMandatorySign = value;
                RaisePropertyChanged(() => IsVisibleTemplateNameMandatorySign);
                // Each of the three mandatory-sign setters rebuilds the label. The label therefore
                // names the first field still flagged, in the order template name, description,
                // serviceable item type.
                CheckMandatoryFieldsForLable();
            }
        }

        /// <summary>
        /// Gets or sets the true or false for the IsVisibleDescriptionMandatorySign.
        /// </summary>
        /// <value>
        /// The IsVisibleDescriptionMandatorySign.
        /// </value>
        public bool IsVisibleDescriptionMandatorySign
        {
            get { return _isVisibleDescriptionMandatorySign; }
            set
            {
                _isVisibleDescriptionMandatorySign = value;
                RaisePropertyChanged(() => IsVisibleDescriptionMandatorySign);
                CheckMandatoryFieldsForLable();
            }
        }

        public bool IsVisibleServiceableIetmTypeMandatorySign
        {
            get { return _isVisibleServiceableIetmTypeMandatorySign; }
            set
            {
                _isVisibleServiceableIetmTypeMandatorySign = value;
                RaisePropertyChanged(() => IsVisibleServiceableIetmTypeMandatorySign);
                CheckMandatoryFieldsForLable();
            }
        }

        /// <summary>
        /// Gets or sets the selected job template line.
        /// </summary>
        /// <value>
        /// The selected job template line.
        /// </value>
        public JobTemplateDTEntity SelectedJobTemplateDTEntity
        {
            get { return _selectedJobTemplateDTEntity; }
            set
            {
                _selectedJobTemplateDTEntity = value;
                RaisePropertyChanged(() => SelectedJobTemplateDTEntity);
                // Both calls run on every selection change. The image button is re-checked
                // asynchronously. When the new selection is null or not in JobTemplateDTEntities,
                // IndexOf gives -1, which GetWarehouseDetails ignores, so WarehouseInfo keeps its
                // old text.
                DoEnableImageButton();
                GetWarehouseDetails(JobTemplateDTEntities.IndexOf(SelectedJobTemplateDTEntity));

            }
        }

        /// <summary>
        /// Gets or sets the job template lines.
        /// </summary>
        /// <value>
        /// The job template lines.
        /// </value>
        public ObservableCollection<JobTemplateDTEntity> JobTemplateDTEntities
        {
            get
            {
                return _jobTemplateDTEntities;
            }
            set
            {
                // LoadForm and OpenWorkshopDocPicker replace the whole collection, and ClearForm
                // clears it in place. The view rebinds when this property reports a change.
                _jobTemplateDTEntities = value;
                RaisePropertyChanged(() => JobTemplateDTEntities);
            }
        }

        /// <summary>
        /// Gets or sets the DocumentDate.
        /// </summary>
        /// <value>
        /// The DocumentDate.
        /// </value>
        public DateTime DocumentDate
        {
            get
            {
                return _documentDate;
            }
            set
            {
                _documentDate = value;
                RaisePropertyChanged(() => DocumentDate);
            }
        }
        public string WarehouseInfo
        {
            get { return _warehouseInfo; }
            set
            {
                _warehouseInfo = value;
                RaisePropertyChanged(() => WarehouseInfo);
            }
        }

        /// <summary>
        /// Command for  OpenServiceableItemTypePicker
        /// </summary>
        public RelayCommand OpenServiceableItemTypePickerCommand { get; set; }

        /// <summary>
        /// Command for  OpenWorkshopDocPicker
        /// </summary>
        public RelayCommand OpenWorkshopDocPickerCommand { get; set; }

        /// <summary>
        /// Command for Record Button
        /// </summary>
        public RelayCommand FileRecordCommand { get; set; }

        /// <summary>
        /// Command for NewAddForm
        /// </summary>
        public RelayCommand NewAddFormCommand { get; set; }

        /// <summary>
        /// Command for NavigatePreviousJobTemplate
        /// </summary>
        public RelayCommand PreviousJobTemplateCommand { get; set; }

        /// <summary>
        /// Command for NavigateNextJobTemplate
        /// </summary>
        public RelayCommand NextJobTemplateCommand { get; set; }

        /// <summary>
        /// Command for RemoveJobTemplate
        /// </summary>
        public RelayCommand RemoveJobTemplateCommand { get; set; }

        /// <summary>
        /// Command for cell value changed
        /// </summary>
        public RelayCommand CellValueChangedCommand { get; set; }

        /// <summary>
        /// Command for pick inventory item
        /// </summary>
        public RelayCommand PickInventoryItemCommand { get; set; }

        /// <summary>
        /// Command for Open View  Images Item
        /// </summary>
        public RelayCommand OpenViewImagesCommand { get; set; }



        /// <summary>
        /// Command For New Line Add
        /// </summary>
        public RelayCommand NewLineAddCommand { get; set; }

        /// <summary>
        /// Command for DeleteLine
        /// </summary>
        public RelayCommand DeleteLineCommand { get; set; }

        /// <summary>
        /// Command for Adjust Button
        /// </summary>
        public RelayCommand AdjustClickCommand { get; set; }

        /// <summary>
        /// Command for OpenUserForm
        /// </summary>
        public RelayCommand OpenUserFormCommand { get; set; }

        /// <summary>
        /// Command for CloseForm
        /// </summary>
        public RelayCommand CloseFormCommand { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="JobTemplateViewModel" /> class.
        /// </summary>
        public JobTemplateViewModel()
        {
            // The data access objects are created first because the load calls at the end of the
            // constructor go through them.
            _jobTemplateDB = new JobTemplateDB();
            _serviceableItemsDB = new ServiceableItemsDB();
            _createQuotationDB = new CreateQuotationDB();
            ServiceableItemTypeCodeList = new ObservableCollection<string>();
            // The form starts on the inventory tab page, which is tab index 0.
            SelectedTabPage = new DXTabItem() { Name = "tpgInventory" };
            SelectedTabIndex = 0;
            // Each RelayCommand is bound to one view action. The grid menu commands map to
            // DeleteRowToolStripMenuItemClick and InsertRowAboveToolStripMenuItem.
            OpenServiceableItemTypePickerCommand = new RelayCommand(OpenServiceableItemTypePicker);
            OpenWorkshopDocPickerCommand = new RelayCommand(OpenWorkshopDocPicker);
            FileRecordCommand = new RelayCommand(SaveJobTemplate);
            NewAddFormCommand = new RelayCommand(NewJobTemplate);
            PreviousJobTemplateCommand = new RelayCommand(NavigatePreviousJobTemplate);
            NextJobTemplateCommand = new RelayCommand(NavigateNextJobTemplate);
            RemoveJobTemplateCommand = new RelayCommand(RemoveJobTemplate);
            CellValueChangedCommand = new RelayCommand(CellValueChanged);
            OpenViewImagesCommand = new RelayCommand(OpenViewImages);
            DeleteLineCommand = new RelayCommand(DeleteRowToolStripMenuItemClick);
            NewLineAddCommand = new RelayCommand(InsertRowAboveToolStripMenuItem);
            AdjustClickCommand = new RelayCommand(AdjustClick);
            OpenUserFormCommand = new RelayCommand(OpenUserForm);
            CloseFormCommand = new RelayCommand(CloseForm);
            _commonAccessDB = new CommonAccessDB();
            _salesDB = new SalesDB();
            JobTemplateDTEntities = new ObservableCollection<JobTemplateDTEntity>();
            CustomerExemptions = new clTaxExemptions();
            PickInventoryItemCommand = new RelayCommand(PickInventory);
            // Outside the hybrid application, the session date, the picker range and the default
            // location are fixed values. Inside it, they come from the session date, the current
            // year end and the current user.
            if (!SystemVariables.IsHybridApplication)
            {
                mSysVariables.dteSessionDate = new DateTime(2017, 02, 28);
                PickerStartDate = new DateTime(2017, 01, 28);
                PickerEndDate = new DateTime(2017, 02, 28);
                DefaultInvLocation = "DEFAULT";
            }
            else
            {
                // The picker range opens one calendar month before the session date and runs to
                // the end of the current year.
                PickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
                PickerEndDate = mSysVariables.dteCurrentYearEnds;
                DefaultInvLocation = CommonProperties.PL_oCurrentUser.DefaultInvLocation;
            }
            // This is read after the branch above, so in the non-hybrid case it picks up the fixed
            // session date set there.
            DocumentDate = mSysVariables.dteSessionDate;
            // This call is not awaited. The type list loads in the background while ClearForm
            // runs, so ServiceableItemTypeCodeList may still be empty just after construction.
            LoadServiceableItemTypeCodeList();
            // ClearForm leaves the grid with exactly one blank line, because
            // ValidateGridAddNewIfNeeded appends a line when no incomplete line exists.
            ClearForm();

            // GetConnection runs right before connect is passed by reference to the clTaxCodes
            // constructor for sales tax codes.
            GetConnection();
            TaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.Sales, ref connect);
            // Loads the default options into _defaultOptions. The constructor does not wait for
            // this to finish.
            GetDefaultOpetions();
        }
        /// <summary>
        /// Enables View Images only when the selected line has a part number and SalesDB reports
        /// more than zero images for that part. A selection with no part turns the button off.
        /// Errors go to ErrorDialog and leave the flag as it was.
        /// </summary>
        private async void DoEnableImageButton()
        {
            try
            {
                if (SelectedJobTemplateDTEntity != null && !string.IsNullOrEmpty(SelectedJobTemplateDTEntity.PartNumber))
                {
                    _imageCount = await _salesDB.GetImageCount(SelectedJobTemplateDTEntity.PartNumber);
                    IsViewImagesEnabled = _imageCount > 0 ? true : false;
                }
                else
                {
                    IsViewImagesEnabled = false;
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Loads the serviceable item type code list.
        /// </summary>
        public async void LoadServiceableItemTypeCodeList()
        {
            try
            {
                // Both collections are replaced rather than refilled. Only
                // ServiceableItemTypeCodeList raises a change notice; the entity field is a plain
                // lookup source for the setter.
                IEnumerable<ServiceableItemTypesEntity> serviceableItemTypeEntities = await _serviceableItemsDB.GetServiceableItemTypes();

                ServiceableItemTypeEntities = new ObservableCollection<ServiceableItemTypesEntity>(serviceableItemTypeEntities);

                ServiceableItemTypeCodeList = new ObservableCollection<string>(ServiceableItemTypeEntities.Select(x => x.ServiceableItemTypeCode).ToList());
            }
            catch (Exception)
            {
                // Unlike the other handlers in this class, a failure here is rethrown instead of
                // being shown in ErrorDialog.
                throw;
            }
        }

        /// <summary>
        /// Opens the Serviceable Item Type Picker
        /// </summary>
        private void OpenServiceableItemTypePicker()
        {
            try
            {
                // Nothing happens when no handler is attached. The bool the handler returns is not
                // read by this method.
                if (EventOpenServiceableItemTypePicker != null)
                {
                    EventOpenServiceableItemTypePicker();
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Opens workshop document picker.
        /// </summary>
        private async void OpenWorkshopDocPicker()
        {
            try
            {
                if (EventOpenWorkshopDocPicker != null)
                {
                    // The handler's result is false when no document was picked, and in that case
                    // the form is left as it is.
                    var doc = EventOpenWorkshopDocPicker(PickerStartDate, PickerEndDate);

                    if (!doc)
                    {
                        return;
                    }

                    // Job Template Tab.
                    IEnumerable<JobTemplateDTEntity> JobTemplateEntities = await _jobTemplateDB.GetJobTemplateDTFromID(JobTemplateID);
                    // Lines are loaded for JobTemplateID as it stands after the picker handler
                    // returns. They therefore follow whatever header ID the handler has left in
                    // place.
                    JobTemplateDTEntities = new ObservableCollection<JobTemplateDTEntity>(JobTemplateEntities);
                    if (JobTemplateDTEntities != null && JobTemplateDTEntities.Count > 0)
                    {
                        foreach (var arg in JobTemplateDTEntities)
                        {
                            // TypeDesc does not come with the loaded lines. It is derived from
                            // ItemType for display.
                            arg.TypeDesc = CommonFunctions.GetItemTypeDiscription(arg.ItemType);
                        }
                    }
                    // The opened record is shown read-only until Adjust is pressed, and edit mode
                    // is switched on for it.
                    LockDownAfterOpen();
                    _isEditMode = true;
                }

            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Locks the down form after it was opened from the document picker.
        /// </summary>
        private void LockDownAfterOpen()
        {
            try
            {
                // Every header and grid control is disabled and Notes is made read-only, which
                // leaves the Adjust button as the way back to editing. AdjustClick sets the same
                // flags to the opposite values.
                IsEnabledServiceableItemType = false;
                IsEnabledRecordButton = false;
                IsViewImagesEnabled = false;
                IsEnabledFreq = false;
                IsEnabledAdjust = false;
                IsEnabledJobTemplateGrid = false;
                IsNotesReadOnly = true;
                IsEnabledInactivechk = false;
                IsEnabledAdjustBtn = true;
                // This call is not awaited, so IsEnabledRemoveBtn changes only after the in-use
                // check returns.
                SetRemoveBtnDisabled();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Sets the Remove button to disabled
        /// </summary>
        private async void SetRemoveBtnDisabled()
        {
            // Remove is enabled only when CheckJobTemplateExists returns false. RemoveJobTemplate
            // treats a true result from the same call as the template being in use.
            bool doDisableRemoveBtn = await _jobTemplateDB.CheckJobTemplateExists(JobTemplateID);
            IsEnabledRemoveBtn = doDisableRemoveBtn ? false : true;
        }

        /// <summary>
        /// Toggles to normal after adjusted button was pressed
        /// </summary>
        private void AdjustClick()
        {
            try
            {
                // Restores the editable state. Unlike ClearForm, it keeps the header values and
                // the lines.
                IsEnabledServiceableItemType = true;
                IsEnabledRecordButton = true;
                IsViewImagesEnabled = true;
                IsEnabledFreq = true;
                IsEnabledAdjust = true;
                IsEnabledJobTemplateGrid = true;
                IsNotesReadOnly = false;
                IsEnabledInactivechk = true;
                IsEnabledAdjustBtn = false;
                SetRemoveBtnDisabled();
                // Appends a blank line if every existing line is complete, so new lines can be
                // typed straight away.
                ValidateGridAddNewIfNeeded(false, false, false);
                _isEditMode = true;
                // The current code is remembered so CheckForValidation can skip it, which lets the
                // record be saved again under the same code.
                _actualTemplateCodeForEdit = JobTemplateCode;
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Creates a new Job Template.
        /// </summary>
        public void NewJobTemplate()
        {
            // An ID of 0 marks a new record. Navigate then starts from the highest ID plus one,
            // and SaveJobTemplate sends 0 as the header ID.
            JobTemplateID = 0;
            ClearForm();
        }

        /// <summary>
        /// Clears the screen to default mode
        /// </summary>
        public void ClearForm()
        {
            try
            {
                // Record is enabled here, but the empty-string assignments below each run
                // DoRecordEnabled, so the button ends disabled until code, description and type
                // are filled in.
                IsEnabledServiceableItemType = true;
                IsEnabledRecordButton = true;
                IsViewImagesEnabled = true;
                IsEnabledFreq = true;
                IsEnabledAdjust = true;
                IsEnabledJobTemplateGrid = true;
                IsNotesReadOnly = false;
                IsEnabledInactivechk = true;
                IsEnabledAdjustBtn = false;
                IsEnabledRemoveBtn = false;
                // These setters also show every mandatory sign, so MandatoryFieldText ends up
                // naming the template name field.
                JobTemplateCode = string.Empty;
                JobTemplateDescription = string.Empty;
                SelectedServiceableItemType = string.Empty;
                IsCheckedInactive = false;
                FrequencyService = Decimal.Zero;
                Notes = string.Empty;

                // The rich edit control handler is called with true here and in LoadForm.
                // SaveJobTemplate calls it with false before building the entity.
                if (EventGetJobInstructionDataFromRichEditControl != null)
                {
                    EventGetJobInstructionDataFromRichEditControl(true);
                }

                // The collection is cleared in place, so the view's binding to the same collection
                // instance stays valid.
                if (JobTemplateDTEntities != null)
                {
                    JobTemplateDTEntities.Clear();
                }
                // With the grid empty, the loop in ValidateGridAddNewIfNeeded has nothing to
                // reject, so exactly one blank line is added.
                ValidateGridAddNewIfNeeded(false, false, false);
                DoRecordEnabled();
                // Leaving edit mode means the next save checks the code against every existing
                // template.
                _isEditMode = false;
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Loads the Job Template data on search button selection
        /// </summary>
        /// <param name="jobTemplateEntity">The Job Template entity.</param>
        public async void LoadForm(JobTemplateEntity jobTemplateEntity)
        {
            // Each setter below runs its side effects, so the mandatory signs, the label and the
            // Record button follow the loaded values. The lock state is left to the caller.
            JobTemplateID = jobTemplateEntity.JobTemplateID;
            JobTemplateCode = jobTemplateEntity.JobTemplateCode;
            JobTemplateDescription = jobTemplateEntity.JobTemplateDescription;
            SelectedServiceableItemType = jobTemplateEntity.ServiceableItemTypeCode;
            IsCheckedInactive = jobTemplateEntity.IsInactive;
            FrequencyService = jobTemplateEntity.FrequencyOfService;
            Notes = jobTemplateEntity.Notes;

            if (EventGetJobInstructionDataFromRichEditControl != null)
            {
                EventGetJobInstructionDataFromRichEditControl(true);
            }

            // These loaded totals are shown as stored and kept as the amounts used for saving
            // until CalculateSummaryAmount runs.
            _inventoryTotal = jobTemplateEntity.InventoryTotal;
            _labourTotal = jobTemplateEntity.LabourTotal;
            _buyoutTotal = jobTemplateEntity.BuyOutsTotal;
            _recoveryTotal = jobTemplateEntity.RecoveryTotal;
            _totalSummaryAmount = jobTemplateEntity.Total;
            // Each display string is "R " followed by the amount in the pattern #,##0.00. In a
            // culture that uses comma grouping and a point decimal, 1234.5 shows as R 1,234.50.
            InventoryTypeTotal = "R " + jobTemplateEntity.InventoryTotal.ToString("#,##0.00");
            LabourTypeTotal = "R " + jobTemplateEntity.LabourTotal.ToString("#,##0.00");
            BuyoutTypeTotal = "R " + jobTemplateEntity.BuyOutsTotal.ToString("#,##0.00");
            RecoveryTypeTotal = "R " + jobTemplateEntity.RecoveryTotal.ToString("#,##0.00");
            TotalSummary = "R " + jobTemplateEntity.Total.ToString("#,##0.00");

            // Job Template Tab.
            IEnumerable<JobTemplateDTEntity> JobTemplateEntities = await _jobTemplateDB.GetJobTemplateDTFromID(JobTemplateID);
            // Lines are fetched after the header fields are set, using the same JobTemplateID.
            // Callers such as Navigate do not await this method, so the lines may arrive after the
            // caller has moved on.
            JobTemplateDTEntities = new ObservableCollection<JobTemplateDTEntity>(JobTemplateEntities);

            if (JobTemplateDTEntities != null && JobTemplateDTEntities.Count > 0)
            {
                foreach (var arg in JobTemplateDTEntities)
                {
                    // Item type descriptions are filled in for display, as in
                    // OpenWorkshopDocPicker.
                    arg.TypeDesc = CommonFunctions.GetItemTypeDiscription(arg.ItemType);
                }
            }
        }

        /// <summary>
        /// Saves the Job Template
        /// </summary>
        public async void SaveJobTemplate()
        {
            try
            {
                // Stops without saving when another template already has this code. Codes are
                // compared after trimming and ignoring case.
                var isUnique = await CheckForValidation();

                if (!isUnique)
                {
                    return;
                }

                if (EventGetJobInstructionDataFromRichEditControl != null)
                {
                    // Called with false before the entity is built, while ClearForm and LoadForm
                    // call it with true.
                    EventGetJobInstructionDataFromRichEditControl(false);
                }

                JobTemplateEntity jobTemplateEntity = new JobTemplateEntity();

                // The ID is 0 for a new template. After saving, it is read back by code below.
                jobTemplateEntity.JobTemplateID = JobTemplateID;
                // Blank or whitespace-only text is stored as an empty string, never as null.
                jobTemplateEntity.JobTemplateCode = !string.IsNullOrWhiteSpace(JobTemplateCode) ? JobTemplateCode : string.Empty;
                jobTemplateEntity.JobTemplateDescription = !string.IsNullOrWhiteSpace(JobTemplateDescription) ? JobTemplateDescription : string.Empty;
                jobTemplateEntity.ServiceableItemTypeCode = !string.IsNullOrWhiteSpace(SelectedServiceableItemType) ? SelectedServiceableItemType : string.Empty;
                jobTemplateEntity.IsInactive = IsCheckedInactive;
                jobTemplateEntity.FrequencyOfService = FrequencyService;
                jobTemplateEntity.Notes = !string.IsNullOrEmpty(Notes) ? Notes : string.Empty;
                // The totals come from the fields last set by LoadForm or CalculateSummaryAmount,
                // not from a fresh sum of the lines made at save time.
                jobTemplateEntity.InventoryTotal = _inventoryTotal;
                jobTemplateEntity.LabourTotal = _labourTotal;
                jobTemplateEntity.BuyOutsTotal = _buyoutTotal;
                jobTemplateEntity.RecoveryTotal = _recoveryTotal;
                jobTemplateEntity.Total = _totalSummaryAmount;
                // Foreign-currency totals are written as zero. The lines match this: they are
                // saved in the home currency with IsForeign false.
                jobTemplateEntity.InventoryTotalF = Decimal.Zero;
                jobTemplateEntity.LabourTotalF = Decimal.Zero;
                jobTemplateEntity.BuyOutsTotalF = Decimal.Zero;
                jobTemplateEntity.RecoveryTotalF = Decimal.Zero;
                jobTemplateEntity.TotalF = Decimal.Zero;
                // Falls back to an empty name when the current user has no user name.
                jobTemplateEntity.CreatedBy = !string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.UserName) ? CommonProperties.PL_oCurrentUser.UserName : string.Empty;
                jobTemplateEntity.CreatedDate = mSysVariables.dteSessionDate;

                // Write the JobTemplateDT collection part of the ObservableCollection.
                int lineNumberCounter = 1;
                // Only lines with a part number are copied, and they are renumbered from 1 without
                // gaps. For grid lines [A, blank, B], the saved LineNo values are 1 and 2.
                ObservableCollection<JobTemplateDTEntity> newJobTemplateDTEntities = new ObservableCollection<JobTemplateDTEntity>();
                if (JobTemplateDTEntities != null && JobTemplateDTEntities.Count > 0)
                {
                    foreach (var jobTemplateDTEntity in JobTemplateDTEntities)
                    {
                        if (!string.IsNullOrEmpty(jobTemplateDTEntity.PartNumber))
                        {
                            // A part line without a unit stops the whole save before anything is
                            // written. The message uses the renumbered line, so in the example
                            // above a missing unit on B reports Line #2. The catch below shows it
                            // in ErrorDialog.
                            if (jobTemplateDTEntity.Unit == null || string.IsNullOrEmpty(jobTemplateDTEntity.Unit))
                            {
                                throw new InvalidUserOperationException("Line #" + lineNumberCounter + " Does Not Have a Buy Unit.");
                            }

                            // New line objects are built for the save. Location, quantity, unit,
                            // type, discounts, price and amount come from the grid line, while
                            // currency, the foreign discount and the buyout cost get fixed values.
                            newJobTemplateDTEntities.Add(new JobTemplateDTEntity
                            {
                                LineNo = lineNumberCounter,
                                PartNumber = jobTemplateDTEntity.PartNumber,
                                Location = jobTemplateDTEntity.Location,
                                PartDesc = jobTemplateDTEntity.PartDesc,
                                Qty = jobTemplateDTEntity.Qty,
                                Unit = jobTemplateDTEntity.Unit,
                                ItemType = jobTemplateDTEntity.ItemType,
                                Currency = SystemVariables.PL_HomeCurrencyCode,
                                IsForeign = false,
                                LineDiscPerc = jobTemplateDTEntity.LineDiscPerc,
                                LineDiscAmt = jobTemplateDTEntity.LineDiscAmt,
                                LineDiscAmtF = Decimal.Zero,
                                Price = jobTemplateDTEntity.Price,
                                Amount = jobTemplateDTEntity.Amount,
                                CreatedBy = CommonProperties.PL_oCurrentUser.UserName,
                                UpdatedBy = CommonProperties.PL_oCurrentUser.UserName,
                                BuyoutCost = Decimal.Zero
                            });
                            lineNumberCounter++;
                        }
                    }
                }
                // Header and lines are passed to JobTemplateDB in one call.
                await _jobTemplateDB.SaveJobTemplate(jobTemplateEntity, newJobTemplateDTEntities);
                // The ID is read back by code, so a newly created template carries its stored ID
                // for the in-use check, removal and navigation.
                JobTemplateID = await _jobTemplateDB.GetJobTemplateIdFromCode(JobTemplateCode);
                // The saved record is shown locked, and edit mode ends until Adjust is pressed
                // again.
                LockDownAfterOpen();
                _isEditMode = false;
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Checks the business rules for JobTemplate attempting to be saved.
        /// </summary>
        private async Task<bool> CheckForValidation()
        {
            //Check if the job template name already exists.
            try
            {
                var isMatchFound = false;
                // The list is copied into a List so that an entry can be removed before the
                // comparison.
                List<string> jobTemplateCodeList = new List<string>(await _jobTemplateDB.GetJobTemplateIDList());

                if (_isEditMode)
                {
                    // In edit mode, the template's own original code is removed on an exact,
                    // case-sensitive match. Saving the template under that code is then not
                    // flagged as a duplicate.
                    jobTemplateCodeList.RemoveAll(x => x == _actualTemplateCodeForEdit);
                }

                if (jobTemplateCodeList != null && jobTemplateCodeList.Count > 0)
                {
                    foreach (var jobTemplateID in jobTemplateCodeList)
                    {
                        // Both sides are trimmed and lowercased, so " Pump01" and "PUMP01 " count
                        // as the same code.
                        if (jobTemplateID.Trim().ToLower() == JobTemplateCode.Trim().ToLower())
                        {
                            isMatchFound = true;
                            break;
                        }
                    }
                    if (isMatchFound == true)
                    {
                        // The user is told about the duplicate, and returning false makes
                        // SaveJobTemplate stop without saving.
                        System.Windows.Forms.MessageBox.Show(SystemVariables.JobTemplateDuplication, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        return false;
                    }
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
            // This line is also reached after a failed lookup, once its error has been shown.
            return true;
        }

        /// <summary>
        /// Removes the Job Template Header/Detail.
        /// </summary>
        public async void RemoveJobTemplate()
        {
            try
            {
                // Get system messages.
                var showExistsMessage = await _jobTemplateDB.CheckJobTemplateExists(JobTemplateID);
                var showDeleteMessage = string.Format(SystemVariables.Deleteconfirmation);

                // A template reported as in use is never removed; only the warning is shown.
                if (showExistsMessage == true)
                {
                    System.Windows.Forms.MessageBox.Show(SystemVariables.JobTemplateInUsed, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    return;
                }
                else
                {
                    // Otherwise, removal goes ahead only when the user answers Yes in the
                    // confirmation box.
                    var dialogResult = System.Windows.Forms.MessageBox.Show(showDeleteMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                    {
                        if (dialogResult == System.Windows.Forms.DialogResult.Yes)
                        {
                            // The code is trimmed and uppercased before being passed for removal.
                            // The form is then reset to a blank template.
                            await _jobTemplateDB.RemoveJobTemplate(JobTemplateCode.Trim().ToUpper());
                            ClearForm();
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Gets the last JobTemplate id form the Job Template Header table
        /// </summary>
        private async void GetLastJobTemplateID()
        {
            try
            {
                // For a new record (ID 0), the result is the last ID plus one; otherwise it is the
                // last ID itself. For example, "41" gives 42 for a new record and 41 otherwise.
                // Text that is not a number throws, and ErrorDialog shows it.
                string lastRecord = string.Empty;
                lastRecord = await _jobTemplateDB.GetLastJobTemplateID();
                JobTemplateID = JobTemplateID == 0 ? Convert.ToInt64(lastRecord) + 1 : Convert.ToInt64(lastRecord);
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Navigates the previous job template.
        /// </summary>
        private void NavigatePreviousJobTemplate()
        {
            // true asks for the previous record. false for isCustomer selects the plain
            // no-job-template message on failure.
            Navigate(true, false);
        }

        /// <summary>
        /// Navigates the next job template.
        /// </summary>
        private void NavigateNextJobTemplate()
        {
            // false asks for the next record in the same way.
            Navigate(false, false);
        }

        /// <summary>
        /// Open Image From Form
        /// </summary>
        public void OpenViewImages()
        {
            try
            {
                // Does nothing without a selected line, an attached handler or a part number on
                // that line.
                if (SelectedJobTemplateDTEntity != null && EventOpenImagesForm != null)
                {

                    if (string.IsNullOrEmpty(SelectedJobTemplateDTEntity.PartNumber))
                    {
                        return;
                    }
                    EventOpenImagesForm(SelectedJobTemplateDTEntity.PartNumber);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }


        }
        /// <summary>
        /// Navigates the record.
        /// </summary>
        /// <param name="isPrevious">if set to <c>true</c> [is previous].</param>
        private async void Navigate(bool isPrevious, bool isCustomer)
        {
            try
            {
                string recordID;
                // A new record has ID 0, so the search starts from the highest job template ID
                // plus one, just past every existing ID.
                if (JobTemplateID == 0)
                {
                    recordID = Convert.ToInt32((await _serviceableItemsDB.GetMaxJobTemplateID()) + 1).ToString();
                }
                else
                {
                    recordID = JobTemplateID.ToString();
                }

                // The returned text becomes the new JobTemplateID below. A value that is not a
                // number throws and ends in the catch.
                string nextRecord = await _serviceableItemsDB.NavigateServiceItemByNumber(WSTransactionType.JobTemplate, recordID, isPrevious);

                JobTemplateID = Convert.ToInt64(nextRecord);
                // ClearForm runs after the new ID is set and keeps it, because it does not touch
                // JobTemplateID.
                ClearForm();

                JobTemplateEntity jobTemplateEntity = new JobTemplateEntity();
                jobTemplateEntity = await _jobTemplateDB.GetJobTemplateFromID(JobTemplateID);
                // LoadForm is async void and not awaited, so LockDownAfterOpen and the edit-mode
                // flag are set while the detail lines may still be loading.
                LoadForm(jobTemplateEntity);
                LockDownAfterOpen();
                _isEditMode = true;
            }
            catch
            {
                // Any failure in the steps above is reported only as a no-job-template message.
                // The exception itself is not shown.
                if (isCustomer)
                {
                    System.Windows.Forms.MessageBox.Show(SystemVariables.NoJobTemplateCustomerMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show(SystemVariables.NoJobTemplateMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
        }

        /// <summary>
        /// Opens the inventory picker.
        /// </summary>
        public void PickInventory()
        {
            try
            {
                // Raised first so the view can update SelectedRowIndex and FieldName before they
                // are read below.
                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }
                // The selected line's part number is passed as search text. PickInventoryItem acts
                // only when FieldName is the part number, location or description column.
                PickInventoryItem(SelectedRowIndex, FieldName, SelectedJobTemplateDTEntity.PartNumber);
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Picks the inventory item.
        /// </summary>
        /// <param name="row">The row.</param>
        /// <param name="fieldName">Name of the field.</param>
        /// <param name="searchText">The search text.</param>
        /// 
        private async void PickInventoryItem(int row, string fieldName, string searchText = "")
        {
            try
            {
                // The field name is compared with the description attribute of each
                // JobTemplateFieldName value. A field that matches none of the three does nothing
                // apart from the finally step.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(JobTemplateFieldName.PartNumber, true)) == 0)
                {
                    if (EventOpenInventoryPickerForm != null)
                    {
                        // The picker gets the row and field, and its result is false when nothing
                        // was picked. AutoSearch is cleared whether or not an item was chosen.
                        var invClicked = EventOpenInventoryPickerForm(SelectedRowIndex, FieldName);
                        AutoSearch = string.Empty;

                        if (!invClicked)
                        {
                            // Focus goes to the last row's Location cell and then to its Number
                            // cell, so it ends on the Number cell.
                            FocusedGridCell(JobTemplateDTEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true));
                            FocusedGridCell(JobTemplateDTEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                        }
                    }
                }

                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(JobTemplateFieldName.Location, true)) == 0)
                {
                    // The location picker is offered only once the row has a part number. The true
                    // argument is passed as isShowWarehousesOnly.
                    if (JobTemplateDTEntities.ElementAt(row).PartNumber != null)
                    {
                        if (EventOpenInventoryLocationPicker != null)
                        {
                            var partNumber = JobTemplateDTEntities.ElementAt(row).PartNumber;
                            var itemServJourType = JobTemplateDTEntities.ElementAt(row).ItemType;

                            if (EventOpenInventoryLocationPicker(row, partNumber, true, itemServJourType))
                            {
                                // When a location was picked, the stock figures shown for that row
                                // are refreshed.
                                GetWarehouseDetails(row);
                            }
                        }
                    }
                }

                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(JobTemplateFieldName.Description, true)) == 0)
                {
                    if (EventOpenExtendedDescription != null)
                    {
                        // Opens the extended description editor for the row.
                        EventOpenExtendedDescription(row);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs on every path, including errors, so a blank line is appended whenever all
                // lines are complete.
                ValidateGridAddNewIfNeeded(false, false, false);
            }
        }
        /// <summary>
        /// Builds WarehouseInfo from the SystemVariables.WarehouseInformation format, with the
        /// location followed by the available, allocated, on-hand, on-order, transfer-order and
        /// in-transit figures. A negative row, or a line missing its part or location, returns
        /// early and keeps the old text. When no stock record is found, the text becomes empty.
        /// </summary>
        public async void GetWarehouseDetails(int row)
        {
            if (row < 0) return;
            string part = JobTemplateDTEntities.ElementAt(row).PartNumber;
            string loc = JobTemplateDTEntities.ElementAt(row).Location;
            if (string.IsNullOrEmpty(loc) || string.IsNullOrEmpty(part))
                return;
            _getWarehouseDetails = await _commonAccessDB.GetWarehouseDetails(part, loc);
            WarehouseInfo = _getWarehouseDetails != null ? string.Format(SystemVariables.WarehouseInformation, JobTemplateDTEntities.ElementAt(row).Location, _getWarehouseDetails.Available, _getWarehouseDetails.Alloc, _getWarehouseDetails.OnHand, _getWarehouseDetails.OnOrder, _getWarehouseDetails.TransferOrder, _getWarehouseDetails.GoodsInTransit) : string.Empty;
        }
        /// <summary>
        /// Focuses the given grid cell.
        /// </summary>
        /// <param name="fieldName">Name of the field.</param>
        /// <param name="row">The row.</param>
        public void FocusedGridCell(int row, string fieldName)
        {
            // Focus is handled entirely by the view, and nothing happens without a handler.
            if (EventFocussedGridCell != null)
            {
                EventFocussedGridCell(row, fieldName);
            }
        }
        /// <summary>
        /// Populates the results to grid.
        /// </summary>
        /// <param name="row">The row.</param>
        /// <param name="fieldName">Name of the field.</param>
        /// <param name="inventoryPickerViewModel">The inventory picker view model.</param>
        public async void PopulateResultsToGrid(int row, string fieldName, InventoryPickerViewModel inventoryPickerViewModel)
        {
            try
            {
                // When more than one item is picked, each item after the first is written into the
                // last line of the grid.
                int inventoriesSelected = 0;

                if (inventoryPickerViewModel.PickedInventoryList != null)
                {
                    inventoriesSelected = inventoryPickerViewModel.PickedInventoryList.Count;
                }

                // Example with two items picked at row 0: the first fills row 0 and GridAfterEdit
                // processes it. If that line ends with a part, a non-zero quantity and a location,
                // GridAfterEdit's finally appends blank row 1. row then becomes Count - 1, which
                // is 1, and the second item fills that blank row.
                foreach (InventoryEntity inventoryEntity in inventoryPickerViewModel.PickedInventoryList)
                {
                    JobTemplateDTEntities.ElementAt(row).PartNumber = inventoryEntity.PartNumber;
                    JobTemplateDTEntities.ElementAt(row).ItemType = inventoryEntity.Type;
                    JobTemplateDTEntities.ElementAt(row).TypeDesc = CommonFunctions.GetItemTypeDiscription(inventoryEntity.Type);
                    JobTemplateDTEntities.ElementAt(row).PartDesc = inventoryEntity.Description;
                    // Discount and amount start from zero for each newly picked item.
                    JobTemplateDTEntities.ElementAt(row).LineDiscPerc = decimal.Zero;
                    JobTemplateDTEntities.ElementAt(row).Amount = decimal.Zero;

                    // GridAfterEdit is awaited, so the quantity set just below replaces the one
                    // from its lookup.
                    await GridAfterEdit(fieldName, row);

                    JobTemplateDTEntities.ElementAt(row).Qty = inventoryEntity.DefSaleQty;

                    if (inventoriesSelected > 1)
                    {
                        row = JobTemplateDTEntities.Count - 1;
                    }
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Grids after edit.
        /// </summary>
        /// <param name="fieldName">Name of the field.</param>
        /// <param name="row">The row.</param>
        private async Task GridAfterEdit(string fieldName, int row)
        {
            try
            {
                // Each branch below handles one edited column and then returns. The finally block
                // still runs after an early return: it appends a blank line if all lines are
                // complete and refreshes the type totals.
                AutoSearch = string.Empty;
                string part = JobTemplateDTEntities.ElementAt(row).PartNumber;

                //Check if the Number field has changed.
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(JobTemplateFieldName.PartNumber, true)) == 0)
                {
                    // A new part number first replaces the whole line with an empty one, so the
                    // location, unit, price and discount of the previous part do not carry over.
                    _isDTLinesChanged = true;
                    part = JobTemplateDTEntities.ElementAt(row).PartNumber;
                    JobTemplateDTEntities[row] = new JobTemplateDTEntity();
                    // An emptied part cell leaves a blank line and nothing more is looked up.
                    if (string.IsNullOrEmpty(part))
                    {
                        ValidateGridAddNewIfNeeded(false, false, false);
                        return;
                    }
                    // _invList holds the inventory record for the part, or null when the number is
                    // not known.
                    _invList = await _jobTemplateDB.GetInventoryDetails(part);
                    if (_invList != null)
                    {
                        _isNewLine = true;
                        JobTemplateDTEntities.ElementAt(row).PartNumber = _invList.PartNumber;
                        // The location is resolved from DefaultInvLocation, with no override.
                        // FetchInvLocation returns an empty string when the lookup fails.
                        JobTemplateDTEntities.ElementAt(row).Location = await FetchInvLocation(_invList.PartNumber, false, "");
                        JobTemplateDTEntities.ElementAt(row).PartDesc = _invList.Desc;
                        JobTemplateDTEntities.ElementAt(row).Qty = _invList.DefaultSaleQty;

                        // Items with type code 5 get the unit "Each"; every other type takes its
                        // sell unit from inventory.
                        if (_invList.Type == 5)
                        {
                            JobTemplateDTEntities.ElementAt(row).Unit = "Each";
                        }
                        else
                        {
                            JobTemplateDTEntities.ElementAt(row).Unit = _invList.SellUnit;
                        }
                        // Taken together, the two conditions match buyout items only. Each buyout
                        // item sets the buyout flag and adds one to the buyout count.
                        if (_invList.Type != (int)WSItemType.Inventory && _invList.Type == (int)WSItemType.Buyout)
                        {
                            _isBuyoutItemSelected = true;
                            _buyoutItemSelected++;
                        }
                        JobTemplateDTEntities.ElementAt(row).Price = _invList.Selling;
                        JobTemplateDTEntities.ElementAt(row).ItemType = _invList.Type;
                        JobTemplateDTEntities.ElementAt(row).TypeDesc = CommonFunctions.GetItemTypeDiscription(_invList.Type);
                        // Lines that are neither inventory nor buyout get quantity 1, replacing
                        // the default sale quantity. Their amounts are priced as a single unit in
                        // any case, as the quantity branch shows.
                        if (JobTemplateDTEntities.ElementAt(row).ItemType != (int)WSItemType.Inventory &&
                            JobTemplateDTEntities.ElementAt(row).ItemType != (int)WSItemType.Buyout)
                        {
                            _jobTemplateDTEntities.ElementAt(row).Qty = 1;
                        }
                        // The amount stays zero until a quantity, price or discount recalculation
                        // runs for the line.
                        JobTemplateDTEntities.ElementAt(row).Amount = decimal.Zero;
                    }
                    else
                    {
                        // For an unknown part, the line is reset and focus returns to the Number
                        // cell. The typed text becomes AutoSearch, and the inventory picker is
                        // opened without waiting for it.
                        JobTemplateDTEntities[row] = new JobTemplateDTEntity();
                        FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                        AutoSearch = part;
                        PickInventoryItem(row, fieldName, AutoSearch);
                    }
                    // _isNewLine is true only while the lookup result is being copied into the
                    // line.
                    _isNewLine = false;
                    return;
                }

                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(JobTemplateFieldName.Description, true)) == 0)
                {
                    var partDescription = JobTemplateDTEntities.ElementAt(row).PartDesc;
                    // Descriptions longer than 500 characters are cut to their first 500.
                    if (partDescription != null && JobTemplateDTEntities.ElementAt(row).PartDesc.Length > 500)
                    {
                        JobTemplateDTEntities.ElementAt(row).PartDesc = partDescription.Substring(0, 500);
                        return;
                    }
                }
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(JobTemplateFieldName.Qty, true)) == 0)
                {
                    // The part's decimal places are loaded before the quantity is rounded below.
                    await SetDecimal(row);
                    var qtyValue = JobTemplateDTEntities.ElementAt(row).Qty;
                    // A quantity of zero or less becomes 1, and the user is warned before the
                    // quantity is rounded.
                    if (qtyValue <= 0)
                    {
                        qtyValue = 1;
                        JobTemplateDTEntities.ElementAt(row).Qty = 1;
                        MessageBox.Show(string.Format(SystemVariables.QuantityCannotZeroMessage + SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation));
                    }
                    // The quantity is rounded to the part's decimal places. With _decPlaces at 0,
                    // 2.6 becomes 3 and 2.5 becomes 2, because Math.Round rounds halves to even by
                    // default.
                    qtyValue = Math.Round(qtyValue, _decPlaces);
                    JobTemplateDTEntities.ElementAt(row).Qty = qtyValue;
                    // Only inventory and buyout lines multiply by quantity. Any other item type is
                    // priced as a single unit whatever its Qty.
                    var qtyForTotals = 1m;
                    if (JobTemplateDTEntities.ElementAt(row).ItemType == (int)WSItemType.Inventory || JobTemplateDTEntities.ElementAt(row).ItemType == (int)WSItemType.Buyout)
                    {// ITEMJOUR_BUYOUT
                        qtyForTotals = qtyValue;
                    }

                    var unitPrice = JobTemplateDTEntities.ElementAt(row).Price;
                    decimal discAmt = 0;
                    // Worked example: price 12.50, quantity 3 and discount 10% give 37.50 before
                    // discount, a discount of -3.75 and an amount of 33.75. A labour line with the
                    // same values uses 1 as its quantity, giving 12.50, -1.25 and 11.25.
                    var tmpFirst = Math.Round(unitPrice * qtyForTotals, 2);
                    // A discount of 100% or more is capped at 100 and cancels the whole line. A
                    // negative percentage is reset to 0. Both corrections are written back to the
                    // line.
                    if (JobTemplateDTEntities.ElementAt(row).LineDiscPerc >= 100)
                    {
                        JobTemplateDTEntities.ElementAt(row).LineDiscPerc = 100;
                        discAmt = tmpFirst * -1;
                    }
                    else if (JobTemplateDTEntities.ElementAt(row).LineDiscPerc < 0)
                    {
                        JobTemplateDTEntities.ElementAt(row).LineDiscPerc = 0;
                        discAmt = 0;
                    }
                    else
                    {
                        var tempDiscAmount = Math.Round(tmpFirst * (JobTemplateDTEntities.ElementAt(row).LineDiscPerc / 100), 2);
                        discAmt = tempDiscAmount * -1;
                    }
                    JobTemplateDTEntities.ElementAt(row).LineDiscAmt = discAmt;
                    // The discount is stored as a negative amount and added, so Amount =
                    // round(price × quantity + discount, 2).
                    unitPrice = Math.Round(unitPrice * qtyForTotals + discAmt, 2);
                    JobTemplateDTEntities.ElementAt(row).Amount = unitPrice;
                    return;
                }

                // Fire the event for the unit description
                if (fieldName == EnumHelper.GetDescriptionAttribute(JobTemplateFieldName.Unit, true))
                {
                    // Units longer than 15 characters are cut to their first 15.
                    if (JobTemplateDTEntities.ElementAt(row).Unit != null && JobTemplateDTEntities.ElementAt(row).Unit.Length > 15)
                    {
                        JobTemplateDTEntities.ElementAt(row).Unit = JobTemplateDTEntities.ElementAt(row).Unit.Substring(0, 15);
                        return;
                    }
                }

                if (fieldName == EnumHelper.GetDescriptionAttribute(JobTemplateFieldName.Price, true))
                {
                    // Uses the same line formula as the quantity branch. Here the quantity is
                    // neither checked nor rounded, and the clamped percentage is kept only in the
                    // local variable, not written back to the line.
                    var qtyForTotals = 1m;

                    if (JobTemplateDTEntities.ElementAt(row).ItemType == (int)WSItemType.Inventory || JobTemplateDTEntities.ElementAt(row).ItemType == (int)WSItemType.Buyout)
                    {// ITEMJOUR_BUYOUT
                        qtyForTotals = JobTemplateDTEntities.ElementAt(row).Qty;
                    }

                    var unitPrice = JobTemplateDTEntities.ElementAt(row).Price;
                    decimal discAmt;
                    var lineDiscPerc = JobTemplateDTEntities.ElementAt(row).LineDiscPerc;
                    var tmpFirst = Math.Round(unitPrice * qtyForTotals, 2);
                    // Example: 150% on a 40.00 line gives a discount of -40.00 and an amount of
                    // 0.00, while -5% gives no discount.
                    if (lineDiscPerc < 0)
                    {
                        lineDiscPerc = 0;
                        discAmt = 0;
                    }
                    else if (lineDiscPerc >= 100)
                    {
                        lineDiscPerc = 100;
                        discAmt = tmpFirst * -1;
                    }
                    else
                    {
                        discAmt = Math.Round(tmpFirst * (lineDiscPerc / 100), 2) * -1;
                    }
                    JobTemplateDTEntities.ElementAt(row).LineDiscAmt = discAmt;
                    unitPrice = Math.Round(unitPrice * qtyForTotals + discAmt, 2);
                    JobTemplateDTEntities.ElementAt(row).Amount = unitPrice;
                    return;
                }

                // Recalculate the line for the discount
                if (fieldName == EnumHelper.GetDescriptionAttribute(JobTemplateFieldName.Disc, true))
                {
                    // Uses the same formula again. The cap applies only above 100; exactly 100
                    // falls to the last case, which gives the same full discount.
                    var qtyForTotals = 1m;

                    if (JobTemplateDTEntities.ElementAt(row).ItemType == (int)WSItemType.Inventory || JobTemplateDTEntities.ElementAt(row).ItemType == (int)WSItemType.Buyout)
                    {// ITEMJOUR_BUYOUT
                        qtyForTotals = JobTemplateDTEntities.ElementAt(row).Qty;
                    }

                    var unitPrice = JobTemplateDTEntities.ElementAt(row).Price;
                    decimal discAmt;
                    var lineDiscPerc = JobTemplateDTEntities.ElementAt(row).LineDiscPerc;
                    var tmpFirst = Math.Round(unitPrice * qtyForTotals, 2);
                    if (lineDiscPerc > 100)
                    {
                        lineDiscPerc = 100;
                        discAmt = tmpFirst * -1;
                    }
                    else if (lineDiscPerc < 0)
                    {
                        lineDiscPerc = 0;
                        discAmt = 0;
                    }
                    else
                    {
                        discAmt = Math.Round(tmpFirst * (lineDiscPerc / 100), 2) * -1;
                    }
                    JobTemplateDTEntities.ElementAt(row).LineDiscAmt = discAmt;
                    unitPrice = Math.Round(unitPrice * qtyForTotals + discAmt, 2);
                    JobTemplateDTEntities.ElementAt(row).Amount = unitPrice;
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs after every branch, including early returns and errors, so the type totals
                // always follow the edited line.
                ValidateGridAddNewIfNeeded(false, false, false);
                CalculateSummaryAmount();
            }
        }
        /// <summary>
        /// Asks SalesDB for the location to use for a part. It starts from locationName when
        /// isOverride is true and from DefaultInvLocation otherwise. Any failure is swallowed and
        /// the empty starting value is returned. A line can then have no location, which stops
        /// ValidateGridAddNewIfNeeded from adding a new line.
        /// </summary>
        private async Task<string> FetchInvLocation(string partNumber, bool isOverride = false, string locationName = "")
        {
            string invLocation = string.Empty;
            string defaultInvLocation = string.Empty;
            try
            {
                if (isOverride)
                    defaultInvLocation = locationName;
                else
                    defaultInvLocation = DefaultInvLocation;
                invLocation = await _salesDB.FetchInvLocation(partNumber, defaultInvLocation);
            }
            catch (Exception)
            {
            }

            return Convert.ToString(invLocation);
        }

        /// <summary>
        /// Calculates the summary totals of the lines by item type.
        /// </summary>
        private void CalculateSummaryAmount()
        {
            try
            {
                // With no lines, nothing is recalculated and the previous totals stay.
                if (JobTemplateDTEntities != null && JobTemplateDTEntities.Count > 0)
                {
                    // Amounts are summed per item type, and lines of other types count towards
                    // none of the shown totals. Example: inventory lines of 33.75 and 10.00, one
                    // labour line of 11.25 and a loaded recovery total of 5.00 give R 43.75, R
                    // 11.25, R 0.00 and a total of R 60.00.
                    _inventoryTotal = JobTemplateDTEntities.Where(x => x.ItemType == (int)WSItemType.Inventory).Sum(x => x.Amount);
                    _labourTotal = JobTemplateDTEntities.Where(x => x.ItemType == (int)WSItemType.Labour).Sum(x => x.Amount);
                    _buyoutTotal = JobTemplateDTEntities.Where(x => x.ItemType == (int)WSItemType.Buyout).Sum(x => x.Amount);
                    InventoryTypeTotal = "R " + _inventoryTotal.ToString("#,##0.00");
                    LabourTypeTotal = "R " + _labourTotal.ToString("#,##0.00");
                    BuyoutTypeTotal = "R " + _buyoutTotal.ToString("#,##0.00");
                    // Recovery is not summed from the lines; the value kept from LoadForm is added
                    // in.
                    _totalSummaryAmount = _inventoryTotal + _labourTotal + _buyoutTotal + _recoveryTotal;
                    TotalSummary = "R " + _totalSummaryAmount.ToString("#,##0.00");
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Calculates the totals.
        /// </summary>
        /// <param name="row">The row.</param>
        /// <param name="part">The part.</param>
        /// <param name="isCancelAssign">The is cancel assign.</param>
        /// <param name="isBypassDimensionInvoke">if set to <c>true</c> [is bypass dimension invoke].</param>
        /// <param name="fieldName">Name of the field.</param>
        public async void CalculateTotals(int row, string part, bool isCancelAssign, bool isBypassDimensionInvoke, string fieldName)
        {
            // Works out one line's discount and amount with the same formula as GridAfterEdit. It
            // first rounds the line's quantity to _decPlaces from the last SetDecimal call and
            // refreshes the image count for part.
            var qtyForTotals = 1m;
            _jobTemplateDTEntities.ElementAt(row).Qty = Math.Round(_jobTemplateDTEntities.ElementAt(row).Qty, _decPlaces);
            // The image count is stored on the line, and it also sets the View Images button for
            // the whole form.
            _imageCount = await _salesDB.GetImageCount(part);
            JobTemplateDTEntities.ElementAt(row).ImageCount = _imageCount;
            IsViewImagesEnabled = _imageCount > 0 ? true : false;
            // Inventory and buyout lines use their quantity, and every other type stays at 1.
            if (JobTemplateDTEntities.ElementAt(row).ItemType == (int)WSItemType.Inventory)
            {
                qtyForTotals = JobTemplateDTEntities.ElementAt(row).Qty;
            }
            else if (JobTemplateDTEntities.ElementAt(row).ItemType == (int)WSItemType.Buyout)
            {
                qtyForTotals = JobTemplateDTEntities.ElementAt(row).Qty;
            }

            var unitPrice = JobTemplateDTEntities.ElementAt(row).Price;

            var calcToBeDiscouted = Math.Round(unitPrice * qtyForTotals, 2);
            decimal discAmt;
            // Out-of-range percentages are first written back as 100 or 0. discAmt is then
            // computed from the line's current percentage, so 120% on a 50.00 line becomes 100%
            // with a discount of -50.00.
            if (JobTemplateDTEntities.ElementAt(row).LineDiscPerc > 100)
            {
                JobTemplateDTEntities.ElementAt(row).LineDiscPerc = 100;
                discAmt = calcToBeDiscouted * -1;
            }
            else if (JobTemplateDTEntities.ElementAt(row).LineDiscPerc < 0)
            {
                JobTemplateDTEntities.ElementAt(row).LineDiscPerc = 0;
                discAmt = 0;
            }
            discAmt = Math.Round(calcToBeDiscouted * JobTemplateDTEntities.ElementAt(row).LineDiscPerc / 100, 2) * -1;
            JobTemplateDTEntities.ElementAt(row).LineDiscAmt = discAmt;

            unitPrice = Math.Round(unitPrice * qtyForTotals + discAmt, 2);
            JobTemplateDTEntities.ElementAt(row).Amount = unitPrice;

        }

        /// <summary>
        /// Gets price by doc date.
        /// </summary>
        /// <returns></returns>
        public async Task<decimal> GetPricebyDocDate(string partnumber, string docDate, string priceList)
        {
            // Every price row for the part and price list is read first and then filtered in
            // memory.
            List<PriceListByStartEndDateEntity> priceByQty = new List<PriceListByStartEndDateEntity>(await _salesDB.GetPriceListByDocDate(partnumber, priceList));
            // docDate is parsed with the current culture; a string that cannot be parsed throws to
            // the caller. When several ranges match, the first in list order wins.
            DateTime selectDate = Convert.ToDateTime(docDate);
            // Both date bounds are inclusive; a date outside every range gets 0.
            return priceByQty.Where(a => selectDate >= a.StartDate && selectDate <= a.EndDate).Select(a => a.Price).FirstOrDefault();
        }

        /// <summary>
        /// Validates the grid add new if needed.
        /// </summary>
        /// <param name="isDiscountCheck">The is discount check.</param>
        /// <param name="isBypassMatrixType">The is bypass matrix type.</param>
        /// <param name="isItemImport">The is item import.</param>
        public void ValidateGridAddNewIfNeeded(bool isDiscountCheck = false, bool isBypassMatrixType = false, bool isItemImport = false)
        {
            try
            {
                // A single incomplete line stops the method without adding anything. A line is
                // incomplete if it has no part number, a zero quantity or no location. For
                // example, lines [complete, complete] get a third blank line, but [complete,
                // blank] do not.
                for (int i = 0; i < JobTemplateDTEntities.Count; i++) //rows
                {
                    if (string.IsNullOrEmpty(JobTemplateDTEntities.ElementAt(i).PartNumber) || JobTemplateDTEntities.ElementAt(i).Qty == Decimal.Zero) return;
                    if (string.IsNullOrEmpty(JobTemplateDTEntities.ElementAt(i).Location)) return;
                }

                // The new blank line is itself incomplete, so repeated calls add at most one blank
                // line until it is filled in.
                JobTemplateDTEntities.Add(new JobTemplateDTEntity());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Gets the default options.
        /// </summary>
        private async void GetDefaultOpetions()
        {
            try
            {
                // The result is stored in _defaultOptions.
                _defaultOptions = await _commonAccessDB.GetDefaultNotes();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Sets the decimal.
        /// </summary>
        /// <param name="row">The row.</param>
        public async Task SetDecimal(int row)
        {
            try
            {
                // Looks up the quantity decimal places for the line's part. If the lookup fails,
                // the error is shown and _decPlaces keeps its previous value.
                string partnumber = JobTemplateDTEntities.ElementAt(row).PartNumber;
                _decPlaces = await _commonAccessDB.GetDecimalQuantity(partnumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Cells the value changed.
        /// </summary>
        public void CellValueChanged()
        {
            // Raised first so the view can report the edited row and field.
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }

            // GridAfterEdit is not awaited, so GetWarehouseDetails reads the line as it stands
            // when GridAfterEdit first yields.
            GridAfterEdit(FieldName, SelectedRowIndex);
            GetWarehouseDetails(SelectedRowIndex);
        }

        /// <summary>
        /// Enabled or Diables the record function on the main window
        /// </summary>
        private void DoRecordEnabled()
        {
            try
            {
                // Record is enabled only when the code and the description contain text other than
                // spaces and a serviceable item type is chosen. A type made only of spaces still
                // counts as chosen.
                if ((!string.IsNullOrEmpty(JobTemplateCode)) && (!string.IsNullOrWhiteSpace(JobTemplateCode)) && (!string.IsNullOrEmpty(JobTemplateDescription) && (!string.IsNullOrWhiteSpace(JobTemplateDescription))) && (!string.IsNullOrEmpty(SelectedServiceableItemType)))
                {
                    IsEnabledRecordButton = true;
                }
                else
                {
                    IsEnabledRecordButton = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Check the mandatory lfields which have to filled for gettig the maximum label
        /// </summary>
        private void CheckMandatoryFieldsForLable()
        {
            // Only the first missing field is named, checked in the order template name,
            // description, serviceable item type. When none is missing, the label is empty.
            if (IsVisibleTemplateNameMandatorySign)
            {
                MandatoryFieldText = string.Format(SystemVariables.MandatoryFieldMessage, "*Template Name");
            }
            else if (IsVisibleDescriptionMandatorySign)
            {
                MandatoryFieldText = string.Format(SystemVariables.MandatoryFieldMessage, "*Description");
            }
            else if (IsVisibleServiceableIetmTypeMandatorySign)
            {
                MandatoryFieldText = string.Format(SystemVariables.MandatoryFieldMessage, "*Serviceable Item Type");
                return;
            }
            else
            {
                MandatoryFieldText = string.Empty;
            }
        }

        /// <summary>
        /// Deletes the selected row from the grid
        /// </summary>
        private void DeleteRowToolStripMenuItemClick()
        {
            try
            {
                if (JobTemplateDTEntities == null || JobTemplateDTEntities.Count == 0)
                {
                    return;
                }

                if (EventGetIndexOfCell != null)
                {
                    EventGetIndexOfCell();
                }

                // The line bound as selected is removed. If it is null or not in the grid, Remove
                // leaves the grid unchanged. Totals are not recalculated here.
                JobTemplateDTEntities.Remove(SelectedJobTemplateDTEntity);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Inserts a new line above the selected row in the grid
        /// </summary>
        private void InsertRowAboveToolStripMenuItem()
        {
            // An empty grid just gets the usual single blank line.
            if (JobTemplateDTEntities == null || JobTemplateDTEntities.Count == 0)
            {
                ValidateGridAddNewIfNeeded(false, false, false);
                return;
            }

            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }

            // The new line goes in at SelectedRowIndex and pushes the current line down, then
            // focus moves to the new line's Number cell.
            JobTemplateDTEntities.Insert(SelectedRowIndex, new JobTemplateDTEntity());
            FocusedGridCell(SelectedRowIndex, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
        }

        /// <summary>
        /// Opens the user form.
        /// </summary>
        public async void OpenUserForm()
        {
            try
            {
                // Allowed only while the Adjust button is enabled, which is while a saved template
                // is shown locked. Otherwise the user gets the read-exception message through
                // ErrorDialog.
                if (IsEnabledAdjustBtn == false)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);
                }

                // The entry details are looked up by the trimmed template code. No result raises
                // the not-found message.
                ProcessDocEntity processDocEntity = await _createQuotationDB.GetWSUserData(WSTransactionType.JobTemplate, Convert.ToString(JobTemplateCode.Trim()));
                if (processDocEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                }

                // A missing system date is passed on as DateTime.MinValue.
                OpenUserEntered(processDocEntity.UserName, processDocEntity.SystemDate.GetValueOrDefault());
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Opens the user entered.
        /// </summary>
        /// <param name="user">The user.</param>
        /// <param name="entryDate">The entry date.</param>
        private void OpenUserEntered(string user, DateTime entryDate)
        {
            // Nothing happens without a handler.
            if (EventOpenUserEnteredForm != null)
            {
                EventOpenUserEnteredForm(user, entryDate);
            }
        }


        /// <summary>
        /// Closes the form.
        /// </summary>
        private void CloseForm()
        {
            // Closing is left entirely to the view's handler.
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }

        /// <summary>
        /// Delegate for the serviceable item type picker event, handled in the client.
        /// </summary>
        /// <returns>Whether an item type was picked</returns>
        public delegate bool DlgtOpenServiceableItemTypePicker();

        /// <summary>
        /// Event to open WS Picker
        /// </summary>
        public event DlgtOpenServiceableItemTypePicker EventOpenServiceableItemTypePicker;

        /// <summary>
        /// Delegate for the workshop document picker event, handled in the client.
        /// </summary>
        /// <returns>Whether a document was picked</returns>
        public delegate bool DlgtOpenWorkshopPicker(DateTime pickerStartDate, DateTime pickerEndDate);

        /// <summary>
        /// Event to open WS doc Picker
        /// </summary>
        public event DlgtOpenWorkshopPicker EventOpenWorkshopDocPicker;

        /// <summary>
        /// Delegate event for the open images form
        /// </summary>
        /// <param name="partNumber">The part number.</param>
        public delegate void DlgtOpenImagesForm(string partNumber);

        /// <summary>
        /// Event to open view images form
        /// </summary>
        public event DlgtOpenImagesForm EventOpenImagesForm;

        /// <summary>
        /// Event to open user form
        /// </summary>
        public delegate void DlgtOpenUserEnteredForm(string user, DateTime entryDate);

        /// <summary>
        /// Event to open user form
        /// </summary>
        /// <param name="user">The user.</param>
        /// <param name="entryDate">The date the user entered the customer.</param>
        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;

        /// <summary>
        /// Delegate for event EventGetJobInstructionDataFromRichEditControl
        /// <returns>Get data from rich edit control</returns>
        /// </summary>
        /// <param name="isSet">if set to <c>true</c> [is set].</param>
        public delegate void DlgtGetJobInstructionDataFromRichEditControl(bool isSet);

        /// <summary>
        /// Event to get data from rich edit control
        /// </summary>
        public event DlgtGetJobInstructionDataFromRichEditControl EventGetJobInstructionDataFromRichEditControl;

        /// <summary>
        /// Delegate for event EventCloseForm
        /// </summary>
        public delegate void DlgtCloseForm();

        /// <summary>
        /// Event to close form
        /// </summary>
        public event DlgtCloseForm EventCloseForm;

        /// <summary>
        /// Delegate for EventGetIndexOfCell
        /// </summary>
        public delegate void DlgtGetIndexOfCell();

        /// <summary>
        /// GetIndexOfCell Event
        /// </summary>
        public event DlgtGetIndexOfCell EventGetIndexOfCell;

        /// <summary>
        /// Delegate for open inventory picker form Event
        /// </summary>
        /// <param name="row">The row.</param>
        /// <param name="fieldName">Name of the field.</param>
        /// <returns>value open the inventory picker form</returns>
        public delegate bool DlgtOpenInventoryPickerForm(int row, string fieldName);

        /// <summary>
        /// Event to open inventory picker form
        /// </summary>
        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;

        /// <summary>
        /// Delegate to get foucssed grid cell
        /// </summary>
        /// <param name="row">The row.</param>
        /// <param name="fieldName">Name of the field.</param>
        public delegate void DlgtFocusedGridCell(int row, string fieldName);

        /// <summary>
        /// Event to get foucssed grid cell
        /// </summary>
        public event DlgtFocusedGridCell EventFocussedGridCell;

        /// <summary>
        /// Delegate for open inventory location picker Event
        /// </summary>
        /// <param name="row">The row.</param>
        /// <param name="partNumber">The partNumber.</param>
        /// <returns>Whether a location was picked</returns>
        public delegate bool DlgtOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType);

        /// <summary>
        /// Event to open inventory location picker
        /// </summary>
        public event DlgtOpenInventoryLocationPicker EventOpenInventoryLocationPicker;

        /// <summary>
        /// Delegate for open  extended description Event
        /// </summary>
        /// <param name="row">The row.</param>
        public delegate void DlgtOpenExtendedDescription(int row);

        /// <summary>
        /// Event to open extended description
        /// </summary>
        public event DlgtOpenExtendedDescription EventOpenExtendedDescription;

        /// <summary>
        /// Delegate for open  sales price Event
        /// </summary>
        /// <param name="row">The row.</param>
        /// <returns>value to open sales price</returns>
        public delegate bool DlgtOpenSalesPrice(int row);

        /// <summary>
        /// Event to open sales price
        /// </summary>
        public event DlgtOpenSalesPrice EventOpenSalesPrice;
    }
}
