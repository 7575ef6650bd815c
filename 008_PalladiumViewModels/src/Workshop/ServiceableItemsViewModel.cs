/*
 * View model for a workshop screen that creates, opens, adjusts, deletes, prints, previews and
 * emails serviceable items. The constructor builds repositories and commands, then starts async
 * loads of the next item code, owner details, delivery locations and the type code list. Property
 * setters cascade: editing code, name, description, customer, owner or asset recomputes
 * mandatory-sign flags, the mandatory label and the Record button. The view attaches to the public
 * events to open pickers and dialogs, and handlers reload data from the repositories when a pick
 * is confirmed. Opening an item runs LoadServiceableItems and then LockDownAfterOpen; AdjustClick
 * unlocks it, and _isPosted makes print, preview and email offer to save first.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Grid;
using DevExpress.XtraRichEdit;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.Workshop;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using GrapeCity.ActiveReports.Document;

namespace Palladium.ViewModels.Workshop
{
    /// <summary>
    /// Derives from BaseViewModel; every property setter below stores its value and then calls
    /// RaisePropertyChanged, and many setters go on to update other properties.
    /// </summary>
    public class ServiceableItemsViewModel : BaseViewModel
    {
        #region Members

        /// <summary>
        /// Used only by OpenUserForm to fetch the user name and system date recorded for the
        /// current item code.
        /// </summary>
        private CreateQuotationDB _createQuotationDB;

        /// <summary>
        /// Key passed to FormsSets.FetchWSReportsPath by print, preview and email; each then uses
        /// the WSSI path if one is set and INDefaultWSSI otherwise.
        /// </summary>
        private String _transTypeForReportPath = "WSSI";

        #region Delegates

        /// <summary>
        /// Raised by LoadServiceableItemFields so the view builds one control per optional field;
        /// isEditMode is true when the fields come from a saved item.
        /// </summary>
        public delegate void DlgtAddServiceableItemTypeUserControl(bool isEditMode);

        public event DlgtAddServiceableItemTypeUserControl EventAddServiceableItemTypeUserControl;

        /// <summary>
        /// A true result means a customer was chosen; OpenCustomerPicker then reads
        /// SelectedCustomerNumber and fetches that customer's details.
        /// </summary>
        public delegate bool DlgtOpenCustomerPickerForm();

        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;

        /// <summary>
        /// OpenOwnerPicker discards the returned bool and rebuilds the owner details from OwnerName
        /// every time the picker closes.
        /// </summary>
        public delegate bool DlgtOpenOwnerPickerForm();

        public event DlgtOpenOwnerPickerForm EventOpenOwnerPickerForm;

        /// <summary>
        /// On true, OpenServiceableItemTypePicker fetches optional fields for
        /// ServiceableItemTypeId, so the id present when the picker returns decides which fields
        /// load.
        /// </summary>
        public delegate bool DlgtOpenServiceableItemTypePicker();

        public event DlgtOpenServiceableItemTypePicker EventOpenServiceableItemTypePicker;

        /// <summary>
        /// Raised only by ClearForm, after ServiceableItemTypeFieldEntities has been emptied, so
        /// the view removes the field controls as well.
        /// </summary>
        public delegate void DlgtClearFieldTypesUserControl();

        public event DlgtClearFieldTypesUserControl EventClearFieldTypesUserControl;

        /// <summary>
        /// Receives _tempGuid as the attachment key: a new GUID for an unsaved item, or the item
        /// code after an item has been loaded.
        /// </summary>
        public delegate void DlgtOpenFileBrowserForm(
            FileBrowserTransactionTypes transType, string tempGuid);

        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;

        /// <summary>
        /// Given PickerStartDate and PickerEndDate; on true, OpenWorkshopPicker re-fetches the item
        /// whose code is in SelectedServiceableItem, so the view leaves the chosen item there.
        /// </summary>
        public delegate bool DlgtOpenWorkshopPicker(
            DateTime pickerStartDate, DateTime pickerEndDate);

        public event DlgtOpenWorkshopPicker EventOpenWorkshopDocPicker;

        /// <summary>
        /// True makes the optional field controls editable and false locks them; LockDownAfterOpen
        /// passes false, while AdjustClick and a confirmed type pick pass true.
        /// </summary>
        public delegate void DlgtEnabledFieldTypesUserControl(bool isAdjust);

        public event DlgtEnabledFieldTypesUserControl EventEnabledFieldTypesUserControl;

        /// <summary>
        /// Handed a new AccountPickerViewModel for item cost accounts; nothing in this class reads
        /// a result back from the picker.
        /// </summary>
        public delegate void DlgtOpenAccountPickerForm(
            AccountPickerViewModel accountPickerViewModel);

        public event DlgtOpenAccountPickerForm EventOpenAccountPickerForm;

        /// <summary>
        /// Handed a new AssetNumberPickerViewModel; as with the account picker, this class reads no
        /// result from it.
        /// </summary>
        public delegate void DlgtAssetNumberPickerForm(
            AssetNumberPickerViewModel accountPickerViewModel);

        public event DlgtAssetNumberPickerForm EventAssetNumberPickerForm;

        /// <summary>
        /// Raised by LoadServiceableItems after ImageDataEntities is refilled, and only when the
        /// loaded item has at least one image.
        /// </summary>
        public delegate void DlgtLoadImageList();

        public event DlgtLoadImageList EventLoadImageList;

        /// <summary>
        /// Raised at the end of ClearForm so the view drops the images it shows.
        /// </summary>
        public delegate void DlgtClearImageList();

        public event DlgtClearImageList EventClearImageList;

        /// <summary>
        /// Receives the user name and entry date looked up by OpenUserForm.
        /// </summary>
        public delegate void DlgtOpenUserEnteredForm(
            string user, DateTime entryDate);

        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;

        #endregion Delegates

        #endregion


        #region Constructor

        /// <summary>
        /// Order matters: repositories and collections are created before the commands and before
        /// the load calls, because those calls and the setters they trigger read these fields. The
        /// load methods are async void, so the constructor returns before their results arrive; the
        /// results reach the view later through property-change notifications.
        /// </summary>
        public ServiceableItemsViewModel()
        {
            // The setter also sets IsVisibleAssetsDetails to true.
            IsCheckedInternalItem = true;
            // Stays false until LoadServiceableItemTypeCodeList has filled the type list. While it
            // is false, ServiceableItemType's setter skips the code-to-id lookup and the field
            // fetch.
            _isAutoCompleteServiceableItemType = false;
            ItemTypeFieldControl = new ServiceableItemTypeFieldsControl();
            _serviceableItemsDB = new ServiceableItemsDB();
            _commonAccessDB = new CommonAccessDB();
            _salesDB = new SalesDB();
            ServiceableItemTypeFieldEntities = new ObservableCollection<ServiceableItemTypeOptFieldsEntity>();
            SelectedTabPage = new DXTabItem();
            SelectedTabIndex = 0;
            _createQuotationDB = new CreateQuotationDB();
            _contractBillingDB = new ContractBillingDB();
            ServiceableItemTypeCodeList = new ObservableCollection<string>();
            ImageDataEntities = new ObservableCollection<ImageDataEntity>();
            FileCount = 0;
            OpenServiceableItemTypePickerCommand = new RelayCommand(OpenServiceableItemTypePicker);
            TabItemChangeCommand = new RelayCommand(TabItemChange);
            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPicker);
            ClearFormCommand = new RelayCommand(ClearForm);
            ServiceableItemRecordCommand = new RelayCommand(SaveServiceableItem);
            OpenFileBrowserCommand = new RelayCommand(OpenFileBrowser);
            OpenWorkshopPickerCommand = new RelayCommand(OpenWorkshopPicker);
            PreviousDocNumberCommand = new RelayCommand(NavigatePreviousDocNumber);
            NextDocNumberCommand = new RelayCommand(NavigateNextDocNumber);
            AdjustClickCommand = new RelayCommand(AdjustClick);
            RemoveItemClickCommand = new RelayCommand(RemoveItemClick);
            OpenAccountPickerCommand = new RelayCommand(OpenAccountPicker);
            OpenAssetNumberPickerCommand = new RelayCommand(OpenAssetNumberPicker);
            OpenUserFormCommand = new RelayCommand(OpenUserForm);
            PrintCommand = new RelayCommand(PrintData);
            PreviewCommand = new RelayCommand(PreviewData);
            EmailCommand = new RelayCommand(EmailFunctionality);
            DocumentDoubleClickCommand = new RelayCommand(DocumentDoubleClick);
            OpenOwnerPickerCommand = new RelayCommand(OpenOwnerPicker);
            // A fresh GUID keys attachments made before the item has a code; LoadServiceableItems
            // replaces it with the item code, and SaveServiceableItem passes it to the repository.
            _tempGuid = Guid.NewGuid().ToString();
            // None of these four calls is awaited. ServiceableItemCode and the type code list fill
            // in later. RetrieveOwnerLocation returns at once because OwnerName is still null, and
            // GetDeliveryLocationList adds only the default entry because CustomerName is still
            // null.
            GetNextServiceableItemNumber();
            RetrieveOwnerLocation();
            GetDeliveryLocationList();
            LoadServiceableItemTypeCodeList();

            // In hybrid mode the workshop picker covers one month before the session date up to
            // the current year end, and new items take the session date as their create date; in
            // the other mode the three dates are fixed values.
            if (SystemVariables.IsHybridApplication)
            {
                PickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
                PickerEndDate = mSysVariables.dteCurrentYearEnds;
                CreateDate = mSysVariables.dteSessionDate;
            }
            else
            {
                PickerStartDate = new DateTime(2017, 1, 28);
                PickerEndDate = new DateTime(2017, 2, 28);
                CreateDate = new DateTime(2016, 2, 29);
            }
        }

        #endregion // ServiceableItemsViewModel

        #region Properties

        private string _mandatoryFieldText;
        /// <summary>
        /// Holds the text for the first missing mandatory field; only CheckMandatoryFieldsForLable
        /// writes it.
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

        private bool _isVisibleAssetsDetails;
        public bool IsVisibleAssetsDetails
        {
            get
            {
                return _isVisibleAssetsDetails;

            }
            set
            {
                _isVisibleAssetsDetails = value;
                RaisePropertyChanged(() => IsVisibleAssetsDetails);
            }
        }
        private bool _isCheckedInternalItem;

        /// <summary>
        /// Every write also sets IsVisibleAssetsDetails to the same value.
        /// </summary>
        public bool IsCheckedInternalItem
        {
            get
            {
                return _isCheckedInternalItem;
            }
            set
            {
                _isCheckedInternalItem = value;
                RaisePropertyChanged(() => IsCheckedInternalItem);
                if (value)
                {
                    IsVisibleAssetsDetails = true;
                }
                else
                {
                    IsVisibleAssetsDetails = false;
                }
            }
        }

        /// <summary>
        /// Starts as an empty string so the bound text shows nothing until SetOwnerDisplayNames
        /// fills it.
        /// </summary>
        private string _ownerDisplayName = "";

        private ObservableCollection<ServiceableItemTypeOptFieldsEntity> _serviceableItemTypeFieldEntities;

        /// <summary>
        /// Optional fields of the current type together with their values. The collection is
        /// replaced when a type is picked or an item is opened, emptied by ClearForm, and read by
        /// CheckForMandatoryFieldValues and SaveServiceableItem.
        /// </summary>
        public ObservableCollection<ServiceableItemTypeOptFieldsEntity> ServiceableItemTypeFieldEntities
        {
            get
            {
                return _serviceableItemTypeFieldEntities;
            }
            set
            {
                _serviceableItemTypeFieldEntities = value;
                RaisePropertyChanged(() => ServiceableItemTypeFieldEntities);
            }
        }
        private string _customerDisplayName = "";

        /// <summary>
        /// Public list of optional field names that must have a value; this class only reads it, in
        /// CheckForMandatoryFieldValues. Each entry is compared with a field Description with
        /// spaces removed, so "Serial Number" is matched by the entry "SerialNumber".
        /// </summary>
        public List<string> MandatoryfieldsNameList = new List<string>();

        private ServiceableItemsDB _serviceableItemsDB;

        private CommonAccessDB _commonAccessDB;

        private SalesDB _salesDB;

        public ServiceableItemTypeFieldsControl ItemTypeFieldControl;

        private DateTime _createDate;

        /// <summary>
        /// Stored as CreatedDate on save; ClearForm resets it to the session date and
        /// LoadServiceableItems takes it from the stored item.
        /// </summary>
        public DateTime CreateDate
        {
            get { return _createDate; }
            set
            {
                _createDate = value;
                RaisePropertyChanged(() => CreateDate);
            }
        }

        private DXTabItem _selectedTabPage;
        public DXTabItem SelectedTabPage
        {
            get { return _selectedTabPage; }
            set
            {
                _selectedTabPage = value;
                RaisePropertyChanged(() => SelectedTabPage);
            }
        }

        private string _serviceableItemCode;

        /// <summary>
        /// An empty code shows the item mandatory sign, whose setter refreshes the label, and
        /// DoRecordButtonEnable re-evaluates the Record button. GetNextServiceableItemNumber,
        /// navigation and loading all write the code through this setter.
        /// </summary>
        public string ServiceableItemCode
        {
            get
            {
                return _serviceableItemCode;
            }
            set
            {
                _serviceableItemCode = value;
                RaisePropertyChanged(() => ServiceableItemCode);
                IsVisibleItemMandatorySign = (string.IsNullOrEmpty(value)) ? true : false;
                DoRecordButtonEnable();
            }
        }

        private ObservableCollection<ServiceableItemHistoryEntity> _serviceableItemHistoryEntities;

        /// <summary>
        /// Job history of the current item, filled by GetServiceableItemHistory when the history
        /// tab opens or after an item loads.
        /// </summary>
        public ObservableCollection<ServiceableItemHistoryEntity> ServiceableItemHistoryEntities
        {
            get { return _serviceableItemHistoryEntities; }
            set
            {
                _serviceableItemHistoryEntities = value;
                RaisePropertyChanged(() => ServiceableItemHistoryEntities);
            }
        }
        private ServiceableItemHistoryEntity _selectedServiceableItemHistoryEntity;
        /// <summary>
        /// Row chosen in the history grid; DocumentDoubleClick reads its JobNumber.
        /// </summary>
        public ServiceableItemHistoryEntity SelectedServiceableItemHistoryEntity
        {
            get { return _selectedServiceableItemHistoryEntity; }
            set
            {
                _selectedServiceableItemHistoryEntity = value;
                RaisePropertyChanged(() => SelectedServiceableItemHistoryEntity);
            }
        }

        private bool _isCheckedSameAsCustomer;

        /// <summary>
        /// Checking copies the customer code and details into the owner and disables the owner
        /// picker. Unchecking outside edit mode clears the owner fields and re-enables the picker.
        /// In edit mode, unchecking leaves the owner alone, so LoadServiceableItems can set this
        /// flag from stored data without wiping the owner it just loaded.
        /// </summary>
        public bool IsCheckedSameAsCustomer
        {
            get { return _isCheckedSameAsCustomer; }
            set
            {
                _isCheckedSameAsCustomer = value;
                RaisePropertyChanged(() => IsCheckedSameAsCustomer);

                if (value)
                {
                    IsCustomerReadonly = false;
                    IsEnabledOwner = false;
                    // Writing OwnerName runs its setter, which clears the asset number, its
                    // description and the internal-asset flag whenever the customer code is not
                    // blank.
                    OwnerName = CustomerName;
                    OwnerDetails = CustomerDetails;
                }
                else if (!_isEditMode)
                {
                    IsEnabledOwner = true;
                    IsCustomerReadonly = true;
                    OwnerDetails = string.Empty;
                    OwnerName = string.Empty;
                }
            }
        }

        private bool _isEnabledSameAsOwner;

        /// <summary>
        /// Backed by _isEnabledSameAsOwner; ClearForm and AdjustClick turn it on and
        /// LockDownAfterOpen turns it off.
        /// </summary>
        public bool IsEnabledSameAsCustomer
        {
            get { return _isEnabledSameAsOwner; }
            set
            {
                _isEnabledSameAsOwner = value;
                RaisePropertyChanged(() => IsEnabledSameAsCustomer);
            }
        }

        /// <summary>
        /// Written by the view's customer picker. OpenCustomerPicker reads it after a confirmed
        /// pick and copies it into CustomerName.
        /// </summary>
        public String SelectedCustomerNumber;


        #region DetailsProperties

        private string _ownerDetails;
        /// <summary>
        /// Multi-line owner address, built by RetrieveOwnerLocation or copied from CustomerDetails
        /// when the owner is the same as the customer.
        /// </summary>
        public string OwnerDetails
        {
            get { return _ownerDetails; }
            set
            {
                _ownerDetails = value;
                RaisePropertyChanged(() => OwnerDetails);
            }
        }

        private string _customerDetails;
        /// <summary>
        /// Multi-line customer address built by OpenCustomerPicker, or the stored text when an item
        /// is loaded.
        /// </summary>
        public string CustomerDetails
        {
            get { return _customerDetails; }
            set
            {
                _customerDetails = value;
                RaisePropertyChanged(() => CustomerDetails);
            }
        }
        #endregion

        private string _ownerName;

        /// <summary>
        /// An owner and an internal asset are alternatives: any non-blank owner clears the asset
        /// number, its description and the internal-asset flag. The owner and asset signs are then
        /// shown together only while both the owner and the asset number are empty. Finally the
        /// Record button is rechecked and the display name is looked up asynchronously.
        /// </summary>
        public string OwnerName
        {
            get { return _ownerName; }
            set
            {
                _ownerName = value;
                RaisePropertyChanged(() => OwnerName);
                IsVisibleOwnerMandatorySign = (string.IsNullOrEmpty(value)) ? true : false;
                if (!string.IsNullOrWhiteSpace(OwnerName))
                {
                    // Clearing IsCheckedInternalAsset runs its setter; with the flag false that
                    // setter clears only asset fields and never writes OwnerName, so this does not
                    // loop back.
                    AssetNumber = string.Empty;
                    AssetNumberDescription = string.Empty;
                    IsCheckedInternalAsset = false;
                }
                if (string.IsNullOrEmpty(AssetNumber) && string.IsNullOrEmpty(OwnerName))
                {
                    IsVisibleOwnerMandatorySign = true;
                    IsVisibleAssetMandatorySign = true;
                }
                else
                {
                    IsVisibleOwnerMandatorySign = false;
                    IsVisibleAssetMandatorySign = false;
                }
                DoRecordButtonEnable();
                SetOwnerDisplayNames();
            }
        }

        private string _customerName;

        /// <summary>
        /// A non-empty customer makes the customer field editable (IsCustomerReadonly false). Every
        /// change also starts async reloads of the display name and of DeliveryLocationList for the
        /// new customer.
        /// </summary>
        public string CustomerName
        {
            get { return _customerName; }
            set
            {
                _customerName = value;
                RaisePropertyChanged(() => CustomerName);
                IsVisibleCustomerMandatorySign = (string.IsNullOrEmpty(value)) ? true : false;
                IsCustomerReadonly = (!string.IsNullOrEmpty(value)) ? false : true;
                DoRecordButtonEnable();
                SetCustomerDisplayNames();
                GetDeliveryLocationList();
            }
        }

        /// <summary>
        /// Text of the form "code-description", set by SetOwnerDisplayNames, or the customer
        /// display name when the owner record does not exist yet.
        /// </summary>
        public string OwnerDisplayName
        {
            get { return _ownerDisplayName; }
            set
            {
                _ownerDisplayName = value;
                RaisePropertyChanged(() => OwnerDisplayName);
            }
        }

        public string CustomerDisplayName
        {
            get { return _customerDisplayName; }
            set
            {
                _customerDisplayName = value;
                RaisePropertyChanged(() => CustomerDisplayName);
            }
        }


        private string _serviceableItemType;
        /// <summary>
        /// Full type list loaded by LoadServiceableItemTypeCodeList; ServiceableItemType's setter
        /// uses it to map a typed code back to its id.
        /// </summary>
        private ObservableCollection<ServiceableItemTypesEntity> ServiceableItemTypeEntieies = new ObservableCollection<ServiceableItemTypesEntity>();

        /// <summary>
        /// Once the type list has loaded, every write looks the code up with FirstOrDefault and
        /// then fetches that id's optional fields. A code with no match gives id 0. For example, a
        /// code whose entity has id 12 sets ServiceableItemTypeId to 12; ClearForm's empty string
        /// takes the same path and gives id 0.
        /// </summary>
        public string ServiceableItemType
        {
            get { return _serviceableItemType; }
            set
            {
                _serviceableItemType = value;
                RaisePropertyChanged(() => ServiceableItemType);
                IsVisibleItemTypeNameMandatorySign = (string.IsNullOrEmpty(value)) ? true : false;
                CheckMandatoryFieldsForLable();
                if (_isAutoCompleteServiceableItemType)
                {
                    ServiceableItemTypeId = ServiceableItemTypeEntieies.Where(x => x.ServiceableItemTypeCode == value)
                        .Select(x => x.ServiceableItemTypeId).FirstOrDefault();
                    GetOptFieldsInCaseOfAutoCompltion();
                }
            }
        }

        private long _serviceableItemTypeId;
        /// <summary>
        /// Id used to query optional fields and stored on the saved item.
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

        private string _documentType;

        /// <summary>
        /// Set from the second entry returned by GetNextDocNumberWorkshop when the result has two
        /// entries.
        /// </summary>
        public string DocumentType
        {
            get { return _documentType; }
            set
            {
                _documentType = value;
                RaisePropertyChanged(() => DocumentType);
            }
        }

        private string _assetNumber;

        /// <summary>
        /// Applies the same rule as OwnerName: the owner and asset signs show only while both
        /// values are empty. Unlike OwnerName, a non-empty asset number does not clear the owner.
        /// </summary>
        public string AssetNumber
        {
            get { return _assetNumber; }
            set
            {
                _assetNumber = value;
                RaisePropertyChanged(() => AssetNumber);

                if (string.IsNullOrEmpty(AssetNumber) && string.IsNullOrEmpty(OwnerName))
                {
                    IsVisibleOwnerMandatorySign = true;
                    IsVisibleAssetMandatorySign = true;
                }
                else
                {
                    IsVisibleOwnerMandatorySign = false;
                    IsVisibleAssetMandatorySign = false;
                }
                CheckMandatoryFieldsForLable();
                DoRecordButtonEnable();
            }
        }

        private string _assetServiceCostAccount;

        public string AssetServiceCostAccount
        {
            get { return _assetServiceCostAccount; }
            set
            {
                _assetServiceCostAccount = value;
                RaisePropertyChanged(() => AssetServiceCostAccount);
            }
        }

        private string _assetNumberDescription;
        /// <summary>
        /// Refreshes the mandatory label whenever it is written.
        /// </summary>
        public string AssetNumberDescription
        {
            get { return _assetNumberDescription; }
            set
            {
                _assetNumberDescription = value;
                RaisePropertyChanged(() => AssetNumberDescription);
                CheckMandatoryFieldsForLable();
            }
        }

        private string _assetServiceCostAccountDescription;
        public string AssetServiceCostAccountDescription
        {
            get { return _assetServiceCostAccountDescription; }
            set
            {
                _assetServiceCostAccountDescription = value;
                RaisePropertyChanged(() => AssetServiceCostAccountDescription);
            }
        }

        private bool _isCheckedInactive;

        public bool IsCheckedInactive
        {
            get { return _isCheckedInactive; }
            set
            {
                _isCheckedInactive = value;
                RaisePropertyChanged(() => IsCheckedInactive);
            }
        }

        private string _descriptionText;

        /// <summary>
        /// An empty description shows its mandatory sign; DoRecordButtonEnable then re-evaluates
        /// the Record button.
        /// </summary>
        public string DescriptionText
        {
            get { return _descriptionText; }
            set
            {
                _descriptionText = value;
                RaisePropertyChanged(() => DescriptionText);
                IsVisibleDescriptionMandatorySign = (string.IsNullOrEmpty(value)) ? true : false;
                DoRecordButtonEnable();
            }
        }

        private bool _isCheckedInternalAsset;

        /// <summary>
        /// Unchecking clears the asset number, cost account and both descriptions. Checking clears
        /// same-as-customer and the owner, because an item with an internal asset has no owner.
        /// IsEnabledAsset follows the flag. The mandatory signs and the Record button are
        /// recomputed last, from the asset number and owner that result.
        /// </summary>
        public bool IsCheckedInternalAsset
        {
            get { return _isCheckedInternalAsset; }
            set
            {
                _isCheckedInternalAsset = value;
                // Mandatory
                CheckMandatoryFieldsForLable();

                if (!_isCheckedInternalAsset)
                {
                    AssetNumber = string.Empty;
                    AssetServiceCostAccount = string.Empty;
                    AssetNumberDescription = string.Empty;
                    AssetServiceCostAccountDescription = string.Empty;
                }
                RaisePropertyChanged(() => IsCheckedInternalAsset);
                IsEnabledAsset = value;

                if (IsCheckedInternalAsset)
                {
                    // Same-as-customer is cleared before OwnerName. Blanking OwnerName cannot
                    // reset this flag, because OwnerName's clearing branch runs only for a
                    // non-blank owner.
                    IsCheckedSameAsCustomer = false;
                    OwnerName = string.Empty;
                    OwnerDetails = string.Empty;
                }
                if (string.IsNullOrEmpty(AssetNumber) && string.IsNullOrEmpty(OwnerName))
                {
                    IsVisibleOwnerMandatorySign = true;
                    IsVisibleAssetMandatorySign = true;
                }
                else
                {
                    IsVisibleOwnerMandatorySign = false;
                    IsVisibleAssetMandatorySign = false;
                }
                DoRecordButtonEnable();
            }
        }

        private DateTime? _lastServiceDate;

        /// <summary>
        /// May be null. SaveServiceableItem rejects a last date that is later than the next date,
        /// and only when both dates are set.
        /// </summary>
        public DateTime? LastServiceDate
        {
            get { return _lastServiceDate; }
            set
            {
                _lastServiceDate = value;
                RaisePropertyChanged(() => LastServiceDate);
            }
        }

        private DateTime? _nextServiceDate;

        public DateTime? NextServiceDate
        {
            get { return _nextServiceDate; }
            set
            {
                _nextServiceDate = value;
                RaisePropertyChanged(() => NextServiceDate);
            }
        }

        private string _lastServiceDateText;

        private string _nextServiceDateText;

        private WSTransactionType _transactionType;
        
        private string _attachFileLabel;

        public string AttachFileLabel
        {
            get { return _attachFileLabel; }
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }

        private string _attachFileGlyph;
        public string AttachFileGlyph
        {
            get { return _attachFileGlyph; }
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
        }

        private int _fileCount;

        /// <summary>
        /// Also drives the attach button. A count above zero formats SystemVariables.AttachFilesHot
        /// with the count and uses the highlighted paperclip; zero uses the plain label and glyph.
        /// For example, 3 files pass 3 as the format argument.
        /// </summary>
        public int FileCount
        {
            get { return _fileCount; }
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                AttachFileLabel = (value > 0)
                    ? string.Format(SystemVariables.AttachFilesHot, value)
                    : SystemVariables.AttachFiles;
                AttachFileGlyph = (value > 0) ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        /// <summary>
        /// Date range handed to the workshop document picker; both ends are set in the constructor.
        /// </summary>
        public DateTime PickerStartDate;

        public DateTime PickerEndDate;

        private ServiceableItemsEntity _selectedServiceableItem;

        /// <summary>
        /// Source record for LoadServiceableItems. With the workshop picker it is also where the
        /// view leaves the chosen item before it is re-fetched by code.
        /// </summary>
        public ServiceableItemsEntity SelectedServiceableItem
        {
            get { return _selectedServiceableItem; }
            set
            {
                _selectedServiceableItem = value;
                RaisePropertyChanged(() => SelectedServiceableItem);
            }
        }

        private bool _isEnabledAdjust;

        /// <summary>
        /// Off while an item is locked after save or open; ClearForm and AdjustClick turn it back
        /// on.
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

        private bool _isEnabledServiceableItemType;

        public bool IsEnabledServiceableItemType
        {
            get { return _isEnabledServiceableItemType; }
            set
            {
                _isEnabledServiceableItemType = value;
                RaisePropertyChanged(() => IsEnabledServiceableItemType);
            }
        }
        private bool _isEnabledCustomer;
        private bool _isEnabledOwner;

        public bool IsEnabledOwner
        {
            get
            {
                return _isEnabledOwner;

            }
            set
            {
                _isEnabledOwner = value;
                RaisePropertyChanged(() => IsEnabledOwner);
            }
        }

        private bool _isCustomerReadonly = true;
        /// <summary>
        /// Starts true. Setting CustomerName to a non-empty value or checking same-as-customer
        /// makes it false.
        /// </summary>
        public bool IsCustomerReadonly
        {
            get
            {
                return _isCustomerReadonly;

            }
            set
            {
                _isCustomerReadonly = value;
                RaisePropertyChanged(() => IsCustomerReadonly);
            }
        }

        private bool _isEnabledAsset;

        /// <summary>
        /// Follows IsCheckedInternalAsset when that flag changes and during AdjustClick;
        /// LockDownAfterOpen and ClearForm turn it off.
        /// </summary>
        public bool IsEnabledAsset
        {
            get { return _isEnabledAsset; }
            set
            {
                _isEnabledAsset = value;
                RaisePropertyChanged(() => IsEnabledAsset);
            }
        }

        private ObservableCollection<string> _serviceableItemTypeCodeList;

        /// <summary>
        /// Suggestion source for the type text box; replaced, not updated, on every reload.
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

        private bool _isEnabledAdjustButton;

        /// <summary>
        /// True only while an item is saved or opened and locked. OpenUserForm shows an error
        /// instead of the user details unless it is true.
        /// </summary>
        public bool IsEnabledAdjustButton
        {
            get { return _isEnabledAdjustButton; }
            set
            {
                _isEnabledAdjustButton = value;
                RaisePropertyChanged(() => IsEnabledAdjustButton);
            }
        }

        private string _mandatoryFieldMessageDisplay;

        /// <summary>
        /// Names the first empty mandatory optional field found by CheckForMandatoryFieldValues;
        /// cleared at the start of each save.
        /// </summary>
        public string MandatoryFieldMessageDisplay
        {
            get { return _mandatoryFieldMessageDisplay; }
            set
            {
                _mandatoryFieldMessageDisplay = value;
                RaisePropertyChanged(() => MandatoryFieldMessageDisplay);
            }
        }

        private bool _isEnabledRecordButton;

        /// <summary>
        /// DoRecordButtonEnable computes it from the field values; LockDownAfterOpen forces it off
        /// and AdjustClick forces it on.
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
        /// True while an opened item is shown and has not been adjusted. It stops
        /// IsCheckedSameAsCustomer's setter from clearing owner fields. ClearForm and AdjustClick
        /// reset it to false.
        /// </summary>
        private bool _isEditMode;

        /// <summary>
        /// Attachment key passed to the file browser, the attachment count and the save; see the
        /// constructor and LoadServiceableItems for the values it takes.
        /// </summary>
        private string _tempGuid;

        private int _selectedTabIndex;

        /// <summary>
        /// TabItemChange loads the history when this is 1.
        /// </summary>
        public int SelectedTabIndex
        {
            get { return _selectedTabIndex; }
            set
            {
                _selectedTabIndex = value;
                RaisePropertyChanged(() => SelectedTabIndex);
            }
        }

        private bool _isEnabledInactiveChk;

        public bool IsEnabledInactiveChk
        {
            get { return _isEnabledInactiveChk; }
            set
            {
                _isEnabledInactiveChk = value;
                RaisePropertyChanged(() => IsEnabledInactiveChk);
            }
        }
        private bool _isEnabledServiceableItemImage;

        public bool IsEnabledServiceableItemImage
        {
            get { return _isEnabledServiceableItemImage; }
            set
            {
                _isEnabledServiceableItemImage = value;
                RaisePropertyChanged(() => IsEnabledServiceableItemImage);
            }
        }
        private ObservableCollection<ImageDataEntity> _imageDataEntities;

        /// <summary>
        /// Images saved with the item; LoadServiceableItems refills it and SaveServiceableItem
        /// sends it as ServiceableItemImageList.
        /// </summary>
        public ObservableCollection<ImageDataEntity> ImageDataEntities
        {
            get { return _imageDataEntities; }
            set
            {
                _imageDataEntities = value;
                RaisePropertyChanged(() => ImageDataEntities);
            }
        }

        private bool _isVisibleItemTypeNameMandatorySign;

        /// <summary>
        /// Unlike the sign setters that follow, this one does not refresh the label itself;
        /// ServiceableItemType's setter calls CheckMandatoryFieldsForLable right after writing it.
        /// </summary>
        public bool IsVisibleItemTypeNameMandatorySign
        {
            get { return _isVisibleItemTypeNameMandatorySign; }
            set
            {
                _isVisibleItemTypeNameMandatorySign = value;
                RaisePropertyChanged(() => IsVisibleItemTypeNameMandatorySign);
            }
        }
        private bool _isVisibleItemMandatorySign;

        /// <summary>
        /// This and the following sign setters rerun CheckMandatoryFieldsForLable, so the label
        /// follows every sign change, including those made by other setters.
        /// </summary>
        public bool IsVisibleItemMandatorySign
        {
            get { return _isVisibleItemMandatorySign; }
            set
            {
                _isVisibleItemMandatorySign = value;
                RaisePropertyChanged(() => IsVisibleItemMandatorySign);
                CheckMandatoryFieldsForLable();
            }
        }
        private bool _isVisibleDescriptionMandatorySign;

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

        private bool _isVisibleOwnerMandatorySign;

        public bool IsVisibleOwnerMandatorySign
        {
            get { return _isVisibleOwnerMandatorySign; }
            set
            {
                _isVisibleOwnerMandatorySign = value;
                RaisePropertyChanged(() => IsVisibleOwnerMandatorySign);
                CheckMandatoryFieldsForLable();
            }
        }
        private bool _isVisibleAssetMandatorySign;

        public bool IsVisibleAssetMandatorySign
        {
            get { return _isVisibleAssetMandatorySign; }
            set
            {
                _isVisibleAssetMandatorySign = value;
                RaisePropertyChanged(() => IsVisibleAssetMandatorySign);
                CheckMandatoryFieldsForLable();
            }
        }
        private bool _isVisibleCustomerMandatorySign;

        public bool IsVisibleCustomerMandatorySign
        {
            get { return _isVisibleCustomerMandatorySign; }
            set
            {
                _isVisibleCustomerMandatorySign = value;
                RaisePropertyChanged(() => IsVisibleCustomerMandatorySign);
                CheckMandatoryFieldsForLable();
            }
        }

        private bool _isFromHistory;

        private string _serviceableItemName;
        /// <summary>
        /// Writes the same item sign as ServiceableItemCode, so that sign reflects whichever of the
        /// two setters ran last; the Record button is rechecked as well.
        /// </summary>
        public string ServiceableItemName
        {
            get { return _serviceableItemName; }
            set
            {
                _serviceableItemName = value;
                RaisePropertyChanged(() => ServiceableItemName);
                IsVisibleItemMandatorySign = (string.IsNullOrEmpty(value)) ? true : false;
                DoRecordButtonEnable();
            }
        }

        /// <summary>
        /// Supplies company data for the report parameters and the customer's invoice email
        /// address.
        /// </summary>
        public ContractBillingDB _contractBillingDB;
        /// <summary>
        /// Document being built by print, preview or email; each of them replaces it and then sets
        /// it back to null.
        /// </summary>
        public PageDocument report;
        #endregion

        #region Commands

        /// <summary>
        /// Commands bound by the view; the constructor creates each one around one of the handlers
        /// below.
        /// </summary>
        public RelayCommand OpenServiceableItemTypePickerCommand { get; set; }
        public RelayCommand TabItemChangeCommand { get; set; }
        public RelayCommand OpenCustomerPickerCommand { get; set; }
        public RelayCommand ClearFormCommand { get; set; }
        public RelayCommand ServiceableItemRecordCommand { get; set; }
        public RelayCommand OpenFileBrowserCommand { get; set; }
        public RelayCommand PreviousDocNumberCommand { get; set; }
        public RelayCommand NextDocNumberCommand { get; set; }
        public RelayCommand OpenWorkshopPickerCommand { get; set; }
        public RelayCommand AdjustClickCommand { get; set; }
        public RelayCommand RemoveItemClickCommand { get; set; }
        public RelayCommand OpenAccountPickerCommand { get; set; }
        public RelayCommand OpenAssetNumberPickerCommand { get; set; }
        public RelayCommand OpenFileDialogCommand { get; set; }
        public RelayCommand OpenUserFormCommand { get; set; }
        public RelayCommand PrintCommand { get; set; }
        public RelayCommand PreviewCommand { get; set; }
        public RelayCommand EmailCommand { get; set; }
        public RelayCommand DocumentDoubleClickCommand { get; set; }
        public RelayCommand OpenOwnerPickerCommand { get; set; }

        #endregion // Commands

        /// <summary>
        /// True once the current item is saved or loaded. While false, print, preview and email
        /// first ask whether to record it, and GetDeliveryLocationList selects the default
        /// location.
        /// </summary>
        private bool _isPosted;
        


        #region Commands
        #endregion

        #region Methods

        /// <summary>
        /// Load serviceable item codes
        /// </summary>
        private async void LoadServiceableItemTypeCodeList()
        {
            try
            {
                // Loads every type, keeps the entities for code-to-id lookup, and projects their
                // codes into the suggestion list. The auto-complete flag is raised only after both
                // are in place.
                var serviceableItemTypeEntities
                    = await _serviceableItemsDB.GetServiceableItemTypes();
                ServiceableItemTypeEntieies
                    = new ObservableCollection<ServiceableItemTypesEntity>(serviceableItemTypeEntities);

                ServiceableItemTypeCodeList = new ObservableCollection<string>(
                    ServiceableItemTypeEntieies
                    .Select(x => x.ServiceableItemTypeCode)
                    .ToList());
                _isAutoCompleteServiceableItemType = true;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Open Serviceable item type picker
        /// </summary>
        private async void OpenServiceableItemTypePicker()
        {
            try
            {
                // Nothing happens unless the view subscribed. The code list is reloaded after
                // every close of the picker, whether or not a type was chosen.
                if (EventOpenServiceableItemTypePicker != null)
                {
                    var result = EventOpenServiceableItemTypePicker();
                    LoadServiceableItemTypeCodeList();
                    if (result)
                    {
                        // Clearing the flag stops ServiceableItemType's setter from doing its own
                        // id lookup and field fetch on top of the load done here.
                        _isAutoCompleteServiceableItemType = false;
                        var serviceableItemTypeFieldEntities
                            = await _serviceableItemsDB.GetServiceableItemTypeOptFieldsFromCode(ServiceableItemTypeId);
                        ServiceableItemTypeFieldEntities
                            = new ObservableCollection<ServiceableItemTypeOptFieldsEntity>(serviceableItemTypeFieldEntities);
                        // Passing false builds the controls editable; LoadServiceableItemFields
                        // already raises the enable event with true, and the event is raised once
                        // more just after.
                        LoadServiceableItemFields(false);
                        if (EventEnabledFieldTypesUserControl != null)
                        {
                            EventEnabledFieldTypesUserControl(true);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Get Optional fields in case of auto selection from textbox
        /// </summary>
        private async void GetOptFieldsInCaseOfAutoCompltion()
        {
            try
            {
                // Same fetch as the picker path, but started from ServiceableItemType's setter
                // while auto-complete is on.
                var serviceableItemTypeFieldEntities
                    = await _serviceableItemsDB.GetServiceableItemTypeOptFieldsFromCode(ServiceableItemTypeId);
                ServiceableItemTypeFieldEntities
                    = new ObservableCollection<ServiceableItemTypeOptFieldsEntity>(serviceableItemTypeFieldEntities);
                LoadServiceableItemFields(false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Load Option serviceable item when hit on the serviceable item type select
        /// </summary>
        private void LoadServiceableItemFields(bool isEditMode = false)
        {
            try
            {
                // The enable event is raised only when the view handles the add event. Edit mode
                // builds the controls locked; otherwise they are enabled.
                if (EventAddServiceableItemTypeUserControl != null)
                {
                    EventAddServiceableItemTypeUserControl(isEditMode);
                    if (EventEnabledFieldTypesUserControl != null)
                    {
                        EventEnabledFieldTypesUserControl(!isEditMode);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Tab item change command
        /// </summary>
        private void TabItemChange()
        {
            try
            {
                // Only selecting the tab at index 1 loads anything: the history of the current
                // code.
                if (SelectedTabIndex == 1)
                {
                    GetServiceableItemHistory();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Get serviceable item history
        /// </summary>
        private async void GetServiceableItemHistory()
        {
            try
            {
                // Queries by the code on the form when the call starts; the collection is
                // replaced, not merged, when the result arrives.
                var serviceableItemHistoryEntity = await _serviceableItemsDB.GetServiceableItemHistory(ServiceableItemCode);
                ServiceableItemHistoryEntities
                    = new ObservableCollection<ServiceableItemHistoryEntity>(serviceableItemHistoryEntity);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Open Customer picker form
        /// </summary>
        private async void OpenCustomerPicker()
        {
            try
            {
                if (EventOpenCustomerPickerForm != null)
                {

                    // After a confirmed pick, the details of SelectedCustomerNumber are built into
                    // a multi-line address. Description, both streets and suburb each end with a
                    // new line; city and province follow with two spaces after each. Postal code
                    // then starts a new line, followed by ", country", and email and phone each
                    // get their own line. Empty parts are skipped. For example, city "CityA",
                    // postal "1000" and country "CC" give "CityA  " then a new line "1000, CC".
                    var result = EventOpenCustomerPickerForm();
                    if (result)
                    {
                        var customerDetails
                             = await _serviceableItemsDB.GetCustomerDetails(SelectedCustomerNumber);

                        var details = string.Empty;
                        if (!string.IsNullOrEmpty(customerDetails.Description))
                        {
                            details = customerDetails.Description + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(customerDetails.Street1))
                        {
                            details = details + customerDetails.Street1 + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(customerDetails.Street2))
                        {
                            details = details + customerDetails.Street2 + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(customerDetails.Suburb))
                        {
                            details = details + customerDetails.Suburb + Environment.NewLine;
                        }
                        if (!string.IsNullOrEmpty(customerDetails.City))
                        {
                            details = details + customerDetails.City + "  ";
                        }
                        if (!string.IsNullOrEmpty(customerDetails.Province))
                        {
                            details = details + customerDetails.Province + "  ";
                        }
                        if (!string.IsNullOrEmpty(customerDetails.Postal))
                        {
                            details = details + Environment.NewLine + customerDetails.Postal;
                        }
                        if (!string.IsNullOrEmpty(customerDetails.Country))
                        {
                            details = details + ", " + customerDetails.Country;
                        }
                        if (!string.IsNullOrEmpty(customerDetails.Email))
                        {
                            details = details + Environment.NewLine + customerDetails.Email;
                        }
                        if (!string.IsNullOrEmpty(customerDetails.Phone))
                        {
                            details = details + Environment.NewLine + customerDetails.Phone;
                        }

                        // CustomerName is assigned before CustomerDetails; its setter starts the
                        // display-name and delivery-location reloads. The owner is copied last, so
                        // it receives the new details.
                        CustomerName = SelectedCustomerNumber;
                        CustomerDetails = details;

                        if (IsCheckedSameAsCustomer)
                        {
                            OwnerName = CustomerName;
                            OwnerDetails = CustomerDetails;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Open Owner picker form
        /// </summary>
        private void OpenOwnerPicker()
        {
            try
            {
                if (EventOpenOwnerPickerForm != null)
                {
                    // The owner details are rebuilt from whatever OwnerName holds after the picker
                    // closes.
                    EventOpenOwnerPickerForm();
                    RetrieveOwnerLocation();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// If same as customer checked create owner
        /// </summary>
        private void CreateOwnerFromCustomer()
        {
            try
            {
                // Called from SaveServiceableItem when same-as-customer is checked, just before
                // the item save, with the customer code as the owner code.
                _serviceableItemsDB.CreateOwnerFromCustomer(CustomerName);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Get next serviceable item number
        /// </summary>
        private async void GetNextServiceableItemNumber()
        {
            try
            {
                // The next number arrives as text and is converted to long. A non-numeric value
                // throws and is shown by the catch, leaving the code unchanged. The code itself is
                // then formatted with no extra increment.
                _nextServicebaleItemNumber = Convert.ToInt64((await _serviceableItemsDB.GetNextServiceableItemNumber()).SINumber);
                // Writing through the property also refreshes the item mandatory sign and the
                // Record button.
                ServiceableItemCode = GetNextDocNumber(0);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Get Next document number through common function
        /// </summary>
        /// <returns>Next Doc number</returns>
        private string GetNextDocNumber(long addIncrement = 0)
        {
            try
            {
                // The stored next number and the increment go to GetNextDocNumberWorkshop. Its
                // list holds the formatted code at index 0 and, when it has exactly two entries,
                // the document type at index 1.
                var data = CommonFunctions.GetNextDocNumberWorkshop(new SalesHelperEntity()
                {
                    TransactionType = 0,
                    NextSINumber = _nextServicebaleItemNumber,
                    DocumentType = SystemVariables.ServiceableItem,
                    ServiceableItem = SystemVariables.ServiceableItem.ToUpper(),
                    SINumber = string.Empty
                }, addIncrement);
                if (data != null && data.Count == 2)
                {
                    DocumentType = Convert.ToString(data[1]);
                }

                // A null result throws here and ends in the catch, so the caller receives
                // string.Empty after the error dialog.
                return Convert.ToString(data[0]);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return string.Empty;
        }

        /// <summary>
        /// Clear serviceable Item form
        /// </summary>
        public void ClearForm()
        {
            try
            {
                // Both flags are reset before any field. With _isEditMode false, unchecking
                // same-as-customer clears the owner fields; with _isPosted false, later location
                // reloads select the default entry.
                _isPosted = false;
                _isEditMode = false;
                IsEnabledRecordButton = false;
                MandatoryFieldMessageDisplay = string.Empty;
                IsEnabledAdjustButton = false;
                IsEnabledRemoveButton = false;
                // Once the type list is loaded, this empty code maps to id 0 and starts a field
                // fetch for that id.
                ServiceableItemType = string.Empty;
                OwnerName = string.Empty;
                // An empty customer rebuilds the delivery list with only the default entry, clears
                // ShipDescription and disables the location picker.
                CustomerName = string.Empty;
                OwnerDetails = string.Empty;
                CustomerDetails = string.Empty;
                IsCheckedInactive = false;
                DescriptionText = string.Empty;
                AdditionalInfo = string.Empty;
                // Reset to the session date in both modes, unlike the constructor.
                CreateDate = mSysVariables.dteSessionDate;
                IsCheckedSameAsCustomer = false;
                IsEnabledSameAsCustomer = false;
                IsCheckedInternalAsset = false;
                LastServiceDate = null;
                NextServiceDate = null;
                AssetNumber = string.Empty;
                AssetServiceCostAccount = string.Empty;
                AssetNumberDescription = string.Empty;
                AssetServiceCostAccountDescription = string.Empty;
                // Requests a new number asynchronously; ServiceableItemCode is replaced when it
                // arrives.
                GetNextServiceableItemNumber();
                ServiceableItemName = string.Empty;
                if (ServiceableItemTypeFieldEntities != null)
                {
                    ServiceableItemTypeFieldEntities.Clear();
                }
                if (EventClearFieldTypesUserControl != null)
                {
                    EventClearFieldTypesUserControl();
                }
                if (ServiceableItemHistoryEntities != null)
                {
                    ServiceableItemHistoryEntities.Clear();
                }
                // Resets the attach button to its no-file label and glyph.
                FileCount = 0;
                // Final state of a cleared form: type, adjust, images, same-as-customer and
                // inactive are editable; asset and delivery location are disabled; the customer
                // field is read-only until a customer is set.
                IsEnabledServiceableItemType = true;
                IsEnabledAdjust = true;
                IsEnabledServiceableItemImage = true;
                IsEnabledSameAsCustomer = true;
                IsCustomerReadonly = true;
                IsEnabledAsset = false;
                IsEnabledInactiveChk = true;
                IsDeliveryLocationEnabled = false;
                IsShipDescriptionReadOnly = false;
                if (EventClearImageList != null)
                {
                    EventClearImageList();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Save Serviceable item details in Database.
        /// </summary>
        public async void SaveServiceableItem()
        {
            try
            {
                // The previous message is cleared first, so only a failure in this attempt is
                // shown.
                MandatoryFieldMessageDisplay = string.Empty;
                // Optional mandatory fields, the internal asset number and the type are checked;
                // any failure ends the save with nothing written.
                if (!CheckForMandatoryFieldValues()) { return; }

                // Dates check validation
                if (LastServiceDate.HasValue && NextServiceDate.HasValue)
                {
                    // The check runs only when both dates are set, and equal dates pass. A last
                    // date one day after the next date is rejected with a message.
                    if (LastServiceDate.GetValueOrDefault() > NextServiceDate.GetValueOrDefault())
                    {
                        MessageBox.Show(SystemVariables.LastNextServiceDateValidation,
                            SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        return;
                    }
                }

                // With same-as-customer the owner code equals the customer code, so an owner
                // record is requested from the customer before the item is saved.
                if (IsCheckedSameAsCustomer)
                {
                    CreateOwnerFromCustomer();
                }

                // Serviceable item entity to save
                var serviceableItemEntity = new ServiceableItemsEntity()
                {
                    ServiceableItemCode = ServiceableItemCode,
                    ServiceableItemName = ServiceableItemName,
                    ServiceableItemTypeId = ServiceableItemTypeId,
                    ServiceableItemDescription = DescriptionText,
                    OwnerCode = OwnerName,
                    CustomerCode = CustomerName,
                    CustomerDetails = CustomerDetails,
                    OwnerDetails = OwnerDetails,
                    IsInternalAsset = IsCheckedInternalAsset,
                    AssetNumber = AssetNumber,
                    AssetServiceCostAccount = AssetServiceCostAccount,
                    IsInactive = IsCheckedInactive,
                    CreatedBy = CommonProperties.PL_oCurrentUser.UserName,
                    CreatedDate = CreateDate,
                    ServiceableItemImageList = ImageDataEntities,
                    LastServiceDate = LastServiceDate,
                    NextServiceDate = NextServiceDate,
                    ShipTo = ShipDescription,
                    AddInfo = AdditionalInfo
                };

                // Saves the entity together with the optional field values, the current user name
                // and _tempGuid, the key under which attachments were stored. Only after a
                // successful save is the form locked and marked posted; an exception leaves it
                // editable and unposted.
                await _serviceableItemsDB.SaveServiceableItem(serviceableItemEntity,
                    ServiceableItemTypeFieldEntities, CommonProperties.PL_oCurrentUser.UserName, _tempGuid);

                LockDownAfterOpen();
                _isPosted = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Check if mandatory fields are entered or not
        /// </summary>
        /// <returns></returns>
        private bool CheckForMandatoryFieldValues()
        {
            try
            {
                // Check mandatory fields
                foreach (var items in MandatoryfieldsNameList)
                {
                    var field = ServiceableItemTypeFieldEntities.Where(x => x.Description.Replace(" ", string.Empty) == items).FirstOrDefault();
                    if (string.IsNullOrEmpty(field.Value) || string.IsNullOrWhiteSpace(field.Value))
                    {
                        MandatoryFieldMessageDisplay = string.Format(SystemVariables.MandatoryFieldMessage, field.Description);
                        return false;
                    }

                }
                // An item marked as an internal asset needs an asset number; whitespace counts as
                // missing.
                if (IsCheckedInternalAsset)
                {
                    if (string.IsNullOrEmpty(AssetNumber) || string.IsNullOrWhiteSpace(AssetNumber))
                    {
                        MessageBox.Show(SystemVariables.ProvideAssetNumber, SystemVariables.ApplicationProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        return false;
                    }
                }

                // The type is checked last, so a missing optional field or asset number is
                // reported before a missing type.
                if (string.IsNullOrEmpty(ServiceableItemType))
                {
                    MessageBox.Show(SystemVariables.ServiceableItemTypeRequired, SystemVariables.ApplicationProductName,
                            MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    return false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                // The error is shown here and then rethrown to the handler in SaveServiceableItem.
                throw;
            }
            return true;
        }

        /// <summary>
        /// Picks one label by priority: type, item code, description, customer, the owner/asset
        /// pair, then the asset number when internal asset is checked; otherwise it clears the
        /// label. Only the first missing field is named. For example, with the type and code set
        /// but description and customer empty, the label names "*Description".
        /// </summary>
        private void CheckMandatoryFieldsForLable()
        {
            try
            {
                if (IsVisibleItemTypeNameMandatorySign)
                {
                    MandatoryFieldText = string.Format(SystemVariables.MandatoryFieldMessage, "*Serviceable Item Type");
                }
                else if (IsVisibleItemMandatorySign)
                {
                    MandatoryFieldText = string.Format(SystemVariables.MandatoryFieldMessage, "*Serviceable Item Code");
                }
                else if (IsVisibleDescriptionMandatorySign)
                {
                    MandatoryFieldText = string.Format(SystemVariables.MandatoryFieldMessage, "*Description");
                }
                else if (IsVisibleCustomerMandatorySign)
                {
                    MandatoryFieldText = string.Format(SystemVariables.MandatoryFieldMessage, "*Customer");
                }
                else if (IsVisibleOwnerMandatorySign || IsVisibleAssetMandatorySign)
                {
                    MandatoryFieldText = string.Format(SystemVariables.MandatoryFieldMessage, "*Owner/Asset Number");
                }
                else if (IsCheckedInternalAsset)
                {
                    if (string.IsNullOrEmpty(AssetNumber) || string.IsNullOrWhiteSpace(AssetNumber))
                    {
                        MandatoryFieldText = string.Format(SystemVariables.MandatoryFieldMessage, "*Asset Number");
                    }
                    else
                    {
                        MandatoryFieldText = string.Empty;
                    }
                }
                else
                {
                    MandatoryFieldText = string.Empty;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Previous and next both call Navigate with isCustomer false, so any failure shows
        /// NoDocumentMessage.
        /// </summary>
        private void NavigatePreviousDocNumber()
        {
            Navigate(true, false);
        }

        private void NavigateNextDocNumber()
        {
            Navigate(false, false);
        }

        /// <summary>
        /// Asks the repository for the code next to the current one in the chosen direction, clears
        /// the form, and loads that item by code. _isEditMode is set before LoadServiceableItems so
        /// the same-as-customer update keeps the loaded owner. The form is then locked and
        /// attachments counted. Any exception, including there being no neighbouring item, shows a
        /// no-document message instead of the error dialog.
        /// </summary>
        private async void Navigate(bool isPrevious, bool isCustomer)
        {
            try
            {
                _isFromHistory = true;
                string quoteDocNumber = string.Empty;
                quoteDocNumber = await _serviceableItemsDB.NavigateServiceItemByNumber(
                    _transactionType, ServiceableItemCode, isPrevious);
                ClearForm();
                SelectedServiceableItem = await _serviceableItemsDB.GetServiceableItemsFromCode(quoteDocNumber);
                _isEditMode = true;
                LoadServiceableItems();
                LockDownAfterOpen();
                SetAttachedFiles(_tempGuid);
            }
            catch
            {
                if (isCustomer)
                {
                    MessageBox.Show(SystemVariables.NoDocumentCustomerMessage,
                        SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
                else
                {
                    MessageBox.Show(SystemVariables.NoDocumentMessage,
                        SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
        }

        /// <summary>
        /// Open File Browser Form
        /// </summary>
        private void OpenFileBrowser()
        {
            try
            {
                if (EventOpenFileBrowserForm != null)
                {
                    // Uses the Service transaction type with the current key: a GUID for a new
                    // item, or the item code once loaded.
                    EventOpenFileBrowserForm(FileBrowserTransactionTypes.Service, _tempGuid);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Set Attached files
        /// </summary>
        /// <param name="documentNumber"></param>
        private async void SetAttachedFiles(string documentNumber)
        {
            try
            {
                // The count goes through FileCount's setter, which updates the attach label and
                // glyph.
                FileCount = await _commonAccessDB.GetDocumentCount(documentNumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Public refresh of the attachment count, keyed by ServiceableItemCode rather than
        /// _tempGuid.
        /// </summary>
        public void RecordEnabled()
        {
            try
            {
                SetAttachedFiles(ServiceableItemCode);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Open Workshop document picker form
        /// </summary>
        private async void OpenWorkshopPicker()
        {
            try
            {
                if (EventOpenWorkshopDocPicker != null)
                {
                    // On confirm, the full record is fetched by the code the view placed in
                    // SelectedServiceableItem, then loaded in edit mode, its attachments counted
                    // and the form locked.
                    var result = EventOpenWorkshopDocPicker(PickerStartDate, PickerEndDate);
                    if (result)
                    {
                        SelectedServiceableItem =
                            await _serviceableItemsDB.GetServiceableItemsFromCode(SelectedServiceableItem.ServiceableItemCode);
                        _isEditMode = true;
                        LoadServiceableItems();
                        SetAttachedFiles(_tempGuid);
                        LockDownAfterOpen();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Load ServiceableItems
        /// </summary>
        private async void LoadServiceableItems()
        {
            try
            {
                // Marked posted before any field is set, so the CustomerName write below rebuilds
                // delivery locations without forcing the default location.
                _isPosted = true;
                ServiceableItemTypeId = SelectedServiceableItem.ServiceableItemTypeId;
                ServiceableItemType = SelectedServiceableItem.ServiceableItemTypeCode;
                ServiceableItemCode = SelectedServiceableItem.ServiceableItemCode;
                ServiceableItemName = SelectedServiceableItem.ServiceableItemName;
                DescriptionText = SelectedServiceableItem.ServiceableItemDescription;
                // Order matters: the internal-asset flag is applied before AssetNumber and
                // OwnerName. Setting it true blanks the owner and setting it false blanks the
                // asset fields, so the stored values assigned after it are kept.
                IsCheckedInternalAsset = SelectedServiceableItem.IsInternalAsset;
                AssetNumber = SelectedServiceableItem.AssetNumber;
                AssetServiceCostAccount = SelectedServiceableItem.AssetServiceCostAccount;
                AssetNumberDescription = SelectedServiceableItem.AssetDesc;
                AssetServiceCostAccountDescription = SelectedServiceableItem.AccountDescription;
                IsCheckedInactive = SelectedServiceableItem.IsInactive;
                // A non-blank owner clears the asset number and the internal-asset flag through
                // OwnerName's setter, so an item loads either with an owner or with an asset.
                OwnerName = SelectedServiceableItem.OwnerCode;
                CustomerName = SelectedServiceableItem.CustomerCode;
                OwnerDetails = SelectedServiceableItem.OwnerDetails;
                CustomerDetails = SelectedServiceableItem.CustomerDetails;
                LastServiceDate = SelectedServiceableItem.LastServiceDate;
                NextServiceDate = SelectedServiceableItem.NextServiceDate;
                CreateDate = SelectedServiceableItem.CreatedDate;
                // Same-as-customer is inferred from the owner code being equal to the customer
                // code. Both callers set _isEditMode first, so a false result leaves the owner
                // alone, and a true one copies the equal customer values back.
                IsCheckedSameAsCustomer = (OwnerName == CustomerName) ? true : false;
                ShipDescription = SelectedServiceableItem.ShipTo;
                AdditionalInfo = SelectedServiceableItem.AddInfo;

                // The image list is cleared and refilled, and the view told to reload, only when
                // the stored item has at least one image.
                var imgList = new List<ServiceableItemImgEntity>(await _serviceableItemsDB.GetServiceableItemImgListFromCode(ServiceableItemCode));
                if (imgList != null && imgList.Count > 0)
                {
                    if (ImageDataEntities != null)
                    {
                        ImageDataEntities.Clear();
                    }
                    foreach (ServiceableItemImgEntity imgEntity in imgList)
                    {
                        ImageDataEntities.Add(new ImageDataEntity()
                        {
                            ImageID = imgEntity.ImageID,
                            ImageByte = imgEntity.ImageData,
                            IsDefaultImage = imgEntity.IsDefaultImage,
                        });
                    }
                    if (EventLoadImageList != null)
                    {
                        EventLoadImageList();
                    }
                }

                // From here on, attachments and the file browser use the item code as their key
                // instead of the GUID.
                _tempGuid = ServiceableItemCode;

                // Load Optional fields
                var serviceableItemTypeOptFieldsEntities =
                        await _serviceableItemsDB.GetOptFieldsAndValueFromItemCode(ServiceableItemCode);
                // Optional fields come with their saved values; they are built in edit mode, which
                // locks the controls, and then history is loaded.
                ServiceableItemTypeFieldEntities =
                    new ObservableCollection<ServiceableItemTypeOptFieldsEntity>(serviceableItemTypeOptFieldsEntities);

                LoadServiceableItemFields(true);
                GetServiceableItemHistory();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Lock controls after quote is opened
        /// </summary>
        private void LockDownAfterOpen()
        {
            try
            {
                // Locked state after a save or open: Adjust is the only action button enabled,
                // while all editing flags and Record are off.
                IsEnabledAdjustButton = true;
                IsEnabledAdjust = false;
                IsEnabledServiceableItemImage = false;
                IsEnabledServiceableItemType = false;
                IsEnabledSameAsCustomer = false;
                IsCustomerReadonly = true;
                IsEnabledOwner = false;
                IsEnabledAsset = false;
                IsEnabledRecordButton = false;
                IsEnabledInactiveChk = false;
                IsShipDescriptionReadOnly = false;
                IsDeliveryLocationEnabled = false;
                if (EventEnabledFieldTypesUserControl != null)
                {
                    EventEnabledFieldTypesUserControl(false);
                }

                // Set remove btn flag
                SetRemoveBtnDisabled();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void SetRemoveBtnDisabled()
        {
            // Remove is enabled only when the repository reports that the item is not in use. The
            // result is applied whenever it arrives.
            var isRemoveBtnDis = await _serviceableItemsDB.CheckServiceableItemIsInUsed(ServiceableItemCode);
            IsEnabledRemoveButton = !isRemoveBtnDis;
        }

        /// <summary>
        /// Adjust Serviceable item
        /// </summary>
        private void AdjustClick()
        {
            try
            {
                // Both flags are cleared, so unchecking same-as-customer clears the owner again
                // and print, preview and email ask to record before running.
                _isPosted = false;
                _isEditMode = false;
                IsEnabledAdjust = true;
                IsEnabledServiceableItemImage = true;
                IsEnabledSameAsCustomer = true;
                // The owner picker opens only when the owner is not tied to the customer; the
                // asset fields open only for an internal asset.
                IsEnabledOwner = (IsCheckedSameAsCustomer) ? false : true;
                IsCustomerReadonly = false;
                IsEnabledAsset = IsCheckedInternalAsset;
                // Record is turned on directly here rather than through DoRecordButtonEnable.
                IsEnabledRecordButton = true;
                IsEnabledAdjustButton = false;
                IsEnabledInactiveChk = true;
                IsShipDescriptionReadOnly = true;
                IsDeliveryLocationEnabled = true;
                if (EventEnabledFieldTypesUserControl != null)
                {
                    EventEnabledFieldTypesUserControl(true);
                }

                // Set remove btn flag
                SetRemoveBtnDisabled();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Remove serviceable item click
        /// </summary>
        private async void RemoveItemClick()
        {
            try
            {
                // The in-use check is repeated at click time; an item in use is never deleted.
                // Otherwise the user confirms with Yes or No, and Yes deletes the item and clears
                // the form.
                var isRemoveBtnDis = await _serviceableItemsDB.CheckServiceableItemIsInUsed(ServiceableItemCode);
                if (isRemoveBtnDis)
                {
                    MessageBox.Show(SystemVariables.CanNotDeleteServiceableItem, SystemVariables.ApplicationProductName,
                        MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    return;
                }

                var result = MessageBox.Show(string.Format(SystemVariables.Deleteconfirmation), SystemVariables.ApplicationProductName,
                MessageBoxButtons.YesNo, MessageBoxIcon.Question);

                if (result == DialogResult.Yes)
                {
                    await _serviceableItemsDB.DeleteServiceableItem(ServiceableItemCode);
                    ClearForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Open account picker
        /// </summary>
        private void OpenAccountPicker()
        {
            try
            {
                // Built for the ItemCosts account type before the view is asked to show it.
                var acctPickVM = new AccountPickerViewModel(AcctToFind.ItemCosts, false, false);
                if (EventOpenAccountPickerForm != null)
                {
                    EventOpenAccountPickerForm(acctPickVM);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Record is enabled only when the code, description and customer are neither empty nor
        /// whitespace, the name is not empty, and an owner or an asset number is set. For example,
        /// with all four filled but owner and asset empty it stays off; entering an asset number
        /// turns it on.
        /// </summary>
        private void DoRecordButtonEnable()
        {
            try
            {
                IsEnabledRecordButton = (
                    string.IsNullOrEmpty(ServiceableItemCode) ||
                    string.IsNullOrEmpty(DescriptionText) ||
                    string.IsNullOrEmpty(CustomerName) ||
                    string.IsNullOrEmpty(ServiceableItemName) ||
                    string.IsNullOrWhiteSpace(ServiceableItemCode) ||
                    string.IsNullOrWhiteSpace(DescriptionText) ||
                    string.IsNullOrWhiteSpace(CustomerName) ||
                    string.IsNullOrEmpty(ServiceableItemName)
                    ) ? false : true;

                if (IsEnabledRecordButton && string.IsNullOrEmpty(OwnerName) && string.IsNullOrEmpty(AssetNumber))
                {
                    IsEnabledRecordButton = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Open Asset number picker window
        /// </summary>
        private void OpenAssetNumberPicker()
        {
            try
            {
                var assetNumPickVM = new AssetNumberPickerViewModel();
                if (EventAssetNumberPickerForm != null)
                {
                    EventAssetNumberPickerForm(assetNumPickVM);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Open User entered form on serviceable item
        /// </summary>
        public async void OpenUserForm()
        {
            try
            {
                // Runs only while the item is locked, which is when Adjust is enabled; otherwise
                // an InvalidUserOperationException is shown. No stored user data shows
                // NoDataFoundException. A null SystemDate is passed as DateTime.MinValue through
                // GetValueOrDefault.
                if (!IsEnabledAdjustButton) { throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage); }
                var processEntity = await _createQuotationDB.GetWSUserData(_transactionType, ServiceableItemCode);
                if (processEntity == null) { throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage); }
                OpenUserEntered(processEntity.UserName, processEntity.SystemDate.GetValueOrDefault());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Open User Entered Form with User Details
        /// </summary>
        /// <param name="user">User Name</param>
        /// <param name="entryDate">Entry Date</param>
        private void OpenUserEntered(string user, DateTime entryDate)
        {
            if (EventOpenUserEnteredForm != null)
            {
                EventOpenUserEnteredForm(user, entryDate);
            }
        }

        /// <summary>
        /// Set true once the type list has loaded and false after a confirmed type pick. While
        /// true, ServiceableItemType's setter maps a code to its id and fetches fields.
        /// </summary>
        private bool _isAutoCompleteServiceableItemType;

        /// <summary>
        /// Raw next number from the repository; GetNextDocNumber formats it into the item code.
        /// </summary>
        private long _nextServicebaleItemNumber;

        private bool _isEnabledRemoveButton;
        /// <summary>
        /// Driven by the in-use check in SetRemoveBtnDisabled; ClearForm turns it off.
        /// </summary>
        public bool IsEnabledRemoveButton
        {
            get { return _isEnabledRemoveButton; }
            set
            {
                _isEnabledRemoveButton = value;
                RaisePropertyChanged(() => IsEnabledRemoveButton);
            }
        }

        #region LocationPropertyCode
        private ObservableCollection<CustomerLocEntity> _deliveryLocationList;
        /// <summary>
        /// Always starts with a " &lt;&lt; Default &gt;&gt; " entry at index 0, followed by the
        /// customer's delivery locations.
        /// </summary>
        public ObservableCollection<CustomerLocEntity> DeliveryLocationList
        {
            get { return _deliveryLocationList; }
            set
            {
                _deliveryLocationList = value;
                RaisePropertyChanged(() => DeliveryLocationList);
            }
        }

        private CustomerLocEntity _deliveryLocationSelected;
        /// <summary>
        /// The async address lookup starts before the change notification, so ShipDescription is
        /// updated some time after the new selection is shown.
        /// </summary>
        public CustomerLocEntity DeliveryLocationSelected
        {
            get { return _deliveryLocationSelected; }
            set
            {
                _deliveryLocationSelected = value;
                DeliveryLocationSelectedChanged();
                RaisePropertyChanged(() => DeliveryLocationSelected);
            }
        }

        private string _shipDescription;
        public string ShipDescription
        {
            get { return _shipDescription; }
            set
            {
                _shipDescription = value;
                RaisePropertyChanged(() => ShipDescription);
            }
        }

        private bool _isShipDescriptionReadOnly;
        /// <summary>
        /// True whenever a customer is set and AdjustClick has run; cleared for an empty customer.
        /// </summary>
        public bool IsShipDescriptionReadOnly
        {
            get { return _isShipDescriptionReadOnly; }
            set
            {
                _isShipDescriptionReadOnly = value;
                RaisePropertyChanged(() => IsShipDescriptionReadOnly);
            }
        }

        private bool _isDeliveryLocationEnabled;
        public bool IsDeliveryLocationEnabled
        {
            get { return _isDeliveryLocationEnabled; }
            set
            {
                _isDeliveryLocationEnabled = value;
                RaisePropertyChanged(() => IsDeliveryLocationEnabled);

            }
        }

        private string _additionalInfo;

        public string AdditionalInfo
        {
            get { return _additionalInfo; }
            set
            {
                _additionalInfo = value;
                RaisePropertyChanged(() => AdditionalInfo);
            }
        }

        /// <summary>
        /// A null selection returns at once. The default entry ships to the customer's main
        /// address, and any other entry loads that named delivery location. Both build description
        /// or location name and streets on their own lines, city and province with two spaces after
        /// each, then postal code and country each on a new line. A missing record clears
        /// ShipDescription.
        /// </summary>
        private async void DeliveryLocationSelectedChanged()
        {
            var tempData = string.Empty;
            if (DeliveryLocationSelected == null) return;

            try
            {
                // Compared by reference with the first list element, so only the placeholder
                // object itself selects the main address.
                if (DeliveryLocationSelected == DeliveryLocationList.ElementAt(0))
                {
                    CustomerEntity customerData = await _commonAccessDB.GetCustomerAccountInfo(CustomerName);

                    if (customerData == null) { ShipDescription = string.Empty; return; }

                    if (!string.IsNullOrEmpty(customerData.Description))
                    {
                        tempData = customerData.Description + Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(customerData.Street1))
                    {
                        tempData = tempData + customerData.Street1 + Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(customerData.Street2))
                    {
                        tempData = tempData + customerData.Street2 + Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(customerData.City))
                    {
                        tempData = tempData + customerData.City + "  ";
                    }
                    if (!string.IsNullOrEmpty(customerData.Province))
                    {
                        tempData = tempData + customerData.Province + "  ";
                    }
                    if (!string.IsNullOrEmpty(customerData.Postal))
                    {
                        tempData = tempData + Environment.NewLine + customerData.Postal;
                    }
                    if (!string.IsNullOrEmpty(customerData.Country))
                    {
                        tempData = tempData + Environment.NewLine + customerData.Country;
                    }

                }
                else
                {
                    CustomerLocEntity customerData = await _salesDB.GetCustomerDeliveryLocation(CustomerName, DeliveryLocationSelected.LocationName);

                    if (customerData == null) { ShipDescription = string.Empty; return; }
                    if (!string.IsNullOrEmpty(customerData.LocationName))
                    {
                        tempData = tempData + customerData.LocationName + Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(customerData.Street1))
                    {
                        tempData = tempData + customerData.Street1 + Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(customerData.Street2))
                    {
                        tempData = tempData + customerData.Street2 + Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(customerData.City))
                    {
                        tempData = tempData + customerData.City + "  ";
                    }
                    if (!string.IsNullOrEmpty(customerData.Province))
                    {
                        tempData = tempData + customerData.Province + "  ";
                    }
                    if (!string.IsNullOrEmpty(customerData.Postal))
                    {
                        tempData = tempData + Environment.NewLine + customerData.Postal;
                    }
                    if (!string.IsNullOrEmpty(customerData.Country))
                    {
                        tempData = tempData + Environment.NewLine + customerData.Country;
                    }
                }
                ShipDescription = tempData;
            }

            catch (System.Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public async void GetDeliveryLocationList()
        {
            // Rebuilt from scratch on every call, with the placeholder added first.
            DeliveryLocationList = new ObservableCollection<CustomerLocEntity>();
            DeliveryLocationList.Add(new CustomerLocEntity()
            { LocationName = " << Default >> " });
            if (CustomerName != null && CustomerName != string.Empty)
            {
                ObservableCollection<CustomerLocEntity> deliveryList = new ObservableCollection<CustomerLocEntity>(
                                await _commonAccessDB.GetLocationName(CustomerName));

                // Selection happens after the await but before the customer's locations are
                // appended. It triggers DeliveryLocationSelectedChanged, which fills
                // ShipDescription from the customer's main address.
                if (!_isPosted) DeliveryLocationSelected = DeliveryLocationList[0];

                if (deliveryList != null && deliveryList.Count > 0)
                {
                    foreach (CustomerLocEntity custLoc in deliveryList)
                    {
                        DeliveryLocationList.Add(custLoc);
                    }
                }
                // With a customer, the location picker is enabled; without one, ShipDescription is
                // cleared and the picker disabled.
                IsShipDescriptionReadOnly = true;
                IsDeliveryLocationEnabled = true;
            }
            else
            {
                ShipDescription = "";
                IsShipDescriptionReadOnly = false;
                IsDeliveryLocationEnabled = false;
            }
        }
        #endregion

        public async void RetrieveOwnerLocation()
        {
            // Details are cleared first, so a blank owner leaves them empty.
            OwnerDetails = string.Empty;
            if (string.IsNullOrWhiteSpace(OwnerName))
            {
                return;
            }

            OwnerEntity ownerEntity = await _serviceableItemsDB.GetOwnerAccountInfo(OwnerName);
            // When no owner record exists yet but same-as-customer is checked, the customer's
            // details stand in for the owner's.
            if (ownerEntity == null && IsCheckedSameAsCustomer)
            {
                OwnerDetails = CustomerDetails;
                return;
            }
            // Same layout as the customer details: description, streets and suburb on their own
            // lines, city and province with two spaces, then postal code with ", country", then
            // email and phone each on a new line.
            if (!string.IsNullOrEmpty(ownerEntity.OwnerDesc))
            {
                OwnerDetails = ownerEntity.OwnerDesc + Environment.NewLine;
            }
            if (!string.IsNullOrEmpty(ownerEntity.Street1))
            {
                OwnerDetails = OwnerDetails + ownerEntity.Street1 + Environment.NewLine;
            }
            if (!string.IsNullOrEmpty(ownerEntity.Street2))
            {
                OwnerDetails = OwnerDetails + ownerEntity.Street2 + Environment.NewLine;
            }
            if (!string.IsNullOrEmpty(ownerEntity.Suburb))
            {
                OwnerDetails = OwnerDetails + ownerEntity.Suburb + Environment.NewLine;
            }
            if (!string.IsNullOrEmpty(ownerEntity.City))
            {
                OwnerDetails = OwnerDetails + ownerEntity.City + "  ";
            }
            if (!string.IsNullOrEmpty(ownerEntity.Province))
            {
                OwnerDetails = OwnerDetails + ownerEntity.Province + "  ";
            }
            if (!string.IsNullOrEmpty(ownerEntity.Postal))
            {
                OwnerDetails = OwnerDetails + Environment.NewLine + ownerEntity.Postal;
            }
            if (!string.IsNullOrEmpty(ownerEntity.Country))
            {
                OwnerDetails = OwnerDetails + ", " + ownerEntity.Country;
            }
            if (!string.IsNullOrEmpty(ownerEntity.Email))
            {
                OwnerDetails = OwnerDetails + Environment.NewLine + ownerEntity.Email;
            }
            if (!string.IsNullOrEmpty(ownerEntity.Phone))
            {
                OwnerDetails = OwnerDetails + Environment.NewLine + ownerEntity.Phone;
            }

        }

        private async void SetCustomerDisplayNames()
        {
            try
            {
                // Joins the customer's CustomerName and Description with a hyphen; for example
                // "C001" and "Main branch" give "C001-Main branch". An empty customer clears the
                // display name.
                if (CustomerName != null && CustomerName != "")
                {
                    CustomerEntity customerData = await _serviceableItemsDB.GetCustomerDetails(CustomerName);
                    CustomerDisplayName = string.Format("{0}-{1}", customerData.CustomerName, customerData.Description);
                }
                else
                    CustomerDisplayName = "";
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void SetOwnerDisplayNames()
        {
            try
            {
                if (OwnerName != null && OwnerName != "")
                {
                    OwnerEntity ownerEntity = await _serviceableItemsDB.GetOwnerAccountInfo(OwnerName);
                    // When no owner record exists yet but same-as-customer is checked, the
                    // customer display name is reused; otherwise the owner's name and description
                    // are joined with a hyphen.
                    if (ownerEntity == null && IsCheckedSameAsCustomer)
                    {
                        OwnerDisplayName = CustomerDisplayName;
                        return;
                    }

                    OwnerDisplayName = string.Format("{0}-{1}", ownerEntity.OwnerName, ownerEntity.OwnerDesc);
                }
                else
                    OwnerDisplayName = "";
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Raised by DocumentDoubleClick with a prepared CreateQuotationViewModel, which is null
        /// when the job number matches none of the known prefixes.
        /// </summary>
        public event DlgtOpenDocumentForm EventDlgtOpenDocumentForm;
        // Delegate for document double click
        public delegate void DlgtOpenDocumentForm
            (CreateQuotationViewModel quoteViewModel);

        /// <summary>
        /// Double click command for serviceable history
        /// </summary>
        private async void DocumentDoubleClick()
        {
            try
            {
                // An empty job number does nothing. Otherwise the prefix, after trimming, chooses
                // the load: "IJB-" loads an invoice job, "PJB-" a process job under the NewOrder
                // type, and "WQ-" a quotation. Only the quotation load is awaited before the view
                // model is handed to the view.
                var docNumber = SelectedServiceableItemHistoryEntity.JobNumber;
                if (string.IsNullOrEmpty(docNumber))
                {
                    return;
                }

                CreateQuotationViewModel quoteViewModel = null;
                if (docNumber.Trim().StartsWith("IJB-"))
                {
                    quoteViewModel = new CreateQuotationViewModel(WSTransactionType.Invoice);
                    quoteViewModel.DocNumberForNavigate = docNumber;
                    quoteViewModel.IsLoadingJob = true;
                    quoteViewModel.LoadInvoiceJob(false);
                }
                else if (docNumber.Trim().StartsWith("PJB-"))
                {
                    quoteViewModel = new CreateQuotationViewModel(WSTransactionType.NewOrder);
                    quoteViewModel.DocNumberForNavigate = docNumber;
                    quoteViewModel.LoadProcessJob();
                    quoteViewModel.IsLoadingJob = true;
                }
                else if (docNumber.Trim().StartsWith("WQ-"))
                {
                    quoteViewModel = new CreateQuotationViewModel(WSTransactionType.NewOrder);
                    quoteViewModel.DocNumberForNavigate = docNumber;
                    await quoteViewModel.LoadQuotation(false);
                    quoteViewModel.IsLoadingQutation = true;
                }

                if (EventDlgtOpenDocumentForm != null)
                {
                    EventDlgtOpenDocumentForm(quoteViewModel);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #region ReportMethod
        /// <summary>
        /// Print the serviceable item, saving it first if it has not been saved
        /// </summary>
        public async void PrintData()
        {
            // Unsaved items need a Yes to be recorded first; No cancels printing. Printing
            // continues only when _isPosted is true after the save call.
            if(!_isPosted)
            {
                var result = MessageBox.Show(SystemVariables.TransactionRecord,
                    SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                if (result == DialogResult.No)
                {
                    return;
                }
                SaveServiceableItem();
                if (!_isPosted)
                {
                    return;
                }
            }

            try
            {
                string formLocation = string.Empty;
                string formPrinter = string.Empty;
                FormsSets xreportdtls = new FormsSets(false, "");

                // Uses the custom WSSI layout when one is configured, otherwise the default
                // INDefaultWSSI.
                await xreportdtls.FetchWSReportsPath(_transTypeForReportPath);
                if (!string.IsNullOrEmpty(xreportdtls.WSSI))
                {
                    formLocation = xreportdtls.WSSI;
                }
                else
                {
                    formLocation = xreportdtls.INDefaultWSSI;
                }

                PrintGoto(formLocation);

                try
                {
                    // Drops the document reference and forces a full collection; any error in this
                    // cleanup is ignored.
                    if (report != null) { report = null; }
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                    return;
                }
                catch
                {
                    return;
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }
        /// <summary>
        /// Print the serviceable item report - performed immediately
        /// </summary>
        public async void PrintGoto(string formLocation)
        {
            try
            {
                string formPrinter = string.Empty;
                // Loads the layout file and points its first data source at the current connection
                // string. Missing company data throws NoDataFoundException, which the catch shows.
                // Each parameter is added only when the layout declares it: CoName, DocNumber,
                // ReportFooter, logoPath, ReportName and CustomerName.
                GrapeCity.ActiveReports.PageReport rpt = new GrapeCity.ActiveReports.PageReport(new FileInfo(formLocation));
                report = new PageDocument(rpt);
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                var companyData = await _contractBillingDB.GetCompanyData();
                if (companyData == null) { throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing); }
                else
                {
                    GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xcompanyName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    xcompanyName.Value = companyData.Name;
                    if (report.Parameters.Contains("CoName"))
                        report.Parameters["CoName"].Values.Add(xcompanyName);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xInvNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // DocNumber carries the serviceable item code.
                xInvNumber.Value = ServiceableItemCode;   
                if (report.Parameters.Contains("DocNumber"))
                    report.Parameters["DocNumber"].Values.Add(xInvNumber);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                xFooter.Value = SystemVariables.PL_ReportFooter;
                if (report.Parameters.Contains("ReportFooter"))
                    report.Parameters["ReportFooter"].Values.Add(xFooter);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xLogo = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // The logo goes in as Base64 text of the stored bytes, or as an empty string when
                // there is no logo.
                if (companyData.Logo == null)
                    xLogo.Value = string.Empty;
                else
                    xLogo.Value = Convert.ToBase64String(companyData.Logo);
                if (report.Parameters.Contains("logoPath"))
                    report.Parameters["logoPath"].Values.Add(xLogo);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xReportName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                xReportName.Value = "SERVICABLE ITEM";
                if (report.Parameters.Contains("ReportName"))
                    report.Parameters["ReportName"].Values.Add(xReportName);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xCustName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                // Reads the backing field, so the parameter holds the customer code as stored in
                // CustomerName.
                xCustName.Value = _customerName;
                if (report.Parameters.Contains("CustomerName"))
                    report.Parameters["CustomerName"].Values.Add(xCustName);

                if (formPrinter.Length > 0)
                {
                    try
                    {
                        report.Printer.PrinterName = formPrinter;
                    }
                    catch (Exception)
                    {
                        throw new InvalidPrinterException(formPrinter);
                    }
                }

                GrapeCity.ActiveReports.PrintExtension.Print(report, false);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// PreviewData the serviceable item - performed immediately
        /// if the transaction has not been saved, it will save
        /// </summary>
        public async void PreviewData()
        {
            // Same save-first gate as printing: No cancels, and the preview runs only once the
            // item is posted.
            if (!_isPosted)
            {
                var result = MessageBox.Show(SystemVariables.TransactionRecord,
                    SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                if (result == DialogResult.No)
                {
                    return;
                }
                SaveServiceableItem();
                if (!_isPosted)
                {
                    return;
                }
            }

            try
            {
                string formLocation = string.Empty;
                FormsSets xreportdtls = new FormsSets(false, "");
                // Same layout choice as printing: WSSI when configured, else INDefaultWSSI.
                await xreportdtls.FetchWSReportsPath(_transTypeForReportPath);
                if (!string.IsNullOrEmpty(xreportdtls.WSSI))
                {
                    formLocation = xreportdtls.WSSI;
                }
                else
                {
                    formLocation = xreportdtls.INDefaultWSSI;
                }

                await PreviewCommonData(formLocation);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Export the serviceable item report to PDF and email it to the customer
        /// </summary>
        public async void EmailFunctionality()
        {
            // Same save-first gate as printing and preview.
            if (!_isPosted)
            {
                var result = MessageBox.Show(SystemVariables.TransactionRecord,
                    SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                if (result == DialogResult.No)
                {
                    return;
                }
                SaveServiceableItem();
                if (!_isPosted)
                {
                    return;
                }
            }
            string emailAddress;
            try
            {
                // The customer's invoice email address is looked up; any failure leaves the
                // address empty and sending still goes ahead.
                emailAddress = await _contractBillingDB.GetCustomerEmailInv(CustomerName);
            }
            catch (Exception)
            {
                emailAddress = "";
            }

            // Passed to SendMail empty.
            List<string> inventoryFilePaths = new List<string>();
            try
            {
                Email email = new Email();

                string formLocation = string.Empty;
                FormsSets xreportdtls = new FormsSets(false, "");
                await xreportdtls.FetchWSReportsPath(_transTypeForReportPath);
                if (!string.IsNullOrEmpty(xreportdtls.WSSI))
                {
                    formLocation = xreportdtls.WSSI;
                }
                else
                {
                    formLocation = xreportdtls.INDefaultWSSI;
                }

                GrapeCity.ActiveReports.PageReport rpt = new GrapeCity.ActiveReports.PageReport(new FileInfo(formLocation));
                report = new PageDocument(rpt);
                // Builds the same parameter set as PrintGoto, except that the CustomerName
                // parameter is added after the file name is worked out.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                var companyData = await _contractBillingDB.GetCompanyData();
                if (companyData == null) { throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing); }
                else
                {
                    GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xcompanyName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                    xcompanyName.Value = companyData.Name;
                    if (report.Parameters.Contains("CoName"))
                        report.Parameters["CoName"].Values.Add(xcompanyName);
                }

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xInvNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                xInvNumber.Value = ServiceableItemCode;
                if (report.Parameters.Contains("DocNumber"))
                    report.Parameters["DocNumber"].Values.Add(xInvNumber);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                xFooter.Value = SystemVariables.PL_ReportFooter;
                if (report.Parameters.Contains("ReportFooter"))
                    report.Parameters["ReportFooter"].Values.Add(xFooter);


                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xLogo = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                if (companyData.Logo == null)
                    xLogo.Value = string.Empty;
                else
                    xLogo.Value = Convert.ToBase64String(companyData.Logo);
                if (report.Parameters.Contains("logoPath"))
                    report.Parameters["logoPath"].Values.Add(xLogo);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xReportName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                xReportName.Value = "SERVICABLE ITEM";
                if (report.Parameters.Contains("ReportName"))
                    report.Parameters["ReportName"].Values.Add(xReportName);

                // The PDF goes in the internet cache folder, named after the company name cleaned
                // by ReplaceUnwantedCharaters, a space and the item code, with a ".pdf" extension.
                // For example, item code "SI-0042" gives a file ending in " SI-0042.pdf".
                var fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + ExportReports.ReplaceUnwantedCharaters(SystemVariables.PL_CurrentCompanyName) + " " + ServiceableItemCode + ".pdf";

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xCustNameEmail = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                xCustNameEmail.Value = _customerName;
                if (report.Parameters.Contains("CustomerName"))
                    report.Parameters["CustomerName"].Values.Add(xCustNameEmail);

                ActiveReportViewerViewModel mReportView = new ActiveReportViewerViewModel();

                GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport pdf = new GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport();
                // The PDF is exported to that path and then passed through
                // ExportReports.EncryptPDF before it is attached.
                pdf.Export(report, fileName);

                ExportReports.EncryptPDF(fileName, "");

                // Company mail options are loaded first. The subject is "Serviceable Item", the
                // code, "from" and the company name; ReceivablesEmailST supplies the message text.
                await email.GetCompanyOptions();
                email.SendMail(emailAddress, "Serviceable Item " + ServiceableItemCode + " from " + mSysVariables.PL_CurrentCompanyName, xreportdtls.ReceivablesEmailST, fileName, inventoryFilePaths);

                try
                {
                    // Same cleanup as after printing: the document reference is dropped, a
                    // collection forced, and any error ignored.
                    if (report != null) { report = null; }
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                    return;
                }
                catch
                {
                    return;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Builds the same parameters as PrintGoto, loads the document into a new viewer view model
        /// titled with the item code and company name, and hands that model to the view through
        /// EventOpenActiveReportView.
        /// </summary>
        private async System.Threading.Tasks.Task PreviewCommonData(string formLocation, bool isProcessJob = false)
        {
            GrapeCity.ActiveReports.PageReport rpt = new GrapeCity.ActiveReports.PageReport(new FileInfo(formLocation));
            report = new PageDocument(rpt);
            report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

            var companyData = await _contractBillingDB.GetCompanyData();
            // Caught by PreviewData's handler, which awaits this method.
            if (companyData == null) { throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing); }
            else
            {
                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xcompanyName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                xcompanyName.Value = companyData.Name;
                if (report.Parameters.Contains("CoName"))
                    report.Parameters["CoName"].Values.Add(xcompanyName);
            }

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xInvNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            xInvNumber.Value = ServiceableItemCode;
            if (report.Parameters.Contains("DocNumber"))
                report.Parameters["DocNumber"].Values.Add(xInvNumber);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            xFooter.Value = SystemVariables.PL_ReportFooter;
            if (report.Parameters.Contains("ReportFooter"))
                report.Parameters["ReportFooter"].Values.Add(xFooter);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xLogo = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            if (companyData.Logo == null)
                xLogo.Value = string.Empty;
            else
                xLogo.Value = Convert.ToBase64String(companyData.Logo);
            if (report.Parameters.Contains("logoPath"))
                report.Parameters["logoPath"].Values.Add(xLogo);

            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xCustName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            xCustName.Value = _customerName;
            if (report.Parameters.Contains("CustomerName"))
                report.Parameters["CustomerName"].Values.Add(xCustName);


            GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue xReportName = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
            xReportName.Value = "SERVICABLE ITEM";
            if (report.Parameters.Contains("ReportName"))
                report.Parameters["ReportName"].Values.Add(xReportName);

            ActiveReportViewerViewModel mReportView = new ActiveReportViewerViewModel();
            // LoadDocument gives the viewer the document; clearing the report field below removes
            // only this class's reference.
            mReportView.GrapeCityReportViewer.LoadDocument(report);
            mReportView.ActiveReportViewerTitle = "Invoice" + ServiceableItemCode + " from " + mSysVariables.PL_CurrentCompanyName;
            mReportView.IsGrapeCityReportViewerVisible = true;

            // Nothing is shown unless the view subscribed to the event.
            if (EventOpenActiveReportView != null)
            { EventOpenActiveReportView(mReportView); }

            try
            {
                if (report != null) { report = null; }
                GC.WaitForPendingFinalizers();
                GC.Collect();
            }
            catch
            {
            }

        }
        #endregion
        #endregion

        #region Events

        #region Delegates

        /// <summary>
        /// Delegate for showing the preview viewer; PreviewCommonData is the only method that
        /// raises its event.
        /// </summary>
        public delegate void DlgtOpenActiveReportView
            (ActiveReportViewerViewModel activeReportViewerViewModel);

        public event DlgtOpenActiveReportView EventOpenActiveReportView;

        #endregion  // Delegates

        #endregion // Events
    }
}
