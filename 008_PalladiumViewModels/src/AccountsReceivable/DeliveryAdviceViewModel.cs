/*
 * Holds the bindable state behind an order-document editing screen: two header objects
 * (OrderDocDAData and OrderDocData), an observable collection of detail rows with a selected row,
 * revision lists, money totals, document dates, enable and read-only flags, sixteen optional-field
 * values, and repository references. Each property stores its backing field and then calls
 * RaisePropertyChanged with a lambda, which takes the property name from the expression, so bound
 * views refresh. No setter compares the old and new values, so every assignment notifies, even one
 * that repeats the current value. Three setters do more: SelectedRevisionNumber calls
 * RevisionNumberChange, IsRecordEnable calls RecordEnabled, and IsAdjustEnable sets RevAdjust. The
 * public fields at the end hold flags, settings and helper objects, and none of them notifies when
 * it changes.
 */
using System;
using System.Collections.Generic;
using GalaSoft.MvvmLight;
using System.Collections.ObjectModel;
using Palladium.Entities;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository;
using NorreLio.Palladium.Common.Settings;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities.AccountsReceivable;
using NorreLio.Palladium.Common.Tax;
using System.Windows.Forms;
using Palladium.DataAccess.Repository.AccountsReceivable;
using GrapeCity.ActiveReports.Document;
using Palladium.Reports;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel : BaseViewModel
    {
        #region Private Members

        private List<ItemWeightListEntity> _lstPartNumbers;
        /// <summary>
        /// Replacing either header object raises a change only for its own property. Edits to
        /// members inside the object reach the view only if the entity type raises its own change
        /// events.
        /// </summary>
        private OrderDocDAEntity _orderDocDAData;
        private OrderDocEntity _orderDocData;
        /// <summary>
        /// The ObservableCollection raises CollectionChanged when rows are added, removed or
        /// replaced. Assigning a new collection raises PropertyChanged for OrderDocDADTData
        /// instead, so views bound to the old instance switch to the new one.
        /// </summary>
        private ObservableCollection<OrderDocDADTEntity> _orderDocDADTData;
        private OrderDocDADTEntity _selectedOrderDocDADTData;
        /// <summary>
        /// RevisionNumberList and RevisionNumberListCombo are separate collections, so filling or
        /// clearing one leaves the other as it was.
        /// </summary>
        private ObservableCollection<string> _revisionNumberList;
        private ObservableCollection<string> _revisionNumberListCombo;
        private string _selectedRevisionNumber;
        private String _docNumber;
        private String _sONumber;
        private String _reference;
        private String _additionalInfo;
        private Boolean _isChkPrintChecked;
        private Boolean _isReferenceReadOnly;
        private Boolean _isAddInfoReadOnly;
        private Boolean _isChkPrintEnable;
        /// <summary>
        /// Amounts are decimal, which keeps base-ten values such as 0.10 exact. Each is stored on
        /// its own, and setting one does not recompute the others: assigning SubTotal = 100 leaves
        /// Total unchanged until code assigns Total as well.
        /// </summary>
        private decimal _discountPerc;
        private decimal _discount;
        private decimal _discountVAT;
        private decimal _subTotal;
        private decimal _vAT;
        private decimal _total;
        private decimal _weightCL;
        private decimal _volumetricCL;
        private decimal _deliveryCost;
        private String _shipDescription;
        /// <summary>
        /// The DocDate setter does not clamp to the MinDocDate..MaxDocDate range, so a date outside
        /// those bounds is stored as given. Until it is assigned, each DateTime field holds
        /// DateTime.MinValue.
        /// </summary>
        private DateTime _docDate;
        private DateTime _minDocDate;
        private DateTime _maxDocDate;
        private DateTime _requestedDate;
        private String _notes;
        private Boolean _isDocDateEnable;
        private Boolean _isNotesReadOnly;
        private Boolean _isConvertEnable;
        private Boolean _isAdjustEnable;
        private Boolean _isRecordEnable;
        private Boolean _isFileRemovedEnable;
        private Boolean _isRemoveEnable;
        private String _custNumber;
        private String _custInfo;
        private Boolean _isNavPreviousCustomerEnabled;
        private Boolean _isNavNextCustomerEnabled;
        private Boolean _isRequestedEnabled;
        private Boolean _isProjectEnabled;
        private Boolean _isReceivingProjectsEnabled;
        private int _noOfSalesCopy;
        /// <summary>
        /// Repository instances are reference-type fields that get no value in these declarations,
        /// so each stays null until something constructs and assigns it.
        /// </summary>
        private Palladium.DataAccess.Repository.AccountsReceivable.SalesDB _salesDB;
        private Palladium.DataAccess.Repository.ControlPanel.CompanyOptionsDB _companyOptionsdb;
        private DeliveryAdviceDB _deliveryAdviceDB;
        private DataIntegrityDB _dataIntegrityDB;
        private Palladium.DataAccess.Repository.CommonAccessDB _commonAccessDB;
        private Palladium.DataAccess.Repository.CustomerDB _customerDB;
        /// <summary>
        /// With no access modifier this field is private by C# default, as are _defaultSalesPersons
        /// and _serialTypeData.
        /// </summary>
        SerialNumberAdjustEntity _serialNumbersAdjusts;
        private Palladium.DataAccess.Repository.InvJournalCodesDB _invJournalCodesDB;

        /// <summary>
        /// _optionalField0Text backs OptionalField0Text, a property separate from OptionalField0.
        /// Slots 12 and 13 are DateTime while every other slot is a string, so those two start at
        /// DateTime.MinValue rather than null.
        /// </summary>
        private string _optionalField0Text;
        private string _optionalField0;
        private string _optionalField1;
        private string _optionalField2;
        private string _optionalField3;
        private string _optionalField4;
        private string _optionalField5;
        private string _optionalField6;
        private string _optionalField7;
        private string _optionalField8;
        private string _optionalField9;
        private string _optionalField10;
        private string _optionalField11;
        private DateTime _optionalField12;
        private DateTime _optionalField13;
        private string _optionalField14;
        /// <summary>
        /// Label and glyph strings come in two pairs, a plain one and a pOD-prefixed one. Each pair
        /// has its own count field below, so updating one set leaves the other unchanged.
        /// </summary>
        private string _attachFileLabel;
        private string _attachFileGlyph;
        private string _pODattachFileLabel;
        private string _pODattachFileGlyph;

        private string _fileRecordMenuText;
        private string _navPreviousMenuText;
        private Boolean _isFileFormsSetupEnabled;
        private string _navNextMenuText;
        /// <summary>
        /// This backs the property OptionalFieldsNames, which has an extra "s" compared with the
        /// field name. Binding paths must use the property's spelling.
        /// </summary>
        private ObservableCollection<OptFieldsEntity> _optionalFieldNames;
        private ObservableCollection<DocumentEntity> _searchedFiles;
        CoOptEntity _defaultSalesPersons;
        InvSerialTypeEntity _serialTypeData;

        /// <summary>
        /// Counts are int and start at 0 until assigned.
        /// </summary>
        private int _fileCount;
        private int _pODfileCount;
        /// <summary>
        /// _totalQty is decimal, so fractional quantities such as 2.5 are kept without rounding.
        /// </summary>
        private decimal _totalQty;
        private List<Palladium.Entities.AccountsReceivable.DeliveryCostsEntity> _deliveryCostList;
        private Boolean _isDeserializeExceptionForDocConversion;
        /// <summary>
        /// Four separate flags allow editing by column. Each can be set on its own, and none of
        /// them implies another.
        /// </summary>
        private Boolean _isAllowEditingPartNumber;
        private Boolean _isAllowEditingSerialOrLot;
        private Boolean _isAllowEditingLocation;
        private Boolean _isAllowEditingQty;
        private ObservableCollection<string> _deliveryMethodList;
        private string _selectedDeliveryMethod;
        /// <summary>
        /// Five independent visibility flags cover the price, discount, tax code, tax and amount
        /// columns. All start false until assigned.
        /// </summary>
        private Boolean _isPriceVisible;
        private Boolean _isDiscountVisible;
        private Boolean _isTaxCodeVisible;
        private Boolean _isTaxVisible;
        private Boolean _isAmountVisible;
        private Boolean _isDeliveryLocationEnabled;
        private Boolean _isMenuRecordEnabled;
        private ObservableCollection<SerialNumberEntity> _serialNumbersEntities;
        private ARSalesType _transactionType;
        private List<MandatoryFieldsDetail> _mandatoryFields;
        private Boolean _isShowNotPickedWarning;
        private int _decPlaces;
        private Boolean _isSNLotCancelled;
        private Boolean _isTaxCodeChanged;
        private Boolean _isShowWarning;
        private string _recordTag;
        /// <summary>
        /// These child view model instances are null until assigned, so any access before setup
        /// needs a null check.
        /// </summary>
        private SerialNumbersPickersViewModel _serialNumbersPickersViewModel;
        private SerialNumberAdjustEntity _serialNumber;
        private int _rowLoadDimensions;
        private Boolean _isRecordInProgress;
        private SalesDimensionsPickerViewModel _salesDimensionsPickerVM;
        private SalesOrderReasonCodeViewModel _salesOrderReasonCodeViewModel;
        private Boolean _isDiscountLine;
        #endregion

        #region Public Properties

        /// <summary>
        /// Replacing the whole collection notifies binding. Adding to the existing instance raises
        /// CollectionChanged instead.
        /// </summary>
        public ObservableCollection<DocumentEntity> SearchedFiles
        {
            get { return _searchedFiles; }
            set { _searchedFiles = value; RaisePropertyChanged(() => SearchedFiles); }
        }

        public OrderDocDAEntity OrderDocDAData
        {
            // Assigning null here also raises the change, and bound views then show no header
            // data.
            get { return _orderDocDAData; }
            set { _orderDocDAData = value; RaisePropertyChanged(() => OrderDocDAData); }
        }
        public OrderDocEntity OrderDocData
        {
            get { return _orderDocData; }
            set { _orderDocData = value; RaisePropertyChanged(() => OrderDocData); }
        }
        public ObservableCollection<OrderDocDADTEntity> OrderDocDADTData
        {
            get { return _orderDocDADTData; }
            set { _orderDocDADTData = value; RaisePropertyChanged(() => OrderDocDADTData); }
        }
        public OrderDocDADTEntity SelectedOrderDocDADTData
        {
            get { return _selectedOrderDocDADTData; }
            set { _selectedOrderDocDADTData = value; RaisePropertyChanged(() => SelectedOrderDocDADTData); }
        }
        public ObservableCollection<string> RevisionNumberList
        {
            get { return _revisionNumberList; }
            set { _revisionNumberList = value; RaisePropertyChanged(() => RevisionNumberList); }
        }
        public ObservableCollection<string> RevisionNumberListCombo
        {
            get { return _revisionNumberListCombo; }
            set { _revisionNumberListCombo = value; RaisePropertyChanged(() => RevisionNumberListCombo); }
        }

        /// <summary>
        /// The change is raised before RevisionNumberChange runs, so PropertyChanged handlers see
        /// the new number first. With no equality check, a binding that writes back the same
        /// revision runs RevisionNumberChange again.
        /// </summary>
        public string SelectedRevisionNumber
        {
            get { return _selectedRevisionNumber; }
            set { _selectedRevisionNumber = value; RaisePropertyChanged(() => SelectedRevisionNumber); RevisionNumberChange(); }
        }
        public String DocNumber
        {
            get { return _docNumber; }
            set { _docNumber = value; RaisePropertyChanged(() => DocNumber); }
        }
        public String SONumber
        {
            get { return _sONumber; }
            set { _sONumber = value; RaisePropertyChanged(() => SONumber); }
        }
        public String Reference
        {
            get { return _reference; }
            set { _reference = value; RaisePropertyChanged(() => Reference); }
        }
        public String AdditionalInfo
        {
            get { return _additionalInfo; }
            set { _additionalInfo = value; RaisePropertyChanged(() => AdditionalInfo); }
        }
        public Boolean IsChkPrintChecked
        {
            get { return _isChkPrintChecked; }
            set { _isChkPrintChecked = value; RaisePropertyChanged(() => IsChkPrintChecked); }
        }
        public Boolean IsReferenceReadOnly
        {
            get { return _isReferenceReadOnly; }
            set { _isReferenceReadOnly = value; RaisePropertyChanged(() => IsReferenceReadOnly); }
        }
        public Boolean IsAddInfoReadOnly
        {
            get { return _isAddInfoReadOnly; }
            set { _isAddInfoReadOnly = value; RaisePropertyChanged(() => IsAddInfoReadOnly); }
        }
        public Boolean IsChkPrintEnable
        {
            get { return _isChkPrintEnable; }
            set { _isChkPrintEnable = value; RaisePropertyChanged(() => IsChkPrintEnable); }
        }
        /// <summary>
        /// DiscountPerc and Discount are stored independently. Setting DiscountPerc to 10 does not
        /// change Discount, and DiscountVAT is not derived from either of them here.
        /// </summary>
        public decimal DiscountPerc
        {
            get { return _discountPerc; }
            set { _discountPerc = value; RaisePropertyChanged(() => DiscountPerc); }
        }
        public decimal Discount
        {
            get { return _discount; }
            set { _discount = value; RaisePropertyChanged(() => Discount); }
        }
        public decimal DiscountVAT
        {
            get { return _discountVAT; }
            set { _discountVAT = value; RaisePropertyChanged(() => DiscountVAT); }
        }
        public decimal SubTotal
        {
            get { return _subTotal; }
            set { _subTotal = value; RaisePropertyChanged(() => SubTotal); }
        }
        public decimal VAT
        {
            get { return _vAT; }
            set { _vAT = value; RaisePropertyChanged(() => VAT); }
        }
        public decimal Total
        {
            get { return _total; }
            set { _total = value; RaisePropertyChanged(() => Total); }
        }
        /// <summary>
        /// WeightCL and VolumetricCL are plain stored decimals with no conversion between them in
        /// these accessors.
        /// </summary>
        public decimal WeightCL
        {
            get { return _weightCL; }
            set { _weightCL = value; RaisePropertyChanged(() => WeightCL); }
        }
        public decimal VolumetricCL
        {
            get { return _volumetricCL; }
            set { _volumetricCL = value; RaisePropertyChanged(() => VolumetricCL); }
        }
        /// <summary>
        /// DeliveryCost is unrelated to the public fields DelCostVal and DelCostVAT below, so
        /// changing one does not update the others.
        /// </summary>
        public decimal DeliveryCost
        {
            get { return _deliveryCost; }
            set { _deliveryCost = value; RaisePropertyChanged(() => DeliveryCost); }
        }

        /// <summary>
        /// The setter accepts any DateTime, including dates outside MinDocDate and MaxDocDate, and
        /// notifies on every assignment.
        /// </summary>
        public DateTime DocDate
        {
            get { return _docDate; }
            set { _docDate = value; RaisePropertyChanged(() => DocDate); }

        }
        /// <summary>
        /// Assigning MinDocDate or MaxDocDate does not adjust a DocDate that is already stored.
        /// </summary>
        public DateTime MinDocDate
        {

            get { return _minDocDate; }
            set { _minDocDate = value; RaisePropertyChanged(() => MinDocDate); }
        }
        public DateTime MaxDocDate
        {
            get { return _maxDocDate; }
            set { _maxDocDate = value; RaisePropertyChanged(() => MaxDocDate); }

        }
        public DateTime RequestedDate
        {
            get { return _requestedDate; }
            set { _requestedDate = value; RaisePropertyChanged(() => RequestedDate); }
        }
        public String ShipDescription
        {
            get { return _shipDescription; }
            set { _shipDescription = value; RaisePropertyChanged(() => ShipDescription); }
        }
        public String Notes
        {
            get { return _notes; }
            set { _notes = value; RaisePropertyChanged(() => Notes); }
        }
        public Boolean IsDocDateEnable
        {
            get { return _isDocDateEnable; }
            set { _isDocDateEnable = value; RaisePropertyChanged(() => IsDocDateEnable); }
        }
        public Boolean IsNotesReadOnly
        {
            get { return _isNotesReadOnly; }
            set { _isNotesReadOnly = value; RaisePropertyChanged(() => IsNotesReadOnly); }
        }
        public Boolean IsConvertEnable
        {
            get { return _isConvertEnable; }
            set { _isConvertEnable = value; RaisePropertyChanged(() => IsConvertEnable); }
        }
        /// <summary>
        /// RevAdjust becomes true on every assignment, including an assignment of false. It
        /// therefore records that the flag was written, not what value it holds, and nothing in
        /// this setter clears it.
        /// </summary>
        public Boolean IsAdjustEnable
        {
            get
            {
                return _isAdjustEnable;
            }
            set
            {
                _isAdjustEnable = value; RaisePropertyChanged(() => IsAdjustEnable);
                RevAdjust = true;
            }
        }
        /// <summary>
        /// RecordEnabled runs after the notification on every assignment, whether the value is
        /// true, false or unchanged. Setting this property repeatedly therefore runs RecordEnabled
        /// repeatedly.
        /// </summary>
        public Boolean IsRecordEnable
        {
            get
            {

                return _isRecordEnable;
            }
            set
            {
                _isRecordEnable = value; RaisePropertyChanged(() => IsRecordEnable);
                RecordEnabled();
            }
        }
        /// <summary>
        /// Despite its block-bodied setter, this property only stores the value and notifies, with
        /// no side effect.
        /// </summary>
        public Boolean IsFileRemovedEnable
        {
            get { return _isFileRemovedEnable; }
            set
            {
                _isFileRemovedEnable = value; RaisePropertyChanged(() => IsFileRemovedEnable);
            }
        }
        public Boolean IsRemoveEnable
        {
            get { return _isRemoveEnable; }
            set { _isRemoveEnable = value; RaisePropertyChanged(() => IsRemoveEnable); }
        }
        public String CustNumber
        {
            get { return _custNumber; }
            set { _custNumber = value; RaisePropertyChanged(() => CustNumber); }
        }

        public String CustInfo
        {
            get { return _custInfo; }
            set { _custInfo = value; RaisePropertyChanged(() => CustInfo); }
        }
        public Boolean IsNavPreviousCustomerEnabled
        {
            get { return _isNavPreviousCustomerEnabled; }
            set { _isNavPreviousCustomerEnabled = value; RaisePropertyChanged(() => IsNavPreviousCustomerEnabled); }
        }
        public Boolean IsNavNextCustomerEnabled
        {
            get { return _isNavNextCustomerEnabled; }
            set { _isNavNextCustomerEnabled = value; RaisePropertyChanged(() => IsNavNextCustomerEnabled); }
        }
        public Boolean IsProjectEnabled
        {
            get { return _isProjectEnabled; }
            set { _isProjectEnabled = value; RaisePropertyChanged(() => IsProjectEnabled); }
        }
        public Boolean IsReceivingProjectsEnabled
        {
            get { return _isReceivingProjectsEnabled; }
            set { _isReceivingProjectsEnabled = value; RaisePropertyChanged(() => IsReceivingProjectsEnabled); }

        }

        /// <summary>
        /// IsFieldEnabled and IsFieldDateEnabled are independent flags, so setting one leaves the
        /// other unchanged.
        /// </summary>
        public Boolean IsFieldEnabled
        {
            get { return _isFieldEnabled; }
            set { _isFieldEnabled = value; RaisePropertyChanged(() => IsFieldEnabled); }

        }
        public Boolean IsFieldDateEnabled
        {
            get { return _isFieldDateEnabled; }
            set { _isFieldDateEnabled = value; RaisePropertyChanged(() => IsFieldDateEnabled); }

        }
        /// <summary>
        /// OptionalField0Text is a separate property, so changing OptionalField0 does not update
        /// it.
        /// </summary>
        public string OptionalField0Text
        {
            get { return _optionalField0Text; }
            set { _optionalField0Text = value; RaisePropertyChanged(() => OptionalField0Text); }
        }
        public string OptionalField0
        {
            get { return _optionalField0; }
            set { _optionalField0 = value; RaisePropertyChanged(() => OptionalField0); }
        }
        public string OptionalField1
        {
            get { return _optionalField1; }
            set { _optionalField1 = value; RaisePropertyChanged(() => OptionalField1); }
        }
        public string OptionalField2
        {
            get { return _optionalField2; }
            set { _optionalField2 = value; RaisePropertyChanged(() => OptionalField2); }
        }
        public string OptionalField3
        {
            get { return _optionalField3; }
            set { _optionalField3 = value; RaisePropertyChanged(() => OptionalField3); }
        }
        public string OptionalField4
        {
            get { return _optionalField4; }
            set { _optionalField4 = value; RaisePropertyChanged(() => OptionalField4); }
        }
        public string OptionalField5
        {
            get { return _optionalField5; }
            set { _optionalField5 = value; RaisePropertyChanged(() => OptionalField5); }
        }
        public string OptionalField6
        {
            get { return _optionalField6; }
            set { _optionalField6 = value; RaisePropertyChanged(() => OptionalField6); }
        }
        public string OptionalField7
        {
            get { return _optionalField7; }
            set { _optionalField7 = value; RaisePropertyChanged(() => OptionalField7); }
        }
        public string OptionalField8
        {
            get { return _optionalField8; }
            set { _optionalField8 = value; RaisePropertyChanged(() => OptionalField8); }
        }
        public string OptionalField9
        {
            get { return _optionalField9; }
            set { _optionalField9 = value; RaisePropertyChanged(() => OptionalField9); }
        }
        public string OptionalField10
        {
            get { return _optionalField10; }
            set { _optionalField10 = value; RaisePropertyChanged(() => OptionalField10); }
        }
        public string OptionalField11
        {
            get { return _optionalField11; }
            set { _optionalField11 = value; RaisePropertyChanged(() => OptionalField11); }
        }
        /// <summary>
        /// Optional fields 12 and 13 hold dates and start at DateTime.MinValue, while the
        /// neighbouring string fields start as null.
        /// </summary>
        public DateTime OptionalField12
        {
            get { return _optionalField12; }
            set { _optionalField12 = value; RaisePropertyChanged(() => OptionalField12); }
        }
        public DateTime OptionalField13
        {
            get { return _optionalField13; }
            set { _optionalField13 = value; RaisePropertyChanged(() => OptionalField13); }
        }
        public string OptionalField14
        {
            get { return _optionalField14; }
            set { _optionalField14 = value; RaisePropertyChanged(() => OptionalField14); }
        }

        /// <summary>
        /// These menu captions are plain strings that bound menu items display as they are
        /// assigned.
        /// </summary>
        public string FileRecordMenuText
        {
            get { return _fileRecordMenuText; }
            set { _fileRecordMenuText = value; RaisePropertyChanged(() => FileRecordMenuText); }
        }
        public string NavPreviousMenuText
        {
            get { return _navPreviousMenuText; }
            set { _navPreviousMenuText = value; RaisePropertyChanged(() => NavPreviousMenuText); }
        }
        public string NavNextMenuText
        {
            get { return _navNextMenuText; }
            set { _navNextMenuText = value; RaisePropertyChanged(() => NavNextMenuText); }
        }

        /// <summary>
        /// The view is notified only when the whole array is replaced. Writing FieldDataList[i] =
        /// new collection raises nothing, while adding to an existing element's collection raises
        /// that collection's CollectionChanged.
        /// </summary>
        public ObservableCollection<string>[] FieldDataList
        {
            get { return _fieldDataList; }
            set { _fieldDataList = value; RaisePropertyChanged(() => FieldDataList); }
        }

        public ObservableCollection<OptFieldsEntity> OptionalFieldsNames
        {
            get { return _optionalFieldNames; }
            set { _optionalFieldNames = value; RaisePropertyChanged(() => OptionalFieldsNames); }
        }

        #endregion

        #region Public Members

        /// <summary>
        /// These public fields raise no PropertyChanged, unlike the properties above, so a bound
        /// view never learns of their changes. SelectedRowIndex and SelectedColumnIndex start at 0,
        /// which is also the first valid index, so an unset value cannot be told apart from row or
        /// column 0.
        /// </summary>
        public int SelectedRowIndex;
        public int SelectedColumnIndex;
        public string FieldName;
        public string DefaultInvLocation;

        /// <summary>
        /// A list of KeyValuePair entries, which unlike a Dictionary accepts duplicate keys. It is
        /// null until assigned.
        /// </summary>
        public List<KeyValuePair<string, string>> SerialNumList;
        /// <summary>
        /// rowID is private even though it sits among the public members.
        /// </summary>
        private int rowID;
        public int Module;
        /// <summary>
        /// Set to true by every assignment to IsAdjustEnable, whatever value is assigned.
        /// </summary>
        public bool RevAdjust;
        /// <summary>
        /// A System.Windows.Forms Keys value that defaults to Keys.None until assigned.
        /// </summary>
        public Keys Lastkeys;
        public bool Posted;
        /// <summary>
        /// A long that starts at 0 until assigned.
        /// </summary>
        public long NextDANumber;
        public bool RecordInProgress;
        public bool IsISTerm;
        public bool Adjusting;
        public bool DontCalcTotals;
        public int DocumentDepartment;
        public bool Bookmark;
        public bool CancellBackOrder;
        public bool OpenDA;
        public bool CreditHold;
        /// <summary>
        /// Both enum fields default to the member with value zero in their enum until assigned.
        /// </summary>
        public mEnums.PL_DelMethod DeliveryMethod;
        public mEnums.PL_ARPartialBackorders PartialBackorders;
        public string TaxCode;
        public List<LineDimensionProfileEntity> DimensionsList;
        /// <summary>
        /// Both picker dates start at DateTime.MinValue until assigned.
        /// </summary>
        public System.DateTime PickerStartDate;
        public System.DateTime PickerEndDate;
        public bool IsAutoPrintInv;
        public bool IsARClearDocs;
        public bool IsAutoProjects;
        public bool IsShowPricesDAProcess;
        public bool IsShowPricesDAPrint;
        public bool IsActivateProcessingDoc;
        public bool IsCustStockCodes;
        /// <summary>
        /// TaxCodes and CustomerExemptions are reference fields that stay null until assigned.
        /// </summary>
        public clTaxCodes TaxCodes;

        /// <summary>
        /// A GrapeCity ActiveReports PageDocument, which stays null until a report object is
        /// assigned.
        /// </summary>
        public GrapeCity.ActiveReports.Document.PageDocument report;
        /// <summary>
        /// Public despite the underscore prefix, as are _freehandQuotesDB and _arJEReports, so
        /// other classes can replace these instances directly.
        /// </summary>
        public ContractBillingDB _contractBillingDB;
        public List<string> Paths;

        public EmailDocumentAttachmentsViewModel emailDocumentAttachmentsViewModel;
        public Palladium.DataAccess.Repository.AccountsReceivable.FreehandQuotesDB _freehandQuotesDB;
        public arOrigInv arOrigIn;
        public bool IsDeliveryAdvice;
        public ARConfirmDeliveryDateOnSaleEnum ConfirmDeliveryDateOnSaleDocumentRequired;
        public bool IsDelCostLine;

        public clTaxExemptions CustomerExemptions;
        /// <summary>
        /// Plain decimals that do not feed the DeliveryCost or VAT properties automatically, so
        /// views showing those properties stay unchanged when these fields change.
        /// </summary>
        public decimal DelCostVAT;
        public decimal DelCostVal;
        public CustomerEntity RetrieveCustomerSetting;
        /// <summary>
        /// AdjJournalDate starts at DateTime.MinValue and AdjJournalID at 0 until assigned.
        /// </summary>
        public DateTime AdjJournalDate;
        public long AdjJournalID;

        public bool isForeignPDA;
        public bool isProjNotAllocAllPDA;
        public arJournalEnt _arJEReports;
        /// <summary>
        /// Child view models exposed as public fields, which are null until assigned.
        /// </summary>
        public AuthorizationViewModel AuthorizationViewModelObj;
        public DeliveryAdviceReadOnlyViewModel DeliveryAdviceReadOnlyViewModelObj;
        
        #endregion
    }
}
