/*
 * Holds the editing state for one fixed asset. Private fields hold the asset's details, files,
 * location, sub-assets, and repair and usage records, along with flags that show, hide or enable
 * parts of the screen. Most properties store a value and raise a change notification with no
 * further logic. Three kinds of setter do more: SearchText runs SearchRow,
 * SelectedDepreciationDate runs IsDeleteButtonDisabled, and the mandatory code, description and
 * asset type setters call OKEnable. Each of these calls happens after the backing field has been
 * assigned, so any code it reaches reads the new value.
 */
using System;
using System.Collections.ObjectModel;
using System.IO;
using System.Windows;
using System.Windows.Threading;
using DevExpress.Xpf.Core;
using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Threading;
using GrapeCity.ActiveReports.Document;
using Palladium.Common;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.Entities;
using Palladium.Reports;

namespace Palladium.ViewModels.FixedAssets
{
    public partial class AssetViewModel : BaseViewModel
    {
        #region First Tab - Details

        #region Private Variables

        /// <summary>
        /// Public nullable field with no change notification, so assigning it does not refresh
        /// bindings; null means no value and is distinct from a zero result.
        /// </summary>
        public System.Nullable<decimal> ProfitOrLossOnSale;
        /// <summary>
        /// Backs SelectedAssetItem; the separate _asset field backs Asset, so the two references
        /// can point to different entities.
        /// </summary>
        private Palladium.Entities.AssetEntity _selectedAssetItem;
        private Palladium.Entities.AssetEntity _asset;
        private Palladium.Entities.AssetImgEntity _assetImageSearch;
        private Palladium.Entities.VendorEntity _vendors;
        /// <summary>
        /// Backs the AllAssets property, not a property named Assets.
        /// </summary>
        private ObservableCollection<Palladium.Entities.AssetEntity> _assets;
        /// <summary>
        /// Multi-selection counterpart of _selectedAssetItem, exposed as SelectedAssetItems.
        /// </summary>
        private ObservableCollection<Palladium.Entities.AssetEntity> _selectedAssetItems;
        private ObservableCollection<AssetImgEntity> _assetImages;
        private ObservableCollection<Palladium.Entities.DepreciationHistoryEntity> _depreciationHistoryItems;
        /// <summary>
        /// Backs DepreciationHistoryItemsToInsert and is kept apart from _depreciationHistoryItems,
        /// so building up rows here does not change the list bound through
        /// DepreciationHistoryItems.
        /// </summary>
        private ObservableCollection<Palladium.Entities.DepreciationHistoryEntity> _depreciationHistoryItemsToInsert;
        private Palladium.Entities.DepreciationHistoryEntity _depreciationHistory;
        private ObservableCollection<Palladium.Entities.DepreciationHistoryEntity> _depreciationHistoryData;
        private ObservableCollection<Palladium.Entities.DepreciationHistoryEntity> _selectedDepreciationHistoryData;
        private ObservableCollection<Palladium.Entities.DepreciationMethodEntity> _depreciationMethods;
        private Palladium.Entities.DepreciationHistoryEntity _depreciationHistoryitem;
        /// <summary>
        /// Holds plain strings rather than DepreciationHistoryEntity rows, so it carries no entity
        /// data beyond the text.
        /// </summary>
        private ObservableCollection<string> _depreciationHistoryItemsList;
        private ObservableCollection<Palladium.Entities.AssetLocationEntity> _assetLocations;
        private Palladium.Entities.AssetLocationEntity _selectedAssetLocation;
        private ObservableCollection<Palladium.Entities.BuildingLocationEntity> _assetLocationBuildings;
        private Palladium.Entities.BuildingLocationEntity _selectedAssetLocationBuilding;
        private ObservableCollection<Palladium.Entities.DepartmentEntity> _departments;
        private Palladium.Entities.DepartmentEntity _selectedDepartment;
        private ObservableCollection<Palladium.Entities.AssetFilesEntity> _assetFiles;
        private ObservableCollection<Palladium.Entities.AssetFilesEntity> _selectedAssetFiles;
        private ObservableCollection<Palladium.Entities.AssetTypeEntity> _assetTypes;
        private ObservableCollection<Palladium.Entities.SubAssetEntity> _subAssets;
        private ObservableCollection<Palladium.Entities.AssetEntity> _allSubAssets;
        private Palladium.Entities.AssetEntity _selectedSubAsset;

