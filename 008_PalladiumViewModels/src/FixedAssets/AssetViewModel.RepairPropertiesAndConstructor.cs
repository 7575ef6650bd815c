/*
 * Holds the bindable state for an asset editing screen: usage and repair dialog inputs, twelve
 * numbered field captions, optional-field data and button flags. Each setter stores its backing
 * field and then raises a change notification. The setters for the usage inputs and for the repair
 * expense type also call UsageOkEnable or RepairOkEnable, so the OK flags are recomputed on each
 * edit. The constructor zeroes the numeric fields, creates the data-access objects and empty
 * collections, and binds each command to its handler. Only then does it run DefaultSettings,
 * LoadIntialData and GetAssetFields, in that order. RequiredFieldsValidations can only switch
 * required-field markers on.
 */
using GalaSoft.MvvmLight;
using System;
using System.Collections.ObjectModel;
using Palladium.DataAccess.Repository;
using GalaSoft.MvvmLight.Command;
using Palladium.Entities;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.DataAccess.Repository.ControlPanel;
using System.Windows;
using Palladium.Reports;
using Palladium.Report.CS;
using Microsoft.Win32;

namespace Palladium.ViewModels.FixedAssets
{
    public partial class AssetViewModel : BaseViewModel
    {


        /// <summary>
        /// Like every property here, the setter writes the backing field before notifying, so a
        /// listener that reads the property inside its change handler sees the new value. Every
        /// assignment notifies, even when the value is unchanged.
        /// </summary>
        public bool IsEnabledLocationTab
        {
            get
            {
                return _isEnabledLocationTab;
            }
            set
            {
                _isEnabledLocationTab = value;
                // The lambda form lets MvvmLight take the property name from the expression, so
                // renaming the property keeps the notification matched to it instead of relying on
                // a hand-typed string.
                RaisePropertyChanged(() => IsEnabledLocationTab);
            }
        }

        public string DisabledTabMessage
        {
            get
            {
                return _disabledTabMessage;
            }
            set
            {
                _disabledTabMessage = value;
                RaisePropertyChanged(() => DisabledTabMessage);
            }
        }

        /// <summary>
        /// Plain int with no range check: any value, including a negative one, is stored and
        /// notified as given.
        /// </summary>
        public int SelectedTabRepairsUsage
        {
            get
            {
                return _selectedTabRepairsUsage;
            }
            set
            {
                _selectedTabRepairsUsage = value;
                RaisePropertyChanged(() => SelectedTabRepairsUsage);
            }
        }

        /// <summary>
        /// Start of the usage range. After notifying, the setter re-runs UsageOkEnable so the usage
        /// OK flag reflects the value just stored.
        /// </summary>
        public decimal UsageFrom
        {
            get
            {
                return _usageFrom;
            }
            set
            {
                _usageFrom = value;
                RaisePropertyChanged(() => UsageFrom);
                // The backing field is already set at this point, so UsageOkEnable works from the
                // new UsageFrom rather than the old one.
                UsageOkEnable();
            }
        }

        /// <summary>
        /// The same recomputation as UsageFrom. This setter stores any decimal, so a UsageTo below
        /// UsageFrom is accepted here.
        /// </summary>
        public decimal UsageTo
        {
            get
            {
                return _usageTo;
            }
            set
            {
                _usageTo = value;
                RaisePropertyChanged(() => UsageTo);
                UsageOkEnable();
            }
        }

        /// <summary>
        /// Unlike the range ends, setting the total only notifies and does not call UsageOkEnable,
        /// so this setter never changes the usage OK flag.
        /// </summary>
        public decimal UsageTotal
        {
            get
            {
                return _usageTotal;
            }
            set
            {
                _usageTotal = value;
                RaisePropertyChanged(() => UsageTotal);
            }
        }

        /// <summary>
        /// Unit text also feeds UsageOkEnable. Null and empty strings are stored unchanged.
        /// </summary>
        public string UsageUnit
        {
            get
            {
                return _usageUnit;
            }
            set
            {
                _usageUnit = value;
                RaisePropertyChanged(() => UsageUnit);
                UsageOkEnable();
            }
        }

        /// <summary>
        /// The usage date is the fourth input that re-runs UsageOkEnable. In this file, UsageFrom,
        /// UsageTo, UsageUnit and this date are the only usage setters that do.
        /// </summary>
        public DateTime AssetUsageDate
        {
            get
            {
                return _assetUsageDate;
            }
            set
            {
                _assetUsageDate = value;
                RaisePropertyChanged(() => AssetUsageDate);
                UsageOkEnable();
            }
        }

