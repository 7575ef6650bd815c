/*
 * Exposes the header values and the visibility, enabled and editing flags of a sales invoice view
 * as bindable properties, each backed by a private field. Almost every setter stores the value and
 * then raises a property-changed notification with no equality check, so bindings hear about every
 * assignment, even a repeated one. Three setters do more. DocumentDate ignores an unchanged date
 * and otherwise calls DocDateChanged before notifying. SelectedTerms ignores an unchanged string.
 * SelectedSalesPerson notifies and then calls SalesPersonChanged on every assignment. No property
 * here derives its value from another, so related flags and texts move together only when callers
 * set each of them.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Export.Pdf.Page;
using Palladium.BusinessService;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.AccountsPayable;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.Inventory;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq.Expressions;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Properties

        /// <summary>
        /// Whether the department picker accepts input; the getter only reads the field, so the
        /// flag changes only when code assigns it, never in response to other header values.
        /// </summary>
        public bool IsDepartmentEnabled
        {
            get { return _isDepartmentEnabled; }
            set 
            {
                // The field is written before the notification so that a binding which re-reads
                // the property when the event arrives gets the new value; swapping these two lines
                // would hand it the old one.
                _isDepartmentEnabled = value;
                // The lambda form names the property from an expression instead of a string
                // literal, so renaming the property keeps the notification in step with its name;
                // a mismatched string would leave the view showing stale data.
                RaisePropertyChanged(() => IsDepartmentEnabled);
            }
        }
        /// <summary>
        /// Only toggles whether the terms field accepts input; SelectedTerms keeps its value when
        /// this is set to false.
        /// </summary>
        public bool IsTermsEnabled
        {
            get { return _isTermsEnabled; }
            set
            {
                _isTermsEnabled = value;
                RaisePropertyChanged(() => IsTermsEnabled);
            }
        }
        /// <summary>
        /// Visibility and the three enabled flags below for the exchange controls are four separate
        /// fields; hiding the controls does not change IsExchangeEnabled, IsExchangeSpinEditEnabled
        /// or IsExchangeBtnEnabled, so callers set each one they need.
        /// </summary>
        public bool IsExchangeVisible
        {
            get { return _isExchangeVisible; }
            set
            {
                _isExchangeVisible = value;
                RaisePropertyChanged(() => IsExchangeVisible);
            }
        }
        public bool IsExchangeEnabled
        {
            get { return _isExchangeEnabled; }
            set
            {
                _isExchangeEnabled = value;
                RaisePropertyChanged(() => IsExchangeEnabled);
            }
        }
        /// <summary>
        /// Covers the spin editor alone; it can be true while IsExchangeEnabled is false, because
        /// nothing here combines the two.
        /// </summary>
        public bool IsExchangeSpinEditEnabled
        {
            get { return _isExchangeSpinEditEnabled; }
            set
            {
                _isExchangeSpinEditEnabled = value;
                RaisePropertyChanged(() => IsExchangeSpinEditEnabled);
            }
        }
        public bool IsExchangeBtnEnabled
        {
            get { return _isExchangeBtnEnabled; }
            set
            {
                _isExchangeBtnEnabled = value;
                RaisePropertyChanged(() => IsExchangeBtnEnabled);
            }
        }
        /// <summary>
        /// Showing or hiding the credit-note reason does not clear SelectedCreditNote, so a value
        /// chosen while visible survives being hidden.
        /// </summary>
        public bool IsCreditNoteReasonVisible
        {
            get { return _isCreditNoteReasonVisible; }
            set
            {
                _isCreditNoteReasonVisible = value;
                RaisePropertyChanged(() => IsCreditNoteReasonVisible);
            }
        }
        public bool IsCreditNoteEnabled
        {
            get { return _isCreditNoteEnabled; }
            set
            {
                _isCreditNoteEnabled = value;
                RaisePropertyChanged(() => IsCreditNoteEnabled);
            }
        }
        /// <summary>
        /// Disabling the status picker leaves SelectedStatusType as it was.
        /// </summary>
        public bool IsStatusTypeEnabled
        {
            get { return _isStatusTypeEnabled; }
            set
            {
                _isStatusTypeEnabled = value;
                RaisePropertyChanged(() => IsStatusTypeEnabled);
            }
        }
        /// <summary>
        /// Only controls user input; code can still assign SelectedSalesPerson while this is false,
        /// and that assignment still runs SalesPersonChanged.
        /// </summary>
        public bool IsSalesPersonEnabled
        {
            get { return _isSalesPersonEnabled; }
            set
            {
                _isSalesPersonEnabled = value;
                RaisePropertyChanged(() => IsSalesPersonEnabled);
            }
        }
        public bool IsMarginTotalVisible
        {
            get { return _isMarginTotalVisible; }
            set
            {
                _isMarginTotalVisible = value;
                RaisePropertyChanged(() => IsMarginTotalVisible);
            }
        }
        /// <summary>
        /// The weight button and the weight field have separate flags, so one can be enabled while
        /// the other is not.
        /// </summary>
        public bool IsWeightBtnEnabled
        {
            get { return _isWeightBtnEnabled; }
            set
            {
                _isWeightBtnEnabled = value;
                RaisePropertyChanged(() => IsWeightBtnEnabled);
            }
        }
        public bool IsWeightEnabled
        {
            get { return _isWeightEnabled; }
            set
            {
                _isWeightEnabled = value;
                RaisePropertyChanged(() => IsWeightEnabled);
            }
        }
        /// <summary>
        /// Binding paths must use this exact spelling, IsDeliverMethodEnabled, which differs from
        /// IsDeliveryMethodVisible below; a path spelled the other way finds no property.
        /// </summary>
        public bool IsDeliverMethodEnabled
        {
            get { return _isDeliverMethodEnabled; }
            set
            {
                _isDeliverMethodEnabled = value;
                RaisePropertyChanged(() => IsDeliverMethodEnabled);
            }
        }
        public bool IsDeliveryMethodVisible
        {
            get { return _isDeliveryMethodVisible; }
            set
            {
                _isDeliveryMethodVisible = value;
                RaisePropertyChanged(() => IsDeliveryMethodVisible);
            }
        }
        /// <summary>
        /// Unlike its neighbours this flag has the inverse sense: true locks the delivery cost and
        /// false lets it be edited, so a view binding it to an enabled-style property has to negate
        /// it.
        /// </summary>
        public bool IsDeliveryCostReadOnly
        {
            get { return _isDeliveryCostReadOnly; }
            set
            {
                _isDeliveryCostReadOnly = value;
                RaisePropertyChanged(() => IsDeliveryCostReadOnly);
            }
        }
        public bool IsVolumetricEnabled
        {
            get { return _isVolumetricEnabled; }
            set
            {
                _isVolumetricEnabled = value;
                RaisePropertyChanged(() => IsVolumetricEnabled);
            }
        }
        /// <summary>
        /// The percentage and VAT discount inputs are switched separately; enabling one leaves the
        /// other as it was.
        /// </summary>
        public bool IsDiscountPercEnabled
        {
            get { return _isDiscountPercEnabled; }
            set
            {
                _isDiscountPercEnabled = value;
                RaisePropertyChanged(() => IsDiscountPercEnabled);
            }
        }
        public bool IsDiscountVATEnabled
        {
            get { return _isDiscountVATEnabled; }
            set
            {
                _isDiscountVATEnabled = value;
                RaisePropertyChanged(() => IsDiscountVATEnabled);
            }
        }
        /// <summary>
        /// The history drop-down, its separator and its bookmarks have three independent flags;
        /// disabling the drop-down does not hide the bookmarks or the separator.
        /// </summary>
        public bool IsHistoryDropDownEnabled
        {
            get { return _isHistoryDropDownEnabled; }
            set
            {
                _isHistoryDropDownEnabled = value;
                RaisePropertyChanged(() => IsHistoryDropDownEnabled);
            }
        }
        public bool IsHistorySeparatorVisible
        {
            get { return _isHistorySeparatorVisible; }
            set
            {
                _isHistorySeparatorVisible = value;
                RaisePropertyChanged(() => IsHistorySeparatorVisible);
            }
        }
        public bool IsHistoryBookmarksVisible
        {
            get { return _isHistoryBookmarksVisible; }
            set
            {
                _isHistoryBookmarksVisible = value;
                RaisePropertyChanged(() => IsHistoryBookmarksVisible);
            }
        }
        /// <summary>
        /// Holds only visibility; the warning's wording and the condition that shows it are set by
        /// whichever code assigns this flag.
        /// </summary>
        public bool IsPayWarningVisible
        {
            get { return _isPayWarningVisible; }
            set
            {
                _isPayWarningVisible = value;
                RaisePropertyChanged(() => IsPayWarningVisible);
            }
        }
        public bool IsFileRemovedEnabled
        {
            get { return _isFileRemovedEnabled; }
            set
            {
                _isFileRemovedEnabled = value;
                RaisePropertyChanged(() => IsFileRemovedEnabled);
            }
        }
        

        /// <summary>
        /// Enabled and visible states for apply-to-credit-note are separate, so the option can be
        /// shown but greyed out, or enabled while hidden.
        /// </summary>
        public bool IsApplyToCNEnable 
        {
            get { return _isApplyToCNEnable; }
            set
            {
                _isApplyToCNEnable = value;
                RaisePropertyChanged(() => IsApplyToCNEnable);
            }
        }
        public bool IsApplyToCNVisible
        {
            get { return _isApplyToCNVisible; }
            set
            {
                _isApplyToCNVisible = value;
                RaisePropertyChanged(() => IsApplyToCNVisible);
            }
        }
        /// <summary>
        /// IsAllowEditingGridCol and the per-column flags after it are independent fields; turning
        /// this one off does not reset IsAllowEditingAmount, IsAllowEditingQty and the rest, so
        /// code that locks the grid decides whether to set each of them.
        /// </summary>
        public bool IsAllowEditingGridCol
        {
            get { return _isAllowEditingGridCol; }
            set
            {
                _isAllowEditingGridCol = value;
                RaisePropertyChanged(() => IsAllowEditingGridCol);
            }
        }
        public bool IsAllowEditingAmount
        {
            get { return _isAllowEditingAmount; }
            set
            {
                _isAllowEditingAmount = value;
                RaisePropertyChanged(() => IsAllowEditingAmount);
            }
        }
        public bool IsAllowEditingPartNumber
        {
            get { return _isAllowEditingPartNumber; }
            set
            {
                _isAllowEditingPartNumber = value;
                RaisePropertyChanged(() => IsAllowEditingPartNumber);
            }
        }
        public bool IsAllowEditingLocation
        {
            get { return _isAllowEditingLocation; }
            set
            {
                _isAllowEditingLocation = value;
                RaisePropertyChanged(() => IsAllowEditingLocation);
            }
        }
        public bool IsAllowEditingQty
        {
            get { return _isAllowEditingQty; }
            set
            {
                _isAllowEditingQty = value;
                RaisePropertyChanged(() => IsAllowEditingQty);
            }
        }
        /// <summary>
        /// Editing rights for the serial or lot column are kept apart from IsSerialOrLotVisible, so
        /// the column can be flagged editable while hidden.
        /// </summary>
        public bool IsAllowEditingSerialOrLot
        {
            get { return _isAllowEditingSerialOrLot; }
            set
            {
                _isAllowEditingSerialOrLot = value;
                RaisePropertyChanged(() => IsAllowEditingSerialOrLot);
            }
        }
        /// <summary>
        /// Controls whether the bar manager is shown; the flag holds state only and performs no
        /// layout work itself.
        /// </summary>
        public bool IsBarManagerShow
        {
            get { return _isBarManagerShow; }
            set
            {
                _isBarManagerShow = value;
                RaisePropertyChanged(() => IsBarManagerShow);
            }
        }
        /// <summary>
        /// The tax-code and tax columns are shown through two separate flags, so one can appear
        /// without the other.
        /// </summary>
        public bool IsVisibleGridColTaxCode
        {
            get { return _isVisibleGridColTaxCode; }
            set
            {
                _isVisibleGridColTaxCode = value;
                RaisePropertyChanged(() => IsVisibleGridColTaxCode);
            }
        }
        public bool IsVisibleGridColTax
        {
            get { return _isVisibleGridColTax; }
            set
            {
                _isVisibleGridColTax = value;
                RaisePropertyChanged(() => IsVisibleGridColTax);
            }
        }
        /// <summary>
        /// Column visibility for the salesperson is independent of IsSPLineLevel; setting
        /// IsSPLineLevel does not show or hide this column.
        /// </summary>
        public bool IsVisibleGridColSalesPerson
        {
            get { return _isVisibleGridColSalesPerson; }
            set
            {
                _isVisibleGridColSalesPerson = value;
                RaisePropertyChanged(() => IsVisibleGridColSalesPerson);
            }
        }
        public bool IsSerialOrLotVisible
        {
            get { return _isSerialOrLotVisible; }
            set
            {
                _isSerialOrLotVisible = value;
                RaisePropertyChanged(() => IsSerialOrLotVisible);
            }
        }
        /// <summary>
        /// The backing field is spelled _isVouchersMenushow, with a lower-case s, so searches for
        /// the field need that spelling.
        /// </summary>
        public bool IsVouchersMenuShow
        {
            get { return _isVouchersMenushow; }
            set
            {
                _isVouchersMenushow = value;
                RaisePropertyChanged(() => IsVouchersMenuShow);
            }
        }
        /// <summary>
        /// A plain flag; assigning it triggers no recalculation here, so any code that depends on
        /// it reads it when needed.
        /// </summary>
        public bool IsSPLineLevel
        {
            get { return _isSPLineLevel; }
            set
            {
                _isSPLineLevel = value;
                RaisePropertyChanged(() => IsSPLineLevel);
            }
        }

        public bool IsQuantityButtonShow
        {
            get { return _isQuantityButtonShow; }
            set
            {
                _isQuantityButtonShow = value;
                RaisePropertyChanged(() => IsQuantityButtonShow);
            }
        }
        /// <summary>
        /// Margin-percentage editing is switched apart from IsMarginTotalVisible, so the margin can
        /// be editable per line while the total stays hidden.
        /// </summary>
        public bool IsAllowEditingMarginPercentage
        {
            get { return _isAllowEditingMarginPercentage; }
            set
            {
                _isAllowEditingMarginPercentage = value;
                RaisePropertyChanged(() => IsAllowEditingMarginPercentage);
            }
        }
        public bool IsAllowEditingOpenQty
        {
            get { return _isAllowEditingOpenQty; }
            set
            {
                _isAllowEditingOpenQty = value;
                RaisePropertyChanged(() => IsAllowEditingOpenQty);
            }
        }
        public bool IsFileDeliveryNoteEnabled
        {
            get { return _isFileDeliveryNoteEnabled; }
            set
            {
                _isFileDeliveryNoteEnabled = value;
                RaisePropertyChanged(() => IsFileDeliveryNoteEnabled);
            }
        }
        /// <summary>
        /// Reserve and use-reserve have separate flags; enabling one leaves the other unchanged.
        /// </summary>
        public bool IsSalesReserveEnabled
        {
            get { return _isSalesReserveEnabled; }
            set
            {
                _isSalesReserveEnabled = value;
                RaisePropertyChanged(() => IsSalesReserveEnabled);
            }
        }
        public bool IsSalesUseReserveEnabled
        {
            get { return _isSalesUseReserveEnabled; }
            set
            {
                _isSalesUseReserveEnabled = value;
                RaisePropertyChanged(() => IsSalesUseReserveEnabled);
            }
        }
        /// <summary>
        /// Despite the Is prefix this is state for the view rather than a computed test; it changes
        /// only when assigned.
        /// </summary>
        public bool IsRevAdjust
        {
            get { return _isRevAdjust; }
            set
            {
                _isRevAdjust = value;
                RaisePropertyChanged(() => IsRevAdjust);
            }
        }
        public bool IsInsertRowAboveVisible
        {
            get { return _isInsertRowAboveVisible; }
            set
            {
                _isInsertRowAboveVisible = value;
                RaisePropertyChanged(() => IsInsertRowAboveVisible);
            }
        }
        /// <summary>
        /// The required date is held twice, as this DateTime and as the RequiredDate string below;
        /// nothing here copies one into the other, so callers that change one keep the other in
        /// step themselves.
        /// </summary>
        public DateTime RequiredDatePicker
        {
            get { return _requiredDatePicker; }
            set 
            {
                _requiredDatePicker = value;
                RaisePropertyChanged(() => RequiredDatePicker);
            }
        }
        /// <summary>
        /// The only DateTime header value with change detection; assignments that would not alter
        /// the stored date have no effect at all.
        /// </summary>
        public DateTime DocumentDate
        {
            get { return _documentDate; }
            set
            {
                // DateTime equality compares ticks and ignores Kind, so a local and a UTC value
                // with the same ticks count as unchanged and return early, without running
                // DocDateChanged or raising a notification.
                if(value == _documentDate)
                    return;
                _documentDate = value;

                // DocDateChanged runs after the new date is stored, so it reads the updated
                // DocumentDate, and it finishes before bound views are told the date changed.
                DocDateChanged();
                RaisePropertyChanged(() => DocumentDate);
            }
        }
        /// <summary>
        /// Window caption text; assigning null still raises the notification, and the binding then
        /// receives null.
        /// </summary>
        public string Title
        {
            get { return _title; }
            set
            {
                _title = value;
                RaisePropertyChanged(() => Title);
            }
        }
        public string FileRecordMenuText
        {
            get { return _fileRecordMenuText; }
            set
            {
                _fileRecordMenuText = value;
                RaisePropertyChanged(() => FileRecordMenuText);
            }
        }
        /// <summary>
        /// Caption for the record button, separate from FileRecordMenuText, so the button and the
        /// menu item can show different wording.
        /// </summary>
        public string RecordbtnText
        {
            get { return _recordbtnText; }
            set { _recordbtnText = value;
                RaisePropertyChanged(() => RecordbtnText);
            }
        }
        /// <summary>
        /// Previous and next navigation captions are independent strings; setting one does not
        /// touch the other.
        /// </summary>
        public string NavPreviousMenuText
        {
            get { return _navPreviousMenuText; }
            set
            {
                _navPreviousMenuText = value;
                RaisePropertyChanged(() => NavPreviousMenuText);
            }
        }
        public string NavNextMenuText
        {
            get { return _navNextMenuText; }
            set
            {
                _navNextMenuText = value;
                RaisePropertyChanged(() => NavNextMenuText);
            }
        }
        public string RemoveFileDocument
        {
            get { return _removeFileDocument; }
            set
            {
                _removeFileDocument = value;
                RaisePropertyChanged(() => RemoveFileDocument);
            }
        }
        public string RemoveBtn
        {
            get { return _removeBtn; }
            set
            {
                _removeBtn = value;
                RaisePropertyChanged(() => RemoveBtn);
            }
        }
        /// <summary>
        /// Selection properties such as this one store the raw string; nothing here checks it
        /// against a list of allowed departments.
        /// </summary>
        public string SelectedDepartment
        {
            get { return _selectedDepartment; }
            set { _selectedDepartment = value;
                RaisePropertyChanged(() => SelectedDepartment);
            }
        }
        public string SelectedPayment
        {
            get { return _selectedPayment; }
            set { _selectedPayment = value; 
                RaisePropertyChanged(() => SelectedPayment);
            }
        }
        public string SelectedDocumentForm
        {
            get { return _selectedDocumentForm; }
            set { _selectedDocumentForm = value;
                RaisePropertyChanged(() => SelectedDocumentForm);
            }
        }
        public string SelectedDeliveryMethod
        {
            get { return _selectedDeliveryMethod; }
            set { _selectedDeliveryMethod = value;
                RaisePropertyChanged(() => SelectedDeliveryMethod);
            }
        }
        /// <summary>
        /// DocumentType and DocumentTypeRevision are separate strings; changing one does not update
        /// the other.
        /// </summary>
        public string DocumentType
        {
            get { return _documentType ; }
            set 
            {
                _documentType = value;
                RaisePropertyChanged(() => DocumentType);
            }
        }
        public string DocumentTypeRevision
        {
            get { return _documentTypeRevision ; }
            set 
            {
                _documentTypeRevision = value;
                RaisePropertyChanged(() => DocumentTypeRevision);
            }
        }
        public string SelectedTerms
        {
            get { return _selectedTerms; }
            set 
            {
                // String equality here is ordinal and case-sensitive, so "Net 30" replacing "net
                // 30" counts as a change and notifies, while assigning null when the field is
                // already null returns early.
                if (_selectedTerms == value) return;

                _selectedTerms = value;
                RaisePropertyChanged(() => SelectedTerms);
            }
        }
        public string RequiredDate
        {
            get { return _requiredDate; }
            set 
            {
                _requiredDate = value;
                RaisePropertyChanged(() => RequiredDate);
            }
        }
        /// <summary>
        /// Tooltip text is not derived from SelectedTerms here; changing the terms leaves the old
        /// tooltip until it is assigned as well.
        /// </summary>
        public string TermsToolTip
        {
            get { return _termsToolTip; }
            set
            {
                _termsToolTip = value;
                RaisePropertyChanged(() => TermsToolTip);
            }
        }
        public string RequiredDateToolTip
        {
            get { return _requiredDateToolTip; }
            set
            {
                _requiredDateToolTip = value;
                RaisePropertyChanged(() => RequiredDateToolTip);
            }
        }
        /// <summary>
        /// Holds display text, not a number; the setter neither parses nor formats, so callers pass
        /// the already formatted amount.
        /// </summary>
        public string TotalAmount
        {
            get { return _totalAmount; }
            set
            {
                _totalAmount = value;
                RaisePropertyChanged(() => TotalAmount);
            }
        }

        public string DocNumber
        {
            get { return _docNumber; }
            set
            {
                _docNumber = value;
                RaisePropertyChanged(() => DocNumber);
            }
        }
        /// <summary>
        /// The account balance, open orders, open quotes and credit texts are separate display
        /// strings, each shown exactly as assigned.
        /// </summary>
        public string AccountBalanceText
        {
            get { return _accountBalanceText; }
            set
            {
                _accountBalanceText = value;
                RaisePropertyChanged(() => AccountBalanceText);
            }
        }
        public string OpenOrdersText
        {
            get { return _openOrdersText; }
            set
            {
                _openOrdersText = value;
                RaisePropertyChanged(() => OpenOrdersText);
            }
        }
        public string OpenQuotesText
        {
            get { return _openQuotesText; }
            set
            {
                _openQuotesText = value;
                RaisePropertyChanged(() => OpenQuotesText);
            }
        }
        public string CreditAvailableText
        {
            get { return _creditAvailableText; }
            set
            {
                _creditAvailableText = value;
                RaisePropertyChanged(() => CreditAvailableText);
            }
        }
        /// <summary>
        /// Held as a string and passed to the binding unchanged; there is no check here that it
        /// names a valid colour.
        /// </summary>
        public string CreditAvailableColor
        {
            get { return _creditAvailableColor; }
            set
            {
                _creditAvailableColor = value;
                RaisePropertyChanged(() => CreditAvailableColor);
            }
        }
        public string SelectedStatusType
        {
            get { return _selectedStatusType; }
            set { _selectedStatusType = value;
                RaisePropertyChanged(() => SelectedStatusType);
            }
        }
        public string SelectedSalesPerson
        {
            get { return _selectedSalesPerson; }
            set 
            { 
                // The field is set and listeners notified before the follow-up call, so
                // SalesPersonChanged and any handler of the notification both see the new name.
                _selectedSalesPerson = value;
                RaisePropertyChanged(() => SelectedSalesPerson);
                // Called on every assignment, including one that repeats the current value or sets
                // null, so this work reruns each time the property is set.
                SalesPersonChanged(); 
            }
        }
        public string SelectedCreditNote
        {
            get { return _selectedCreditNote; }
            set
            {
                _selectedCreditNote = value;
                RaisePropertyChanged(() => SelectedCreditNote);
            }
        }
        public string VATNoText
        {
            get { return _vatNoText; }
            set 
            {  
                _vatNoText = value; 
                RaisePropertyChanged(() => VATNoText);
            }
        }
        public string ShipTo
        {
            get { return _shipTo; }
            set 
            {
                _shipTo = value; 
                RaisePropertyChanged(() => ShipTo);
            }
        }
        /// <summary>
        /// Notifies only when a different object reference is assigned; changing members of the
        /// same CustomerLocEntity does not pass through this setter.
        /// </summary>
        public CustomerLocEntity DeliveryLocationSelected
        {
            get { return _deliveryLocationSelected; }
            set
            {
                _deliveryLocationSelected = value;
                RaisePropertyChanged(() => DeliveryLocationSelected);
            }
        }
        public string ShipDescription
        {
            get { return _shipDescription; }
            set
            {
                _shipDescription = value;
                RaisePropertyChanged(() => ShipDescription);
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
        public string Reference
        {
            get { return _reference; }
            set
            {
                _reference = value;
                RaisePropertyChanged(() => Reference);
            }
        }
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
        /// Account number and account description are separate strings; setting the number does not
        /// look up or change the description.
        /// </summary>
        public string AccountNumber
        {
            get { return _accountNumber; }
            set
            {
                _accountNumber= value;
                RaisePropertyChanged(() => AccountNumber);
            }
        }
        public string AccountDescription
        {
            get { return _accountDescription; }
            set
            {
                _accountDescription= value;
                RaisePropertyChanged(() => AccountDescription);
            }
        }
        public string AdditionalInfo
        {
            get { return _additionalInfo; }
            set
            {
                _additionalInfo= value;
                RaisePropertyChanged(() => AdditionalInfo);
            }
        }
        public string CustDesc
        {
            get { return _custDesc; }
            set
            {
                _custDesc = value;
                RaisePropertyChanged(() => CustDesc);
            }
        }
        public string CustName
        {
            get { return _custName; }
            set 
            {
                _custName = value; 
                RaisePropertyChanged(() => CustName);
            }
        }
        /// <summary>
        /// A separate copy of a customer name; setting CustName does not update this one, nor the
        /// reverse.
        /// </summary>
        public string CustNameTemp
        {
            get { return _custNameTemp; }
            set
            {
                _custNameTemp = value;
                RaisePropertyChanged(() => CustNameTemp);
            }
        }
        /// <summary>
        /// The backing field is named _changeCustomer, not after the property.
        /// </summary>
        public string ChangeCustomerText
        {
            get { return _changeCustomer; }
            set 
            {
                _changeCustomer = value;
                RaisePropertyChanged(() => ChangeCustomerText);
            }
        }
        /// <summary>
        /// Not checked against RevisionNumbers, so it can hold a value absent from that list.
        /// </summary>
        public string SelectedRevisionNumber
        {
            get { return _selectedRevisionNumber; }
            set
            {
                _selectedRevisionNumber = value;
                RaisePropertyChanged(() => SelectedRevisionNumber);
            }
        }
        /// <summary>
        /// Only replacing the whole list raises a notification; adding to or removing from the
        /// current List&lt;string&gt; raises nothing, so a bound list keeps showing the old items
        /// until a new list is assigned.
        /// </summary>
        public List<string> RevisionNumbers
        {
            get { return _revisionNumbers; }
            set { _revisionNumbers = value;
                RaisePropertyChanged(() => RevisionNumbers);
            }
        }
        #endregion
    }
}