        private ObservableCollection<Palladium.Entities.AssetRepairEntity> _assetsRepairData;
        private ObservableCollection<Palladium.Entities.AssetRepairEntity> _selectedAssetsRepairData;
        private ObservableCollection<Palladium.Entities.AssetUsageEntity> _assetsUsageData;
        private ObservableCollection<Palladium.Entities.AssetUsageEntity> _selectedAssetsUsageData;
        private ObservableCollection<Palladium.Entities.ExpenseTypeEntity> _expenseTypes;
        private Palladium.Entities.ExpenseTypeEntity _selectedExpenseType;

        /// <summary>
        /// Data-access objects have no initializers, so they stay null until assigned.
        /// </summary>
        private Palladium.DataAccess.Repository.FixedAssets.AssetDB _assetDB;
        private Palladium.DataAccess.Repository.CommonAccessDB _commonAccessDB;
        private Palladium.DataAccess.Repository.ControlPanel.CompanyOptionsDB _companyOptionsDB;
        /// <summary>
        /// Backs SearchText; assigning through the property, not this field, is what triggers
        /// SearchRow.
        /// </summary>
        private string _searchText;

        private string _assetCode; //mandatory
        private string _selectedDepreciationDate;

        /// <summary>
        /// Like every bool field here without an initializer, this starts as false.
        /// </summary>
        private bool _chkIsActive;
        private bool _isDeleteAllEnabled;
        private bool _isLableButtonVisible;
        private bool _islblClosingVisible;
        private bool _isClosingBalanceVisible;



        private string _assetDescription; //mandatory
        private Palladium.Entities.AssetTypeEntity _selectedAssetType; //mandatory
        private string _project;



        /// <summary>
        /// Nullable so that an empty input (null) can be told apart from an entered zero.
        /// </summary>
        private System.Nullable<decimal> _quantity; //mandatory
        private System.Nullable<System.DateTime> _deprecationFrom; //mandatory
        private string _serialNumber;
        private string _tagNumber;
        private System.Nullable<System.DateTime> _disposalDate;
        private string _disposalNumber;
        private System.Nullable<decimal> _disposalAmount;
        private string _vendNumber;

        /// <summary>
        /// Nullable for the same reason as _quantity: null means not yet entered.
        /// </summary>
        private System.Nullable<DateTime> _purchaseDate; //mandatory
        private string _financeMethod;
        private System.Nullable<decimal> _intRate;
        private System.Nullable<decimal> _period;
        private string _accountNumber;
        private string _capexOrder;
        private System.Nullable<decimal> _purchasePrice;//mandatory
        private System.Nullable<decimal> _residualValue; //mandatory
        private System.Nullable<decimal> _insuredValue;
        private System.Nullable<decimal> _salvageValue;
        private System.Nullable<decimal> _replacementValue;
        private System.Nullable<decimal> _depreciableValue;

        /// <summary>
        /// Twelve free-text values, numbered in step with _field1Label through _field12Label, so a
        /// change to one numbered field usually needs its label too.
        /// </summary>
        private string _field1;
        private string _field2;
        private string _field3;
        private string _field4;
        private string _field5;
        private string _field6;
        private string _field7;
        private string _field8;
        private string _field9;
        private string _field10;
        private string _field11;
        private string _field12;
        /// <summary>
        /// Declared as a private auto-property rather than a field, so it has a hidden backing
        /// store and no change notification.
        /// </summary>
        private ObservableCollection<Palladium.Entities.OptFieldsEntity> _assetOptEntity { get; set; }
        private string _notes;
        /// <summary>
        /// Nullable bool, so it can hold three states (true, false or null), unlike the plain bool
        /// _chkIsActive behind ChkIsActive.
        /// </summary>
        private System.Nullable<bool> _isChkInActive;
        private System.Nullable<bool> _isChkSubAsset;

        private System.Nullable<decimal> _revaluationValue;
        private System.Nullable<bool> _revaluationValueStatus;
        private bool _isRevaluationValueStatusEnable;
        private bool _isRevaluationValueEnable;
        /// <summary>
        /// Five opening amounts, numbered in step with _cboMethodOther1SelectedItem through
        /// _cboMethodOther5SelectedItem, so index N in one set pairs with index N in the other.
        /// </summary>
        private System.Nullable<decimal> _openingAccumulatedDepreciation1;
        private System.Nullable<decimal> _openingAccumulatedDepreciation2;
        private System.Nullable<decimal> _openingAccumulatedDepreciation3;
        private System.Nullable<decimal> _openingAccumulatedDepreciation4;
        private System.Nullable<decimal> _openingAccumulatedDepreciation5;

