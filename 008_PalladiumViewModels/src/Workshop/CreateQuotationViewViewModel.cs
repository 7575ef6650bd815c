/*
 * Holds the bindable state of an editor for quotes, jobs and invoices. Most properties store a
 * value and call RaisePropertyChanged so bound controls refresh, but several setters cascade into
 * other members. WorkshopQty writes a rounded copy into the selected line, picking the line's
 * field by _transactionType. SelectedServiceableItemName can fill owner and customer details, and
 * setting CustomerName then reloads customer settings and the same-as-owner flag. The four
 * summary-text setters enable their buttons from numeric tag fields, so each tag must be assigned
 * before its text.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Editors.Helpers;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using GrapeCity.ActiveReports.Document;

using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using Palladium.DataAccess.Repository;
using DevExpress.Xpf.Grid.TreeList.Internal;
using Palladium.ViewModels.ReportViewer;
using PalladiumReports = Palladium.Reports;
using DevExpress.Export;
using Palladium.Entities.AccountsReceivable;
using DevExpress.Mvvm.Native;
using Newtonsoft.Json;
using DevExpress.Xpf.PivotGrid.QueryMode;
using DevExpress.XtraRichEdit.Commands;
using System.Transactions;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region properties

        private bool _isVisibleInternalAssetLabel;
        public bool IsVisibleInternalAssetLabel
        {
            get { return _isVisibleInternalAssetLabel; }
            set
            {
                _isVisibleInternalAssetLabel = value;
                RaisePropertyChanged(() => IsVisibleInternalAssetLabel);
            }
        }
        /// <summary>
        /// Plain public field with no change notification, so bindings are not refreshed when it is
        /// reassigned.
        /// </summary>
        public ServiceableItemsEntity InternalAssetInfo;

        ActiveReportViewerViewModel activeReportViewerViewModel;

        private string _documentTypeForeColor;
        private bool _isAllowEditingSerialOrLot;
        public bool ResultForOpenJob;
        public ObservableCollection<JournalEntryReportEntity> _resultJournalEntryReport;
        public PalladiumReports.arJournalEnt _arJEReports;
        private bool _isSerialOrLotVisible;
        /// <summary>
        /// Plain notifying property; it only stores the flag and raises PropertyChanged, with no
        /// other effect.
        /// </summary>
        public bool IsSerialOrLotVisible
        {
            get { return _isSerialOrLotVisible; }
            set
            {
                _isSerialOrLotVisible = value;
                RaisePropertyChanged(() => IsSerialOrLotVisible);
            }
        }
        private SerialNumberAdjustEntity _serialNumberAdjust;
        public List<KeyValuePair<string, string>> SerialNumList;
        private List<SerialNumberEntity> _serialNumbers;
        private SerialNumberEntity _serialNumber;
        private bool _isSNLotCancelled;
        private InvSerialTypeEntity _serialTypeData;
        private decimal _overAllDisc;
        private bool _isDiscountLine;
        private int _selectedTabIndex;
        public int SelectedTabIndex
        {
            get { return _selectedTabIndex; }
            set
            {
                _selectedTabIndex = value;
                RaisePropertyChanged(() => SelectedTabIndex);
            }
        }

        private decimal _workshopQty;
        /// <summary>
        /// Setting this copies the value into the currently selected line, rounded to _decPlaces.
        /// For example, with _decPlaces 2 and a Quote transaction, 3.456 becomes QuotedQty 3.46,
        /// while WorkshopQty itself keeps 3.456.
        /// </summary>
        public decimal WorkshopQty
        {
            get { return _workshopQty; }
            set
            {
                // The stored value is not rounded. Only the copy written into
                // SelectedProcessDocDTEntity is rounded.
                _workshopQty = value;
                RaisePropertyChanged(() => WorkshopQty);
                // SelectedProcessDocDTEntity must be non-null for the three handled types. Any
                // other transaction type falls through and only updates this property.
                switch (_transactionType)
                {
                    case WSTransactionType.Quote:
                        // Math.Round on decimal rounds half to even by default, so with 2 places
                        // 2.345 is stored as 2.34 and 2.355 as 2.36.
                        SelectedProcessDocDTEntity.QuotedQty = Math.Round(value, _decPlaces);
                        break;
                    case WSTransactionType.Job:
                        SelectedProcessDocDTEntity.JobQty = Math.Round(value, _decPlaces);
                        break;
                    case WSTransactionType.Invoice:
                        SelectedProcessDocDTEntity.InvoicedQty = Math.Round(value, _decPlaces);
                        break;
                }
            }
        }
        private int _recordedDocDTDataCount;
        private string _existingQuoteNumber;

        public string _existingJobNumber;
        private bool _isDontCalcTotals;

        private bool _isDontGetDataFromJobTemplate;

        private bool _isMinMarginPercFailed;

        private bool _isAutoCompleteServiceableItemType;
        private long _nextDocNumber;
        private string _selectedServiceableItemCode;
        public string SelectedServiceableItemCode
        {
            get { return _selectedServiceableItemCode; }
            set
            {
                _selectedServiceableItemCode = value;
                RaisePropertyChanged(() => SelectedServiceableItemCode);
            }
        }
        private string _selectedServiceableItemName;


        /// <summary>
        /// When autocomplete is on, setting the name looks up the matching serviceable item and
        /// fills or clears the owner and customer fields. Any non-blank name also switches the
        /// grid's editing flags.
        /// </summary>
        public string SelectedServiceableItemName
        {
            get { return _selectedServiceableItemName; }
            set
            {
                _selectedServiceableItemName = value;
                RaisePropertyChanged(() => SelectedServiceableItemName);
                if (_isAutoCompleteServiceableItemType)
                {
                    // Matching is exact and case-sensitive, and the first match wins when names
                    // repeat. _serviceableItemsEntity must be non-null whenever the autocomplete
                    // flag is set.
                    var obtainedItem = _serviceableItemsEntity.Where(x => x.ServiceableItemName == value).FirstOrDefault();
                    if (obtainedItem != null)
                    {
                        SelectedServiceableItemCode = obtainedItem.ServiceableItemCode;
                        // OwnerName is assigned before CustomerName on purpose. The CustomerName
                        // setter compares against OwnerName, so the owner must already hold the
                        // new value.
                        OwnerName = obtainedItem.OwnerCode;
                        OwnerDetails = obtainedItem.OwnerDetails;
                        // This assignment also runs the CustomerName setter, which recomputes
                        // IsCheckedSameAsOwner and calls RetrieveCustomerSettings(false) for the
                        // new code.
                        CustomerName = obtainedItem.CustomerCode;
                        CustomerDetails = obtainedItem.CustomerDetails;
                        // This sets the same comparison result again after CustomerName's setter
                        // has already done so, so the flag ends the same either way.
                        IsCheckedSameAsOwner = OwnerName == CustomerName ? true : false;
                    }
                    else
                    {
                        // Clearing works as a cascade. Emptying OwnerName and then CustomerName
                        // makes the CustomerName setter see equal strings, so it sets
                        // IsCheckedSameAsOwner true and disables the customer field. The explicit
                        // false a few lines below then resets the flag but does not re-enable the
                        // customer field.
                        OwnerName = string.Empty;
                        OwnerDetails = string.Empty;
                        CustomerName = string.Empty;
                        CustomerDetails = string.Empty;
                        IsCheckedSameAsOwner = false;
                        // Setting the three summary texts to empty also zeroes their tag fields
                        // and disables their buttons through their own setters. Clearing
                        // CreditAvailableText only disables its button and leaves its tag
                        // unchanged.
                        AccountBalanceText = string.Empty;
                        OpenOrdersText = string.Empty;
                        OpenQuotesText = string.Empty;
                        CreditAvailableText = string.Empty;
                    }
                }

                // This check passes only for a value with at least one non-whitespace character. A
                // blank or whitespace name leaves all editing flags as they were.
                if (!(string.IsNullOrEmpty(value)) && !(string.IsNullOrWhiteSpace(value)))
                {
                    // The individual column flags are set after the two broad calls. If those
                    // calls touch the same flags, the values written here are the ones that
                    // remain.
                    SetAllFieldsEnableStat(true);
                    SetAllowEditing(false);
                    IsAllowEditingGridCol = true;
                    IsAllowEditingPartNumber = true;
                    IsAllowEditingLocation = false;
                }
            }
        }

        private Entities.JobTemplateEntity _selectedJobTemplateCode;
        /// <summary>
        /// A null value only clears the selection. A non-null value always runs LoadJobTemplate
        /// after the notification, even if the same template is selected again, because there is no
        /// equality check.
        /// </summary>
        public Entities.JobTemplateEntity SelectedJobTemplateCode
        {
            get { return _selectedJobTemplateCode; }
            set
            {
                _selectedJobTemplateCode = value;
                RaisePropertyChanged(() => SelectedJobTemplateCode);
                if (value != null)
                {
                    LoadJobTemplate();
                }
            }
        }

        private ObservableCollection<string> _serviceableItemCodeList;


        /// <summary>
        /// Replacing the whole collection raises PropertyChanged. Adding or removing items relies
        /// on ObservableCollection's own change events instead.
        /// </summary>
        public ObservableCollection<string> ServiceableItemCodeList
        {
            get { return _serviceableItemCodeList; }
            set
            {
                _serviceableItemCodeList = value;
                RaisePropertyChanged(() => ServiceableItemCodeList);
            }
        }

        private ObservableCollection<Entities.JobTemplateEntity> _jobTemplateCodeList;
        public ObservableCollection<Entities.JobTemplateEntity> JobTemplateCodeList
        {
            get { return _jobTemplateCodeList; }
            set
            {
                _jobTemplateCodeList = value;
                RaisePropertyChanged(() => JobTemplateCodeList);
            }
        }

        public CreateQuotationDB _createQuotationDB;
        private CommonAccessDB _commonAccessDB;
        private AccountsReceivable.SalesViewModel _salesViewModel;
        public DateTime PickerStartDate, PickerEndDate;
        private DateTime _documentDate;
        public DateTime DocumentDate
        {
            get { return _documentDate; }
            set
            {
                _documentDate = value;
                RaisePropertyChanged(() => DocumentDate);
            }
        }
        private DateTime _requiredDate;
        public DateTime RequiredDate
        {
            get { return _requiredDate; }
            set
            {
                _requiredDate = value;
                RaisePropertyChanged(() => RequiredDate);
            }
        }

        private ServiceableItemsDB _serviceableItemsDB;
        private WorkshopDocPickerDB _workshopDocPickerDB;
        private JobTemplateDB _jobTemplateDB;
        private InventoryRequisitionDB _inventoryRequisitionDB;
        private bool _isFromLoadJobTemplate;
        private bool _isDeserializeExceptionForDocConversion;

        public clTaxExemptions CustomerExemptions;
        public clTaxCodes TaxCodes;
        private string _selectedRevisionNumber;
        private List<string> _revisionNumbers;

        private bool _isUpdateRecord;
        private bool _isNewLine;
        private SalesDimensionsPickerViewModel _salesDimensionsPickerVM;
        private TradeDiscounts _tradeDiscounts;
        private bool _isMatrixType;
        private string _recordTag;
        private decimal _matrixSubTotal;
        private string _matrixSubTotalTag;
        private decimal delCostVAT;
        private decimal delCostValue;
        private DeliveryCostsViewModel _deliveryCostViewModel;
        private string _docNumberLabel;
        private bool _isRecordInProgress;
        public string DefaultInvLocation;
        public int SelectedRowIndex, SelectedColumnIndex;
        public string FieldName;
        private TaxLinePickerViewModel _taxLinePickerViewModel;
        private SalesEntity _selectedProcessDocDTEntity;
        /// <summary>
        /// Every assignment, including null or the same line again, raises the notification first
        /// and then calls RowColChange. WorkshopQty writes its rounded quantity into whichever line
        /// is held here.
        /// </summary>
        public SalesEntity SelectedProcessDocDTEntity
        {
            get { return _selectedProcessDocDTEntity; }
            set
            {
                _selectedProcessDocDTEntity = value;
                RaisePropertyChanged(() => SelectedProcessDocDTEntity);
                RowColChange();
            }
        }
        private ObservableCollection<SalesEntity> _processDocDTEntities;
        public ObservableCollection<SalesEntity> ProcessDocDTEntities
        {
            get { return _processDocDTEntities; }
            set
            {
                _processDocDTEntities = value;
                RaisePropertyChanged(() => ProcessDocDTEntities);
            }
        }

        private bool _isAllowEditingGridCol;
        public bool IsAllowEditingGridCol
        {
            get { return _isAllowEditingGridCol; }
            set
            {
                _isAllowEditingGridCol = value;
                RaisePropertyChanged(() => IsAllowEditingGridCol);
            }
        }
        public List<LineDimensionProfileEntity> DimensionsList;

        private string _ownerDetails;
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
        public string CustomerDetails
        {
            get { return _customerDetails; }
            set
            {
                _customerDetails = value;
                RaisePropertyChanged(() => CustomerDetails);
            }
        }

        private string _ownerName;
        /// <summary>
        /// Setting the owner does not recompute IsCheckedSameAsOwner; only the CustomerName setter
        /// compares the two. Assign OwnerName before CustomerName when changing both.
        /// </summary>
        public string OwnerName
        {
            get { return _ownerName; }
            set
            {
                _ownerName = value;
                RaisePropertyChanged(() => OwnerName);
            }
        }

        private string _customerName;
        /// <summary>
        /// Every assignment, including an empty one, reloads customer settings through
        /// RetrieveCustomerSettings(false).
        /// </summary>
        public string CustomerName
        {
            get { return _customerName; }
            set
            {
                _customerName = value;
                RaisePropertyChanged(() => CustomerName);
                // The string comparison is ordinal and case-sensitive. Two nulls or two empty
                // strings count as equal, which marks the customer as the same as the owner.
                IsCheckedSameAsOwner = value == OwnerName;
                RetrieveCustomerSettings(false);
            }
        }

        public string SelectedCustomerNumber;

        private bool _isCheckedSameAsOwner;
        /// <summary>
        /// A true value disables the customer field. A false value does not re-enable it, so
        /// IsEnabledCustomer stays false until something assigns it directly.
        /// </summary>
        public bool IsCheckedSameAsOwner
        {
            get { return _isCheckedSameAsOwner; }
            set
            {
                _isCheckedSameAsOwner = value;
                RaisePropertyChanged(() => IsCheckedSameAsOwner);
                if (value)
                {
                    IsEnabledCustomer = false;
                }
            }
        }

        private bool _isEnabledSameAsOwner;
        public bool IsEnabledSameAsOwner
        {
            get { return _isEnabledSameAsOwner; }
            set
            {
                _isEnabledSameAsOwner = value;
                RaisePropertyChanged(() => IsEnabledSameAsOwner);
            }
        }

        private bool _isEnabledCustomer;
        public bool IsEnabledCustomer
        {
            get { return _isEnabledCustomer; }
            set
            {
                _isEnabledCustomer = value;
                RaisePropertyChanged(() => IsEnabledCustomer);
            }
        }
        GPCalcInvLevelEnum _gpCalcInvLevel;
        GPCalcLPPEnum _gpCalcLPP;
        private List<string> _taxNamesList;
        private string _taxCode;
        public CustomerEntity RetrieveCustomerSetting;
        private string _accountBalanceText;
        /// <summary>
        /// Empty or null text resets _accountBalanceTag to 0 and disables the button. Other text
        /// copies the tag into _amountAccountBalance and enables the button only when that copy is
        /// non-zero. For example, a tag of -150 with text "-150.00" enables the button, while a tag
        /// of 0 leaves it disabled whatever the text says.
        /// </summary>
        public string AccountBalanceText
        {
            get { return _accountBalanceText; }
            set
            {
                _accountBalanceText = value;
                RaisePropertyChanged(() => AccountBalanceText);
                if (string.IsNullOrEmpty(_accountBalanceText))
                {
                    _accountBalanceTag = 0;
                    IsAccountBalEnabled = false;
                }
                else
                {
                    // The tag is read, not parsed from the text, so _accountBalanceTag must be
                    // assigned before this text is set.
                    _amountAccountBalance = _accountBalanceTag;
                    IsAccountBalEnabled = _amountAccountBalance != 0;
                }
            }
        }

        private string _openOrdersText;
        /// <summary>
        /// Works the same way as AccountBalanceText, using _openTextOrdersTag and
        /// _amountOrdersText. Empty text zeroes the tag, and non-empty text enables the button only
        /// for a non-zero tag.
        /// </summary>
        public string OpenOrdersText
        {
            get { return _openOrdersText; }
            set
            {
                _openOrdersText = value;
                RaisePropertyChanged(() => OpenOrdersText);
                if (string.IsNullOrEmpty(_openOrdersText))
                {
                    _openTextOrdersTag = 0;
                    IsOpenOrdersEnabled = false;
                }
                else
                {
                    _amountOrdersText = _openTextOrdersTag;
                    IsOpenOrdersEnabled = _amountOrdersText != 0;
                }
            }
        }

        private string _openQuotesText;
        /// <summary>
        /// Works the same way as the other summary texts, using _openQuotesTag and
        /// _amountTextQuotes. The tag must be set before the text for the enabled state to be
        /// correct.
        /// </summary>
        public string OpenQuotesText
        {
            get { return _openQuotesText; }
            set
            {
                _openQuotesText = value;
                RaisePropertyChanged(() => OpenQuotesText);
                if (string.IsNullOrEmpty(_openQuotesText))
                {
                    _openQuotesTag = 0;
                    IsOpenQuotesEnabled = false;
                }
                else
                {
                    _amountTextQuotes = _openQuotesTag;
                    IsOpenQuotesEnabled = _amountTextQuotes != 0;
                }
            }
        }

        private string _creditAvailableText;
        /// <summary>
        /// "N/A" is handled like empty text and disables the button. Unlike the other three summary
        /// setters, neither case resets _creditAvailableTag to 0.
        /// </summary>
        public string CreditAvailableText
        {
            get { return _creditAvailableText; }
            set
            {
                _creditAvailableText = value;
                RaisePropertyChanged(() => CreditAvailableText);
                if (string.IsNullOrEmpty(_creditAvailableText) || _creditAvailableText == "N/A")
                {
                    IsAvailableCreditBtnEnabled = false;
                }
                else
                {
                    // The button state comes from the tag, not from the displayed text. A tag of 0
                    // disables the button even when the text shows an amount.
                    _amountCreditAvailable = _creditAvailableTag;
                    IsAvailableCreditBtnEnabled = _amountCreditAvailable != 0;
                }
            }
        }
        private string _creditAvailableColor;
        public string CreditAvailableColor
        {
            get { return _creditAvailableColor; }
            set
            {
                _creditAvailableColor = value;
                RaisePropertyChanged(() => CreditAvailableColor);
            }
        }

        private string _reference;

        private string _additionalInfo;

        private DataAccess.Repository.AccountsReceivable.SalesPricePickerDB _salesPricePickerDB = null;

        private string _notes;

        private bool _isAccountBalEnabled;
        public bool IsAccountBalEnabled
        {
            get { return _isAccountBalEnabled; }
            set
            {
                _isAccountBalEnabled = value;
                RaisePropertyChanged(() => IsAccountBalEnabled);
            }
        }

        private bool _isOpenOrdersEnabled;
        public bool IsOpenOrdersEnabled
        {
            get { return _isOpenOrdersEnabled; }
            set
            {
                _isOpenOrdersEnabled = value;
                RaisePropertyChanged(() => IsOpenOrdersEnabled);
            }
        }

        private bool _isOpenQuotesEnabled;
        public bool IsOpenQuotesEnabled
        {
            get { return _isOpenQuotesEnabled; }
            set
            {
                _isOpenQuotesEnabled = value;
                RaisePropertyChanged(() => IsOpenQuotesEnabled);
            }
        }

        /// <summary>
        /// This is separate from IsAvailableCreditBtnEnabled, which the CreditAvailableText setter
        /// drives. Setting the credit text never changes this flag.
        /// </summary>
        public bool IsAvailableCreditEnabled
        {
            get { return _isAvailableCreditEnabled; }
            set
            {
                _isAvailableCreditEnabled = value;
                RaisePropertyChanged(() => IsAvailableCreditEnabled);
            }
        }

        private bool _isAvailableCreditBtnEnabled;
        public bool IsAvailableCreditBtnEnabled
        {
            get { return _isAvailableCreditBtnEnabled; }
            set
            {
                _isAvailableCreditBtnEnabled = value;
                RaisePropertyChanged(() => IsAvailableCreditBtnEnabled);
            }
        }
        /// <summary>
        /// The tag fields hold the numbers behind the four summary texts. The amount fields are
        /// copies taken only when the matching text is non-empty, and they decide whether each
        /// button is enabled.
        /// </summary>
        private decimal _accountBalanceTag;
        private decimal _amountAccountBalance;
        private decimal _openTextOrdersTag;
        private decimal _openQuotesTag;
        private decimal _creditAvailableTag;
        private decimal _amountOrdersText;
        private decimal _amountTextQuotes;
        private decimal _amountCreditAvailable;
        private SalesDB _salesDB;

        private int _rowLoadDimensions;
        private SalesOrderReasonCodeViewModel _salesOrderReasonCodeViewModel;
        /// <summary>
        /// This is the number of decimal places WorkshopQty rounds to. Until it is assigned it is
        /// 0, so quantities written into lines are rounded to whole numbers, for example 2.5
        /// becomes 2 and 3.5 becomes 4.
        /// </summary>
        private int _decPlaces;

        private List<string> _salesList;

        private string _selectedSalesPerson;
        /// <summary>
        /// Backed by _salesList. The whole list must be replaced for the binding to refresh,
        /// because a List raises no item change events.
        /// </summary>
        public List<string> SalesPersonsList
        {
            get { return _salesList; }
            set
            {
                _salesList = value;
                RaisePropertyChanged(() => SalesPersonsList);
            }
        }

        public string SelectedSalesPerson
        {
            get { return _selectedSalesPerson; }
            set
            {
                _selectedSalesPerson = value;
                RaisePropertyChanged(() => SelectedSalesPerson);
            }
        }

        public bool IsSalesPersonEnabled
        {
            get { return _isSalesPersonEnabled; }
            set
            {
                _isSalesPersonEnabled = value;
                RaisePropertyChanged(() => IsSalesPersonEnabled);
            }
        }

        private List<string> _departmentList;
        public List<string> DepartmentList
        {
            get { return _departmentList; }
            set
            {
                _departmentList = value;
                RaisePropertyChanged(() => DepartmentList);
            }
        }
        private string _selectedDepartment;
        /// <summary>
        /// Plain notifying property; it only stores the selection and raises PropertyChanged.
        /// </summary>
        public string SelectedDepartment
        {
            get { return _selectedDepartment; }
            set
            {
                _selectedDepartment = value;
                RaisePropertyChanged(() => SelectedDepartment);
            }
        }
        private List<string> _technicianList;
        public List<string> TechnicianList
        {
            get { return _technicianList; }
            set
            {
                _technicianList = value;
                RaisePropertyChanged(() => TechnicianList);
            }
        }
        private string _selectedTechnician;

        private ObservableCollection<string> _termsList;
        private string _selectedTerms;
        private string _termsToolTip;
        private CoOptEntity _defaultOptions;

        public string CustomerCurrencyCode;
        private decimal _creditLimitAmount;
        private bool _isTemporaryLimitSet;
        private DateTime _creditLimitExpiryDate;

        private string _term;

        private CoOptEntity _defaultSalesPersons;

        public bool _isUseCreditLimit;

        private decimal _balDue;

        private decimal _balDueF;

        private decimal _openOrders;

        private decimal _openOrdersF;

        private decimal _discountPercent;

        private decimal _subTotal;

        private decimal _discount;

        private decimal _vat;

        private decimal _total;

        private string _documentType;

        private decimal _totalMarginPercentage;

        private bool _isDiscountSetOnCust;

        private decimal _openQuotes;

        private decimal _availF;

        private decimal _avail;

        private SerialNumbersPickersViewModel _serialNumbersPickersViewModel;

        private ObservableCollection<SerialNumberEntity> _serialNumbersEntities;
        public ObservableCollection<SerialNumberEntity> SerialNumbersEntities
        {
            get { return _serialNumbersEntities; }
            set
            {
                _serialNumbersEntities = value;
                RaisePropertyChanged(() => SerialNumbersEntities);
            }
        }

        private ObservableCollection<ServiceableItemsEntity> _serviceableItemsEntity;

        private ObservableCollection<JobTemplateEntity> _jobTemplateMasterEntity;


        private string _attachFileLabel;

        private string _attachFileGlyph;

        private string _tempGuid;

        private bool _isEnabledAdjustButton;

        private bool _isEnabledAdjust;

        private bool _isEnabledJobTemplate;
        private bool _isEnabledSIPicker;
        private bool _isEditMode;

        private decimal _discountVAT;

        private bool _isBuyoutCostEnabled;
        private bool _isItemImportEnabled;
        private bool _isItemEnquiriesEnabled;
        private bool _isViewImagesEnabled;
        public List<BuyoutCostEntity> BuyoutCostList;

        private clTaxLine _taxLine;


        private string _inventoryTypeTotal;
        /// <summary>
        /// Selects which quantity field on the selected line WorkshopQty writes: QuotedQty, JobQty
        /// or InvoicedQty.
        /// </summary>
        public WSTransactionType _transactionType;
        private string _labourTypeTotal;
        private string _buyoutTypeTotal;
        private string _recoveryTypeTotal;
        private bool _isEnabledRecordButton;
        private ProcessDocEntity _selectedProcessDocEntity;
        private string _warehouseInfo;
        private InvLocationPickerEntity _getWarehouseDetails;
        private SummaryOfWorshopEntityNew _summaryOfWorshop;
        private DateTime _minDocumentDate;
        private DateTime _minRequiredDate;

        private WSTransactionType _workshopTransactionType;

        private ObservableCollection<string> _deliveryMethodList;

        private decimal _deliveryCost;

        private string _selectedDeliveryMethod;

        private decimal _weight;

        private decimal _volumetric;

        private bool _isDeliverMethodEnabled;

        private List<DeliveryCostsEntity> _deliveryCostList;

        private bool _isRevAdjust;
        private decimal _exchangeValue;
        private string _documentRate;

        private ObservableCollection<InvPriceEntity> _priceEntities;

        private bool _isAllowEditingPartNumber;
        private bool _isAllowEditingLocation;
        private bool _isAllowEditingQty;
        private bool _isQuantityButtonShow;
        private bool _isAllowEditingMarginPercentage;
        private bool _isMarginGridColShow;
        private bool _isMarginTotalVisible;
        private bool _isAllowEditingAmount;
        private List<DisplayDeliveryMethodRateServicesAndBillingEntity> _deliveryMethodRateBillingList;
        private string _selectedPayment;
        private ObservableCollection<TenderTypesEntity> _paymentList;
        private string _accountNumber;
        private string _accountDescription;
        private CoOptEntity _airInfo;
        private string _salesPayViaReplace;
        private bool _isOnAccount;
        public bool IsLoadingInv;
        private SplitPaymentsViewModel _splitPaymentsViewModel;
        public bool IsSplitPmtUsed;
        private bool _isISTerm;
        private SalesRetrieveCatSettingsEntity _retrieveCategorySettings;
        private string _finChargeService;
        private string _installSaleTaxCode;
        private decimal _defDep;
        private decimal _defIns;
        private decimal _defFinCharge;
        private decimal? _arrPenCharge;
        private TermEntity _termSingleEntity;
        private int _period;
        private int _dateStatCalc;
        private DateTime _dueDate;
        private PaymentPlanViewModel _paymentPlanViewModel;
        private bool _isSkipRequiredFields;
        private bool _isShowRecordWarning;
        private bool? _isCODCustomer;
        private List<string> _CODTermNames;
        public bool IsQuoteToPJB;
        public bool IsPJBToIJB;
        bool _isCreditHold;
        private bool _isEnabledRemoveBtn;
        private bool _isVisibleIssueWorkBtn;
        private bool _isEnabledIssueWork;
        private bool _isVisibleJobQtyCol;
        private bool _isVisibleInvoicedQtyCol;
        private bool _isVisibleUsedQtyCol;
        private bool _isVisibleTechnician;
        private bool _isVisibleSalesPerson;
        private string _WindowTitle;
        private bool _isJournalVisible;
        private DXTabItem _selectedTabPage;
        private string _selectedStatusType;
        private List<string> _statusTypeList;
        private string _labelOfJobOrActualQty;
        private int _imageCount;
        private bool _isVisibleBinColumn;
        private bool _isInCRRecord;
        public ContractBillingDB _contractBillingDB;
        private InvEntity _invList;

        bool _isSPLineLevel;
        public string AutoSearch;
        decimal _standardCost;
        bool _isDTLinesChanged;
        bool _isBuyoutItemSelected;
        int _buyoutItemSelected;
        public PageDocument report;
        public bool IsPosted;
        private string _docNumber;
        private ObservableCollection<SalesEntity> _processDocDTEntitiesBKP;
        /// <summary>
        /// Holds a second collection of lines alongside ProcessDocDTEntities. Replacing it swaps
        /// the whole collection.
        /// </summary>
        public ObservableCollection<SalesEntity> ProcessDocDTEntitiesBKP
        {
            get { return _processDocDTEntitiesBKP; }
            set
            {
                _processDocDTEntitiesBKP = value;
                RaisePropertyChanged(() => ProcessDocDTEntities);
            }
        }

        #endregion
    }
}
