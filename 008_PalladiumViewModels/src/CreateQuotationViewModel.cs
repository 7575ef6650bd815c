/*
 * Holds the state of a view model that edits one workshop document for a customer and an owner.
 * Going by the WSTransactionType cases, that document is a quotation, a job or an invoice, and its
 * lines are a grid of SalesEntity rows. Each property except IsJobClosedFromIR stores its backing
 * field and then raises a change notification. Several setters then drive other logic: the
 * document date reprices the grid, a new selected line calls RowColChange, the customer name
 * reloads customer settings, account, CRM and location data, and the workshop quantity is copied
 * into the selected line's quantity field for the current transaction type. No setter compares the
 * new value with the old one, so every assignment, even of an equal value, reruns its side
 * effects. Several repository helpers, among them CommonAccessDB, SalesDB and ServiceableItemsDB,
 * are created as field initializers, so each view model instance gets its own set.
 */
using DevExpress.Mvvm;
using DevExpress.Spreadsheet;
using DevExpress.Utils;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Core.DataSources;
using DevExpress.Xpf.Grid;
using DevExpress.XtraPrinting;
using DevExpress.XtraRichEdit;
using DevExpress.XtraSpreadsheet;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using GrapeCity.ActiveReports.Document;
using Newtonsoft.Json;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using Palladium.Entities.Inventory;
using Palladium.Reports;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration;
using Palladium.ViewModels.Inventory;
using Palladium.ViewModels.ReportViewer;
using Palladium.ViewModels.Workshop;
using Palladium.Common;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Forms;
using System.Windows.Media;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Manage request for loading,adding,editing and deleting workshop
    /// </summary>
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Variables

        /// <summary>
        /// Starts at ProcessingEnum.View for every new instance. It is a public field rather than a
        /// property, so other classes can change it directly, and doing so raises no change
        /// notification.
        /// </summary>
        public Common.Enums.ProcessingEnum ReferenceProcessDocsSales = Common.Enums.ProcessingEnum.View;

        /// <summary>
        /// Holds a PL_SOUnavailable setting value. It is private and is only declared here.
        /// </summary>
        private NorreLio.Palladium.Common.Settings.mEntEnums.PL_SOUnavailable SOUnavailableOnHand;
        /// <summary>
        /// Public flags that start false for each instance. As plain fields they notify no binding
        /// when they change.
        /// </summary>
        public bool IsGridInvExists = false;
        public bool IsGridEntered = false;
        private bool _isVisibleInternalAssetLabel;
        private AuthorizationViewModel _authorizationViewModel;

        private string _defaultSalesPersonName;
        private List<string> _salesName;
        private string _salesPerson;

        /// <summary>
        /// Plain int that is zero until assigned.
        /// </summary>
        int _referenceCheckEnforced;


        string _documentTypeForeColor;
        bool _isVisibleGridColSalesPerson;
        List<string> _salesPersonListGridCol;
        bool _isAllowEditingSerialOrLot;
        public bool ResultForOpenJob;
        public bool OpenQuotationPicker;
        public bool CleanFrom;
        /// <summary>
        /// These fields are public despite the underscore prefix. Other classes can read or replace
        /// them directly, and no binding is notified when they do.
        /// </summary>
        public ObservableCollection<JournalEntryReportEntity> _resultJournalEntryReport;
        public arJournalEnt _arJEReports;
        bool _isSerialOrLotVisible;
        SerialNumberAdjustEntity _serialNumberAdjust;
        /// <summary>
        /// Starts null. Code that reads it must handle null until a list has been assigned.
        /// </summary>
        public List<System.Collections.Generic.KeyValuePair<string, string>> SerialNumList;
        List<SerialNumberEntity> _serialNumbers;
        SerialNumberEntity _serialNumber;
        bool _isSNLotCancelled;
        InvSerialTypeEntity _serialTypeData;
        decimal _overAllDisc;

        bool _isDiscountLine;
        int _selectedTabIndex;
        decimal _workshopQty;

        /// <summary>
        /// Public flag, false by default, with no change notification.
        /// </summary>
        public bool isFromReport;
        int _recordedDocDTDataCount;
        string _existingQuoteNumber;
        /// <summary>
        /// Public field despite its underscore prefix, so it can be set from outside this class.
        /// </summary>
        public string _existingJobNumber;
        bool _isDontCalcTotals;
        bool _isDontGetDataFromJobTemplate;
        bool _isMinMarginPercFailed;
        bool _isAutoCompleteServiceableItemType;
        long _nextDocNumber;

        /// <summary>
        /// Built once when the view model is constructed. The same instance then serves every call
        /// this view model makes for its lifetime.
        /// </summary>
        CommonAccessDB _commonAccessDB = new CommonAccessDB();

        SalesViewModel _salesViewModel;
        /// <summary>
        /// Like the other repository fields that follow, this one is created per view model
        /// instance as a field initializer, so it is never null after construction.
        /// </summary>
        ServiceableItemsDB _serviceableItemsDB = new ServiceableItemsDB();
        WorkshopDocPickerDB _workshopDocPickerDB = new WorkshopDocPickerDB();
        JobTemplateDB _jobTemplateDB = new JobTemplateDB();
        InventoryRequisitionDB _inventoryRequisitionDB = new InventoryRequisitionDB();

        bool _isFromLoadJobTemplate;
        bool _isDeserializeExceptionForDocConversion;

        /// <summary>
        /// Public flags that start false. Other classes can set them directly, with no
        /// notification.
        /// </summary>
        public bool IsQuoteToPJB;
        public bool IsPJBToIJB;
        bool fromQuoteConversion;
        bool _isVisibleIssueWorkBtn;
        bool _isEnabledIssueWork;
        bool _isVisibleJobQtyCol;
        bool _isVisibleInvoicedQtyCol;
        bool _isVisibleUsedQtyCol;
        bool _isAllowEditingUsedQtyCol;
        bool _isVisibleTechnician;
        bool _isVisibleSalesPerson;
        private string _vatNoText;
        private string _custVATId;
        private bool _isVATNoEnabled;
        string _WindowTitle;

        int _imageCount;

        InvEntity _invList;

        bool _isSPLineLevel;

        public string AutoSearch;
        decimal _standardCost;
        bool _isDTLinesChanged;
        bool _isBuyoutItemSelected;
        int _buyoutItemSelected;
        /// <summary>
        /// Public flag, false until some code sets it.
        /// </summary>
        public bool IsPosted;
        string _docNumber;

        #endregion

        #region Property

        /// <summary>
        /// Each bindable property below follows one pattern: store the backing field, then call
        /// RaisePropertyChanged with a lambda. The lambda names the property through an expression,
        /// so the compiler checks a rename instead of a string going stale.
        /// </summary>
        public bool IsVisibleInternalAssetLabel
        {
            get
            {
                return _isVisibleInternalAssetLabel;
            }
            set
            {
                _isVisibleInternalAssetLabel = value;
                RaisePropertyChanged(() => IsVisibleInternalAssetLabel);
            }
        }

        /// <summary>
        /// show and hide ExisingSerialAndLot
        /// </summary>
        public bool IsSerialOrLotVisible
        {
            get
            {
                return _isSerialOrLotVisible;
            }
            set
            {
                _isSerialOrLotVisible = value;
                RaisePropertyChanged(() => IsSerialOrLotVisible);
            }
        }
        /// <summary>
        /// selected tab index
        /// </summary>
        public int SelectedTabIndex
        {
            get
            {
                return _selectedTabIndex;
            }
            set
            {
                _selectedTabIndex = value;
                RaisePropertyChanged(() => SelectedTabIndex);
            }
        }
        /// <summary>
        /// VAT No visible
        /// </summary>
        public bool IsVATNoVisible
        {
            get
            {
                // Reads a backing field that is not declared among the variables above. It belongs
                // to another part of this partial class.
                return _isVATNoVisible;
            }
            set
            {
                _isVATNoVisible = value;
                RaisePropertyChanged(() => IsVATNoVisible);
            }
        }

        /// <summary>
        /// VAT No Text
        /// </summary>
        public string VATNoText
        {
            get
            {
                return _vatNoText;
            }
            set
            {
                _vatNoText = value;
                RaisePropertyChanged(() => VATNoText);
            }
        }

        /// <summary>
        /// VAT No Text visible
        /// </summary>
        public bool IsVATNoTextVisible
        {
            get
            {
                return _isVATNoTextVisible;
            }
            set
            {
                _isVATNoTextVisible = value;
                RaisePropertyChanged(() => IsVATNoTextVisible);
            }
        }

        /// <summary>
        /// VAT No Text enabled
        /// </summary>
        public bool IsVATNoEnabled
        {
            get
            {
                return _isVATNoEnabled;
            }
            set
            {
                _isVATNoEnabled = value;
                RaisePropertyChanged(() => IsVATNoEnabled);
            }
        }

        ///<summary>
        /// If user change the status from "Job" to "Quote" then qty in datatable should also change
        /// this property used to change the calculated qty from basic qty
        /// </summary>
        public decimal WorkshopQty
        {
            get
            {
                // Holds the last value assigned. The line's own quantity field holds the rounded
                // copy.
                return _workshopQty;

            }
            set
            {
                // The raw value is stored unrounded. Only the copy written into the selected line
                // is rounded.
                _workshopQty = value;

                // The notification fires before the selected line is updated, so a handler of this
                // event still sees the line's old quantity.
                RaisePropertyChanged(() => WorkshopQty);

                // Picks which quantity field of the selected line receives the value, based on the
                // current transaction type. For any other transaction type, only WorkshopQty
                // itself changes. For the three listed cases, SelectedProcessDocDTEntity must
                // already be set, or the assignment throws a NullReferenceException.
                switch (_transactionType)
                {
                    case Common.Enums.WSTransactionType.Quotation: //Quotation
                        // Example: with _decPlaces = 2, a value of 3.456 is stored as QuotedQty
                        // 3.46. Math.Round on a decimal uses banker's rounding by default, so a
                        // midpoint such as 2.125 becomes 2.12.
                        SelectedProcessDocDTEntity.QuotedQty = Math.Round(value, _decPlaces); ; break;
                    case Common.Enums.WSTransactionType.Job: //Job
                        // A job writes JobQty with the same rounding, so entering 5.0049 with two
                        // decimal places stores 5.00.
                        SelectedProcessDocDTEntity.JobQty = Math.Round(value, _decPlaces); ; break;
                    case Common.Enums.WSTransactionType.Invoice: // Invoice
                        // An invoice writes InvoicedQty. The other two quantity fields of the line
                        // keep their earlier values.
                        SelectedProcessDocDTEntity.InvoicedQty = Math.Round(value, _decPlaces); ; break;
                }

            }
        }

        /// <summary>
        /// Sets the decimal places used when WorkshopQty copies a value into a line. It is 0 until
        /// assigned, so quantities round to whole numbers until then. Math.Round throws
        /// ArgumentOutOfRangeException for any value outside 0 to 28.
        /// </summary>
        int _decPlaces;
        /// <summary>
        /// Selected serviceable item code
        /// </summary>
        public string SelectedServiceableItemCode
        {
            get
            {
                return _selectedServiceableItemCode;
            }
            set
            {
                _selectedServiceableItemCode = value;
                RaisePropertyChanged(() => SelectedServiceableItemCode);
            }
        }

        /// <summary>
        /// Selected serviceable item name
        /// </summary>
        public ServiceableItemsEntity SelectedServiceableItemName
        {
            get
            {
                return _selectedServiceableItemName;
            }
            set
            {
                _selectedServiceableItemName = value;
                RaisePropertyChanged(() => SelectedServiceableItemName);
                // Runs on every assignment, including null, and only after the notification has
                // been raised. Bound views therefore already show the new item when the follow-up
                // logic runs.
                SelectedServiceableItemNameChanged();
            }
        }

        /// <summary>
        /// Selected Job Template
        /// </summary>
        public JobTemplateEntity SelectedJobTemplateCode
        {
            get
            {
                return _selectedJobTemplateCode;
            }
            set
            {
                _selectedJobTemplateCode = value;
                RaisePropertyChanged(() => SelectedJobTemplateCode);

                // Clearing the selection to null stores and announces it, but it skips
                // LoadJobTemplate, so lines already loaded from a template stay in place.
                if (value != null)
                {
                    // Runs for every non-null assignment, even if the same template is picked
                    // again, so reselecting a template loads it a second time.
                    LoadJobTemplate();
                }
            }
        }

        /// <summary>
        /// ServiceableItemCodeList
        /// </summary>
        public ObservableCollection<ServiceableItemsEntity> ServiceableItemCodeList
        {
            get
            {
                // Backed by _serviceableItemsEntity, not by the string collection
                // _serviceableItemCodeList declared further down.
                return _serviceableItemsEntity;
            }
            set
            {
                _serviceableItemsEntity = value;
                RaisePropertyChanged(() => ServiceableItemCodeList);
            }
        }

        /// <summary>
        /// Job Template Code List
        /// </summary>
        public ObservableCollection<JobTemplateEntity> JobTemplateCodeList
        {
            get
            {
                return _jobTemplateCodeList;
            }
            set
            {
                _jobTemplateCodeList = value;
                RaisePropertyChanged(() => JobTemplateCodeList);
            }
        }


        /// <summary>
        /// Public fields that hold DateTime.MinValue until set, with no change notification.
        /// </summary>
        public DateTime PickerStartDate;
        public DateTime PickerEndDate;

        string _selectedServiceableItemCode;
        ServiceableItemsEntity _selectedServiceableItemName;
        JobTemplateEntity _selectedJobTemplateCode;
        ObservableCollection<string> _serviceableItemCodeList;
        ObservableCollection<JobTemplateEntity> _jobTemplateCodeList;
        /// <summary>
        /// Public and not initialized here, so it stays null until some code assigns it.
        /// </summary>
        public CreateQuotationDB _createQuotationDB;
        DateTime _documentDate;
        DateTime _requiredDate;
        /// <summary>
        /// Public tax objects that other code can read or replace directly.
        /// </summary>
        public clTaxExemptions CustomerExemptions;
        public clTaxCodes TaxCodes;
        string _selectedRevisionNumber;
        List<string> _revisionNumbers;
        bool _isUpdateRecord;
        bool _isNewLine;
        SalesDimensionsPickerViewModel _salesDimensionsPickerVM;
        TradeDiscounts _tradeDiscounts;
        bool _isMatrixType;
        string _recordTag;
        decimal _matrixSubTotal;
        string _matrixSubTotalTag;
        decimal delCostVAT;
        decimal delCostValue;
        DeliveryCostsViewModel _deliveryCostViewModel;
        string _docNumberLabel;
        bool _isRecordInProgress;
        /// <summary>
        /// Public fields that record the grid position. They start at 0 and 0.
        /// </summary>
        public int SelectedRowIndex;
        public int SelectedColumnIndex;
        public string FieldName;
        TaxLinePickerViewModel _taxLinePickerViewModel;
        SalesEntity _selectedProcessDocDTEntity;
        ObservableCollection<SalesEntity> _processDocDTEntities;
        bool _isAllowEditingGridCol;
        /// <summary>
        /// Public list that starts null.
        /// </summary>
        public List<LineDimensionProfileEntity> DimensionsList;
        string _ownerDetails;
        string _customerDetails;
        string _ownerName;
        string _customerName;
        bool _isCheckedSameAsCustomer;
        bool _isEnabledSameAsCustomer;
        bool _isEnabledOwner;
        bool _isEnabledCustomer;

        /// <summary>
        /// Document Date
        /// </summary>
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
                // Reprices the grid after every date assignment, including setting the same date
                // again. The notification goes out before prices are recalculated.
                updatePriceInGrid();
            }
        }

        /// <summary>
        /// Required Date
        /// </summary>
        public DateTime RequiredDate
        {
            get
            {
                return _requiredDate;
            }
            set
            {
                _requiredDate = value;
                RaisePropertyChanged(() => RequiredDate);
            }
        }

        /// <summary>
        /// Selected Process Doc DT Entity
        /// </summary>
        public SalesEntity SelectedProcessDocDTEntity
        {
            get
            {
                return _selectedProcessDocDTEntity;
            }
            set
            {
                _selectedProcessDocDTEntity = value;
                RaisePropertyChanged(() => SelectedProcessDocDTEntity);
                // RowColChange runs after the new line is stored and announced, so it sees the new
                // SelectedProcessDocDTEntity. It also runs when the selection becomes null.
                RowColChange();
            }
        }

        /// <summary>
        /// Process Doc DT Entities
        /// </summary>
        public ObservableCollection<SalesEntity> ProcessDocDTEntities
        {
            get
            {
                return _processDocDTEntities;
            }
            set
            {
                _processDocDTEntities = value;
                RaisePropertyChanged(() => ProcessDocDTEntities);
            }
        }

        public ObservableCollection<SalesEntity> ProcessDocDTEntitiesBKP
        {
            get
            {
                return _processDocDTEntitiesBKP;
            }
            set
            {
                _processDocDTEntitiesBKP = value;
                RaisePropertyChanged(() => ProcessDocDTEntities);
            }
        }


        /// <summary>
        /// IsAllowEditingGridCol
        /// </summary>
        public bool IsAllowEditingGridCol
        {
            get
            {
                return _isAllowEditingGridCol;
            }
            set
            {
                _isAllowEditingGridCol = value;
                RaisePropertyChanged(() => IsAllowEditingGridCol);
            }
        }

        /// <summary>
        /// Owner Details
        /// </summary>
        public string OwnerDetails
        {
            get
            {
                return _ownerDetails;
            }
            set
            {
                _ownerDetails = value;
                RaisePropertyChanged(() => OwnerDetails);
            }
        }

        /// <summary>
        /// Customer Details
        /// </summary>
        public string CustomerDetails
        {
            get
            {
                return _customerDetails;
            }
            set
            {
                _customerDetails = value;
                RaisePropertyChanged(() => CustomerDetails);
            }
        }

        /// <summary>
        /// owner name
        /// </summary>
        public string OwnerName
        {
            get
            {
                return _ownerName;
            }
            set
            {
                _ownerName = value;
                RaisePropertyChanged(() => OwnerName);
                // Display names are rebuilt after the notification, from the owner name just
                // stored.
                SetOwnerDisplayNames();
            }
        }

        /// <summary>
        /// customer name
        /// </summary>
        public string CustomerName
        {
            get
            {
                return _customerName;
            }
            set
            {
                _customerName = value;
                RaisePropertyChanged(() => CustomerName);

                // An empty or null name leaves the same-as-customer checkbox as it was. Only a
                // real name is compared with OwnerName.
                if (!String.IsNullOrEmpty(value))
                {
                    // An ordinal, case-sensitive comparison: "Smith" against "smith" gives false.
                    // Assigning through the property also runs SameAsCustomerClick every time,
                    // even when the checkbox value does not change.
                    IsCheckedSameAsCustomer = value == OwnerName ? true : false;
                }

                // Customer settings and account information are reloaded for every assignment,
                // including an empty name, and before the credit colour and CRM details below.
                RetrieveCustomerSettings(false);
                RetrieveCustomerAccountInfo();
                // The colour is cleared only after both retrievals have run. For an empty name it
                // therefore overrides any colour those calls set.
                if (string.IsNullOrEmpty(value))
                {
                    CreditAvailableColor = string.Empty;
                }
                // Uses the property values, so it sees the customer name just stored together with
                // the current document number.
                GetDocNumberdetailsCRMdetails(CustomerName, DocNumber);
                // Runs after the CRM lookup and before the editing flags are changed.
                SetCustomerDisplayNames();

                // When the serviceable item is optional, a chosen customer is enough to unlock
                // line editing. The location column stays locked.
                if (isServiceableItemOptional)
                {
                    IsEnabledAdjust = true;
                    IsAllowEditingGridCol = true;
                    IsAllowEditingPartNumber = true;
                    IsAllowEditingLocation = false;
                }

                // Quantity editing is switched on after any customer assignment, including an
                // empty name, whether or not the serviceable item is optional.
                IsAllowEditingQty = true;
                // The customer's location is loaded last, after all the editing flags have been
                // set.
                RetrieveCustomerLocation();
            }
        }


        public string OwnerDisplayName
        {
            get
            {
                return _ownerDisplayName;
            }
            set
            {
                _ownerDisplayName = value;
                RaisePropertyChanged(() => OwnerDisplayName);
            }
        }

        public string CustomerDisplayName
        {
            get
            {
                return _customerDisplayName;
            }
            set
            {
                _customerDisplayName = value;
                RaisePropertyChanged(() => CustomerDisplayName);
            }
        }

        /// <summary>
        /// selected same as customer
        /// </summary>
        public bool IsCheckedSameAsCustomer
        {
            get
            {
                return _isCheckedSameAsCustomer;
            }
            set
            {
                _isCheckedSameAsCustomer = value;
                RaisePropertyChanged(() => IsCheckedSameAsCustomer);
                // Runs on every assignment, including setting the same value again or the
                // assignment made by the CustomerName setter.
                SameAsCustomerClick();
            }
        }


        /// <summary>
        /// enable same as customer
        /// </summary>
        public bool IsEnabledSameAsCustomer
        {
            get
            {
                return _isEnabledSameAsCustomer;
            }
            set
            {
                _isEnabledSameAsCustomer = value;
                RaisePropertyChanged(() => IsEnabledSameAsCustomer);
            }
        }

        public bool IsEnabledCustomer
        {
            get
            {
                return _isEnabledCustomer;
            }
            set
            {
                _isEnabledCustomer = value;
                RaisePropertyChanged(() => IsEnabledCustomer);
            }
        }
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
        /// <summary>
        /// Public fields that other code can set directly, with no notification.
        /// </summary>
        public string DefaultInvLocation;
        public string SelectedCustomerNumber;
        private string taxCodeBeforeChange;
        private Common.Enums.GPCalcInvLevelEnum _gpCalcInvLevel;
        private Common.Enums.GPCalcLPPEnum _gpCalcLPP;
        private List<string> _taxNamesList;
        private String _taxCode;
        /// <summary>
        /// Public field holding a CustomerEntity, separate from the private _customerAccountInfo
        /// field declared further down.
        /// </summary>
        public CustomerEntity RetrieveCustomerSetting;
        /// <summary>
        /// Account Balance
        /// </summary>
        public bool IsAccountBalEnabled
        {
            get
            {
                return _isAccountBalEnabled;
            }
            set
            {
                _isAccountBalEnabled = value;
                RaisePropertyChanged(() => IsAccountBalEnabled);
            }
        }

        /// <summary>
        /// Open Orders
        /// </summary>
        public bool IsOpenOrdersEnabled
        {
            get
            {
                return _isOpenOrdersEnabled;
            }
            set
            {
                _isOpenOrdersEnabled = value;
                RaisePropertyChanged(() => IsOpenOrdersEnabled);
            }
        }

        /// <summary>
        /// Open Quotes
        /// </summary>
        public bool IsOpenQuotesEnabled
        {
            get
            {
                return _isOpenQuotesEnabled;
            }
            set
            {
                _isOpenQuotesEnabled = value;
                RaisePropertyChanged(() => IsOpenQuotesEnabled);
            }
        }

        /// <summary>
        /// Credit available button
        /// </summary>
        public bool IsAvailableCreditEnabled
        {
            get
            {
                return _isAvailableCreditEnabled;
            }
            set
            {
                _isAvailableCreditEnabled = value;
                RaisePropertyChanged(() => IsAvailableCreditEnabled);
            }
        }

        #endregion

        #region Variables
        /// <summary>
        /// Account Balance Text
        /// </summary>
        private string _accountBalanceText;

        /// <summary>
        /// Open Orders Text
        /// </summary>
        private string _openOrdersText;

        /// <summary>
        /// Open Quotes Text
        /// </summary>
        private string _openQuotesText;

        /// <summary>
        /// Credit Available Text
        /// </summary>
        private string _creditAvailableText;

        /// <summary>
        /// Credit Available Color Text
        /// </summary>
        private string _creditAvailableColor;

        /// <summary>
        /// Reference Textbox
        /// </summary>
        private string _reference;

        /// <summary>
        /// Add info textbox
        /// </summary>
        private string _additionalInfo;
        /// <summary>
        /// Not initialized here, unlike the repository fields created above, so it is null until
        /// some code assigns it.
        /// </summary>
        SalesPricePickerDB _salesPricePickerDB;
        /// <summary>
        /// Notes Textbox
        /// </summary>
        private string _notes;

        bool _isAccountBalEnabled;
        bool _isOpenOrdersEnabled;
        bool _isOpenQuotesEnabled;
        bool _isAvailableCreditBtnEnabled;
        decimal _accountBalanceTag;
        decimal _amountAccountBalance;
        decimal _openTextOrdersTag;
        decimal _openQuotesTag;
        decimal _creditAvailableTag;
        decimal _amountOrdersText;
        decimal _amountTextQuotes;
        decimal _amountCreditAvailable;
        #endregion

        #region Global Variables
        /// <summary>
        /// Created per instance when the view model is constructed.
        /// </summary>
        SalesDB _salesDB = new SalesDB();

        int _rowLoadDimensions;
        ObservableCollection<SerialNumberEntity> _serialNumbersEntities;
        SerialNumbersPickersViewModel _serialNumbersPickersViewModel;
        /// <summary>
        /// Public field that WorkshopQty checks to choose between QuotedQty, JobQty and
        /// InvoicedQty.
        /// </summary>
        public Common.Enums.WSTransactionType _transactionType;

        SalesOrderReasonCodeViewModel _salesOrderReasonCodeViewModel;
        #endregion

        #region Properites

        /// <summary>
        /// Sales List
        /// </summary>
        List<string> _salesList;

        /// <summary>
        /// Selected Sales Person
        /// </summary>
        string _selectedSalesPerson;

        /// <summary>
        /// Department List
        /// </summary>
        List<string> _departmentList;

        /// <summary>
        /// Selected Department
        /// </summary>
        string _selectedDepartment;

        /// <summary>
        /// Technician List
        /// </summary>
        List<string> _technicianList;

        /// <summary>
        /// Selected Technician
        /// </summary>
        string _selectedTechnician;

        /// <summary>
        /// Terms List
        /// </summary>
        ObservableCollection<string> _termsList;

        /// <summary>
        /// Selected Terms
        /// </summary>
        string _selectedTerms;

        string _termsToolTip;


        CoOptEntity _defaultOptions;
        /// <summary>
        /// Public field, null until assigned.
        /// </summary>
        public string CustomerCurrencyCode;
        decimal _creditLimitAmount;
        bool _isTemporaryLimitSet;
        DateTime _creditLimitExpiryDate;
        string _term;
        CoOptEntity _defaultSalesPersons;
        /// <summary>
        /// Public field despite its underscore prefix. It starts false.
        /// </summary>
        public bool _isUseCreditLimit;
        decimal _balDue;
        decimal _balDueF;
        decimal _openOrders;
        decimal _openOrdersF;
        decimal _discountPercent;
        decimal _subTotal;
        decimal _discount;
        decimal _vat;
        decimal _total;
        string _documentType;
        decimal _totalMarginPercentage;
        bool _isDiscountSetOnCust;
        decimal _openQuotes;
        decimal _availF;
        decimal _avail;

        ObservableCollection<ServiceableItemsEntity> _serviceableItemsEntity;
        ObservableCollection<JobTemplateEntity> _jobTemplateMasterEntity;
        int _fileCount;
        string _attachFileLabel;
        string _attachFileGlyph;
        string _tempGuid;
        bool _isEnabledAdjustButton;
        bool _isEnabledAdjust;
        bool _isEnabledJobTemplate;
        bool _isEnabledSIPicker;

        bool _isEditMode;
        decimal _discountVAT;
        bool _isBuyoutCostEnabled;
        bool _isItemImportEnabled;
        bool _isItemEnquiriesEnabled;
        bool _isViewImagesEnabled;
        /// <summary>
        /// Explicitly starts null. Any reader must handle null until a list of buyout costs has
        /// been assigned.
        /// </summary>
        public List<BuyoutCostEntity> BuyoutCostList = null;
        private clTaxLine _taxLine;
        string _inventoryTypeTotal;
        string _labourTypeTotal;
        string _buyoutTypeTotal;
        string _recoveryTypeTotal;
        bool _isEnabledRecordButton;
        ProcessDocEntity _selectedProcessDocEntity;
        string _warehouseInfo;
        InvLocationPickerEntity _getWarehouseDetails;
        SummaryOfWorshopEntityNew _summaryOfWorshop;
        DateTime _minDocumentDate;
        DateTime _minRequiredDate;
        Common.Enums.WSTransactionType _workshopTransactionType;
        int _module;
        ObservableCollection<String> _deliveryMethodList;
        decimal _deliveryCost;
        string _selectedDeliveryMethod;
        decimal _weight;
        decimal _volumetric;
        bool _isDeliverMethodEnabled;
        List<DeliveryCostsEntity> _deliveryCostList;
        bool _isRevAdjust;
        decimal _exchangeValue;
        string _documentRate;
        ObservableCollection<InvPriceEntity> _priceEntities;
        bool _isAllowEditingPartNumber;
        bool _isAllowEditingLocation;
        bool _isAllowEditingQty;
        bool _isQuantityButtonShow;
        bool _isAllowEditingMarginPercentage;
        bool _isMarginGridColShow;
        bool _isMarginTotalVisible;
        bool _isAllowEditingAmount;
        List<DisplayDeliveryMethodRateServicesAndBillingEntity> _deliveryMethodRateBillingList;
        string _selectedPayment;
        ObservableCollection<TenderTypesEntity> _paymentList;
        string _accountNumber;
        string _accountDescription;
        bool _selectedPaymentIsForeign;
        CoOptEntity _airInfo;
        string _salesPayViaReplace;
        bool _isOnAccount;
        /// <summary>
        /// Public loading flags, all false when the instance is created. As plain fields, changing
        /// them notifies no binding.
        /// </summary>
        public bool IsLoadingInv = false;
        public bool IsLoadingJob = false;
        public bool IsLoadingQutation = false;
        SplitPaymentsViewModel _splitPaymentsViewModel;
        /// <summary>
        /// Public flag, false until some code sets it.
        /// </summary>
        public bool IsSplitPmtUsed = false;
        bool _isISTerm;
        SalesRetrieveCatSettingsEntity _retrieveCategorySettings;
        string _finChargeService;
        string _installSaleTaxCode;
        decimal _defDep;
        decimal _defIns;
        decimal _defFinCharge;
        /// <summary>
        /// Nullable, so null stays distinct from a charge of 0.
        /// </summary>
        decimal? _arrPenCharge;
        CustomerEntity _customerAccountInfo;
        TermEntity _termSingleEntity;
        int _period;
        int _dateStatCalc;
        DateTime _dueDate;
        PaymentPlanViewModel _paymentPlanViewModel;
        bool _isSkipRequiredFields;
        bool _isShowRecordWarning;
        /// <summary>
        /// Three states: null until determined, then true or false.
        /// </summary>
        bool? _isCODCustomer;
        List<string> _CODTermNames;

        bool _isCreditHold;
        #endregion

        bool _isEnabledRemoveBtn;
        bool _isJournalVisible;
        DXTabItem _selectedTabPage;
        string _selectedStatusType;
        List<string> _statusTypeList;
        string _labelOfJobOrActualQty;
        bool _isVisibleBinColumn;
        private bool _isInCRRecord;
        /// <summary>
        /// Public repository field that is not created here, so it is null until assigned.
        /// </summary>
        public ContractBillingDB _contractBillingDB;
        /// <summary>
        /// Public report objects, null until some code assigns them.
        /// </summary>
        public PageDocument report;
        public arOrigInv arOrigInv1;
        decimal _overDueAmount;
        /// <summary>
        /// Public flag, false for each new instance.
        /// </summary>
        public bool _isConvert = false;
        string _totalAmount;
        int _noOfSalesCopy;
        string _cRMLabel;
        int _cRMCount;

        /// <summary>
        /// Public flag, false by default.
        /// </summary>
        public bool IsOrderNumberRequired = false;

        ObservableCollection<CustomerLocEntity> _deliveryLocationList;
        CustomerLocEntity _deliveryLocationSelected;
        string _shipDescription;
        bool _isShipDescriptionReadOnly;
        bool _isDeliveryLocationEnabled;

        #region Updating Invoice Data
        /// <summary>
        /// These lists start null. Each must be assigned before it is read.
        /// </summary>
        List<InvEntity> invStandardCostList;
        List<InvEntity> invItemList;
        List<PriceListByStartEndDateEntity> invPriceListByDateList;
        List<InvEntity> invDiscountList;
        List<InvExEntity> invTaxList;
        List<InvImgEntity> invImageList;
        #endregion

        bool _isVisibleReceipt;
        bool _isEnabledReceipt;
        string _receiptLabel;
        int _receiptCount;
        bool _isAddInfoAndRefReadOnly;
        bool _isCreatePOVisible;
        bool _isCreatePOEnabled;
        ActiveReportViewerViewModel activeReportViewerViewModel;

        ObservableCollection<ServiceableItemTypeOptFieldsEntity> _serviceableItemTypeFieldEntities;

        /// <summary>
        /// Starts null rather than as an empty list, so callers must handle null.
        /// </summary>
        List<ContractPriceEntity> _contractPriceList = null;
        string _contractPricing;
        ContractPricing _contractPrice;
        bool _isSalesCenterEnabled;

        /// <summary>
        /// Starts false for each new instance.
        /// </summary>
        bool _isCenterCalledByAuto = false;
        bool _isCenterAllocPerc;
        string _userCenterId;
        bool _isProfitCenterAutoAssign;
        Guid _profitCenterUID;

        /// <summary>
        /// Public fields. CashGuardInsertedAmount is 0 until assigned.
        /// </summary>
        public CashGuardHelper cashGuardHelper;
        public decimal CashGuardInsertedAmount;
        string _cgMode;

        /// <summary>
        /// Bindable string property. Each assignment, even an equal one, raises a notification.
        /// </summary>
        public string CGMode
        {
            get
            {
                return _cgMode;
            }
            set
            {
                _cgMode = value;
                RaisePropertyChanged(() => CGMode);
            }
        }

        public string CGStatus
        {
            get
            {
                // Reads a backing field declared in another part of this partial class.
                return _cgStatus;
            }
            set
            {
                _cgStatus = value;
                RaisePropertyChanged(() => CGStatus);
            }
        }

        ObservableCollection<SalesEntity> _processDocDTEntitiesBKP;
        bool _isViewQuoteEnabled;


        /// <summary>
        /// Stores a flag that views can read. Unlike every other property here, setting it raises
        /// no change notification.
        /// </summary>
        public bool IsJobClosedFromIR
        {
            get
            {
                return _isJobClosedFromIR;
            }
            set
            {
                _isJobClosedFromIR = value;
            }
        }

        /// <summary>
        /// The total is a string, so whichever code sets it decides how the amount is formatted.
        /// </summary>
        public string TotalAmount
        {
            get
            {
                return _totalAmount;
            }
            set
            {
                _totalAmount = value;
                RaisePropertyChanged(() => TotalAmount);
            }
        }

        /// <summary>
        /// Private flag that is false by default. No property here exposes it.
        /// </summary>
        private bool _isCustFilterLabelVisible;
    }
}