        private Palladium.Entities.DepreciationMethodEntity _cboMethodOther1SelectedItem;
        private Palladium.Entities.DepreciationMethodEntity _cboMethodOther2SelectedItem;
        private Palladium.Entities.DepreciationMethodEntity _cboMethodOther3SelectedItem;
        private Palladium.Entities.DepreciationMethodEntity _cboMethodOther4SelectedItem;
        private Palladium.Entities.DepreciationMethodEntity _cboMethodOther5SelectedItem;
        private string _barcode;
        private string _vendInvoiceNumber;

        /// <summary>
        /// Public field with no notification; setting it does not update any binding.
        /// </summary>
        public bool IsEdit;

        /// <summary>
        /// Navigation and add-another button flags; all start as false.
        /// </summary>
        private bool _previousButton;
        private bool _nextButton;
        private bool _addAnotherButton;
        /// <summary>
        /// Visibility flags for the required-field markers, one per mandatory input plus a general
        /// one; all start as false.
        /// </summary>
        private bool _isRequiredCodeLabelVisible;
        private bool _isRequiredDescLabelVisible;
        private bool _isRequiredAssetTypeLabelVisible;
        private bool _isRequiredPurchasePriceLabelVisible;
        private bool _isRequiredPurchaseDateLabelVisible;
        private bool _isRequiredDepreciateFromLabelVisible;
        private bool _isRequiredFieldsLabelVisible;
        private bool _isRequiredDepreciationMethodLabelVisible;
        private bool _isOKButtonEnabled;
        private string _vendDesc;
        private string _costCenters;
        /// <summary>
        /// Nullable, so null means not computed, as distinct from a computed total of zero.
        /// </summary>
        private System.Nullable<decimal> _totalAccumulatedDepreciation;
        private System.Nullable<decimal> _closingBalanceValue;
        private bool _isTextCodeEnabled;

        #region Fourth Tab - Location
        /// <summary>
        /// Location tab state: the strings below start as null and the flags as false.
        /// </summary>
        private string _lastLocation;
        /// <summary>
        /// Public field without notification, like IsEdit, but kept separate so that location
        /// editing and detail editing are tracked apart.
        /// </summary>
        public bool IsLocationEdit;
        private bool _isLocationOKButtonEnabled;
        private string _floor;
        private string _room;
        private string _custodian;
        private string _contactNumber;
        private string _email;

        /// <summary>
        /// Nullable, so no transfer date (null) can be told apart from a chosen date.
        /// </summary>
        private System.Nullable<DateTime> _transferDate;

        /// <summary>
        /// Public string with no notification, separate from _assetCode, so it can hold a different
        /// code from the one shown on the details tab.
        /// </summary>
        public string LocationAssetCode;
        private bool _requiredBuildinglblVisible;

        /// <summary>
        /// The only flag in this group with an initializer: it starts as true, while the flags
        /// without one start as false.
        /// </summary>
        private bool _cboLocationDepartment = true;
        /// <summary>
        /// The explicit false is the same as the default for bool; it marks this as the initial
        /// opposite of _cboLocationDepartment.
        /// </summary>
        private bool _lblLocationDepartment = false;

        /// <summary>
        /// Nullable long, so null means no location record rather than an id of zero.
        /// </summary>
        private System.Nullable<long> _locationId;

        #endregion

        private bool _isAssetBuildingEnabled;
        private bool _isEjectButtonEnabled;
        /// <summary>
        /// Plain long, so it starts as zero, not null, until assigned.
        /// </summary>
        public long SelectedRepairUsageID;

        #region Button Controls disable and enabled
        /// <summary>
        /// Tab enable flags start as false until code sets them.
        /// </summary>
        private bool _isEnabledFilesTab;
        private bool _isEnabledLocationTab;
        private bool _isEnabledRepairMaintenanceTab;
        private bool _isEnabledSubAssetsTab;

