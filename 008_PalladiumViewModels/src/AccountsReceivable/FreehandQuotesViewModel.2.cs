using DevExpress.Spreadsheet;
using Newtonsoft.Json;
using Palladium.BusinessService.AccountsReceivable.FreehandQuote;
using Palladium.BusinessService.AccountsReceivable.ShipAddress;
using Palladium.BusinessService.GeneralLedger.Department;
using Palladium.BusinessService.Inventory.InventoryGroup.Commands;
using Palladium.BusinessService.Inventory.InventoryGroup.Queries;
using Palladium.BusinessService.Inventory.WareHouse.Queries;
using Palladium.BusinessService.Setup.BaseCurrency;
using Palladium.BusinessService.Setup.Contract.Commands;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.Common.Utility;
using Palladium.Entities;
using PallComLibDB;
using PallComLibSt;
using PallComLibTx;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Windows;
using DevExpress.Xpf.Grid;
using System.Windows.Controls;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        #region Properties
        /// <summary>
        /// Backing field for DocumentDate; the setter runs the date-change logic before it
        /// notifies.
        /// </summary>
        private DateTime _documentDate;
        /// <summary>
        /// The equality check returns early, so assigning the current date again neither reruns
        /// DocDateChanged nor raises a notification. DocDateChanged runs before
        /// RaisePropertyChanged, so any values it updates are already in place when bindings
        /// refresh.
        /// </summary>
        public DateTime DocumentDate
        {
            get => _documentDate;
            set
            {
                if (value == _documentDate) { return; }
                _documentDate = value;
                // Keep this ahead of the notification so dependent fields and limits are
                // recalculated first.
                DocDateChanged();
                RaisePropertyChanged(() => DocumentDate);
            }
        }

        /// <summary>
        /// MinDocumentDate and MaxDocumentDate are exposed for the view to bound the document date
        /// picker; their setters do no checks of their own.
        /// </summary>
        private DateTime _minDocumentDate;
        public DateTime MinDocumentDate
        {
            get => _minDocumentDate;
            set
            {
                _minDocumentDate = value;
                RaisePropertyChanged(() => MinDocumentDate);
            }
        }

        private DateTime _maxDocumentDate;
        public DateTime MaxDocumentDate
        {
            get => _maxDocumentDate;
            set
            {
                _maxDocumentDate = value;
                RaisePropertyChanged(() => MaxDocumentDate);
            }
        }

        /// <summary>
        /// MinRequiredDate and MaxRequiredDate are exposed for the view to bound the required date
        /// picker; like the document limits, they are stored as given.
        /// </summary>
        private DateTime _minRequiredDate;
        public DateTime MinRequiredDate
        {
            get => _minRequiredDate;
            set
            {
                _minRequiredDate = value;
                RaisePropertyChanged(() => MinRequiredDate);
            }
        }

        private DateTime _maxRequiredDate;
        public DateTime MaxRequiredDate
        {
            get => _maxRequiredDate;
            set
            {
                _maxRequiredDate = value;
                RaisePropertyChanged(() => MaxRequiredDate);
            }
        }

        private decimal _total;
        public decimal Total
        {
            get => _total;
            set
            {
                _total = value;
                RaisePropertyChanged(() => Total);
            }
        }

        private decimal _totalCost;
        public decimal TotalCost
        {
            get => _totalCost;
            set
            {
                _totalCost = value;
                RaisePropertyChanged(() => TotalCost);
            }
        }

        private decimal _totalMarkup;
        public decimal TotalMarkup
        {
            get => _totalMarkup;
            set
            {
                _totalMarkup = value;
                RaisePropertyChanged(() => TotalMarkup);
            }
        }

        /// <summary>
        /// Unlike most properties here, SubTotal has no equality check. SubTotalValueChanged runs
        /// on every assignment, even when the value is unchanged.
        /// </summary>
        private decimal _subTotal;
        public decimal SubTotal
        {
            get => _subTotal;
            set
            {
                _subTotal = value;
                RaisePropertyChanged(() => SubTotal);
                // This runs after the notification, so anything it reads through bindings already
                // sees the new subtotal.
                SubTotalValueChanged();
            }
        }

        /// <summary>
        /// Setting the discount percentage triggers a full recalculation of totals.
        /// </summary>
        private decimal _discountPercent;
        public decimal DiscountPercent
        {
            get => _discountPercent;
            set
            {
                // The equality check matters here: without it, CalcTotals assigning the same
                // percentage back would recalculate again.
                if (_discountPercent == value) { return; }
                _discountPercent = value;
                RaisePropertyChanged(() => DiscountPercent);
                // CalcTotals is called with true only after the new percentage is stored and
                // announced, so the calculation uses the new rate.
                CalcTotals(true);
            }
        }

        /// <summary>
        /// Discount, VAT and DiscountVAT are plain stored values with no recalculation in their
        /// setters; totals logic elsewhere assigns them.
        /// </summary>
        private decimal _discount;
        public decimal Discount
        {
            get => _discount;
            set
            {
                _discount = value;
                RaisePropertyChanged(() => Discount);
            }
        }

        private decimal _vat;
        public decimal VAT
        {
            get => _vat;
            set
            {
                _vat = value;
                RaisePropertyChanged(() => VAT);
            }
        }

        private decimal _discountVAT;
        public decimal DiscountVAT
        {
            get => _discountVAT;
            set
            {
                _discountVAT = value;
                RaisePropertyChanged(() => DiscountVAT);
            }
        }

        /// <summary>
        /// Weight, Volumetric and DeliveryCost only store and notify; no delivery cost is derived
        /// inside these setters.
        /// </summary>
        private decimal _weight;
        public decimal Weight
        {
            get => _weight;
            set
            {
                _weight = value;
                RaisePropertyChanged(() => Weight);
            }
        }

        private decimal _volumetric;
        public decimal Volumetric
        {
            get => _volumetric;
            set
            {
                _volumetric = value;
                RaisePropertyChanged(() => Volumetric);
            }
        }

        private decimal _deliveryCost;
        public decimal DeliveryCost
        {
            get => _deliveryCost;
            set
            {
                _deliveryCost = value;
                RaisePropertyChanged(() => DeliveryCost);
            }
        }

        private decimal _matrixSubTotal;
        public decimal MatrixSubTotal
        {
            get => _matrixSubTotal;
            set
            {
                _matrixSubTotal = value;
                RaisePropertyChanged(() => MatrixSubTotal);
            }
        }

        private List<string> _documentFormList;
        public List<string> DocumentFormList
        {
            get => _documentFormList;
            set
            {
                _documentFormList = value;
                RaisePropertyChanged(() => DocumentFormList);
            }
        }

        private bool _isDepartmentEnabled;
        public bool IsDepartmentEnabled
        {
            get => _isDepartmentEnabled;
            set
            {
                _isDepartmentEnabled = value;
                RaisePropertyChanged(() => IsDepartmentEnabled);
            }
        }

        private bool _isCurrencyEnabled;
        public bool IsCurrencyEnabled
        {
            get => _isCurrencyEnabled;
            set
            {
                _isCurrencyEnabled = value;
                RaisePropertyChanged(() => IsCurrencyEnabled);
            }
        }

        private bool _isExchangeSpinEditEnabled;
        public bool IsExchangeSpinEditEnabled
        {
            get => _isExchangeSpinEditEnabled;
            set
            {
                _isExchangeSpinEditEnabled = value;
                RaisePropertyChanged(() => IsExchangeSpinEditEnabled);
            }
        }

        private bool _isExchangeEnabled;
        public bool IsExchangeEnabled
        {
            get => _isExchangeEnabled;
            set
            {
                _isExchangeEnabled = value;
                RaisePropertyChanged(() => IsExchangeEnabled);
            }
        }

        private bool _isExchangeBtnEnabled;
        public bool IsExchangeBtnEnabled
        {
            get => _isExchangeBtnEnabled;
            set
            {
                _isExchangeBtnEnabled = value;
                RaisePropertyChanged(() => IsExchangeBtnEnabled);
            }
        }

        private bool _isExchangeVisible;
        public bool IsExchangeVisible
        {
            get => _isExchangeVisible;
            set
            {
                _isExchangeVisible = value;
                RaisePropertyChanged(() => IsExchangeVisible);
            }
        }

        private bool _isDepartmentVisible;
        public bool IsDepartmentVisible
        {
            get => _isDepartmentVisible;
            set
            {
                _isDepartmentVisible = value;
                RaisePropertyChanged(() => IsDepartmentVisible);
            }
        }

        private bool _isVisibleGridColSalesName;
        public bool IsVisibleGridColSalesName
        {
            get => _isVisibleGridColSalesName;
            set
            {
                _isVisibleGridColSalesName = value;
                RaisePropertyChanged(() => IsVisibleGridColSalesName);
            }
        }

        private bool _isCurrencyVisible;
        public bool IsCurrencyVisible
        {
            get => _isCurrencyVisible;
            set
            {
                _isCurrencyVisible = value;
                RaisePropertyChanged(() => IsCurrencyVisible);
            }
        }

        private bool _isDocumentFormVisible;
        public bool IsDocumentFormVisible
        {
            get => _isDocumentFormVisible;
            set
            {
                _isDocumentFormVisible = value;
                RaisePropertyChanged(() => IsDocumentFormVisible);
            }
        }

        private bool _isDocumentFormComboBoxVisible;
        public bool IsDocumentFormComboBoxVisible
        {
            get => _isDocumentFormComboBoxVisible;
            set
            {
                _isDocumentFormComboBoxVisible = value;
                RaisePropertyChanged(() => IsDocumentFormComboBoxVisible);
            }
        }

        private bool _isDeliverMethodEnabled;
        public bool IsDeliverMethodEnabled
        {
            get => _isDeliverMethodEnabled;
            set
            {
                _isDeliverMethodEnabled = value;
                RaisePropertyChanged(() => IsDeliverMethodEnabled);
            }
        }

        private bool _isWeightBtnEnabled;
        public bool IsWeightBtnEnabled
        {
            get => _isWeightBtnEnabled;
            set
            {
                _isWeightBtnEnabled = value;
                RaisePropertyChanged(() => IsWeightBtnEnabled);
            }
        }

        private bool _isWeightEnabled;
        public bool IsWeightEnabled
        {
            get => _isWeightEnabled;
            set
            {
                _isWeightEnabled = value;
                RaisePropertyChanged(() => IsWeightEnabled);
            }
        }

        private bool _isVolumetricEnabled;
        public bool IsVolumetricEnabled
        {
            get => _isVolumetricEnabled;
            set
            {
                _isVolumetricEnabled = value;
                RaisePropertyChanged(() => IsVolumetricEnabled);
            }
        }

        private bool _isCustomerSearchEnabled;
        public bool IsCustomerSearchEnabled
        {
            get => _isCustomerSearchEnabled;
            set
            {
                _isCustomerSearchEnabled = value;
                RaisePropertyChanged(() => IsCustomerSearchEnabled);
            }
        }

        private bool _isDeliveryLocationEnabled;
        public bool IsDeliveryLocationEnabled
        {
            get => _isDeliveryLocationEnabled;
            set
            {
                _isDeliveryLocationEnabled = value;
                RaisePropertyChanged(() => IsDeliveryLocationEnabled);
            }
        }

        private bool _isTermsEnabled;
        public bool IsTermsEnabled
        {
            get => _isTermsEnabled;
            set
            {
                _isTermsEnabled = value;
                RaisePropertyChanged(() => IsTermsEnabled);
            }
        }

        private bool _isReferenceReadOnly;
        public bool IsReferenceReadOnly
        {
            get => _isReferenceReadOnly;
            set
            {
                _isReferenceReadOnly = value;
                RaisePropertyChanged(() => IsReferenceReadOnly);
            }
        }

        private bool _isShipDescriptionReadOnly;
        public bool IsShipDescriptionReadOnly
        {
            get => _isShipDescriptionReadOnly;
            set
            {
                _isShipDescriptionReadOnly = value;
                RaisePropertyChanged(() => IsShipDescriptionReadOnly);
            }
        }

        private bool _isCustDescReadOnly;
        public bool IsCustDescReadOnly
        {
            get => _isCustDescReadOnly;
            set
            {
                _isCustDescReadOnly = value;
                RaisePropertyChanged(() => IsCustDescReadOnly);
            }
        }

        private bool _isFieldEnabled;
        public bool IsFieldEnabled
        {
            get => _isFieldEnabled;
            set
            {
                _isFieldEnabled = value;
                RaisePropertyChanged(() => IsFieldEnabled);
            }
        }

        private bool _isNotesReadOnly;
        public bool IsNotesReadOnly
        {
            get => _isNotesReadOnly;
            set
            {
                _isNotesReadOnly = value;
                RaisePropertyChanged(() => IsNotesReadOnly);
            }
        }

        private bool _isAddInfoReadOnly;
        public bool IsAddInfoReadOnly
        {
            get => _isAddInfoReadOnly;
            set
            {
                _isAddInfoReadOnly = value;
                RaisePropertyChanged(() => IsAddInfoReadOnly);
            }
        }

        /// <summary>
        /// IsRecordEnabled reacts only to a real change. Setting the same value again skips both
        /// the notification and RecordEnabled.
        /// </summary>
        private bool _isRecordEnabled;
        public bool IsRecordEnabled
        {
            get => _isRecordEnabled;
            set
            {
                if (_isRecordEnabled == value) { return; }
                _isRecordEnabled = value;
                RaisePropertyChanged(() => IsRecordEnabled);
                // RecordEnabled runs after the notification, so it sees the new state.
                RecordEnabled();
            }
        }

        private bool _isContainerEnabled;
        public bool IsContainerEnabled
        {
            get => _isContainerEnabled;
            set
            {
                _isContainerEnabled = value;
                RaisePropertyChanged(() => IsContainerEnabled);
            }
        }

        private bool _isAdjustEnabled;
        public bool IsAdjustEnabled
        {
            get => _isAdjustEnabled;
            set
            {
                _isAdjustEnabled = value;
                RaisePropertyChanged(() => IsAdjustEnabled);
            }
        }

        private bool _isOptionalEnabled;
        public bool IsOptionalEnabled
        {
            get => _isOptionalEnabled;
            set
            {
                _isOptionalEnabled = value;
                RaisePropertyChanged(() => IsOptionalEnabled);
            }
        }

        private bool _isTransferAREnabled;
        public bool IsTransferAREnabled
        {
            get => _isTransferAREnabled;
            set
            {
                _isTransferAREnabled = value;
                RaisePropertyChanged(() => IsTransferAREnabled);
            }
        }

        private bool _isConvertAPEnabled;
        public bool IsConvertAPEnabled
        {
            get => _isConvertAPEnabled;
            set
            {
                _isConvertAPEnabled = value;
                RaisePropertyChanged(() => IsConvertAPEnabled);
            }
        }

        private bool _isRemoveEnabled;
        public bool IsRemoveEnabled
        {
            get => _isRemoveEnabled;
            set
            {
                _isRemoveEnabled = value;
                RaisePropertyChanged(() => IsRemoveEnabled);
            }
        }

        private bool _isDiscountPercEnabled;
        public bool IsDiscountPercEnabled
        {
            get => _isDiscountPercEnabled;
            set
            {
                _isDiscountPercEnabled = value;
                RaisePropertyChanged(() => IsDiscountPercEnabled);
            }
        }

        /// <summary>
        /// IsApprovalMenuVisible and IsApproveVisible share the _isApproveVisible backing field.
        /// Setting either one changes what both getters return, but each setter raises a
        /// notification only for its own name.
        /// </summary>
        public bool IsApprovalMenuVisible
        {
            get => _isApproveVisible;
            set
            {
                _isApproveVisible = value;
                RaisePropertyChanged(() => IsApprovalMenuVisible);
            }
        }

        private bool _isApproveVisible;
        public bool IsApproveVisible
        {
            get => _isApproveVisible;
            set
            {
                _isApproveVisible = value;
                RaisePropertyChanged(() => IsApproveVisible);
            }
        }

        private bool _isDeclineVisible;
        public bool IsDeclineVisible
        {
            get => _isDeclineVisible;
            set
            {
                _isDeclineVisible = value;
                RaisePropertyChanged(() => IsDeclineVisible);
            }
        }

        private bool _isDocDateEnabled;
        public bool IsDocDateEnabled
        {
            get => _isDocDateEnabled;
            set
            {
                _isDocDateEnabled = value;
                RaisePropertyChanged(() => IsDocDateEnabled);
            }
        }

        private bool _isReqDateEnabled;
        public bool IsReqDateEnabled
        {
            get => _isReqDateEnabled;
            set
            {
                _isReqDateEnabled = value;
                RaisePropertyChanged(() => IsReqDateEnabled);
            }
        }

        private bool _isSalesPersonEnabled;
        public bool IsSalesPersonEnabled
        {
            get => _isSalesPersonEnabled;
            set
            {
                _isSalesPersonEnabled = value;
                RaisePropertyChanged(() => IsSalesPersonEnabled);
            }
        }

        private bool _isStatusTypeEnabled;
        public bool IsStatusTypeEnabled
        {
            get => _isStatusTypeEnabled;
            set
            {
                _isStatusTypeEnabled = value;
                RaisePropertyChanged(() => IsStatusTypeEnabled);
            }
        }

        private bool _isAllowEditingGridCol;
        public bool IsAllowEditingGridCol
        {
            get => _isAllowEditingGridCol;
            set
            {
                _isAllowEditingGridCol = value;
                RaisePropertyChanged(() => IsAllowEditingGridCol);
            }
        }

        private bool _isDeliveryMethodVisible;
        public bool IsDeliveryMethodVisible
        {
            get => _isDeliveryMethodVisible;
            set
            {
                _isDeliveryMethodVisible = value;
                RaisePropertyChanged(() => IsDeliveryMethodVisible);
            }
        }

        private bool _isViewImagesEnabled;
        public bool IsViewImagesEnabled
        {
            get => _isViewImagesEnabled;
            set
            {
                _isViewImagesEnabled = value;
                RaisePropertyChanged(() => IsViewImagesEnabled);
            }
        }

        private bool _isSalesQuoteEnabled;
        public bool IsSalesQuoteEnabled
        {
            get => _isSalesQuoteEnabled;
            set
            {
                _isSalesQuoteEnabled = value;
                RaisePropertyChanged(() => IsSalesQuoteEnabled);
            }
        }

        private bool _isSalesOrderEnabled;
        public bool IsSalesOrderEnabled
        {
            get => _isSalesOrderEnabled;
            set
            {
                _isSalesOrderEnabled = value;
                RaisePropertyChanged(() => IsSalesOrderEnabled);
            }
        }

        private bool _isSalesInvoiceEnabled;
        public bool IsSalesInvoiceEnabled
        {
            get => _isSalesInvoiceEnabled;
            set
            {
                _isSalesInvoiceEnabled = value;
                RaisePropertyChanged(() => IsSalesInvoiceEnabled);
            }
        }

        private bool _isPurchaseQuoteEnabled;
        public bool IsPurchaseQuoteEnabled
        {
            get => _isPurchaseQuoteEnabled;
            set
            {
                _isPurchaseQuoteEnabled = value;
                RaisePropertyChanged(() => IsPurchaseQuoteEnabled);
            }
        }

        private bool _isPurchaseOrderEnabled;
        public bool IsPurchaseOrderEnabled
        {
            get => _isPurchaseOrderEnabled;
            set
            {
                _isPurchaseOrderEnabled = value;
                RaisePropertyChanged(() => IsPurchaseOrderEnabled);
            }
        }

        private bool _isPurchaseInvoiceEnabled;
        public bool IsPurchaseInvoiceEnabled
        {
            get => _isPurchaseInvoiceEnabled;
            set
            {
                _isPurchaseInvoiceEnabled = value;
                RaisePropertyChanged(() => IsPurchaseInvoiceEnabled);
            }
        }

        private bool _isLocationEnabled;
        public bool IsLocationEnabled
        {
            get => _isLocationEnabled;
            set
            {
                _isLocationEnabled = value;
                RaisePropertyChanged(() => IsLocationEnabled);
            }
        }

        /// <summary>
        /// Copy count is clamped to at least one. For example, 0 or -3 is stored as 1, and 4 stays
        /// 4.
        /// </summary>
        private int _noOfSalesCopy;
        public int NoOfSalesCopy
        {
            get => _noOfSalesCopy;
            set
            {
                // Negative and zero values are replaced before storing, so the field never holds
                // less than 1 after an assignment through this setter.
                if (value <= 0) { value = 1; }
                _noOfSalesCopy = value;
                RaisePropertyChanged(() => NoOfSalesCopy);
            }
        }

        private int _selectedTab;
        public int SelectedTab
        {
            get => _selectedTab;
            set
            {
                _selectedTab = value;
                RaisePropertyChanged(() => SelectedTab);
            }
        }

        /// <summary>
        /// FileCount also drives the attachment label and icon. With 0, the plain label and glyph
        /// are used. With 3, the label is AttachFilesHot formatted with 3, and the highlighted
        /// paperclip glyph is shown.
        /// </summary>
        private int _fileCount;
        public int FileCount
        {
            get => _fileCount;
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                // The label and glyph are recalculated on every assignment, even when the count is
                // unchanged.
                AttachFileLabel = value > 0 ? string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        private TermEntity _selectedTermsCombo;
        public TermEntity SelectedTermsCombo
        {
            get => _selectedTermsCombo;
            set
            {
                _selectedTermsCombo = value;
                RaisePropertyChanged(() => SelectedTermsCombo);
            }
        }

        /// <summary>
        /// A delivery location change is processed on every assignment, including null or the same
        /// entity, because there is no equality check.
        /// </summary>
        private CustomerLocEntity _deliveryLocationSelected;
        public CustomerLocEntity DeliveryLocationSelected
        {
            get => _deliveryLocationSelected;
            set
            {
                _deliveryLocationSelected = value;
                // The change handler runs before the notification, so its effects are in place
                // when the binding refreshes.
                DeliveryLocationSelectedChanged();
                RaisePropertyChanged(() => DeliveryLocationSelected);
            }
        }

        /// <summary>
        /// PriceEntities1 is backed by _priceEntities; the names differ, but this is the only
        /// accessor shown for that field.
        /// </summary>
        private ObservableCollection<InvPriceEntity> _priceEntities;
        public ObservableCollection<InvPriceEntity> PriceEntities1
        {
            get => _priceEntities;
            set
            {
                _priceEntities = value;
                RaisePropertyChanged(() => PriceEntities1);
            }
        }

        private ObservableCollection<CustomerLocEntity> _deliveryLocationList;
        public ObservableCollection<CustomerLocEntity> DeliveryLocationList
        {
            get => _deliveryLocationList;
            set
            {
                _deliveryLocationList = value;
                RaisePropertyChanged(() => DeliveryLocationList);
            }
        }

        private ObservableCollection<OptFieldsEntity> _optionalFieldNames;
        public ObservableCollection<OptFieldsEntity> OptionalFieldsNames
        {
            get => _optionalFieldNames;
            set
            {
                _optionalFieldNames = value;
                RaisePropertyChanged(() => OptionalFieldsNames);
            }
        }

        private ObservableCollection<string> _fieldNameList;
        public ObservableCollection<string> FieldNameList
        {
            get => _fieldNameList;
            set
            {
                _fieldNameList = value;
                RaisePropertyChanged(() => FieldNameList);
            }
        }

        /// <summary>
        /// SelectedFieldDataList holds the entries for the currently chosen optional field, whereas
        /// FieldDataList keeps one collection per field.
        /// </summary>
        private IList<string> _selectedFieldDataList;
        public IList<string> SelectedFieldDataList
        {
            get => _selectedFieldDataList;
            set
            {
                _selectedFieldDataList = value;
                RaisePropertyChanged(() => SelectedFieldDataList);
            }
        }

        /// <summary>
        /// FieldDataList is an array of collections. Callers index it and should keep the indexes
        /// aligned with the optional field lists.
        /// </summary>
        private ObservableCollection<string>[] _fieldDataList;
        public ObservableCollection<string>[] FieldDataList
        {
            get => _fieldDataList;
            set
            {
                _fieldDataList = value;
                RaisePropertyChanged(() => FieldDataList);
            }
        }

        private string _cRMLabel;
        public string CRMLabel
        {
            get => _cRMLabel;
            set
            {
                _cRMLabel = value;
                RaisePropertyChanged(() => CRMLabel);
            }
        }

        /// <summary>
        /// Each time this is set to true, CRM details are fetched again for the current customer
        /// name and document number, even if it was already true.
        /// </summary>
        private bool _isCRMEnabled;
        public bool IsCRMEnabled
        {
            get => _isCRMEnabled;
            set
            {
                _isCRMEnabled = value;
                RaisePropertyChanged(() => IsCRMEnabled);
                // CustName and DocNumber are read at the moment this is set, so they should be
                // assigned before CRM is enabled.
                if (IsCRMEnabled) { GetDocNumberdetailsCRMdetails(CustName, DocNumber); }

            }
        }

        private int _cRMCount;
        public int CRMCount
        {
            get => _cRMCount;
            set
            {
                _cRMCount = value;
                RaisePropertyChanged(() => CRMCount);
            }
        }

        #endregion

        #region Events
        /// <summary>
        /// These events let the view open pickers, related sales and purchase documents, approval,
        /// price check and other forms. The view model raises them and the view subscribes; if
        /// nobody subscribes, raising one does nothing.
        /// </summary>
        public event DlgtOpenSalesDocPickerForm EventOpenSalesDocPickerForm;
        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;
        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;
        public event DlgtOpenSalesForm EventOpenSalesForm;
        public event DlgtOpenPurchaseForm EventOpenPurchaseForm;
        public event DlgtOpenAuthorization EventOpenAuthorization;
        public event DlgtOpenInventoryUpsellsForm EventOpenInventoryUpsellsForm;
        public event DlgtOpenSalesOrderReasonCodeForm EventOpenSalesOrderReasonCodeForm;
        public event DlgtOpenPriceCheck EventOpenPriceCheck;
        public event DlgtOpenFormsSetupForm EventOpenFormsSetupForm;
        public event DlgtCloseForm EventCloseForm;
        public event DlgtOpenOptDocLines EventOpenOptDocLines;
        public event DlgtOpenInventoryUpsellForm EventOpenInventoryUpsellForm;
        public event DlgtOpenImagesForm EventOpenImagesForm;
        public event DlgtFocusedGridCell EventFocussedGridCell;
        #endregion
    }
}
