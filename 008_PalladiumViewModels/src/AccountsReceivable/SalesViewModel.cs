using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing.Printing;
using System.Linq;
using System.Net;


using System.Web;
using System.Web.UI;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Threading;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Warehouse;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Shared;
using Palladium.Reports;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Warehouse;
using Palladium.ViewModels.Workshop;
using NorreLio.Palladium.Common.Settings;
using static NorreLio.Palladium.Common.Settings.mEnums;
using NorreLio.Palladium.Common.Tax;
using Palladium.Entities.Workshop;
using ARPartialBackordersEnum = Palladium.Common.Enums.ARPartialBackordersEnum;
using ARSalesType = Palladium.Common.Enums.ARSalesType;
using DelMethodEnum = Palladium.Common.Enums.DelMethodEnum;
using GPCalcInvLevelEnum = Palladium.Common.Enums.GPCalcInvLevelEnum;
using GPCalcLPPEnum = Palladium.Common.Enums.GPCalcLPPEnum;
using MessageBox = System.Windows.MessageBox;
using ProcessingEnum = Palladium.Common.Enums.ProcessingEnum;
using Timer = System.Windows.Forms.Timer;
using TaxType = Palladium.Common.Enums.TaxType;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// Represents SalesViewModel Form.
    /// </summary>
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Fields

        /// <summary>
        /// Keep track of the upsell count
        /// </summary>
        public int UpsellCount = 0;

        /// <summary>
        /// Parameter used to suppress Posting messages
        /// </summary>
        public bool IsSupressPrintEmailMessages;

        /// <summary>
        /// Backing field for the item details screen opened from a sales line.
        /// </summary>
        private SalesInvoiceItemDetailsViewModel _salesInvoiceItemDetailsViewModel;

        /// <summary>
        /// Indicates whether the current user is an administrator.
        /// </summary>
        public bool CurrentUserIsAdmin;

        /// <summary>
        /// Indicates whether the selling price may be changed.
        /// </summary>
        public bool IsInvCanChangeSellingPrice;

        /// <summary>
        /// Indicates whether descriptions are blocked.
        /// </summary>
        public bool IsARBlockDescriptions;

        /// <summary>
        /// Indicates whether units are blocked.
        /// </summary>
        public bool IsARBlockUnits;

        /// <summary>
        /// Indicates whether discounts are blocked.
        /// </summary>
        public bool IsARBlockDiscounts;

        /// <summary>
        /// Indicates whether tax is blocked.
        /// </summary>
        public bool IsARBlockTax;

        /// <summary>
        /// Indicates whether a sales person change requires approval.
        /// </summary>
        public bool IsARSalesPersonChangeApproval;

        /// <summary>
        /// The IS sale value.
        /// </summary>
        public decimal ISSaleValue;

        /// <summary>
        /// The original transaction type backing field.
        /// </summary>
        private int _originalTransactionType;

        /// <summary>
        /// The picked RE name.
        /// </summary>
        public string TestPickedREName;

        /// <summary>
        /// Number of sales copies to print
        /// </summary>
        private int _noOfSalesCopy;

        /// <summary>
        /// The SI copy default backing field.
        /// </summary>
        private int _siCopyDefault;

        /// <summary>
        /// The sales invoice default backing field.
        /// </summary>
        private int _salesInvoiceDefault;

        /// <summary>
        /// The sales order default backing field.
        /// </summary>
        private int _salesOrderDefault;

        /// <summary>
        /// The credit request default backing field.
        /// </summary>
        private int _creditRequestDefault;

        /// <summary>
        /// The sales quote default backing field.
        /// </summary>
        private int _salesQuoteDefault;

        /// <summary>
        /// The period backing field.
        /// </summary>
        private int _period;

        /// <summary>
        /// The decimal places backing field.
        /// </summary>
        private int _decPlaces;

        /// <summary>
        /// Number of picture files
        /// </summary>
        private int _imageCount;

        /// <summary>
        /// The buyout item selected backing field.
        /// </summary>
        private int _buyoutItemSelected;

        /// <summary>
        /// The visible index backing field.
        /// </summary>
        private int _visibleIndex;

        /// <summary>
        /// The selected tab backing field.
        /// </summary>
        private int _selectedTab;

        /// <summary>
        /// The file count backing field.
        /// </summary>
        private int _fileCount;

        /// <summary>
        /// Selected datagrid row index
        /// </summary>
        public int SelectedRowIndex;

        /// <summary>
        /// Selected datagrid column index
        /// </summary>
        public int SelectedColumnIndex;

        /// <summary>
        /// Indicates which module opened the form.
        /// </summary>
        public int Module;

        /// <summary>
        /// The profit center UID backing field.
        /// </summary>
        private Guid _profitCenterUID;

        /// <summary>
        /// The next invoice number backing field.
        /// </summary>
        private long _nextInvoiceNumber;

        /// <summary>
        /// The next so number backing field.
        /// </summary>
        private long _nextSONumber;

        /// <summary>
        /// The next lb number backing field.
        /// </summary>
        private long _nextLBNumber;

        /// <summary>
        /// The next quote number backing field.
        /// </summary>
        private long _nextQuoteNumber;

        /// <summary>
        /// The next cn number backing field.
        /// </summary>
        private long _nextCNNumber;

        /// <summary>
        /// The next cr number backing field.
        /// </summary>
        private long _nextCRNumber;

        /// <summary>
        /// The next rc number backing field.
        /// </summary>
        private long _nextRCNumber;

        /// <summary>
        /// The reference check enforced backing field.
        /// </summary>
        private int _referenceCheckEnforced;
        /// <summary>
        /// The account balance tag backing field.
        /// </summary>
        private decimal _accountBalanceTag;
        /// <summary>
        /// The def dep backing field.
        /// </summary>
        private decimal _defDep;

        /// <summary>
        /// The def ins backing field.
        /// </summary>
        private decimal _defIns;

        /// <summary>
        /// The def fin charge backing field.
        /// </summary>
        private decimal _defFinCharge;

        /// <summary>
        /// The arr pen charge backing field.
        /// </summary>
        private decimal? _arrPenCharge;

        /// <summary>
        /// The credit limit amount backing field.
        /// </summary>
        private decimal _creditLimitAmount;

        /// <summary>
        /// The open texts orders tag backing field.
        /// </summary>
        private decimal _openTextOrdersTag;
        /// <summary>
        /// The open quotes tag backing field.
        /// </summary>
        private decimal _openQuotesTag;

        /// <summary>
        /// The credit available tag backing field.
        /// </summary>
        private decimal _creditAvailableTag;
        /// <summary>
        /// The bal due backing field.
        /// </summary>
        private decimal _balDue;
        /// <summary>
        /// The bal due f backing field.
        /// </summary>
        private decimal _balDueF;
        /// <summary>
        /// The open orders backing field.
        /// </summary>
        private decimal _openOrders;
        /// <summary>
        /// The open orders f backing field.
        /// </summary>
        private decimal _openOrdersF;
        /// <summary>
        /// The open quotes backing field.
        /// </summary>
        private decimal _openQuotes;
        /// <summary>
        /// The discount percent backing field.
        /// </summary>
        private decimal _discountPercent;
        /// <summary>
        /// The discount backing field.
        /// </summary>
        private decimal _discount;
        /// <summary>
        /// The exchange value backing field.
        /// </summary>
        private decimal _exchangeValue;
        /// <summary>
        /// The weight backing field.
        /// </summary>
        private decimal _weight;
        /// <summary>
        /// The volumetric backing field.
        /// </summary>
        private decimal _volumetric;
        /// <summary>
        /// The avail f backing field.
        /// </summary>
        private decimal _availF;
        /// <summary>
        /// The avail backing field.
        /// </summary>
        private decimal _avail;
        /// <summary>
        /// The over due amount backing field.
        /// </summary>
        private decimal _overDueAmount;
        /// <summary>
        /// The credit limit backing field.
        /// </summary>
        private decimal _creditLimit;
        /// <summary>
        /// The total backing field.
        /// </summary>
        private decimal _total;
        /// <summary>
        /// The cost price total backing field.
        /// </summary>
        private decimal _costPriceTotal;
        /// <summary>
        /// The quantity upsell backing field.
        /// </summary>
        private decimal _quantityUpsell;
        /// <summary>
        /// The amount account balance backing field.
        /// </summary>
        private decimal _amountAccountBalance;
        /// <summary>
        /// The amount orders text backing field.
        /// </summary>
        private decimal _amountOrdersText;
        /// <summary>
        /// The amount text quotes backing field.
        /// </summary>
        private decimal _amountTextQuotes;
        /// <summary>
        /// The amount credit available backing field.
        /// </summary>
        private decimal _amountCreditAvailable;
        /// <summary>
        /// The sub total backing field.
        /// </summary>
        private decimal _subTotal;
        /// <summary>
        /// The vat backing field.
        /// </summary>
        private decimal _vat;
        /// <summary>
        /// The discount vat backing field.
        /// </summary>
        private decimal _discountVAT;
        /// <summary>
        /// The delivery cost backing field.
        /// </summary>
        private decimal _deliveryCost;
        /// <summary>
        /// The total margin percentage backing field.
        /// </summary>
        private decimal _totalMarginPercentage;
        /// <summary>
        /// The matrix sub total backing field.
        /// </summary>
        private decimal _matrixSubTotal;
        /// <summary>
        /// The standard cost backing field.
        /// </summary>
        private decimal _standardCost;
        /// <summary>
        /// The over all disc backing field.
        /// </summary>
        private decimal _overAllDisc;
        /// <summary>
        /// VAT portion of the delivery cost, kept apart from the net delivery value.
        /// </summary>
        private decimal delCostVAT;
        /// <summary>
        /// Net delivery cost value that goes with the delivery VAT above.
        /// </summary>
        private decimal delCostValue;
        /// <summary>
        /// The ar je reports backing field.
        /// </summary>
        public arJournalEnt _arJEReports;
        /// <summary>
        /// The document date backing field.
        /// </summary>
        private DateTime _documentDate;



        // Variables dependent on Sales Type =============================
        /// <summary>
        /// The min document date backing field.
        /// </summary>
        private DateTime _minDocumentDate;
        /// <summary>
        /// The min required date backing field.
        /// </summary>
        private DateTime _minRequiredDate;
        /// <summary>
        /// The required date picker backing field.
        /// </summary>
        private DateTime _requiredDatePicker;
        /// <summary>
        /// The credit limit expiry date backing field.
        /// </summary>
        private DateTime _creditLimitExpiryDate;
        /// <summary>
        /// The subitem grid col backing field.
        /// </summary>
        public DateTime? SubItemGridCol;
        /// <summary>
        /// The picker start date backing field.
        /// </summary>
        public DateTime PickerStartDate;
        /// <summary>
        /// The picker end date backing field.
        /// </summary>
        public DateTime PickerEndDate;
        /// <summary>
        /// The due date backing field.
        /// </summary>
        private DateTime _dueDate;

        // Properties that change =============================
        /// <summary>
        /// The is show record warning backing field.
        /// </summary>
        private bool _isShowRecordWarning;
        /// <summary>
        /// The is split payment enabled backing field.
        /// </summary>
        private bool _isSplitPaymentEnabled;

        /// <summary>
        /// The is account number visible backing field.
        /// </summary>
        private bool _isAccNumberVisible;

        /// <summary>
        /// The is pod tool strip separator visible backing field.
        /// </summary>
        private bool _isPODToolStripSeparatorVisible;
        /// <summary>
        /// The is account desc visible backing field.
        /// </summary>
        private bool _isAccDescVisible;
        /// <summary>
        /// The is change visible backing field.
        /// </summary>
        private bool _isChangeVisible;
        /// <summary>
        /// The is pod BTN visible backing field.
        /// </summary>
        private bool _isPODbtnVisible;
        /// <summary>
        /// The is delivery location enabled backing field.
        /// </summary>
        private bool _isDeliveryLocationEnabled;
        /// <summary>
        /// The is ship description read only backing field.
        /// </summary>
        private bool _isShipDescriptionReadOnly;
        /// <summary>
        /// The is location enabled backing field.
        /// </summary>
        private bool _isLocationEnabled;
        /// <summary>
        /// The is account bal enabled backing field.
        /// </summary>
        private bool _isAccountBalEnabled;

        /// <summary>
        /// The is open orders enabled backing field.
        /// </summary>
        private bool _isOpenOrdersEnabled;
        /// <summary>
        /// The is open quotes enabled backing field.
        /// </summary>
        private bool _isOpenQuotesEnabled;
        /// <summary>
        /// The is available credit BTN enabled backing field.
        /// </summary>
        private bool _isAvailableCreditBtnEnabled;
        /// <summary>
        /// The is bookmark checked backing field.
        /// </summary>
        private bool _isBookmarkChecked;
        /// <summary>
        /// The is reference read only backing field.
        /// </summary>
        private bool _isReferenceReadOnly;
        /// <summary>
        /// The is add information read only backing field.
        /// </summary>
        private bool _isAddInfoReadOnly;
        /// <summary>
        /// The is document form checked backing field.
        /// </summary>
        private bool _isDocumentFormChecked;
        /// <summary>
        /// The is repair checked backing field.
        /// </summary>
        private bool _isRepairChecked;
        /// <summary>
        /// The is notes read only backing field.
        /// </summary>
        private bool _isNotesReadOnly;
        /// <summary>
        /// The is buyout cost enabled backing field.
        /// </summary>
        private bool _isBuyoutCostEnabled;


        /// <summary>
        /// The is item import enabled backing field.
        /// </summary>
        private bool _isItemImportEnabled;

        /// <summary>
        /// The is item Enquiries enabled backing field.
        /// </summary>
        private bool _isItemEnquiriesEnabled;
        /// <summary>
        /// The is view images enabled backing field.
        /// </summary>
        private bool _isViewImagesEnabled;
        /// <summary>
        /// The is vat no enabled backing field.
        /// </summary>
        private bool _isVATNoEnabled;
        /// <summary>
        /// The is credit note reason visible backing field.
        /// </summary>
        private bool _isCreditNoteReasonVisible;
        /// <summary>
        /// The is deliver method enabled backing field.
        /// </summary>
        private bool _isDeliverMethodEnabled;
        /// <summary>
        /// The is history bookmarks visible backing field.
        /// </summary>
        private bool _isHistoryBookmarksVisible;
        /// <summary>
        /// The is apply to cn visible backing field.
        /// </summary>
        private bool _isApplyToCNVisible;
        /// <summary>
        /// The is file forms setup enabled backing field.
        /// </summary>
        private bool _isFileFormsSetupEnabled;
        /// <summary>
        /// The is stats panel show backing field.
        /// </summary>
        private bool _isStatsPanelShow;
        /// <summary>
        /// The is converting doc enabled backing field.
        /// </summary>
        private bool _isConvertingDocEnabled;
        /// <summary>
        /// The is nav previous customer enabled backing field.
        /// </summary>
        private bool _isNavPreviousCustomerEnabled;
        /// <summary>
        /// The is nav next customer enabled backing field.
        /// </summary>
        private bool _isNavNextCustomerEnabled;
        /// <summary>
        /// The is margin grid col show backing field.
        /// </summary>
        private bool _isMarginGridColShow;
        /// <summary>
        /// The is open quantity grid col show backing field.
        /// </summary>
        private bool _isOpenQuantityGridColShow;
        /// <summary>
        /// The is price col show backing field.
        /// </summary>
        private bool _isPriceColShow;
        /// <summary>
        /// The is report journal entry menu show backing field.
        /// </summary>
        private bool _isReportJournalEntryMenuShow;
        /// <summary>
        /// The is sales centers menu show backing field.
        /// </summary>
        private bool _isSalesCentersMenuShow;
        /// <summary>
        /// The is sales center enabled backing field.
        /// </summary>
        private bool _isSalesCenterEnabled;
        /// <summary>
        /// The is file removed enabled backing field.
        /// </summary>
        private bool _isFileRemovedEnabled;
        /// <summary>
        /// The is container items opened backing field.
        /// </summary>
        private bool _isContainerItemsOpened;
        /// <summary>
        /// The is allow editing grid col backing field.
        /// </summary>
        private bool _isAllowEditingGridCol;
        /// <summary>
        /// The is allow editing amount backing field.
        /// </summary>
        private bool _isAllowEditingAmount;
        /// <summary>
        /// The is allow editing part number backing field.
        /// </summary>
        private bool _isAllowEditingPartNumber;
        /// <summary>
        /// The is allow editing serial or lot backing field.
        /// </summary>
        private bool _isAllowEditingSerialOrLot;
        /// <summary>
        /// The is allow editing location backing field.
        /// </summary>
        private bool _isAllowEditingLocation;
        /// <summary>
        /// The is allow editing qty backing field.
        /// </summary>
        private bool _isAllowEditingQty;
        /// <summary>
        /// The is document form default backing field.
        /// </summary>
        private bool _isDocFormDefault;
        /// <summary>
        /// The is bar manager show backing field.
        /// </summary>
        private bool _isBarManagerShow;
        /// <summary>
        /// The is serial or lot visible backing field.
        /// </summary>
        private bool _isSerialOrLotVisible;
        /// <summary>
        /// The is visible grid col sales person backing field.
        /// </summary>
        private bool _isVisibleGridColSalesPerson;
        /// <summary>
        /// The is vouchers menushow backing field.
        /// </summary>
        private bool _isVouchersMenushow;
        /// <summary>
        /// The is sp line level backing field.
        /// </summary>
        private bool _isSPLineLevel;
        /// <summary>
        /// The is customer changed backing field.
        /// </summary>
        private bool _isCustomerChanged;
        /// <summary>
        /// The is invoice.
        /// </summary>
        public bool _isInvoice;

        /// <summary>
        /// The is lay by.
        /// </summary>
        public bool _isLayby;
        /// <summary>
        /// The is multiple delivery advice backing field.
        /// </summary>
        private bool _isMultipleDeliveryAdvice;
        /// <summary>
        /// The is user category is backing field.
        /// </summary>
        private bool _isUserCategoryIS;

        /// <summary>
        /// The is credit hold backing field.
        /// </summary>
        private bool _isCreditHold;
        /// <summary>
        /// The is discount set on cust backing field.
        /// </summary>
        private bool _isDiscountSetOnCust;
        /// <summary>
        /// The is temporary limit set backing field.
        /// </summary>
        private bool _isTemporaryLimitSet;
        /// <summary>
        /// The is matrix type backing field.
        /// </summary>
        private bool _isMatrixType;
        /// <summary>
        /// The is cod customer backing field.
        /// </summary>
        private bool? _isCODCustomer;
        /// <summary>
        /// The is profit center auto assign backing field.
        /// </summary>
        private bool _isProfitCenterAutoAssign;
        /// <summary>
        /// The is rev adjust backing field.
        /// </summary>
        private bool _isRevAdjust;
        /// <summary>
        /// The is center called by automatic backing field.
        /// </summary>
        private bool _isCenterCalledByAuto;
        /// <summary>
        /// The is center alloc perc backing field.
        /// </summary>
        private bool _isCenterAllocPerc;
        /// <summary>
        /// The is credit button selected.
        /// </summary>
        private bool _isCreditBtnSelected;
        /// <summary>
        /// The is skip required fields.
        /// </summary>
        private bool _isSkipRequiredFields;
        /// <summary>
        /// The is credit request from receipt.
        /// </summary>
        private bool _isCreditRequestFromReceipt;
        /// <summary>
        /// The customer name from receipt.
        /// </summary>
        private string _customerNameFromReceipt;
        /// <summary>
        /// The is is term backing field.
        /// </summary>
        private bool _isISTerm;
        /// <summary>
        /// The is adjusting.
        /// </summary>
        public bool IsAdjusting;
        /// <summary>
        /// The is adjusting inv.
        /// </summary>
        public bool IsAdjustingInv;
        /// <summary>
        /// The is do not c al totals.
        /// </summary>
        private bool _isDontCalcTotals;
        /// <summary>
        /// The is document line backing field.
        /// </summary>
        private bool _isDocumentLine;
        /// <summary>
        /// The is snlot cancelled.
        /// </summary>
        private bool _isSNLotCancelled;
        /// <summary>
        /// The is sp ignore backing field.
        /// </summary>
        private bool _isSPIgnore;
        /// <summary>
        /// The is record in progress backing field.
        /// </summary>
        private bool _isRecordInProgress;
        /// <summary>
        /// The is min margin perc failed backing field.
        /// </summary>
        private bool _isMinMarginPercFailed;
        /// <summary>
        /// The is dt lines changed backing field.
        /// </summary>
        private bool _isDTLinesChanged;
        /// <summary>
        /// The is bp tools modes backing field.
        /// </summary>
        private bool _isBPToolsModes;
        /// <summary>
        /// The is new line backing field.
        /// </summary>
        private bool _isNewLine;

        /// <summary>
        /// The is discount line backing field.
        /// </summary>
        private bool _isDiscountLine;

        /// <summary>
        /// The is buyout item selected backing field.
        /// </summary>
        private bool _isBuyoutItemSelected;

        /// <summary>
        /// The is buyouts previously selected backing field.
        /// </summary>
        private bool _isBuyoutsPreviouslySelected;
        /// <summary>
        /// The is sales cycle billing.
        /// </summary>
        public bool IsSalesCycleBilling;
        /// <summary>
        /// The is dim pro sales backing field.
        /// </summary>
        private bool _isDimProSales;

        /// <summary>
        /// The is fix document number.
        /// </summary>
        private bool _isFixDocNumber;

        /// <summary>
        /// The is credit request convert backing field.
        /// </summary>
        private bool _isCreditRequestConvert;

        /// <summary>
        /// The is so to invoice.
        /// </summary>
        public bool IsSoToInvoice;

        /// <summary>
        /// The is lay to invoice.
        /// </summary>
        public bool IsLBToInvoice;
        /// <summary>
        /// The is sono inv backing field.
        /// </summary>
        private bool _isSoNumberInv;
        /// <summary>
        /// The is copy no upsell backing field.
        /// </summary>
        private bool _isCopyNoUpsell;
        /// <summary>
        /// The is third party document backing field.
        /// </summary>
        private bool _isThirdPartyDoc;
        /// <summary>
        /// The is upsell item load backing field.
        /// </summary>
        private bool _isUpsellItemLoad;
        /// <summary>
        /// The is partial backorders allowed backing field.
        /// </summary>
        private bool _isPartialBackordersAllowed;
        /// <summary>
        /// The is quote to so.
        /// </summary>
        public bool IsQuoteToSo;

        /// <summary>
        /// The is quote to invoice.
        /// </summary>
        public bool IsQuoteToInvoice;

        /// <summary>
        /// The is converting da.
        /// </summary>
        public bool IsConvertingDA;

        /// <summary>
        /// The is multiple so sq.
        /// </summary>
        public bool IsMultipleSOSQ;

        /// <summary>
        /// The is multiple da.
        /// </summary>
        public bool IsMultipleDA;

        /// <summary>
        /// The is loading.
        /// </summary>
        private bool _isLoading;

        /// <summary>
        /// The is doc form system backing field.
        /// </summary>
        private bool _isDocFormSystem;

        /// <summary>
        /// The is quantity button show backing field.
        /// </summary>
        private bool _isQuantityButtonShow;

        /// <summary>
        /// The is allow editing open qty backing field.
        /// </summary>
        private bool _isAllowEditingOpenQty;
        /// <summary>
        /// The is split payment used.
        /// </summary>
        public bool IsSplitPmtUsed;

        /// <summary>
        /// The is file delivery note enabled.
        /// </summary>
        private bool _isFileDeliveryNoteEnabled;

        /// <summary>
        /// The is inv adj disallowed backing field.
        /// </summary>
        private bool _isInvAdjDisallowed;

        /// <summary>
        /// The is on account backing field.
        /// </summary>
        private bool _isOnAccount;

        /// <summary>
        /// The is abnormal exit backing field.
        /// </summary>
        private bool _isAbnormalExit;

        /// <summary>
        /// The is insert row above visible backing field.
        /// </summary>
        private bool _isInsertRowAboveVisible;

        /// <summary>
        /// The is allow deleting backing field.
        /// </summary>
        private bool _isAllowDeleting;

        /// <summary>
        /// The is flag adjusting inv backing field.
        /// </summary>
        private bool _isFlagAdjustingInv;
        /// <summary>
        /// The is posted.
        /// </summary>
        public bool IsPosted;
        /// <summary>
        /// The is loading or converting.
        /// </summary>
        public bool IsLoadingOrConverting;
        /// <summary>
        /// The is sales free hand quotes.
        /// </summary>
        public bool IsSalesFreeHandQuotes;

        /// <summary>
        /// The is credit note from invoice.
        /// </summary>
        public bool IsCreditNoteFromInvoice;
        /// <summary>
        /// The is use credit limit.
        /// </summary>
        public bool _isUseCreditLimit;

        /// <summary>
        /// The is launch convert delivery advice.
        /// </summary>
        public bool IsLaunchConvertDeliveryAdvice;

        /// <summary>
        /// The is loading inv.
        /// </summary>
        public bool IsLoadingInv;

        /// <summary>
        /// The is inv brower.
        /// </summary>
        public bool IsInvBrower;

        /// <summary>
        /// The is original invoices checked.
        /// </summary>
        public bool IsOriginalInvoicesChecked;

        /// <summary>
        /// The is grid entered.
        /// </summary>
        public bool IsGridEntered;

        /// <summary>
        /// The is grid inv exists.
        /// </summary>
        public bool IsGridInvExists;

        /// <summary>
        /// The is expiry date backing field.
        /// </summary>
        private bool _isExpiryDate;

        /// <summary>
        /// The title backing field.
        /// </summary>
        private string _title;

        /// <summary>
        /// The file record menu text backing field.
        /// </summary>
        private string _fileRecordMenuText;

        /// <summary>
        /// The recordbtn text backing field.
        /// </summary>
        private string _recordbtnText;

        /// <summary>
        /// The nav previous menu text backing field.
        /// </summary>
        private string _navPreviousMenuText;

        /// <summary>
        /// The nav next menu text backing field.
        /// </summary>
        private string _navNextMenuText;

        /// <summary>
        /// The remove file document backing field.
        /// </summary>
        private string _removeFileDocument;

        /// <summary>
        /// The remove BTN backing field.
        /// </summary>
        private string _removeBtn;

        /// <summary>
        /// The customer full name backing field.
        /// </summary>
        private string _custName;

        /// <summary>
        /// The cust name temporary backing field.
        /// </summary>
        private string _custNameTemp;
        /// <summary>
        /// The cust description backing field.
        /// </summary>
        private string _custDesc;
        /// <summary>
        /// The document type backing field.
        /// </summary>
        private string _documentType;
        /// <summary>
        /// The selected department backing field.
        /// </summary>
        private string _selectedDepartment;
        /// <summary>
        /// The selected payment backing field.
        /// </summary>
        private string _selectedPayment;
        /// <summary>
        /// The selected document form backing field.
        /// </summary>
        private string _selectedDocumentForm;
        /// <summary>
        /// The selected delivery method backing field.
        /// </summary>
        private string _selectedDeliveryMethod;
        /// <summary>
        /// The old customer name backing field.
        /// </summary>
        private string _oldCustomerName;
        /// <summary>
        /// The default sales person name backing field.
        /// </summary>
        private string _defaultSalesPersonName;
        /// <summary>
        /// The user center identifier backing field.
        /// </summary>
        private string _userCenterId;
        /// <summary>
        /// The document rate backing field.
        /// </summary>
        private string _documentRate;
        /// <summary>
        /// The term backing field.
        /// </summary>
        private string _term;
        /// <summary>
        /// The selected terms backing field.
        /// </summary>
        private string _selectedTerms;
        /// <summary>
        /// The terms tool tip backing field.
        /// </summary>
        private string _termsToolTip;
        /// <summary>
        /// The required date tool tip backing field.
        /// </summary>
        private string _requiredDateToolTip;
        /// <summary>
        /// The total amount backing field.
        /// </summary>
        private string _totalAmount;
        /// <summary>
        /// The customer vat identifier backing field.
        /// </summary>
        private string _custVATId;
        /// <summary>
        /// The cell number backing field.
        /// </summary>
        private string _cellNumber;
        /// <summary>
        /// The tax code backing field.
        /// </summary>
        private string _taxCode;
        /// <summary>
        /// The customer price list backing field.
        /// </summary>
        private string _customerPriceList;
        /// <summary>
        /// The matrix type backing field.
        /// </summary>
        private string _matrixType;
        /// <summary>
        /// The contract pricing backing field.
        /// </summary>
        private string _contractPricing;
        /// <summary>
        /// The account balance text backing field.
        /// </summary>
        private string _accountBalanceText;
        /// <summary>
        /// The open orders text backing field.
        /// </summary>
        private string _openOrdersText;
        /// <summary>
        /// The open quotes text backing field.
        /// </summary>
        private string _openQuotesText;
        /// <summary>
        /// The credit available text backing field.
        /// </summary>
        private string _creditAvailableText;
        /// <summary>
        /// The credit available color backing field.
        /// </summary>
        private string _creditAvailableColor;
        /// <summary>
        /// The fin charge service backing field.
        /// </summary>
        private string _finChargeService;
        /// <summary>
        /// The install sale tax code backing field.
        /// </summary>
        private string _installSaleTaxCode;
        /// <summary>
        /// The sales person backing field.
        /// </summary>
        private string _salesPerson;
        /// <summary>
        /// The selected credit note backing field.
        /// </summary>
        private string _selectedCreditNote;
        /// <summary>
        /// The selected status type backing field.
        /// </summary>
        private StatusTypesEntity _selectedStatusType;
        /// <summary>
        /// The selected sales person backing field.
        /// </summary>
        private string _selectedSalesPerson;
        /// <summary>
        /// The vat no text backing field.
        /// </summary>
        private string _vatNoText;
        /// <summary>
        /// The delivery location selected backing field.
        /// </summary>
        private CustomerLocEntity _deliveryLocationSelected;
        /// <summary>
        /// The customer name backing field.
        /// </summary>
        private string _customerName;
        /// <summary>
        /// The ship description backing field.
        /// </summary>
        private string _shipDescription;
        /// <summary>
        /// The record tag backing field.
        /// </summary>
        private string _recordTag;
        /// <summary>
        /// The document number backing field.
        /// </summary>
        private string _docNumber;
        /// <summary>
        /// The selected revision number backing field.
        /// </summary>
        private string _selectedRevisionNumber;
        /// <summary>
        /// The warehouse information backing field.
        /// </summary>
        private string _warehouseInfo;
        /// <summary>
        /// The reference backing field.
        /// </summary>
        private string _reference;
        /// <summary>
        /// The notes backing field.
        /// </summary>
        private string _notes;
        /// <summary>
        /// The account number backing field.
        /// </summary>
        private string _accountNumber;
        /// <summary>
        /// The account description backing field.
        /// </summary>
        private string _accountDescription;
        /// <summary>
        /// The additional information backing field.
        /// </summary>
        private string _additionalInfo;
        /// <summary>
        /// The matrix sub total tag backing field.
        /// </summary>
        private string _matrixSubTotalTag;
        /// <summary>
        /// The re name backing field.
        /// </summary>
        private string _reName;
        /// <summary>
        /// The existing quote number backing field.
        /// </summary>
        private string _existingQuoteNumber;
        /// <summary>
        /// The existing so number backing field.
        /// </summary>
        private string _existingSoNumber;
        /// <summary>
        /// The so number inv backing field.
        /// </summary>
        private string _soNumberInv;
        /// <summary>
        /// The existing da number backing field.
        /// </summary>
        private string _existingDANumber;
        /// <summary>
        /// The existing soSQ number backing field.
        /// </summary>
        private string _existingSOSQNumber;
        /// <summary>
        /// The original document number backing field.
        /// </summary>
        private string _origDocNumber;
        /// <summary>
        /// The temporary unique identifier backing field.
        /// </summary>
        private string _tempGuid;
        /// <summary>
        /// To control with what Payment Type to replace in case we have change transactiontype
        /// </summary>
        private string _salesPayViaReplace;
        /// <summary>
        /// The com location.
        /// </summary>
        private string _comboLoc;
        /// <summary>
        /// The sales fq document number.
        /// </summary>
        public string SalesFQDocNumber;
        /// <summary>
        /// The automatic search.
        /// </summary>
        public string AutoSearch;
        /// <summary>
        /// The customer picker.
        /// </summary>
        public string CustomerPicker;
        /// <summary>
        /// The customer currency code.
        /// </summary>
        public string CustomerCurrencyCode;
        /// <summary>
        /// The picked document number.
        /// </summary>
        public string PickedDocumentNumber;
        /// <summary>
        /// The picker document number.
        /// </summary>
        public string PickerDocNumber;
        /// <summary>
        /// The default inv location.
        /// </summary>
        public string DefaultInvLocation;
        /// <summary>
        /// Name of the field being handled by the screen logic.
        /// </summary>
        public string FieldName;
        /// <summary>
        /// Name used when the document is set up as recurring.
        /// </summary>
        public string RecurringName;

        /// <summary>
        /// The EDI
        /// </summary>
        public string EDI;
        /// <summary>
        /// The PO number
        /// </summary>
        public string PONumber;
        /// <summary>
        /// The customer GLN
        /// </summary>
        public string CustomerGLN;
        /// <summary>
        /// The tax code before change.
        /// </summary>
        private string taxCodeBeforeChange;
        /// <summary>
        /// The status type list backing field.
        /// </summary>
        private List<StatusTypesEntity> _statusTypeList;
        /// <summary>
        /// The credit note reason list backing field.
        /// </summary>
        private List<string> _creditNoteReasonList;
        /// <summary>
        /// The sales list backing field.
        /// </summary>
        private List<string> _salesList;
        /// <summary>
        /// The department list backing field.
        /// </summary>
        private List<string> _departmentList;
        /// <summary>
        /// The delivery method list backing field.
        /// </summary>
        private List<string> _deliveryMethodList;
        /// <summary>
        /// The document form list backing field.
        /// </summary>
        private List<string> _documentFormList;
        /// <summary>
        /// The sales person list grid column backing field.
        /// </summary>
        private List<string> _salesPersonListGridCol;
        /// <summary>
        /// The quantity list grid column backing field.
        /// </summary>
        private List<string> _quantityListGridCol;
        /// <summary>
        /// The COD term names backing field.
        /// </summary>
        private List<string> _CODTermNames;
        /// <summary>
        /// The location name list backing field.
        /// </summary>
        private List<string> _locationNameList;
        /// <summary>
        /// The tax names backing field.
        /// </summary>
        private List<string> _taxNames;
        /// <summary>
        /// The sales name backing field.
        /// </summary>
        private List<string> _salesName;
        /// <summary>
        /// The tax names list backing field.
        /// </summary>
        private List<string> _taxNamesList;
        /// <summary>
        /// The tax name backing field.
        /// </summary>
        private List<string> _taxName;
        /// <summary>
        /// The delivery location list backing field.
        /// </summary>
        private ObservableCollection<CustomerLocEntity> _deliveryLocationList;
        /// <summary>
        /// The revision numbers backing field.
        /// </summary>
        private List<string> _revisionNumbers;
        /// <summary>
        /// The terms list backing field.
        /// </summary>
        private ObservableCollection<string> _termsList;
        /// <summary>
        /// The dimensions list.
        /// </summary>
        public List<LineDimensionProfileEntity> DimensionsList;
        /// <summary>
        /// The buyout cost list.
        /// </summary>
        public List<BuyoutCostEntity> BuyoutCostList;
        /// <summary>
        /// The inventory upsell list.
        /// </summary>
        public ObservableCollection<InvUpsellEntity> InventoryUpsellList;



        /// <summary>
        /// The default options.
        /// </summary>
        public CoOptEntity DefaultOptions;
        /// <summary>
        /// The default sales persons backing field.
        /// </summary>
        private CoOptEntity _defaultSalesPersons;
        /// <summary>
        /// The air information backing field.
        /// </summary>
        private CoOptEntity _airInfo;

        /// <summary>
        /// The selected sales item backing field.
        /// </summary>
        private SalesEntity _selectedSalesItem;
        /// <summary>
        /// The get ERP list backing field.
        /// </summary>
        private POSOptEntity _getERPList;
        /// <summary>
        /// The inv list backing field.
        /// </summary>
        private InvEntity _invList;
        /// <summary>
        /// The inv data backing field.
        /// </summary>
        private SalesInventoryEntity _invData;
        /// <summary>
        /// The customer delivery location backing field.
        /// </summary>
        private CustomerLocEntity _customerDeliveryLocation;
        /// <summary>
        /// The customer account information backing field.
        /// </summary>
        private CustomerEntity _customerAccountInfo;
        /// <summary>
        /// The term single entity backing field.
        /// </summary>
        private TermEntity _termSingleEntity;
        /// <summary>
        /// The get warehouse details backing field.
        /// </summary>
        private InvLocationPickerEntity _getWarehouseDetails;
        /// <summary>
        /// The retrieve category settings backing field.
        /// </summary>
        private SalesRetrieveCatSettingsEntity _retrieveCategorySettings;

        /// <summary>
        /// The serial type data.
        /// </summary>
        private InvSerialTypeEntity _serialTypeData;

        /// <summary>
        /// The price entities backing field.
        /// </summary>
        private ObservableCollection<InvPriceEntity> _priceEntities;
        /// <summary>
        /// The retrieve customer setting.
        /// </summary>
        public CustomerEntity RetrieveCustomerSetting;
        /// <summary>
        /// The serial number backing field.
        /// </summary>
        private SerialNumberEntity _serialNumber;
        /// <summary>
        /// The delivery cost list.
        /// </summary>
        public List<DeliveryCostsEntity> DeliveryCostList;
        /// <summary>
        /// The delivery method rate billing list backing field.
        /// </summary>
        private List<DisplayDeliveryMethodRateServicesAndBillingEntity> _deliveryMethodRateBillingList;
        /// <summary>
        /// The serial numbers backing field.
        /// </summary>
        private List<SerialNumberEntity> _serialNumbers;
        /// <summary>
        /// The contract price list backing field.
        /// </summary>
        private List<ContractPriceEntity> _contractPriceList;
        /// <summary>
        /// The trade discount list backing field.
        /// </summary>
        private List<TradeDiscountsEntity> _tradeDiscountList;
        /// <summary>
        /// The payment list backing field.
        /// </summary>
        private ObservableCollection<TenderTypesEntity> _paymentList;
        /// <summary>
        /// The optional field names backing field.
        /// </summary>
        private ObservableCollection<OptFieldsEntity> _optionalFieldNames;
        /// <summary>
        /// The sales entities backing field.
        /// </summary>
        private ObservableCollection<SalesEntity> _salesEntities;

        /// <summary>
        /// The new sales entities backing field.
        /// </summary>
        private ObservableCollection<SalesEntity> _newSalesEntities;
        /// <summary>
        /// The sales document chk list.
        /// </summary>
        public List<SalesDocPartialEntity> SalesDocumentChkList;

        /// <summary>
        /// The selected inv picker item.
        /// </summary>
        public List<InventoryEntity> SelectedInvPickerItem;

        /// <summary>
        /// The serial number adjust backing field.
        /// </summary>
        private SerialNumberAdjustEntity _serialNumberAdjust;

        /// <summary>
        /// The serial numbers pickers view model backing field.
        /// </summary>
        private SerialNumbersPickersViewModel _serialNumbersPickersViewModel;

        /// <summary>
        /// The serial numbers entities backing field.
        /// </summary>
        private ObservableCollection<SerialNumberEntity> _serialNumbersEntities;




        /// <summary>
        /// The tax line picker view model backing field.
        /// </summary>
        private TaxLinePickerViewModel _taxLinePickerViewModel;

        /// <summary>
        /// The inventory item container view model backing field.
        /// </summary>
        private InventoryItemContainerViewModel _inventoryItemContainerViewModel;

        /// <summary>
        /// The purchases view model backing field.
        /// </summary>
        private PurchasesCopySOViewModel purchasesViewModel;

        /// <summary>
        /// The delivery cost view model backing field.
        /// </summary>
        private DeliveryCostsViewModel _deliveryCostViewModel;
        /// <summary>
        /// The inventory upsell view model.
        /// </summary>
        public InventoryUpsellViewModel _inventoryUpsellViewModel;

        /// <summary>
        /// The warehouse compare view model backing field.
        /// </summary>
        private WHCompareViewModel _whCompareViewModel;

        /// <summary>
        /// The transaction type.
        /// </summary>
        public ARSalesType _transactionType;
        /// <summary>
        /// The delivery method.
        /// </summary>
        private DelMethodEnum _deliveryMethod;
        /// <summary>
        /// The GP calculate inv level.
        /// </summary>
        public GPCalcInvLevelEnum GPCalcInvLevel;
        /// <summary>
        /// The GP calculate LPP.
        /// </summary>
        public GPCalcLPPEnum GPCalcLPP;
        /// <summary>
        /// The tax type.
        /// </summary>
        public TaxType TaxType;
        /// <summary>
        /// The reference process docs sales.
        /// </summary>
        public ProcessingEnum ReferenceProcessDocsSales;
        /// <summary>
        /// The partial backorders.
        /// </summary>
        private ARPartialBackordersEnum _partialBackorders;
        /// <summary>
        /// The confirm delivery date on sale document required.
        /// </summary>
        private PL_ARConfirmDeliveryDateOnSale _confirmDeliveryDateOnSaleDocumentRequired;
        /// <summary>
        /// The form document sets.
        /// </summary>
        private FormDocSets _formDocSets;
        /// <summary>
        /// The tax line.
        /// </summary>
        private clTaxLine _taxLine;
        /// <summary>
        /// The contract price.
        /// </summary>
        private ContractPricing _contractPrice;
        /// <summary>
        /// The trade discounts backing field.
        /// </summary>
        private TradeDiscounts _tradeDiscounts;
        /// <summary>
        /// The inventory picker view model.
        /// </summary>
        private InventoryPickerViewModel _inventoryPickerViewModel;

        /// <summary>
        /// The authorization view model user backing field.
        /// </summary>
        private AuthorizationViewModel _authorizationViewModel;

        /// <summary>
        /// The customer exemptions.
        /// </summary>
        public clTaxExemptions CustomerExemptions;
        /// <summary>
        /// The tax codes.
        /// </summary>
        public clTaxCodes TaxCodes;

        /// <summary>
        /// The mandatory fields.
        /// </summary>
        private List<MandatoryFieldsDetail> _mandatoryFields;

        /// <summary>
        /// The serial number list.
        /// </summary>
        public List<KeyValuePair<string,string>> SerialNumList;

        /// <summary>
        /// The sales database.
        /// </summary>
        private SalesDB _salesDB;
        /// <summary>
        /// The customer trading times database.
        /// </summary>
        private CustomerTradingTimesDB _customerTradingTimesDB;
        /// <summary>
        /// The sales price picker database.
        /// </summary>
        private SalesPricePickerDB _salesPricePickerDB;
        /// <summary>
        /// The common access database.
        /// </summary>
        private CommonAccessDB _commonAccessDB;
        /// <summary>
        /// The inventory picker database.
        /// </summary>
        private InventoryPickerDB _inventoryPickerDB;
        /// <summary>
        /// The create quotation database.
        /// </summary>
        public CreateQuotationDB _createQuotationDB;
        /// <summary>
        /// The contract billing database.
        /// </summary>
        public ContractBillingDB _contractBillingDB;
        /// <summary>
        /// Data access for the shipment audit trail.
        /// </summary>
        public ShipmentAuditTrailDB _shipmentAuditTrailDB;

        /// <summary>
        /// Used to determine whether partNumber was type-checked or auto-completed.
        /// </summary>
        private bool partNumber;

        /// <summary>
        /// The sales repicker view model.
        /// </summary>
        private SalesREPickerViewModel _salesREPickerViewModel;

        /// <summary>
        /// The sales reserve view model.
        /// </summary>
        private SalesReserveViewModel _salesReserveViewModel;
        /// <summary>
        /// The sales reserve use view model.
        /// </summary>
        private SalesReserveUseViewModel _salesReserveUseViewModel;
        /// <summary>
        /// The sales order reason code view model.
        /// </summary>
        private SalesOrderReasonCodeViewModel _salesOrderReasonCodeViewModel;

        /// <summary>
        /// The payment plan view model.
        /// </summary>
        private PaymentPlanViewModel _paymentPlanViewModel;
        /// <summary>
        /// The warehouse pick tickets view model.
        /// </summary>
        private PickTicketsViewModel _warehousePickTicketsViewModel;
        /// <summary>
        /// The warehouse pick tickets print view model.
        /// </summary>
        private PrintPickTicketsViewModel _warehousePickTicketsPrintViewModel;

        /// <summary>
        /// The document number background backing field.
        /// </summary>
        private string _docNumberBackground;
        /// <summary>
        /// The buyout cost back color backing field.
        /// </summary>
        private string _buyoutCostBackColor;
        /// <summary>
        /// The document type fore color backing field.
        /// </summary>
        private string _documentTypeForeColor;

        /// <summary>
        /// The split payments view model backing field.
        /// </summary>
        private SplitPaymentsViewModel _splitPaymentsViewModel;

        /// <summary>
        /// The optional field0 backing field.
        /// </summary>
        private string _optionalField0;

        /// <summary>
        /// The optional field1 backing field.
        /// </summary>
        private string _optionalField1;

        /// <summary>
        /// The optional field2 backing field.
        /// </summary>
        private string _optionalField2;

        /// <summary>
        /// The optional field3 backing field.
        /// </summary>
        private string _optionalField3;

        /// <summary>
        /// The optional field4 backing field.
        /// </summary>
        private string _optionalField4;

        /// <summary>
        /// The optional field5 backing field.
        /// </summary>
        private string _optionalField5;

        /// <summary>
        /// The optional field6 backing field.
        /// </summary>
        private string _optionalField6;

        /// <summary>
        /// The optional field7 backing field.
        /// </summary>
        private string _optionalField7;

        /// <summary>
        /// The optional field8 backing field.
        /// </summary>
        private string _optionalField8;

        /// <summary>
        /// The optional field9 backing field.
        /// </summary>
        private string _optionalField9;

        /// <summary>
        /// The optional field10 backing field.
        /// </summary>
        private string _optionalField10;

        /// <summary>
        /// The optional field11 backing field.
        /// </summary>
        private string _optionalField11;

        /// <summary>
        /// The optional field12 backing field.
        /// </summary>
        private DateTime _optionalField12;

        /// <summary>
        /// The optional field13 backing field.
        /// </summary>
        private DateTime _optionalField13;

        /// <summary>
        /// The optional field14 backing field.
        /// </summary>
        private string _optionalField14;

        /// <summary>
        /// The attach file label backing field.
        /// </summary>
        private string _attachFileLabel;

        /// <summary>
        /// The attach file glyph backing field.
        /// </summary>
        private string _attachFileGlyph;

        /// <summary>
        /// The POD attach file label backing field.
        /// </summary>
        private string _pODattachFileLabel;

        /// <summary>
        /// The POD attach file glyph backing field.
        /// </summary>
        private string _pODattachFileGlyph;

        /// <summary>
        /// The pod file count backing field.
        /// </summary>
        private int _pODfileCount;

        /// <summary>
        /// The is show not picked warning backing field.
        /// </summary>
        private bool _isShowNotPickedWarning;

        /// <summary>
        /// The is pick ticket loaded backing field.
        /// </summary>
        private bool _isPickTicketLoaded;

        /// <summary>
        /// The is show warning backing field.
        /// </summary>
        private bool _isShowWarning;

        /// <summary>
        /// The is deserialize exception for document conversion backing field.
        /// </summary>
        private bool _isDeserializeExceptionForDocConversion;

        /// <summary>
        /// The is deserialize exception for load da backing field.
        /// </summary>
        private bool _isDeserializeExceptionForLoadDA;

        /// <summary>
        /// The is foreign load da backing field.
        /// </summary>
        private bool _isForeignLoadDA;

        /// <summary>
        /// The row load dimensions backing field.
        /// </summary>
        private int _rowLoadDimensions;

        /// <summary>
        /// The sales dimensions picker view model.
        /// </summary>
        private SalesDimensionsPickerViewModel _salesDimensionsPickerVM;

        /// <summary>
        /// The cookie.
        /// </summary>
        private CookieContainer _cookie;

        /// <summary>
        /// The selected sales person tag backing field.
        /// </summary>
        private string _selectedSalesPersonTag;



        /// <summary>
        /// The is tax code changed.
        /// </summary>
        private bool _isTaxCodeChanged;



        /// <summary>
        /// The report.
        /// </summary>
        public PageDocument report;
        /// <summary>
        /// The printe container manifest database
        /// </summary>
        private PrintContainerManifestDB _printContainerManifestDB;
        /// <summary>
        /// Data access for freehand quotes.
        /// </summary>
        private FreehandQuotesDB _freehandQuotesDB;
        /// <summary>
        /// Controls whether the receipt option is shown.
        /// </summary>
        private bool _isVisibleReceipt;
        /// <summary>
        /// Controls whether the receipt option can be used.
        /// </summary>
        private bool _isEnabledReceipt;
        /// <summary>
        /// Label text for the receipt option.
        /// </summary>
        private string _receiptLabel;
        /// <summary>
        /// Number of receipts linked to the document.
        /// </summary>
        private int _receiptCount;
        /// <summary>
        /// Label text for the credit memo option.
        /// </summary>
        private string _cRMLabel;
        /// <summary>
        /// Number of linked credit memo records.
        /// </summary>
        private int _cRMCount;
        /// <summary>
        /// Controls whether the bin column is shown in the line grid.
        /// </summary>
        private bool _isVisibleBinColumn;
        private int _rowId;
        private bool _isInCRRecord;
        /// <summary>
        /// Last key combination pressed, stored as Windows Forms keys.
        /// </summary>
        public System.Windows.Forms.Keys LastKeys;
        private bool _isClearForm;
        public arOrigInv arOrigIn;
        public bool IsCustStockCodes;
        private CoOptEntity _defaultCompanyOptions;
        private DeliveryAdviceDB _deliveryAdviceDB;
        public bool IsJobDone;
        /// <summary>
        /// Set when a receipt number is already in use.
        /// </summary>
        private bool _isDuplicateReceiptNumber;
        private bool _isDeliveryAdvice;
        private bool _isExcelOrderImportEnabled;
        /// <summary>
        /// Table built from the optional values entered in the grid.
        /// </summary>
        public DataTable DataTableFromGridOptional;
        public bool IsOrderNumberRequired;
        private bool _isConverting;
        private bool _isLPONumberVisible;
        private string _optionalField0Text;
        private bool _isCreditDocumentVisible;

        #endregion

        #region Properties

        #region Menu Bar Properties

        /// <summary>
        /// Gets or sets the number of sales copy to print.
        /// </summary>
        /// <value>
        /// The number of sales copy.
        /// </value>
        public int NoOfSalesCopy
        {
            // Returns the stored count, which the setter keeps at 1 or more.
            get
            {
                return _noOfSalesCopy;
            }

            set
            {
                // Zero or a negative copy count is raised to 1, so printing always produces at
                // least one copy. For example, a request for 0 prints 1 copy.
                if (value <= 0)
                    value = 1;
                _noOfSalesCopy = value;
                RaisePropertyChanged(() => NoOfSalesCopy);
            }
        }

        /// <summary>
        /// Gets or sets the index of the visible.
        /// </summary>
        /// <value>
        /// The index of the visible.
        /// </value>
        public int VisibleIndex
        {
            get
            {
                return _visibleIndex;
            }

            set
            {
                _visibleIndex = value;
                RaisePropertyChanged(() => VisibleIndex);
            }
        }

        /// <summary>
        /// Gets or sets the selected tab.
        /// </summary>
        /// <value>
        /// The selected tab.
        /// </value>
        public int SelectedTab
        {
            get
            {
                return _selectedTab;
            }

            set
            {
                _selectedTab = value;
                RaisePropertyChanged(() => SelectedTab);
            }
        }

        /// <summary>
        /// Gets or sets the file count.
        /// </summary>
        /// <value>
        /// The file count.
        /// </value>
        public int FileCount
        {
            get
            {
                return _fileCount;
            }

            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                // The label and glyph follow the count. A count of 3 gives the "hot" label
                // formatted with 3 and the hot paperclip. Zero or a negative count gives the plain
                // label and paperclip.
                AttachFileLabel = value > 0
                    ? string.Format(SystemVariables.AttachFilesHot, value)
                    : SystemVariables.AttachFiles;
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        /// <summary>
        /// Gets or sets the pod file count.
        /// </summary>
        /// <value>
        /// The pod file count.
        /// </value>
        public int PODFileCount
        {
            get
            {
                return _pODfileCount;
            }

            set
            {
                _pODfileCount = value;
                RaisePropertyChanged(() => PODFileCount);
                // Mirrors FileCount for proof-of-delivery files. Any count above zero switches to
                // the hot label, formatted with the count, and to the hot paperclip glyph.
                PODAttachFileLabel = value > 0
                    ? string.Format(SystemVariables.PODAttachFilesHot, value)
                    : SystemVariables.PODAttachFiles;
                PODAttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }
        #endregion


        #region Customer Accounts

        #region Modules

        /// <summary>
        /// Gets or sets the discount percent.
        /// </summary>
        /// <value>
        /// The discount percent.
        /// </value>
        public decimal DiscountPercent
        {
            get
            {
                return _discountPercent;
            }

            set
            {
                // Skips the change notification when the value is unchanged, so bound handlers do
                // not run again for the same percentage.
                if (_discountPercent == value)
                    return;
                _discountPercent = value;
                RaisePropertyChanged(() => DiscountPercent);
            }
        }

        /// <summary>
        /// Gets or sets the discount.
        /// </summary>
        /// <value>
        /// The discount.
        /// </value>
        public decimal Discount
        {
            get { return _discount; }
            set
            {
                _discount = value;
                RaisePropertyChanged(() => Discount);
            }
        }


        /// <summary>
        /// Gets or sets the exchange value.
        /// </summary>
        /// <value>
        /// The exchange value.
        /// </value>
        public decimal ExchangeValue
        {
            get { return _exchangeValue; }
            set
            {
                // Returning early on an unchanged rate stops a full margin pass over every line
                // each time the binding writes back the same value.
                if (_exchangeValue == value)
                    return;

                _exchangeValue = value;
                RaisePropertyChanged(() => ExchangeValue);
                // Recalculates line margins only once the rate has actually changed, the grid has
                // lines and the first line has a part number. A blank first line is treated as an
                // empty document and nothing is recalculated.
                if (SalesEntities != null && SalesEntities.Count() > 0)
                {
                    if (string.IsNullOrEmpty(SalesEntities.FirstOrDefault().Number))
                        return;

                    // When the exchange fields are hidden, line margins are left as they were.
                    // They are recalculated only while the rate is shown to the user.
                    if (!IsExchangeVisible)
                        return;

                    // Lines without a part number keep their stored margin.
                    // GetLineMarginPercentage takes the row index, so the loop walks by index to
                    // keep that index matched to the row being updated.
                    for (var i = 0; i < SalesEntities.Count; i++)
                    {
                        if (!string.IsNullOrEmpty(SalesEntities.ElementAt(i).Number))
                        {
                            SalesEntities.ElementAt(i).MarginPercentage = GetLineMarginPercentage(i);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Gets or sets the total margin percentage.
        /// </summary>
        /// <value>
        /// The total margin percentage.
        /// </value>
        public decimal TotalMarginPercentage
        {
            get
            {
                return _totalMarginPercentage;
            }
            set
            {
                _totalMarginPercentage = value;
                RaisePropertyChanged(() => TotalMarginPercentage);
            }
        }

        /// <summary>
        /// Gets or sets the weight.
        /// </summary>
        /// <value>
        /// The weight.
        /// </value>
        public decimal Weight
        {
            get { return _weight; }
            set
            {
                _weight = value;
                RaisePropertyChanged(() => Weight);
            }
        }

        /// <summary>
        /// Gets or sets the volumetric.
        /// </summary>
        /// <value>
        /// The volumetric.
        /// </value>
        public decimal Volumetric
        {
            get { return _volumetric; }
            set
            {
                _volumetric = value;
                RaisePropertyChanged(() => Volumetric);
            }
        }

        /// <summary>
        /// Gets or sets the total.
        /// </summary>
        /// <value>
        /// The total.
        /// </value>
        public decimal Total
        {
            get { return _total; }
            set
            {
                _total = value;
                RaisePropertyChanged(() => Total);
                // Each change to the total also runs SetVATNumber(false), so the VAT number state
                // is refreshed whenever the total changes, including when it is set to the same
                // value.
                SetVATNumber(false);
            }
        }

        /// <summary>
        /// Gets or sets the sub total.
        /// </summary>
        /// <value>
        /// The sub total.
        /// </value>
        public decimal SubTotal
        {
            get { return _subTotal; }
            set
            {
                _subTotal = value;
                RaisePropertyChanged(() => SubTotal);
            }
        }

        /// <summary>
        /// Gets or sets the vat.
        /// </summary>
        /// <value>
        /// The vat.
        /// </value>
        public decimal VAT
        {
            get { return _vat; }
            set
            {
                _vat = value;
                RaisePropertyChanged(() => VAT);
            }
        }

        /// <summary>
        /// Gets or sets the discount vat.
        /// </summary>
        /// <value>
        /// The discount vat.
        /// </value>
        public decimal DiscountVAT
        {
            get { return _discountVAT; }
            set
            {
                _discountVAT = value;
                RaisePropertyChanged(() => DiscountVAT);
            }
        }

        /// <summary>
        /// Gets or sets the delivery cost.
        /// </summary>
        /// <value>
        /// The delivery cost.
        /// </value>
        public decimal DeliveryCost
        {
            get { return _deliveryCost; }
            set
            {
                _deliveryCost = value;
                RaisePropertyChanged(() => DeliveryCost);
            }
        }

        /// <summary>
        /// Gets or sets the matrix sub total.
        /// </summary>
        /// <value>
        /// The matrix sub total.
        /// </value>
        public decimal MatrixSubTotal
        {
            get { return _matrixSubTotal; }
            set
            {
                _matrixSubTotal = value;
                RaisePropertyChanged(() => MatrixSubTotal);
            }
        }

        /// <summary>
        /// Gets or sets the minimum date.
        /// </summary>
        /// <value>
        /// The minimum date.
        /// </value>
        public DateTime MinDocumentDate
        {
            get
            {
                return _minDocumentDate;
            }

            set
            {
                _minDocumentDate = value;
                RaisePropertyChanged(() => MinDocumentDate);
            }
        }

        /// <summary>
        /// Gets or sets the maximum document date.
        /// </summary>
        /// <value>
        /// The maximum document date.
        /// </value>
        public DateTime MaxDocumentDate
        {
            get { return _maxDocumentDate; }

            set
            {
                _maxDocumentDate = value;
                RaisePropertyChanged(() => MaxDocumentDate);
            }
        }


        /// <summary>
        /// Gets or sets the minimum date of the required.
        /// </summary>
        /// <value>
        /// The minimum date of the required.
        /// </value>
        public DateTime MinRequiredDate
        {
            get
            {
                return _minRequiredDate;
            }

            set
            {
                _minRequiredDate = value;
                RaisePropertyChanged(() => MinRequiredDate);
            }
        }

        /// <summary>
        /// Latest date allowed for the required date. Pairs with MinRequiredDate.
        /// </summary>
        public DateTime MaxRequiredDate
        {
            get
            {
                return _maxRequiredDate;
            }

            set
            {
                _maxRequiredDate = value;
                RaisePropertyChanged(() => MaxRequiredDate);
            }
        }

        /// <summary>
        /// Earliest date allowed for the optional date fields.
        /// </summary>
        public DateTime MinOptionalDate
        {
            get
            {
                return _minOptionalDate;
            }

            set
            {
                _minOptionalDate = value;
                RaisePropertyChanged(() => MinOptionalDate);
            }
        }

        /// <summary>
        /// Latest date allowed for the optional date fields.
        /// </summary>
        public DateTime MaxOptionalDate
        {
            get
            {
                return _maxOptionalDate;
            }

            set
            {
                _maxOptionalDate = value;
                RaisePropertyChanged(() => MaxOptionalDate);
            }
        }

        /// <summary>
        /// Turns the main menu strip on or off as a whole.
        /// </summary>
        public bool IsMenuStrip1Enabled
        {
            get { return _isMenuStrip1Enabled; }
            set
            {
                _isMenuStrip1Enabled = value;
                RaisePropertyChanged(() => IsMenuStrip1Enabled);
            }
        }

        /// <summary>
        /// Turns the main tool strip on or off as a whole.
        /// </summary>
        public bool IsToolStrip1Enabled
        {
            get { return _isToolStrip1Enabled; }
            set
            {
                _isToolStrip1Enabled = value;
                RaisePropertyChanged(() => IsToolStrip1Enabled);
            }
        }

        /// <summary>
        /// Controls whether the company selector can be used.
        /// </summary>
        public bool IsCompanyEnabled
        {
            get { return _isCompanyEnabled; }
            set
            {
                _isCompanyEnabled = value;
                RaisePropertyChanged(() => IsCompanyEnabled);
            }
        }

        #endregion

        #region Preferences

        /// <summary>
        /// Gets or sets a value indicating whether this instance is credit document visible.
        /// </summary>
        /// <value>
        /// <c>true</c> if this instance is credit document visible; otherwise, <c>false</c>.
        /// </value>
        public bool IsCreditDocumentVisible
        {
            get { return _isCreditDocumentVisible; }
            set
            {
                _isCreditDocumentVisible = value;
                RaisePropertyChanged(() => IsCreditDocumentVisible);
            }
        }
        #endregion
        #endregion

        #endregion
    }
}