        /// <summary>
        /// Text for the disabled tabs; null until assigned.
        /// </summary>
        private string _disabledTabMessage;
        #endregion
        //Fifth Tab - Repair and Maintenance
        private int _selectedTabRepairsUsage;
        /// <summary>
        /// Non-nullable decimals, so they start at zero, and an empty value cannot be told apart
        /// from a real zero.
        /// </summary>
        private decimal _usageFrom;
        private decimal _usageTo;
        private decimal _usageTotal;
        private string _usageUnit;
        /// <summary>
        /// Non-nullable DateTime, so until assigned it holds DateTime.MinValue, not "no date".
        /// </summary>
        private DateTime _assetUsageDate;
        private bool _isUsageOKButtonEnabled;
        private bool _isRepairOKButtonEnabled;
        private string _repairExpenseType;
        private string _repairVendorNumber;
        private string _repairVendorDescription;
        private string _repairDocumentNumber;
        /// <summary>
        /// Non-nullable, so the repair cost starts at zero.
        /// </summary>
        private decimal _repairCost;
        private string _repairAdditionalInfo;
        /// <summary>
        /// Same as _assetUsageDate: DateTime.MinValue until assigned.
        /// </summary>
        private DateTime _assetRepairDate;
        /// <summary>
        /// Tooltip text for the depreciate-from input; null until assigned.
        /// </summary>
        private string _depreciationFromToolTip;

        /// <summary>
        /// Public fields with no notification, one for each record kind, so usage and repair edits
        /// are tracked apart.
        /// </summary>
        public bool IsUsageEdit;
        public bool IsRepairEdit;

        /// <summary>
        /// Picker view models held as public fields with no notification; each is null until
        /// assigned.
        /// </summary>
        public VendorPickViewModel VendorPickViewModelObj;
        public RepairDocumentPickerViewModel RepairDocumentPickerViewModelObj;
        public SubAssetPickerViewModel SubAssetPickerViewModelObj;
        public ProjectsPickerViewModel ProjectsPickerViewModelObj;
        public CenterPickerViewModel CenterPickerViewModelObj;

        /// <summary>
        /// Public, non-notifying reference to an AssetTypeViewModel, null until assigned.
        /// </summary>
        public AssetTypeViewModel AssetTypeViewModelObj;

        public AssetDisposalPickerViewModel AssetDisposalPickerViewModelObj;

        #endregion
        #endregion

        #region Public Fields

        /// <summary>
        /// Nullable Guid, so null means no centre is chosen.
        /// </summary>
        public System.Nullable<Guid> CenterID;
        /// <summary>
        /// Company options list, plus one chosen entry below; both are public fields without
        /// notification.
        /// </summary>
        public ObservableCollection<CoOptEntity> AllCompanyOptions;

        public CoOptEntity CompanyOptionEntity;

        #endregion

        #region Private field
        /// <summary>
        /// Flags from the private field region; both start as false until assigned.
        /// </summary>
        private bool _isMulitiImageAllow;
        private bool _isDisposalAmountVisible;
        private bool _isReverseDepreciationBtnEnable;
        /// <summary>
        /// Label texts numbered in step with _field1 through _field12.
        /// </summary>
        private string _field1Label;
        private string _field2Label;
        private string _field3Label;
        private string _field4Label;
        private string _field5Label;
        private string _field6Label;
        private string _field7Label;
        private string _field8Label;
        private string _field9Label;
        private string _field10Label;
        private string _field11Label;
        private string _field12Label;

        /// <summary>
        /// A single OptFieldsEntity, apart from the collection held by the _assetOptEntity
        /// auto-property.
        /// </summary>
        private OptFieldsEntity _assetOptEntity1;

        /// <summary>
        /// Starts as false.
        /// </summary>
        private bool _isCancel;
        #endregion

        #region Properties

        /// <summary>
        /// Like every setter in this region, it assigns and notifies with no equality check, so
        /// assigning the same value again still raises PropertyChanged.
        /// </summary>
        public Palladium.Entities.AssetEntity SelectedAssetItem
        {
            get { return _selectedAssetItem; }
            set
            {
                _selectedAssetItem = value; RaisePropertyChanged(() => SelectedAssetItem);
            }
        }

        public Palladium.Entities.AssetEntity Asset
        {
            get { return _asset; }
            set { _asset = value; RaisePropertyChanged(() => Asset); }
        }

        public Palladium.Entities.AssetImgEntity AssetImageSearch
        {
            get { return _assetImageSearch; }
            set { _assetImageSearch = value; RaisePropertyChanged(() => AssetImageSearch); }
        }