        /// <summary>
        /// Enable flag for the usage dialog's OK action. The commands are built without a
        /// can-execute predicate, so enablement is kept in flags like this one rather than in the
        /// command.
        /// </summary>
        public bool IsUsageOKButtonEnabled
        {
            get
            {
                return _isUsageOKButtonEnabled;
            }
            set
            {
                _isUsageOKButtonEnabled = value;
                RaisePropertyChanged(() => IsUsageOKButtonEnabled);
            }
        }

        /// <summary>
        /// Counterpart flag for the repair dialog's OK action, kept the same way as
        /// IsUsageOKButtonEnabled.
        /// </summary>
        public bool IsRepairOKButtonEnabled
        {
            get
            {
                return _isRepairOKButtonEnabled;
            }
            set
            {
                _isRepairOKButtonEnabled = value;
                RaisePropertyChanged(() => IsRepairOKButtonEnabled);
            }
        }

        /// <summary>
        /// This is the only repair input whose setter calls RepairOkEnable. The vendor, document,
        /// cost, additional-info and date setters notify without re-evaluating the repair OK flag.
        /// </summary>
        public string RepairExpenseType
        {
            get
            {
                return _repairExpenseType;
            }
            set
            {
                _repairExpenseType = value;
                RaisePropertyChanged(() => RepairExpenseType);
                RepairOkEnable();
            }
        }

        public string RepairVendorNumber
        {
            get
            {
                return _repairVendorNumber;
            }
            set
            {
                _repairVendorNumber = value;
                RaisePropertyChanged(() => RepairVendorNumber);
            }
        }

        public string RepairVendorDescription
        {
            get
            {
                return _repairVendorDescription;
            }
            set
            {
                _repairVendorDescription = value;
                RaisePropertyChanged(() => RepairVendorDescription);
            }
        }

        public string RepairDocumentNumber
        {
            get
            {
                return _repairDocumentNumber;
            }
            set
            {
                _repairDocumentNumber = value;
                RaisePropertyChanged(() => RepairDocumentNumber);
            }
        }

        /// <summary>
        /// Decimal amount stored as given; zero and negative costs both pass through this setter.
        /// </summary>
        public decimal RepairCost
        {
            get
            {
                return _repairCost;
            }
            set
            {
                _repairCost = value;
                RaisePropertyChanged(() => RepairCost);
            }
        }

        public string RepairAdditionalInfo
        {
            get
            {
                return _repairAdditionalInfo;
            }
            set
            {
                _repairAdditionalInfo = value;
                RaisePropertyChanged(() => RepairAdditionalInfo);
            }
        }

        public DateTime AssetRepairDate
        {
            get
            {
                return _assetRepairDate;
            }
            set
            {
                _assetRepairDate = value;
                RaisePropertyChanged(() => AssetRepairDate);
            }
        }

        public string DepreciationFromToolTip
        {
            get
            {
                return _depreciationFromToolTip;
            }
            set
            {
                _depreciationFromToolTip = value;
                RaisePropertyChanged(() => DepreciationFromToolTip);
            }
        }

        /// <summary>
        /// The name is kept as spelled. The constructor sets this to true after loading, going
        /// through the setter so that a notification is raised.
        /// </summary>
        public bool IsMulitiImageAllow
        {
            get
            {
                return _isMulitiImageAllow;
            }
            set
            {
                _isMulitiImageAllow = value;
                RaisePropertyChanged(() => IsMulitiImageAllow);
            }
        }

        public bool IsDisposalAmountVisible
        {
            get
            {
                return _isDisposalAmountVisible;
            }
            set
            {
                _isDisposalAmountVisible = value;
                RaisePropertyChanged(() => IsDisposalAmountVisible);
            }
        }

        /// <summary>
        /// Starts as true because the constructor writes the backing field directly. That happens
        /// before any binding exists, so no notification is raised for the initial value.
        /// </summary>
        public bool IsReverseDepreciationBtnEnable
        {
            get
            {
                return _isReverseDepreciationBtnEnable;
            }
            set
            {
                _isReverseDepreciationBtnEnable = value;
                RaisePropertyChanged(() => IsReverseDepreciationBtnEnable);
            }
        }

