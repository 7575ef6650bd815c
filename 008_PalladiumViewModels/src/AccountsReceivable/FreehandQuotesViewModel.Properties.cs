/*
 * Holds the bindable state of a freehand quote view model: document and required dates with their
 * limits, money totals, weight and delivery figures, enable, read-only and visibility flags,
 * lookup collections and the events the view handles. Most properties only write their backing
 * field and raise a change notification by expression, with no equality check, so each assignment
 * notifies even when the value is the same. DocumentDate, DiscountPercent and IsRecordEnabled are
 * the only setters here that skip an unchanged value. A few setters start more work: DocumentDate
 * calls DocDateChanged, SubTotal calls SubTotalValueChanged, DiscountPercent calls
 * CalcTotals(true), IsRecordEnabled calls RecordEnabled, DeliveryLocationSelected calls
 * DeliveryLocationSelectedChanged, and setting IsCRMEnabled to true loads CRM details. These
 * setters differ in whether the extra call runs before or after the notification, so what a bound
 * control sees at refresh depends on which property was set.
 */
using DevExpress.Spreadsheet;
using Newtonsoft.Json;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.Entities;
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
        /// Only stores and notifies; it does not move DocumentDate into the new range, so a date
        /// already outside these limits stays as it is until something else assigns it.
        /// </summary>
        public DateTime MinDocumentDate
        {
            get => _minDocumentDate;
            set
            {
                _minDocumentDate = value;
                RaisePropertyChanged(() => MinDocumentDate);
            }
        }

        /// <summary>
        /// No check here keeps the maximum at or after MinDocumentDate; any pair of values is
        /// stored as given.
        /// </summary>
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
        /// Like the document date limits, the required date pair is stored without comparing
        /// minimum and maximum and without adjusting any date already chosen.
        /// </summary>
        public DateTime MinRequiredDate
        {
            get => _minRequiredDate;
            set
            {
                _minRequiredDate = value;
                RaisePropertyChanged(() => MinRequiredDate);
            }
        }

        public DateTime MaxRequiredDate
        {
            get => _maxRequiredDate;
            set
            {
                _maxRequiredDate = value;
                RaisePropertyChanged(() => MaxRequiredDate);
            }
        }

        /// <summary>
        /// Total, TotalCost and TotalMarkup are plain stores: assigning one does not recalculate
        /// the others or call CalcTotals, so any agreement between them rests on the code that
        /// assigns them.
        /// </summary>
        public decimal Total
        {
            get => _total;
            set
            {
                _total = value;
                RaisePropertyChanged(() => Total);
            }
        }

        public decimal TotalCost
        {
            get => _totalCost;
            set
            {
                _totalCost = value;
                RaisePropertyChanged(() => TotalCost);
            }
        }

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
        /// Unlike DiscountPercent there is no equality check, so assigning the same subtotal again
        /// still raises a notification and calls SubTotalValueChanged a second time.
        /// </summary>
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
        /// Example: with the percentage at 10, setting 10 returns at once with no notification;
        /// setting 12.5 stores it, notifies, then calls CalcTotals(true) exactly once.
        /// </summary>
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
        /// Setting the discount amount calls nothing else, so DiscountPercent is not derived from
        /// it here; of these money properties only the percentage setter triggers CalcTotals.
        /// </summary>
        public decimal Discount
        {
            get => _discount;
            set
            {
                _discount = value;
                RaisePropertyChanged(() => Discount);
            }
        }

        /// <summary>
        /// VAT and DiscountVAT are stored exactly as given, with no rounding, sign check or link to
        /// each other.
        /// </summary>
        public decimal VAT
        {
            get => _vat;
            set
            {
                _vat = value;
                RaisePropertyChanged(() => VAT);
            }
        }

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
        /// Weight, Volumetric and DeliveryCost each notify on every assignment but start no
        /// recalculation of totals or delivery cost on their own.
        /// </summary>
        public decimal Weight
        {
            get => _weight;
            set
            {
                _weight = value;
                RaisePropertyChanged(() => Weight);
            }
        }

        public decimal Volumetric
        {
            get => _volumetric;
            set
            {
                _volumetric = value;
                RaisePropertyChanged(() => Volumetric);
            }
        }

        public decimal DeliveryCost
        {
            get => _deliveryCost;
            set
            {
                _deliveryCost = value;
                RaisePropertyChanged(() => DeliveryCost);
            }
        }

        /// <summary>
        /// Kept apart from SubTotal: assigning it raises only its own notification and does not
        /// call SubTotalValueChanged.
        /// </summary>
        public decimal MatrixSubTotal
        {
            get => _matrixSubTotal;
            set
            {
                _matrixSubTotal = value;
                RaisePropertyChanged(() => MatrixSubTotal);
            }
        }

        /// <summary>
        /// Replacing the list notifies bindings, but a List&lt;string&gt; raises no collection
        /// notifications, so items added or removed in place reach a bound control only when a new
        /// list is assigned.
        /// </summary>
        public List<string> DocumentFormList
        {
            get => _documentFormList;
            set
            {
                _documentFormList = value;
                RaisePropertyChanged(() => DocumentFormList);
            }
        }

        /// <summary>
        /// Flags like this one only store and notify; assigning the same value again still raises a
        /// notification, and no other flag changes with it.
        /// </summary>
        public bool IsDepartmentEnabled
        {
            get => _isDepartmentEnabled;
            set
            {
                _isDepartmentEnabled = value;
                RaisePropertyChanged(() => IsDepartmentEnabled);
            }
        }

        public bool IsCurrencyEnabled
        {
            get => _isCurrencyEnabled;
            set
            {
                _isCurrencyEnabled = value;
                RaisePropertyChanged(() => IsCurrencyEnabled);
            }
        }

        /// <summary>
        /// The spin edit, exchange and exchange button flags are three separate fields, so
        /// disabling one leaves the other two as they were.
        /// </summary>
        public bool IsExchangeSpinEditEnabled
        {
            get => _isExchangeSpinEditEnabled;
            set
            {
                _isExchangeSpinEditEnabled = value;
                RaisePropertyChanged(() => IsExchangeSpinEditEnabled);
            }
        }

        public bool IsExchangeEnabled
        {
            get => _isExchangeEnabled;
            set
            {
                _isExchangeEnabled = value;
                RaisePropertyChanged(() => IsExchangeEnabled);
            }
        }

        public bool IsExchangeBtnEnabled
        {
            get => _isExchangeBtnEnabled;
            set
            {
                _isExchangeBtnEnabled = value;
                RaisePropertyChanged(() => IsExchangeBtnEnabled);
            }
        }

        public bool IsExchangeVisible
        {
            get => _isExchangeVisible;
            set
            {
                _isExchangeVisible = value;
                RaisePropertyChanged(() => IsExchangeVisible);
            }
        }

        public bool IsDepartmentVisible
        {
            get => _isDepartmentVisible;
            set
            {
                _isDepartmentVisible = value;
                RaisePropertyChanged(() => IsDepartmentVisible);
            }
        }

        public bool IsVisibleGridColSalesName
        {
            get => _isVisibleGridColSalesName;
            set
            {
                _isVisibleGridColSalesName = value;
                RaisePropertyChanged(() => IsVisibleGridColSalesName);
            }
        }

        public bool IsCurrencyVisible
        {
            get => _isCurrencyVisible;
            set
            {
                _isCurrencyVisible = value;
                RaisePropertyChanged(() => IsCurrencyVisible);
            }
        }

        public bool IsDocumentFormVisible
        {
            get => _isDocumentFormVisible;
            set
            {
                _isDocumentFormVisible = value;
                RaisePropertyChanged(() => IsDocumentFormVisible);
            }
        }

        public bool IsDocumentFormComboBoxVisible
        {
            get => _isDocumentFormComboBoxVisible;
            set
            {
                _isDocumentFormComboBoxVisible = value;
                RaisePropertyChanged(() => IsDocumentFormComboBoxVisible);
            }
        }

        public bool IsDeliverMethodEnabled
        {
            get => _isDeliverMethodEnabled;
            set
            {
                _isDeliverMethodEnabled = value;
                RaisePropertyChanged(() => IsDeliverMethodEnabled);
            }
        }

        public bool IsWeightBtnEnabled
        {
            get => _isWeightBtnEnabled;
            set
            {
                _isWeightBtnEnabled = value;
                RaisePropertyChanged(() => IsWeightBtnEnabled);
            }
        }

        public bool IsWeightEnabled
        {
            get => _isWeightEnabled;
            set
            {
                _isWeightEnabled = value;
                RaisePropertyChanged(() => IsWeightEnabled);
            }
        }

        public bool IsVolumetricEnabled
        {
            get => _isVolumetricEnabled;
            set
            {
                _isVolumetricEnabled = value;
                RaisePropertyChanged(() => IsVolumetricEnabled);
            }
        }

        public bool IsCustomerSearchEnabled
        {
            get => _isCustomerSearchEnabled;
            set
            {
                _isCustomerSearchEnabled = value;
                RaisePropertyChanged(() => IsCustomerSearchEnabled);
            }
        }

        public bool IsDeliveryLocationEnabled
        {
            get => _isDeliveryLocationEnabled;
            set
            {
                _isDeliveryLocationEnabled = value;
                RaisePropertyChanged(() => IsDeliveryLocationEnabled);
            }
        }

        public bool IsTermsEnabled
        {
            get => _isTermsEnabled;
            set
            {
                _isTermsEnabled = value;
                RaisePropertyChanged(() => IsTermsEnabled);
            }
        }

        public bool IsReferenceReadOnly
        {
            get => _isReferenceReadOnly;
            set
            {
                _isReferenceReadOnly = value;
                RaisePropertyChanged(() => IsReferenceReadOnly);
            }
        }

        public bool IsShipDescriptionReadOnly
        {
            get => _isShipDescriptionReadOnly;
            set
            {
                _isShipDescriptionReadOnly = value;
                RaisePropertyChanged(() => IsShipDescriptionReadOnly);
            }
        }

        public bool IsCustDescReadOnly
        {
            get => _isCustDescReadOnly;
            set
            {
                _isCustDescReadOnly = value;
                RaisePropertyChanged(() => IsCustDescReadOnly);
            }
        }

        public bool IsFieldEnabled
        {
            get => _isFieldEnabled;
            set
            {
                _isFieldEnabled = value;
                RaisePropertyChanged(() => IsFieldEnabled);
            }
        }

        public bool IsNotesReadOnly
        {
            get => _isNotesReadOnly;
            set
            {
                _isNotesReadOnly = value;
                RaisePropertyChanged(() => IsNotesReadOnly);
            }
        }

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
        /// Example: with the flag false, setting true twice calls RecordEnabled once, because the
        /// second assignment stops at the equality check.
        /// </summary>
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

        public bool IsContainerEnabled
        {
            get => _isContainerEnabled;
            set
            {
                _isContainerEnabled = value;
                RaisePropertyChanged(() => IsContainerEnabled);
            }
        }

        public bool IsAdjustEnabled
        {
            get => _isAdjustEnabled;
            set
            {
                _isAdjustEnabled = value;
                RaisePropertyChanged(() => IsAdjustEnabled);
            }
        }

        public bool IsOptionalEnabled
        {
            get => _isOptionalEnabled;
            set
            {
                _isOptionalEnabled = value;
                RaisePropertyChanged(() => IsOptionalEnabled);
            }
        }

        public bool IsTransferAREnabled
        {
            get => _isTransferAREnabled;
            set
            {
                _isTransferAREnabled = value;
                RaisePropertyChanged(() => IsTransferAREnabled);
            }
        }

        public bool IsConvertAPEnabled
        {
            get => _isConvertAPEnabled;
            set
            {
                _isConvertAPEnabled = value;
                RaisePropertyChanged(() => IsConvertAPEnabled);
            }
        }

        public bool IsRemoveEnabled
        {
            get => _isRemoveEnabled;
            set
            {
                _isRemoveEnabled = value;
                RaisePropertyChanged(() => IsRemoveEnabled);
            }
        }

        /// <summary>
        /// The DiscountPercent setter does not read this flag, so code can still change the
        /// percentage and trigger CalcTotals while the input is disabled.
        /// </summary>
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
        /// Setting either one changes what both getters return, so each setter notifies both
        /// names.
        /// </summary>
        public bool IsApprovalMenuVisible
        {
            get => _isApproveVisible;
            set
            {
                _isApproveVisible = value;
                RaisePropertyChanged(() => IsApprovalMenuVisible);
                RaisePropertyChanged(() => IsApproveVisible);
            }
        }

        public bool IsApproveVisible
        {
            get => _isApproveVisible;
            set
            {
                _isApproveVisible = value;
                RaisePropertyChanged(() => IsApproveVisible);
                RaisePropertyChanged(() => IsApprovalMenuVisible);
            }
        }

        public bool IsDeclineVisible
        {
            get => _isDeclineVisible;
            set
            {
                _isDeclineVisible = value;
                RaisePropertyChanged(() => IsDeclineVisible);
            }
        }

        /// <summary>
        /// The DocumentDate setter does not consult this flag, so code can still change the date,
        /// and run DocDateChanged, while the editor is disabled.
        /// </summary>
        public bool IsDocDateEnabled
        {
            get => _isDocDateEnabled;
            set
            {
                _isDocDateEnabled = value;
                RaisePropertyChanged(() => IsDocDateEnabled);
            }
        }

        public bool IsReqDateEnabled
        {
            get => _isReqDateEnabled;
            set
            {
                _isReqDateEnabled = value;
                RaisePropertyChanged(() => IsReqDateEnabled);
            }
        }

        public bool IsSalesPersonEnabled
        {
            get => _isSalesPersonEnabled;
            set
            {
                _isSalesPersonEnabled = value;
                RaisePropertyChanged(() => IsSalesPersonEnabled);
            }
        }

        public bool IsStatusTypeEnabled
        {
            get => _isStatusTypeEnabled;
            set
            {
                _isStatusTypeEnabled = value;
                RaisePropertyChanged(() => IsStatusTypeEnabled);
            }
        }

        public bool IsAllowEditingGridCol
        {
            get => _isAllowEditingGridCol;
            set
            {
                _isAllowEditingGridCol = value;
                RaisePropertyChanged(() => IsAllowEditingGridCol);
            }
        }

        public bool IsDeliveryMethodVisible
        {
            get => _isDeliveryMethodVisible;
            set
            {
                _isDeliveryMethodVisible = value;
                RaisePropertyChanged(() => IsDeliveryMethodVisible);
            }
        }

        public bool IsViewImagesEnabled
        {
            get => _isViewImagesEnabled;
            set
            {
                _isViewImagesEnabled = value;
                RaisePropertyChanged(() => IsViewImagesEnabled);
            }
        }

        /// <summary>
        /// The sales and purchase document flags that follow are independent fields; enabling or
        /// disabling one affects none of the others.
        /// </summary>
        public bool IsSalesQuoteEnabled
        {
            get => _isSalesQuoteEnabled;
            set
            {
                _isSalesQuoteEnabled = value;
                RaisePropertyChanged(() => IsSalesQuoteEnabled);
            }
        }

        public bool IsSalesOrderEnabled
        {
            get => _isSalesOrderEnabled;
            set
            {
                _isSalesOrderEnabled = value;
                RaisePropertyChanged(() => IsSalesOrderEnabled);
            }
        }

        public bool IsSalesInvoiceEnabled
        {
            get => _isSalesInvoiceEnabled;
            set
            {
                _isSalesInvoiceEnabled = value;
                RaisePropertyChanged(() => IsSalesInvoiceEnabled);
            }
        }

        public bool IsPurchaseQuoteEnabled
        {
            get => _isPurchaseQuoteEnabled;
            set
            {
                _isPurchaseQuoteEnabled = value;
                RaisePropertyChanged(() => IsPurchaseQuoteEnabled);
            }
        }

        public bool IsPurchaseOrderEnabled
        {
            get => _isPurchaseOrderEnabled;
            set
            {
                _isPurchaseOrderEnabled = value;
                RaisePropertyChanged(() => IsPurchaseOrderEnabled);
            }
        }

        public bool IsPurchaseInvoiceEnabled
        {
            get => _isPurchaseInvoiceEnabled;
            set
            {
                _isPurchaseInvoiceEnabled = value;
                RaisePropertyChanged(() => IsPurchaseInvoiceEnabled);
            }
        }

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
        /// Example: setting 0 or -3 stores 1 and a bound control refreshes to show 1, not the value
        /// entered; setting 4 stores 4. The notification is raised in every case.
        /// </summary>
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

        /// <summary>
        /// No range check: any integer, including a negative one, is stored and notified.
        /// </summary>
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
        /// Example: FileCount = 3 formats AttachFilesHot with 3 and picks the hot paperclip glyph;
        /// 0 or any negative count gives the plain AttachFiles text and glyph. The label and glyph
        /// change after FileCount's own notification.
        /// </summary>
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

        /// <summary>
        /// No handler runs when the terms selection changes, unlike DeliveryLocationSelected, so
        /// nothing else is updated from this setter.
        /// </summary>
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
        /// With no equality check, reselecting the same location, or assigning null, still calls
        /// DeliveryLocationSelectedChanged and raises the notification.
        /// </summary>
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
        /// Exposes the _priceEntities field under the name PriceEntities1, which is the name
        /// bindings use. Assigning a new collection notifies; items added to the same
        /// ObservableCollection are reported by that collection itself.
        /// </summary>
        public ObservableCollection<InvPriceEntity> PriceEntities1
        {
            get => _priceEntities;
            set
            {
                _priceEntities = value;
                RaisePropertyChanged(() => PriceEntities1);
            }
        }

        /// <summary>
        /// Replacing this list does not touch DeliveryLocationSelected, so a location chosen before
        /// stays selected even if the new list lacks it.
        /// </summary>
        public ObservableCollection<CustomerLocEntity> DeliveryLocationList
        {
            get => _deliveryLocationList;
            set
            {
                _deliveryLocationList = value;
                RaisePropertyChanged(() => DeliveryLocationList);
            }
        }

        /// <summary>
        /// Bindings use OptionalFieldsNames, with the extra s, while the backing field is
        /// _optionalFieldNames.
        /// </summary>
        public ObservableCollection<OptFieldsEntity> OptionalFieldsNames
        {
            get => _optionalFieldNames;
            set
            {
                _optionalFieldNames = value;
                RaisePropertyChanged(() => OptionalFieldsNames);
            }
        }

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
        /// Typed as IList&lt;string&gt;, so in-place changes reach a bound control only if the
        /// assigned instance itself implements INotifyCollectionChanged, as an ObservableCollection
        /// does.
        /// </summary>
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
        /// Only assigning a new array notifies; replacing one element of the array raises nothing,
        /// though changes inside each ObservableCollection are still reported by that collection.
        /// </summary>
        public ObservableCollection<string>[] FieldDataList
        {
            get => _fieldDataList;
            set
            {
                _fieldDataList = value;
                RaisePropertyChanged(() => FieldDataList);
            }
        }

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
        /// With no equality check, every assignment of true, even when already true, calls
        /// GetDocNumberdetailsCRMdetails again; assigning false only stores and notifies. The test
        /// reads the getter after the field is written, so it sees the new value.
        /// </summary>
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

        /// <summary>
        /// Stored as given; CRMLabel is not rebuilt from the count here, unlike FileCount, which
        /// rewrites its label on each assignment.
        /// </summary>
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
        /// <summary>
        /// The event is spelled EventFocussedGridCell while its delegate type is
        /// DlgtFocusedGridCell; subscribers must use the event's own spelling.
        /// </summary>
        public event DlgtFocusedGridCell EventFocussedGridCell;
        #endregion
    }
}