        public Palladium.Entities.VendorEntity Vendors
        {
            get { return _vendors; }
            set
            {
                _vendors = value; RaisePropertyChanged(() => Vendors);
            }
        }

        /// <summary>
        /// Assigning a new collection raises PropertyChanged for AllAssets. Adding or removing
        /// items raises only the collection's own CollectionChanged event, and that is enough for a
        /// bound list.
        /// </summary>
        public ObservableCollection<Palladium.Entities.AssetEntity> AllAssets
        {
            get { return _assets; }
            set
            {
                _assets = value; RaisePropertyChanged(() => AllAssets);
            }
        }

        public ObservableCollection<Palladium.Entities.AssetEntity> SelectedAssetItems
        {
            get { return _selectedAssetItems; }
            set
            {
                _selectedAssetItems = value; RaisePropertyChanged(() => SelectedAssetItems);
            }
        }

        public ObservableCollection<Palladium.Entities.AssetImgEntity> AssetImages
        {
            get { return _assetImages; }
            set
            {
                _assetImages = value; RaisePropertyChanged(() => AssetImages);
            }
        }

        /// <summary>
        /// Exposes _depreciationHistoryItems; DepreciationHistoryData below is a separate
        /// collection of the same entity type.
        /// </summary>
        public ObservableCollection<Palladium.Entities.DepreciationHistoryEntity
            > DepreciationHistoryItems
        {
            get { return _depreciationHistoryItems; }
            set
            {
                _depreciationHistoryItems = value; RaisePropertyChanged(() => DepreciationHistoryItems);
            }
        }


        /// <summary>
        /// Replacing this collection notifies bindings; mutating it in place raises only
        /// CollectionChanged.
        /// </summary>
        public ObservableCollection<Palladium.Entities.DepreciationHistoryEntity> DepreciationHistoryItemsToInsert
        {
            get { return _depreciationHistoryItemsToInsert; }

            set
            {
                _depreciationHistoryItemsToInsert = value; RaisePropertyChanged(() => DepreciationHistoryItemsToInsert);
            }
        }

        public ObservableCollection<Palladium.Entities.DepreciationHistoryEntity> DepreciationHistoryData
        {
            get { return _depreciationHistoryData; }
            set
            {
                _depreciationHistoryData = value; RaisePropertyChanged(() => DepreciationHistoryData);
            }
        }

        /// <summary>
        /// Selection collection for DepreciationHistoryData, separate from the data collection
        /// itself.
        /// </summary>
        public ObservableCollection<Palladium.Entities.DepreciationHistoryEntity> SelectedDepreciationHistoryData
        {
            get { return _selectedDepreciationHistoryData; }
            set
            {
                _selectedDepreciationHistoryData = value; RaisePropertyChanged(() => SelectedDepreciationHistoryData);
            }
        }

        public ObservableCollection<string> DepreciationHistoryItemsList
        {
            get { return _depreciationHistoryItemsList; }
            set
            {
                _depreciationHistoryItemsList = value; RaisePropertyChanged(() => DepreciationHistoryItemsList);
            }
        }

        public ObservableCollection<Palladium.Entities.DepreciationMethodEntity> DepreciationMethods
        {
            get { return _depreciationMethods; }

            set
            {
                _depreciationMethods = value; RaisePropertyChanged(() => DepreciationMethods);
            }
        }

        #region 4th Tab - Location
        public ObservableCollection<Palladium.Entities.AssetLocationEntity> AssetLocations
        {
            get { return _assetLocations; }
            set
            {
                _assetLocations = value; RaisePropertyChanged(() => AssetLocations);
            }
        }

        public Palladium.Entities.AssetLocationEntity SelectedAssetLocation
        {
            get { return _selectedAssetLocation; }
            set
            {
                _selectedAssetLocation = value; RaisePropertyChanged(() => SelectedAssetLocation);
            }
        }

        /// <summary>
        /// Uses the short type name from the Palladium.Entities import; it is the same type as
        /// SelectedAssetLocationBuilding below.
        /// </summary>
        public ObservableCollection<BuildingLocationEntity> AssetLocationBuildings
        {
            get { return _assetLocationBuildings; }
            set
            {
                _assetLocationBuildings = value; RaisePropertyChanged(() => AssetLocationBuildings);
            }
        }
        public Palladium.Entities.BuildingLocationEntity SelectedAssetLocationBuilding
        {
            get { return _selectedAssetLocationBuilding; }
            set
            {
                _selectedAssetLocationBuilding = value; RaisePropertyChanged(() => SelectedAssetLocationBuilding);
            }
        }