        /// <summary>
        /// Twelve numbered caption properties, Field1Label through Field12Label, follow this
        /// pattern. Each is a string that is stored and notified independently, and null is
        /// allowed.
        /// </summary>
        public string Field1Label
        {
            get
            {
                return _field1Label;
            }
            set
            {
                _field1Label = value;
               RaisePropertyChanged(() => Field1Label);
            }
        }

        public string Field2Label
        {
            get
            {
                return _field2Label;
            }
            set
            {
                _field2Label = value;
                RaisePropertyChanged(() => Field2Label);
            }
        }

        public string Field3Label
        {
            get
            {
                return _field3Label;
            }
            set
            {
                _field3Label = value;
                RaisePropertyChanged(() => Field3Label);
            }
        }

        public string Field4Label
        {
            get
            {
                return _field4Label;
            }
            set
            {
                _field4Label = value;
                RaisePropertyChanged(() => Field4Label);
            }
        }

        public string Field5Label
        {
            get
            {
                return _field5Label;
            }
            set
            {
                _field5Label = value;
                RaisePropertyChanged(() => Field5Label);
            }
        }

        public string Field6Label
        {
            get
            {
                return _field6Label;
            }
            set
            {
                _field6Label = value;
                RaisePropertyChanged(() => Field6Label);
            }
        }

        public string Field7Label
        {
            get
            {
                return _field7Label;
            }
            set
            {
                _field7Label = value;
                RaisePropertyChanged(() => Field7Label);
            }
        }

        public string Field8Label
        {
            get
            {
                return _field8Label;
            }
            set
            {
                _field8Label = value;
                RaisePropertyChanged(() => Field8Label);
            }
        }

        public string Field9Label
        {
            get
            {
                return _field9Label;
            }
            set
            {
                _field9Label = value;
                RaisePropertyChanged(() => Field9Label);
            }
        }

        public string Field10Label
        {
            get
            {
                return _field10Label;
            }
            set
            {
                _field10Label = value;
                RaisePropertyChanged(() => Field10Label);
            }
        }

        public string Field11Label
        {
            get
            {
                return _field11Label;
            }
            set
            {
                _field11Label = value;
                RaisePropertyChanged(() => Field11Label);
            }
        }

        public string Field12Label
        {
            get
            {
                return _field12Label;
            }
            set
            {
                _field12Label = value;
                RaisePropertyChanged(() => Field12Label);
            }
        }

        /// <summary>
        /// The collection is backed by _assetOptEntity, while the single AssetOptEntity below uses
        /// _assetOptEntity1, so the two are easy to swap when editing. Replacing the whole
        /// collection notifies here, but adds and removes inside it are reported by
        /// ObservableCollection itself.
        /// </summary>
        public ObservableCollection<OptFieldsEntity> AssetOptEntities
        {
            get
            {
                return _assetOptEntity;
            }
            set
            {
                _assetOptEntity = value;
                RaisePropertyChanged(() => AssetOptEntities);
            }
        }

        public OptFieldsEntity AssetOptEntity
        {
            get
            {
                return _assetOptEntity1;
            }
            set
            {
                _assetOptEntity1 = value;
                RaisePropertyChanged(() => AssetOptEntity);
            }
        }

        /// <summary>
        /// IsCancel only stores and notifies; setting it runs no other logic in this file.
        /// </summary>
        public bool IsCancel
        {
            get
            {
                return _isCancel;
            }
            set
            {
                _isCancel = value;
                RaisePropertyChanged(() => IsCancel);
            }
        }

        #region CommandHandlers

        /// <summary>
        /// Each command is assigned once in the constructor. The public setters let other code
        /// replace a command, but these auto-properties raise no notification, so an existing
        /// binding keeps the old instance.
        /// </summary>
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand DeleteAllDepreciationCommand { get; set; }
        public RelayCommand NewAssetCommand { get; set; }
        public RelayCommand SaveAssetDetailsCommand { get; set; }
        public RelayCommand EditAssetCommand { get; set; }
        public RelayCommand DeleteAssetCommand { get; set; }
        public RelayCommand CloseAddEditAssetFormCommand { get; set; }
        public RelayCommand AssetTypeChangeCommand { get; set; }
        public RelayCommand DeleteDepreciationHistoryDataCommand { get; set; }
        public RelayCommand SummeryRecalculateCommand { get; set; }
        public RelayCommand CloseLocationFormCommand { get; set; }
        public RelayCommand LocationFormOKCommand { get; set; }
        public RelayCommand ChangeLocationCommand { get; set; }
        public RelayCommand EditLocationCommand { get; set; }
        public RelayCommand AssetLocationBuildingChangedCommand { get; set; }
        public RelayCommand DeleteLocationCommand { get; set; }
        public RelayCommand NewAssetFileCommand { get; set; }
        public RelayCommand DeleteAssetFilesCommand { get; set; }
        public RelayCommand ExtractAssetFileCommand { get; set; }
        public RelayCommand EjectAssetFileCommand { get; set; }
        public RelayCommand DeleteRepairMaintenanceTabDataCommand { get; set; }
        public RelayCommand NewRepairMaintenanceCommand { get; set; }
        public RelayCommand EditRepairMaintenanceCommand { get; set; }
        public RelayCommand CloseUsageFormCommand { get; set; }
        public RelayCommand UsageOKClickCommand { get; set; }
        public RelayCommand CloseRepairFormCommand { get; set; }
        public RelayCommand RepairOKClickCommand { get; set; }
        public RelayCommand SelectCostTypeCommand { get; set; }
        public RelayCommand CloseCostTypeFormCommand { get; set; }
        public RelayCommand CostTypeOKClickCommand { get; set; }
        public RelayCommand SelectDocumentCommand { get; set; }
        public RelayCommand SelectDocumentPickerCommand { get; set; }
        public RelayCommand OpenVendorPickerCommand { get; set; }
        public RelayCommand NewSubAssetCommand { get; set; }
        public RelayCommand DeleteSubAssetCommand { get; set; }
        public RelayCommand OpenProjectsPickerCommand { get; set; }
        public RelayCommand OpenCenterPickerCommand { get; set; }
        public RelayCommand OpenAssetTypeFormCommand { get; set; }
        public RelayCommand OpenAssetDisposalPickerCommand { get; set; }
        public RelayCommand OpenVendorPickerFormCommand { get; set; }
        public RelayCommand SelectDocumentForCapexCommand { get; set; }

        #endregion

        #region Event Handlers
        /// <summary>
        /// These are field-like events, and in C# such an event with no subscribers is null, so it
        /// must be null-checked or invoked with ?. before raising. The first two share the same
        /// delegate type for opening and closing the add/edit form.
        /// </summary>
        public event dlgtOpenAddEditAssetForm eventOpenAddEditAssetForm;
        public event dlgtOpenAddEditAssetForm eventCloseAddEditAssetForm;
        public event dlgtClosAssetLocationForm eventCloseAssetLocationForm;
        public event dlgtOpenAssetLocationForm eventOpenAssetLocationForm;
        public event DlgtCloseAssetRepairsMaintenanceUsageForm EventCloseAssetRepairsMaintenanceUsageForm;
        public event DlgtOpenAssetRepairsMaintenanceUsageForm EventOpenAssetRepairsMaintenanceUsageForm;
        public event DlgtCloseAssetRepairsMaintenanceRepairForm EventCloseAssetRepairsMaintenanceRepairForm;
        public event DlgtOpenAssetRepairsMaintenanceRepairForm EventOpenAssetRepairsMaintenanceRepairForm;
        public event DlgtCloseCostTypePickerForm EventCloseCostTypePickerForm;
        public event DlgtOpenCostTypePickerForm EventOpenCostTypePickerForm;
        public event DlgtOpenSelectDocumentForm EventOpenSelectDocumentForm;
        public event DlgtOpenSelectDocumentPickerForm EventOpenSelectDocumentPickerForm;
        public event DlgtOpenSelectDocumentForCapexForm EventOpenSelectDocumentForCapexForm;
        public event DlgtOpenSubAssetPickerForm EventOpenSubAssetPickerForm;
        public event DlgtOpenAssetDisposalPickerForm EventOpenAssetDisposalPickerForm;
        public event DlgtOpenVendorPickerForm EventOpenVendorPickerForm;
        public event DlgtOpenProjectsPickerForm EventOpenProjectsPickerForm;
        public event DlgtOpenCenterPickerForm EventOpenCenterPickerForm;
        public event DlgtOpenAssetTypePickerForm EventOpenAssetTypePickerForm;
        public event DlgtOpenVendorPicker EventOpenVendorPicker;
        public event dlgtOpenMandatoryFieldsForm eventOpenMandatoryFieldsForm;

        #endregion Event Handlers