        /// <summary>
        /// Same store-then-notify pattern, written on two lines.
        /// </summary>
        public ObservableCollection<Palladium.Entities.DepartmentEntity> Departments
        {
            get { return _departments; }
            set
            {
                _departments = value;
                RaisePropertyChanged(() => Departments);
            }
        }

        public Palladium.Entities.DepartmentEntity SelectedDepartment
        {
            get { return _selectedDepartment; }
            set
            {
                _selectedDepartment = value;
                RaisePropertyChanged(() => SelectedDepartment);
            }
        }
        #endregion

        #region 2nd Tab - File Entites

        /// <summary>
        /// Files tab list; SelectedAssetFiles below holds the chosen subset in a separate
        /// collection.
        /// </summary>
        public ObservableCollection<Palladium.Entities.AssetFilesEntity> AssetFiles
        {
            get { return _assetFiles; }
            set
            {
                _assetFiles = value; RaisePropertyChanged(() => AssetFiles);
            }
        }

        public ObservableCollection<Palladium.Entities.AssetFilesEntity> SelectedAssetFiles
        {
            get { return _selectedAssetFiles; }
            set
            {
                _selectedAssetFiles = value; RaisePropertyChanged(() => SelectedAssetFiles);
            }
        }

        /// <summary>
        /// Holds SubAssetEntity rows, while AllSubAssets below holds full AssetEntity rows, so
        /// items cannot be moved between the two without a conversion.
        /// </summary>
        public ObservableCollection<Palladium.Entities.SubAssetEntity> SubAssets
        {
            get
            {
                return _subAssets;
            }
            set
            {
                _subAssets = value; RaisePropertyChanged(() => SubAssets);
            }
        }

        public ObservableCollection<Palladium.Entities.AssetEntity> AllSubAssets
        {
            get
            {
                return _allSubAssets;
            }
            set
            {
                _allSubAssets = value; RaisePropertyChanged(() => AllSubAssets);
            }
        }
        /// <summary>
        /// A single AssetEntity, taken from the same entity type as AllSubAssets.
        /// </summary>
        public Palladium.Entities.AssetEntity SelectedSubAsset
        {
            get { return _selectedSubAsset; }
            set { _selectedSubAsset = value; RaisePropertyChanged(() => SelectedSubAsset); }
        }
        #endregion

        #region 5th Page Repair And Maintenance
        /// <summary>
        /// Repair records; AssetsUsageData below keeps usage records in a separate collection.
        /// </summary>
        public ObservableCollection<Palladium.Entities.AssetRepairEntity> AssetsRepairData
        {
            get { return _assetsRepairData; }
            set
            {
                _assetsRepairData = value; RaisePropertyChanged(() => AssetsRepairData);
            }
        }
        public ObservableCollection<Palladium.Entities.AssetRepairEntity> SelectedAssetsRepairData
        {
            get { return _selectedAssetsRepairData; }
            set
            {
                _selectedAssetsRepairData = value; RaisePropertyChanged(() => SelectedAssetsRepairData);
            }
        }

        public ObservableCollection<Palladium.Entities.AssetUsageEntity> AssetsUsageData
        {
            get { return _assetsUsageData; }
            set
            {
                _assetsUsageData = value; RaisePropertyChanged(() => AssetsUsageData);
            }
        }
        public ObservableCollection<Palladium.Entities.AssetUsageEntity> SelectedAssetsUsageData
        {
            get { return _selectedAssetsUsageData; }
            set
            {
                _selectedAssetsUsageData = value; RaisePropertyChanged(() => SelectedAssetsUsageData);
            }
        }

        public ObservableCollection<Palladium.Entities.ExpenseTypeEntity>
            ExpenseTypes
        {
            get
            {
                return _expenseTypes;
            }
            set
            {
                _expenseTypes = value; RaisePropertyChanged(() => ExpenseTypes);
            }
        }
        /// <summary>
        /// Selected expense type; null until assigned, since there is no initializer.
        /// </summary>
        public Palladium.Entities.ExpenseTypeEntity SelectedExpenseType
        {
            get { return _selectedExpenseType; }
            set { _selectedExpenseType = value; RaisePropertyChanged(() => SelectedExpenseType); }
        }
        #endregion