        /// <summary>
        /// Construction order matters: backing fields, data-access objects and collections all
        /// exist before any command can fire or any default or loading call runs.
        /// </summary>
        public AssetViewModel()
        {
            // Numeric backing fields are written directly, so no notifications fire and no setter
            // logic runs. A new view model starts with rate, period and all value amounts at zero.
            _intRate = 0;
            _period = 0;
            _purchasePrice = 0;
            _residualValue = 0;
            _insuredValue = 0;
            _salvageValue = 0;
            _replacementValue = 0;
            // Set through the property rather than the field, so its setter runs, and the value
            // starts as an empty string instead of null.
            LocationAssetCode = String.Empty;
            _isReverseDepreciationBtnEnable = true;
            // The data-access objects are created per view model instance and exist before
            // DefaultSettings, LoadIntialData and GetAssetFields are called below.
            _assetDB = new AssetDB();
            _commonAccessDB = new CommonAccessDB();
            _companyOptionsDB = new CompanyOptionsDB();
            // Collections start empty rather than null, so bindings and handlers can enumerate or
            // add to them at once. SelectedAssetType and SelectedExpenseType start as blank
            // entities, which means the SelectedAssetType == null test in
            // RequiredFieldsValidations stays false until something assigns null.
            DepreciationHistory = new DepreciationHistoryEntity();
            DepreciationHistoryItemsList = new ObservableCollection<string>();
            AllAssets = new ObservableCollection<AssetEntity>();
            SelectedAssetItems = new ObservableCollection<AssetEntity>();
            AssetImages = new ObservableCollection<AssetImgEntity>();
            DepreciationHistoryItems = new ObservableCollection<DepreciationHistoryEntity>();
            DepreciationHistoryItemsToInsert = new ObservableCollection<DepreciationHistoryEntity>();
            SelectedAssetType = new AssetTypeEntity();
            SelectedDepreciationHistoryData = new ObservableCollection<DepreciationHistoryEntity>();
            Departments = new ObservableCollection<DepartmentEntity>();
            SelectedAssetFiles = new ObservableCollection<AssetFilesEntity>();
            SelectedAssetsRepairData = new ObservableCollection<AssetRepairEntity>();
            SelectedAssetsUsageData = new ObservableCollection<AssetUsageEntity>();
            SelectedExpenseType = new ExpenseTypeEntity();
            AssetTypes = new ObservableCollection<AssetTypeEntity>();

            // Each command gets only an execute delegate, so MvvmLight's CanExecute returns true
            // for all of them.
            FilterCommand = new RelayCommand(FilterActiveRecord);
            NewAssetCommand = new RelayCommand(AddAsset);
            EditAssetCommand = new RelayCommand(EditAsset);
            DeleteAssetCommand = new RelayCommand(DeleteAssetClick);
            SaveAssetDetailsCommand = new RelayCommand(SaveAssetDetails);
            DeleteAllDepreciationCommand = new RelayCommand(DeleteDepreciationHistoryItems);
            CloseAddEditAssetFormCommand = new RelayCommand(CloseAddEditAssetForm);
            AssetTypeChangeCommand = new RelayCommand(AssetTypeChangeClick);
            DeleteDepreciationHistoryDataCommand = new RelayCommand(DeleteDepreciationHistoryData);
            SummeryRecalculateCommand = new RelayCommand(SummeryRecalculateClick);
            CloseLocationFormCommand = new RelayCommand(CloseLocationForm);
            LocationFormOKCommand = new RelayCommand(LocationFormOKClick);
            ChangeLocationCommand = new RelayCommand(ChangeLocation);
            EditLocationCommand = new RelayCommand(EditLocation);
            AssetLocationBuildingChangedCommand = new RelayCommand(AssetLocationBuildingChanged);
            DeleteLocationCommand = new RelayCommand(DeleteLocationItem);
            NewAssetFileCommand = new RelayCommand(NewAssetFile);
            DeleteAssetFilesCommand = new RelayCommand(DeleteAssetFilesData);
            ExtractAssetFileCommand = new RelayCommand(ExtractAssetFile);
            EjectAssetFileCommand = new RelayCommand(EjectAssetFile);
            DeleteRepairMaintenanceTabDataCommand = new RelayCommand(DeleteRepairMaintenanceTabData);
            NewRepairMaintenanceCommand = new RelayCommand(NewRepairMaintenance);
            EditRepairMaintenanceCommand = new RelayCommand(EditRepairMaintenance);
            CloseUsageFormCommand = new RelayCommand(CloseUsageForm);
            UsageOKClickCommand = new RelayCommand(UsageOKClick);
            CloseRepairFormCommand = new RelayCommand(CloseRepairForm);
            RepairOKClickCommand = new RelayCommand(RepairOKClick);
            SelectCostTypeCommand = new RelayCommand(SelectCostType);
            CloseCostTypeFormCommand = new RelayCommand(CloseCostTypeForm);
            CostTypeOKClickCommand = new RelayCommand(CostTypeOKClick);
            SelectDocumentCommand = new RelayCommand(SelectDocument);
            SelectDocumentForCapexCommand = new RelayCommand(SelectDocumentForCapex);
            OpenVendorPickerCommand = new RelayCommand(OpenVendorPicker);
            NewSubAssetCommand = new RelayCommand(NewSubAssetClick);
            DeleteSubAssetCommand = new RelayCommand(DeleteSubAssetClick);
            OpenProjectsPickerCommand = new RelayCommand(OpenProjectsPickerClick);
            OpenCenterPickerCommand = new RelayCommand(OpenCenterPickerClick);
            OpenAssetTypeFormCommand = new RelayCommand(OpenAssetTypeFormClick);
            OpenAssetDisposalPickerCommand = new RelayCommand(OpenAssetDisposalPickerClick);
            OpenVendorPickerFormCommand = new RelayCommand(OpenVendorPickerFormClick);
            SelectDocumentPickerCommand = new RelayCommand(SelectDocumentPickerFromRepairTab);
            // CompanyOptionEntity receives a fresh instance before DefaultSettings and
            // LoadIntialData run, so it is non-null during both.
            CompanyOptionEntity = new CoOptEntity();
            // DefaultSettings runs first, so LoadIntialData and GetAssetFields both run after the
            // flags and DeprecationFrom have been reset.
            DefaultSettings();
            LoadIntialData();
            // Set after loading and through the property, so its change notification is raised.
            IsMulitiImageAllow = true;
            GetAssetFields();
        }

        /// <summary>
        /// Resets the navigation buttons, OK buttons and required-field markers to a fresh-form
        /// state. It is public, so the form can be reset without building a new view model.
        /// </summary>
        public void DefaultSettings()
        {
            IsDeleteAllEnabled = false;
            PreviousButton = false;
            NextButton = false;
            AddAnotherButton = false;
            IsLableButtonVisible = false;
            DisposalDate = null;
            // Gives the first day of the current month. For example, if today is the 17th, Year
            // and Month come from today and the day is fixed at 1, giving day 1 of that same
            // month.
            DeprecationFrom = new DateTime(DateTime.Now.Year, DateTime.Now.Month, 1);
            // Most required-field markers start visible to match an empty form. The
            // depreciation-method marker is the exception and starts hidden.
            IsRequiredCodeLabelVisible = true;
            IsRequiredDescLabelVisible = true;
            IsRequiredPurchasePriceLabelVisible = true;
            IsRequiredAssetTypeLabelVisible = true;
            IsRequiredFieldsLabelVisible = true;
            IsRequiredDepreciationMethodLabelVisible = false;
            // The OK, location OK and eject buttons all start disabled.
            IsOKButtonEnabled = false;
            IsLocationOKButtonEnabled = false;
            IsEjectButtonEnabled = false;
        }

        /// <summary>
        /// Only ever sets markers to true and never clears them, so a marker shown earlier stays
        /// visible after its field is filled unless other code hides it. Each failing check also
        /// turns on the general IsRequiredFieldsLabelVisible marker.
        /// </summary>
        public void RequiredFieldsValidations()
        {
            // A null code and an empty string are treated alike; a code made only of spaces passes
            // this check.
            if(String.IsNullOrEmpty(AssetCode))
            {
                IsRequiredCodeLabelVisible = true;
                IsRequiredFieldsLabelVisible = true;
            }

            if (String.IsNullOrEmpty(AssetDescription))
            {
                IsRequiredDescLabelVisible = true;
                IsRequiredFieldsLabelVisible = true;
            }

            // Zero and null purchase price both count as missing: a price of 0 shows the marker
            // just as no price at all does.
            if (PurchasePrice == 0 || PurchasePrice == null)
            {
                IsRequiredPurchasePriceLabelVisible = true;
                IsRequiredFieldsLabelVisible = true;
            }

            // Checks for null only, so a blank AssetTypeEntity, such as the one the constructor
            // assigns, passes this test.
            if (SelectedAssetType == null)
            {
                IsRequiredAssetTypeLabelVisible = true;
                IsRequiredFieldsLabelVisible = true;
            }
        }
    }
}