        #region
        /// <summary>
        /// Backed by the plain bool _chkIsActive, not by the nullable _isChkInActive, so the two
        /// can disagree.
        /// </summary>
        public bool ChkIsActive
        {
            get
            {
                return _chkIsActive;
            }
            set
            {
                _chkIsActive = value;
                RaisePropertyChanged(() => ChkIsActive);
            }
        }


        /// <summary>
        /// Backs the button visibility flag; like the other flags in this group, it notifies on
        /// every assignment.
        /// </summary>
        public bool IsLableButtonVisible
        {
            get { return _isLableButtonVisible; }
            set
            {
                _isLableButtonVisible = value;
                RaisePropertyChanged(() => IsLableButtonVisible);
            }
        }

        /// <summary>
        /// Visibility for the closing label, kept apart from IsClosingBalanceVisible, so the two
        /// can be set independently.
        /// </summary>
        public bool IslblClosingVisible
        {
            get
            {
                return _islblClosingVisible;
            }
            set
            {
                _islblClosingVisible = value;
                RaisePropertyChanged(() => IslblClosingVisible);
            }
        }

        public bool IsClosingBalanceVisible
        {
            get
            {
                return _isClosingBalanceVisible;
            }
            set
            {
                _isClosingBalanceVisible = value;
                RaisePropertyChanged(() => IsClosingBalanceVisible);
            }
        }

        public bool IsDeleteAllEnabled
        {
            get { return _isDeleteAllEnabled; }
            set
            {
                _isDeleteAllEnabled = value;
                RaisePropertyChanged(() => IsDeleteAllEnabled);
            }
        }

        /// <summary>
        /// The field is set before SearchRow runs, so SearchRow receives the new text. SearchRow
        /// runs before the notification, and the value is not trimmed, so " a" and "a" reach it as
        /// different strings.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                SearchRow(SearchText);
                RaisePropertyChanged(() => SearchText);
            }
        }

        /// <summary>
        /// The notification is raised before IsDeleteButtonDisabled runs, and the date is kept as a
        /// string rather than a DateTime.
        /// </summary>
        public string SelectedDepreciationDate
        {
            get { return _selectedDepreciationDate; }
            set
            {
                _selectedDepreciationDate = value;
                RaisePropertyChanged(() => SelectedDepreciationDate);
                IsDeleteButtonDisabled();
            }
        }

        /// <summary>
        /// Single history entity; DepreciationHistoryitem below is a separate reference of the same
        /// type.
        /// </summary>
        public Palladium.Entities.DepreciationHistoryEntity DepreciationHistory
        {
            get { return _depreciationHistory; }
            set
            {
                _depreciationHistory = value; RaisePropertyChanged(() => DepreciationHistory);
            }
        }

        public Palladium.Entities.DepreciationHistoryEntity DepreciationHistoryitem
        {
            get { return _depreciationHistoryitem; }
            set
            {
                _depreciationHistoryitem = value; RaisePropertyChanged(() => DepreciationHistoryitem);
            }
        }

        /// <summary>
        /// Trim is called on the incoming value, so a null assignment throws
        /// NullReferenceException. Callers must pass a string. For example, " A100 " is stored as
        /// "A100".
        /// </summary>
        public string AssetCode
        {
            get { return _assetCode; }
            set
            {
                _assetCode = value.Trim();
                RaisePropertyChanged(() => AssetCode);
                // OKEnable runs after the field holds the trimmed value, so it sees "A100", not "
                // A100 ".
                OKEnable();
            }
        }

        /// <summary>
        /// Trimmed like AssetCode, with the same non-null requirement; for example, "Laptop " is
        /// stored as "Laptop".
        /// </summary>
        public string AssetDescription
        {
            get { return _assetDescription; }
            set
            {
                _assetDescription = value.Trim();
                RaisePropertyChanged(() => AssetDescription);
                OKEnable();
            }
        }

        /// <summary>
        /// Not trimmed, and null is accepted; OKEnable runs after every assignment, including a
        /// null one.
        /// </summary>
        public Palladium.Entities.AssetTypeEntity SelectedAssetType
        {
            get { return _selectedAssetType; }
            set
            {
                _selectedAssetType = value;
                RaisePropertyChanged(() => SelectedAssetType);
                OKEnable();
            }
        }
        #endregion
        #endregion
    }
}
