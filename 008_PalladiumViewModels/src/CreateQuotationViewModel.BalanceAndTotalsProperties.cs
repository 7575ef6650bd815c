/*
 * Holds the bindable state for the quotation screen's balance, totals, staff assignment, delivery,
 * exchange and enablement controls, as one part of a partial view model. Most properties just
 * store a backing field and raise a change notification. A few do more. The balance, order, quote
 * and credit texts turn their buttons on from amount values held in separate tag fields. Turning
 * adjustment on or off also switches the salesperson, department, technician, terms and reference
 * controls. Setting the discount, delivery method, exchange rate, document number, document type
 * or revision calls recalculation or lookup methods elsewhere in the class. Because of this, the
 * order in which other code writes tag fields and texts matters.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.Common.Enums;
using System.Collections.ObjectModel;
using System.Windows;

using GalaSoft.MvvmLight;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Palladium.Model;
using Palladium.CustomControls;
using DevExpress.Docs;
using System.Security.Cryptography;
using Microsoft.VisualBasic.Logging;
using DevExpress.Spreadsheet;
using DevExpress.Mvvm.UI;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region SpareCol

        /// <summary>
        /// Written directly and also by the CreditAvailableText setter, so whichever of the two
        /// runs last decides the button state.
        /// </summary>
        public bool IsAvailableCreditBtnEnabled
        {
            get { return _isAvailableCreditBtnEnabled; }
            set
            {
                _isAvailableCreditBtnEnabled = value;
                // The lambda form of RaisePropertyChanged takes the property name from the
                // expression, so renaming the property keeps the notification in step. The same
                // pattern appears in every setter below.
                RaisePropertyChanged(() => IsAvailableCreditBtnEnabled);
            }
        }

        /// <summary>
        /// Shows the account balance. The button state comes from _accountBalanceTag, not from
        /// parsing this text.
        /// </summary>
        public string AccountBalanceText
        {
            get { return _accountBalanceText; }
            set
            {
                _accountBalanceText = value;
                RaisePropertyChanged(() => AccountBalanceText);
                // Empty or null text means no balance to show. The tag is zeroed so a stale amount
                // cannot be copied later, and the control is disabled.
                if (string.IsNullOrEmpty(_accountBalanceText))
                {
                    _accountBalanceTag = 0;
                    IsAccountBalEnabled = false;
                    return;
                }

                // Copies whatever _accountBalanceTag holds at this moment, so the tag must be
                // written before the text. For example, a tag of 1500 gives an amount of 1500 and
                // enables the control. A tag of 0 disables it, even if the text reads "0.00".
                _amountAccountBalance = _accountBalanceTag;
                IsAccountBalEnabled = _amountAccountBalance != 0;
            }
        }

        /// <summary>
        /// Works like AccountBalanceText, but for open orders. The amount and enabled state come
        /// from _openTextOrdersTag.
        /// </summary>
        public string OpenOrdersText
        {
            get { return _openOrdersText; }
            set
            {
                _openOrdersText = value;
                RaisePropertyChanged(() => OpenOrdersText);
                // Empty text zeroes the open-orders tag and disables the control before any amount
                // is copied.
                if (string.IsNullOrEmpty(_openOrdersText))
                {
                    _openTextOrdersTag = 0;
                    IsOpenOrdersEnabled = false;
                    return;
                }

                // The tag must already be set. A non-zero tag such as 4 enables the control, and 0
                // disables it.
                _amountOrdersText = _openTextOrdersTag;
                IsOpenOrdersEnabled = _amountOrdersText != 0;
            }
        }

        /// <summary>
        /// Works like the other balance texts, but for open quotes. The enabled state comes from
        /// the quotes tag, not from the text.
        /// </summary>
        public string OpenQuotesText
        {
            get { return _openQuotesText; }
            set
            {
                _openQuotesText = value;
                RaisePropertyChanged(() => OpenQuotesText);
                // Empty text disables the open-quotes control and returns before _amountTextQuotes
                // is updated.
                if (string.IsNullOrEmpty(_openQuotesText))
                {
                    _openTextOrdersTag = 0;
                    IsOpenQuotesEnabled = false;
                    return;
                }

                // _openQuotesTag must be written before this text. Any non-zero amount enables the
                // control.
                _amountTextQuotes = _openQuotesTag;
                IsOpenQuotesEnabled = _amountTextQuotes != 0;
            }
        }

        /// <summary>
        /// Shows available credit. Besides empty text, the literal "N/A" also counts as no credit.
        /// </summary>
        public string CreditAvailableText
        {
            get { return _creditAvailableText; }
            set
            {
                _creditAvailableText = value;
                RaisePropertyChanged(() => CreditAvailableText);
                // For empty or "N/A" the button is only disabled. _creditAvailableTag and
                // _amountCreditAvailable keep their previous values.
                if (string.IsNullOrEmpty(_creditAvailableText) || _creditAvailableText == "N/A")
                {
                    IsAvailableCreditBtnEnabled = false;
                    return;
                }

                // The amount is taken from _creditAvailableTag, so a text of "250.00" with a tag
                // of 0 still disables the button.
                _amountCreditAvailable = _creditAvailableTag;
                IsAvailableCreditBtnEnabled = _amountCreditAvailable != 0;
            }
        }

        /// <summary>
        /// Stored and passed to the binding unchanged. No colour string is checked or converted
        /// here.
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

        public ObservableCollection<SerialNumberEntity> SerialNumbersEntities
        {
            get { return _serialNumbersEntities; }
            set
            {
                _serialNumbersEntities = value;
                RaisePropertyChanged(() => SerialNumbersEntities);
            }
        }

        /// <summary>
        /// A List&lt;string&gt; does not report its own changes, so the view only refreshes when a
        /// new list is assigned, not when items are added in place.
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

        /// <summary>
        /// Setting a value does not check that it is in SalesPersonsList.
        /// </summary>
        public string SelectedSalesPerson
        {
            get { return _selectedSalesPerson; }
            set
            {
                _selectedSalesPerson = value;
                RaisePropertyChanged(() => SelectedSalesPerson);
            }
        }

        /// <summary>
        /// Also written by the IsEnabledAdjust setter, which overrides any value set directly here.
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

        /// <summary>
        /// Like SalesPersonsList, only replacing the whole list notifies the view.
        /// </summary>
        public List<string> DepartmentList
        {
            get { return _departmentList; }
            set
            {
                _departmentList = value;
                RaisePropertyChanged(() => DepartmentList);
            }
        }

        public string SelectedDepartment
        {
            get { return _selectedDepartment; }
            set
            {
                _selectedDepartment = value;
                RaisePropertyChanged(() => SelectedDepartment);
            }
        }

        /// <summary>
        /// Only assigning a new list refreshes the bound view. Edits in place are not announced.
        /// </summary>
        public List<string> TechnicianList
        {
            get { return _technicianList; }
            set
            {
                _technicianList = value;
                RaisePropertyChanged(() => TechnicianList);
            }
        }

        public string SelectedTechnician
        {
            get { return _selectedTechnician; }
            set
            {
                _selectedTechnician = value;
                RaisePropertyChanged(() => SelectedTechnician);
            }
        }

        /// <summary>
        /// IsEnabledAdjust sets this along with the other assignment controls.
        /// </summary>
        public bool IsDepartmentEnabled
        {
            get { return _isDepartmentEnabled; }
            set
            {
                _isDepartmentEnabled = value;
                RaisePropertyChanged(() => IsDepartmentEnabled);
            }
        }

        public bool IsTechnicianEnabled
        {
            get { return _isTechnicianEnabled; }
            set
            {
                _isTechnicianEnabled = value;
                RaisePropertyChanged(() => IsTechnicianEnabled);
            }
        }

        /// <summary>
        /// An ObservableCollection reports adds and removes itself, so the notification here only
        /// covers replacing the collection.
        /// </summary>
        public ObservableCollection<string> TermsList
        {
            get { return _termsList; }
            set
            {
                _termsList = value;
                RaisePropertyChanged(() => TermsList);
            }
        }

        /// <summary>
        /// The selected payment terms. Every set notifies the view. Follow-up work happens only in
        /// one transaction type.
        /// </summary>
        public string SelectedTerms
        {
            get { return _selectedTerms; }
            set
            {
                _selectedTerms = value;
                RaisePropertyChanged(() => SelectedTerms);
                // TermsChanged runs only when _transactionType is EdtCust. In any other mode,
                // choosing terms just stores the value.
                if(_transactionType == WSTransactionType.EdtCust)
                    TermsChanged();
            }
        }

        /// <summary>
        /// IsEnabledAdjust sets this together with the salesperson, department and technician
        /// flags.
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
        /// Plain tooltip text. Nothing here builds it from the selected terms.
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

        /// <summary>
        /// Gets/Sets the value of the _fileCount
        /// </summary> 
        public int FileCount
        {
            // The count drives both the label and the glyph below, so those two properties should
            // normally be changed through this setter.
            get { return _fileCount; }
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                // A count above zero fills the "hot" format with the number. For example, 3 gives
                // AttachFilesHot formatted with 3. Zero or a negative count falls back to the
                // plain AttachFiles text.
                AttachFileLabel = value > 0 ? string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;
                // Uses the same threshold as the label, so the paperclip glyph and the label
                // always switch together.
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        /// <summary>
        /// Gets/Sets the value of the _attachFileLabel
        /// </summary>
        public string AttachFileLabel
        {
            get { return _attachFileLabel; }
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }
        /// <summary>
        /// Gets/Sets the value of the _attachFileGlyph
        /// </summary>
        public string AttachFileGlyph
        {
            get { return _attachFileGlyph; }
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
        }

        /// <summary>
        /// A plain flag. Unlike IsEnabledAdjust, changing it has no effect on any other control.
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

        /// <summary>
        /// Master switch for adjusting header details. Every set rewrites five dependent flags,
        /// whether or not the value changed.
        /// </summary>
        public bool IsEnabledAdjust
        {
            get { return _isEnabledAdjust; }
            set
            {
                _isEnabledAdjust = value;
                RaisePropertyChanged(() => IsEnabledAdjust);
                // When false, the four selectors are disabled and additional info and reference
                // become read-only. When true, all five are opened up again. Any flag set
                // individually before this is overwritten.
                if(value == false)
                {
                    IsSalesPersonEnabled = false;
                    IsDepartmentEnabled = false;
                    IsTechnicianEnabled = false;
                    IsTermsEnabled = false;
                    IsAddInfoAndRefReadOnly = true;
                   
                }
                else
                {
                    IsSalesPersonEnabled = true;
                    IsDepartmentEnabled = true;
                    IsTechnicianEnabled = true;
                    IsTermsEnabled = true;
                    IsAddInfoAndRefReadOnly = false;
                }
            }
        }

        public bool IsEnabledJobTemplate
        {
            get { return _isEnabledJobTemplate; }
            set
            {
                _isEnabledJobTemplate = value;
                RaisePropertyChanged(() => IsEnabledJobTemplate);
            }
        }

        public bool IsEnabledSIPicker
        {
            get { return _isEnabledSIPicker; }
            set
            {
                _isEnabledSIPicker = value;
                RaisePropertyChanged(() => IsEnabledSIPicker);
            }
        }

        /// <summary>
        /// Percentage discount for the document. Changes trigger recalculation through
        /// DiscountPercentageChanged.
        /// </summary>
        public decimal DiscountPercent
        {
            get { return _discountPercent; }
            set
            {
                // Skipping equal values stops DiscountPercentageChanged from running when a
                // binding writes back the same number.
                if (_discountPercent == value) return;
                _discountPercent = value;
                RaisePropertyChanged(() => DiscountPercent);
                DiscountPercentageChanged();
            }
        }

        /// <summary>
        /// SubTotal, Discount, VAT, Total and DiscountVAT are plain stores. None of their setters
        /// recomputes the others, so totals stay consistent only if the calculating code sets all
        /// of them.
        /// </summary>
        public decimal SubTotal
        {
            get { return _subTotal; }
            set
            {
                _subTotal = value;
                RaisePropertyChanged(() => SubTotal);
            }
        }

        public decimal Discount
        {
            get { return _discount; }
            set
            {
                _discount = value;
                RaisePropertyChanged(() => Discount);
            }
        }

        public decimal VAT
        {
            get { return _vat; }
            set
            {
                _vat = value;
                RaisePropertyChanged(() => VAT);
            }
        }
        public decimal Total
        {
            get { return _total; }
            set
            {
                _total = value;
                RaisePropertyChanged(() => Total);
            }
        }

        /// <summary>
        /// Every set, including one with an unchanged value, triggers a details lookup.
        /// </summary>
        public string DocNumber
        {
            get { return _docNumber; }
            set
            {
                _docNumber = value;
                RaisePropertyChanged(() => DocNumber);
                // Passes the current CustomerName with the new number. If the customer is set
                // after the number, the lookup has already run with the older customer value.
                GetDocNumberdetailsCRMdetails(CustomerName, DocNumber);
            }
        }

        /// <summary>
        /// Changing the document type refreshes its colour and number label in that order.
        /// </summary>
        public string DocumentType
        {
            get { return _documentType; }
            set
            {
                _documentType = value;
                RaisePropertyChanged(() => DocumentType);
                // SetForeColor runs before SetDocNumberLabel, and both run after the notification,
                // so both see the new _documentType.
                SetForeColor();
                SetDocNumberLabel();
                
            }
        }

        /// <summary>
        /// Stored as given. It is not derived here from line margins or totals.
        /// </summary>
        public decimal TotalMarginPercentage
        {
            get { return _totalMarginPercentage; }
            set
            {
                _totalMarginPercentage = value;
                RaisePropertyChanged(() => TotalMarginPercentage);
            }
        }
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
        /// IsBuyoutCostEnabled, the item import and enquiry flags, image viewing and the two strip
        /// flags are independent switches with no side effects.
        /// </summary>
        public bool IsBuyoutCostEnabled
        {
            get { return _isBuyoutCostEnabled; }
            set
            {
                _isBuyoutCostEnabled = value;
                RaisePropertyChanged(() => IsBuyoutCostEnabled);
            }
        }

        public bool IsItemImportEnabled
        {
            get { return _isItemImportEnabled; }
            set
            {
                _isItemImportEnabled = value;
                RaisePropertyChanged(() => IsItemImportEnabled);
            }
        }
        
        public bool IsItemEnquiriesEnabled
        {
            get { return _isItemEnquiriesEnabled; }
            set
            {
                _isItemEnquiriesEnabled = value;
                RaisePropertyChanged(() => IsItemEnquiriesEnabled);
            }
        }

        public bool IsViewImagesEnabled
        {
            get { return _isViewImagesEnabled; }
            set
            {
                _isViewImagesEnabled = value;
                RaisePropertyChanged(() => IsViewImagesEnabled);
            }
        }

        public bool IsMenuStrip1Enabled
        {
            get { return _isMenuStrip1Enabled; }
            set
            {
                _isMenuStrip1Enabled = value;
                RaisePropertyChanged(() => IsMenuStrip1Enabled);
            }
        }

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
        /// Turning recording on or off calls RecordEnabled, but only on a real change.
        /// </summary>
        public bool IsRecordEnabled
        {
            get { return _isRecordEnabled; }
            set
            {
                // The equality guard means assigning the same value again never calls
                // RecordEnabled a second time.
                if (_isRecordEnabled == value) return;

                _isRecordEnabled = value;
                RaisePropertyChanged(() => IsRecordEnabled);
                RecordEnabled();
            }
        }
        /// <summary>
        /// The four type totals are held as display strings, already formatted by whatever sets
        /// them. Nothing here sums or parses them.
        /// </summary>
        public string InventoryTypeTotal
        {
            get { return _inventoryTypeTotal; }
            set
            {
                _inventoryTypeTotal = value;
                RaisePropertyChanged(() => InventoryTypeTotal);
            }
        }


        public string LabourTypeTotal
        {
            get { return _labourTypeTotal; }
            set
            {
                _labourTypeTotal = value;
                RaisePropertyChanged(() => LabourTypeTotal);
            }
        }

        public string BuyoutTypeTotal
        {
            get { return _buyoutTypeTotal; }
            set
            {
                _buyoutTypeTotal = value;
                RaisePropertyChanged(() => BuyoutTypeTotal);
            }
        }

        public string RecoveryTypeTotal
        {
            get { return _recoveryTypeTotal; }
            set
            {
                _recoveryTypeTotal = value;
                RaisePropertyChanged(() => RecoveryTypeTotal);
            }
        }

        /// <summary>
        /// Enabling the record button disables the project control, and disabling it enables the
        /// project control. The two always hold opposite values after this setter.
        /// </summary>
        public bool IsEnabledRecordButton
        {
            get { return _isEnabledRecordButton; }
            set
            {
                _isEnabledRecordButton = value;
                // IsProjectEnabled is updated before this property's own notification is raised.
                IsProjectEnabled = !value;
                RaisePropertyChanged(() => IsEnabledRecordButton);
            }
        }

        public ProcessDocEntity SelectedProcessDocEntity
        {
            get { return _selectedProcessDocEntity; }
            set
            {
                _selectedProcessDocEntity = value;
                RaisePropertyChanged(() => SelectedProcessDocEntity);
            }
        }
        /// <summary>
        /// Reference, AdditionalInfo, Notes and WarehouseInfo are free text. Their editability is
        /// controlled elsewhere, for example by IsEnabledAdjust.
        /// </summary>
        public string Reference
        {
            get { return _reference; }
            set
            {
                _reference = value;
                RaisePropertyChanged(() => Reference);
            }
        }

        public string AdditionalInfo
        {
            get { return _additionalInfo; }
            set
            {
                _additionalInfo = value;
                RaisePropertyChanged(() => AdditionalInfo);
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
        public string WarehouseInfo
        {
            get { return _warehouseInfo; }
            set
            {
                _warehouseInfo = value;
                RaisePropertyChanged(() => WarehouseInfo);
            }
        }

        public SummaryOfWorshopEntityNew SummaryOfWorshop
        {
            get { return _summaryOfWorshop; }
            set
            {
                _summaryOfWorshop = value;
                RaisePropertyChanged(() => SummaryOfWorshop);
            }
        }
        /// <summary>
        /// The four date bounds are stored separately. No setter checks that a minimum falls before
        /// its maximum.
        /// </summary>
        public DateTime MinDocumentDate
        {
            get { return _minDocumentDate; }
            set
            {
                _minDocumentDate = value;
                RaisePropertyChanged(() => MinDocumentDate);
            }
        }

        public DateTime MaxDocumentDate
        {
            get { return _maxDocumentDate; }
            set
            {
                _maxDocumentDate = value;
                RaisePropertyChanged(() => MaxDocumentDate);
            }
        }

        public DateTime MinRequiredDate
        {
            get { return _minRequiredDate; }
            set
            {
                _minRequiredDate = value;
                RaisePropertyChanged(() => MinRequiredDate);
            }
        }
        public DateTime MaxRequiredDate
        {
            get { return _maxRequiredDate; }
            set
            {
                _maxRequiredDate = value;
                RaisePropertyChanged(() => MaxRequiredDate);
            }
        }
        /// <summary>
        /// Every set, including a repeat of the same revision, calls SelectedRevisionNumberChanged
        /// after the notification.
        /// </summary>
        public string SelectedRevisionNumber
        {
            get { return _selectedRevisionNumber; }
            set
            {
                _selectedRevisionNumber = value;
                RaisePropertyChanged(() => SelectedRevisionNumber);
                // Runs after the view has been told of the change, so any state it loads follows
                // the new selection.
                SelectedRevisionNumberChanged();
            }
        }

        /// <summary>
        /// Replacing the list refreshes the view. Adding revisions to the existing list does not.
        /// </summary>
        public List<string> RevisionNumbers
        {
            get { return _revisionNumbers; }
            set
            {
                _revisionNumbers = value;
                RaisePropertyChanged(() => RevisionNumbers);
            }
        }
        /// <summary>
        /// The weight, volumetric and delivery-method flags only record enablement. They do not
        /// change any values.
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

        public bool IsDeliverMethodEnabled
        {
            get { return _isDeliverMethodEnabled; }
            set
            {
                _isDeliverMethodEnabled = value;
                RaisePropertyChanged(() => IsDeliverMethodEnabled);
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
        public int Module
        {
            get { return _module; }
            set
            {
                _module = value;
                RaisePropertyChanged(() => Module);
            }
        }
        /// <summary>
        /// Setting Weight does not start a totals recalculation.
        /// </summary>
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
        /// Like Weight, setting Volumetric does not change the totals.
        /// </summary>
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
        /// Choosing a delivery method recalculates totals straight away through CalcTotals(false).
        /// </summary>
        public string SelectedDeliveryMethod
        {
            get { return _selectedDeliveryMethod; }
            set
            {
                _selectedDeliveryMethod = value;
                RaisePropertyChanged(() => SelectedDeliveryMethod);
                // Runs on every set, even when the same method is chosen again.
                CalcTotals(false);
            }
        }
        
        /// <summary>
        /// An ObservableCollection, so options added in place appear in the view without
        /// reassigning the property.
        /// </summary>
        public ObservableCollection<string> DeliveryMethodList
        {
            get { return _deliveryMethodList; }
            set
            {
                _deliveryMethodList = value;
                RaisePropertyChanged(() => DeliveryMethodList);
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
        /// Unlike SelectedDeliveryMethod, setting the cost directly does not call CalcTotals.
        /// </summary>
        public decimal DeliveryCost
        {
            get { return _deliveryCost; }
            set
            {
                _deliveryCost = value;
                RaisePropertyChanged(() => DeliveryCost);               
            }
        }

        public bool IsDeliveryCostReadOnly
        {
            get { return _isDeliveryCostReadOnly; }
            set
            {
                _isDeliveryCostReadOnly = value;
                RaisePropertyChanged(() => IsDeliveryCostReadOnly);
            }
        }

        /// <summary>
        /// Also read by the ExchangeValue setter. When this is false, a new exchange rate does not
        /// change line margins.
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

        /// <summary>
        /// The exchange rate. A change recalculates the margin percentage of every numbered
        /// document line.
        /// </summary>
        public decimal ExchangeValue
        {
            get { return _exchangeValue; }
            set
            {
                // Equal values return at once, so rebinding the same rate does no margin work.
                if (_exchangeValue == value) return;

                _exchangeValue = value;
                RaisePropertyChanged(() => ExchangeValue);
                // With no lines, or a null collection, the rate is only stored.
                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count() > 0)
                {
                    // If the first line has no Number, nothing is recalculated. This happens even
                    // when later lines have numbers.
                    if (string.IsNullOrEmpty(ProcessDocDTEntities.FirstOrDefault().Number))
                    {
                        return;
                    }

                    // The rate is still stored while the exchange controls are hidden. Only the
                    // margin update is skipped.
                    if (IsExchangeVisible == false)
                    {
                        return;
                    }
                    // The loop walks by index because GetLineMarginPercentage takes the line's
                    // position, not the line itself.
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        // Lines without a Number keep their margin. For example, with numbers "A",
                        // "" and "B", only the lines at positions 0 and 2 are recalculated.
                        if (!string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number))
                        {
                            ProcessDocDTEntities.ElementAt(i).MarginPercentage = GetLineMarginPercentage(i);
                        }
                    }
                }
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
        public bool IsExchangeBtnEnabled
        {
            get { return _isExchangeBtnEnabled; }
            set
            {
                _isExchangeBtnEnabled = value;
                RaisePropertyChanged(() => IsExchangeBtnEnabled);
            }
        }
        public bool IsExchangeSpinEditEnabled
        {
            get { return _isExchangeSpinEditEnabled; }
            set
            {
                _isExchangeSpinEditEnabled = value;
                RaisePropertyChanged(() => IsExchangeSpinEditEnabled);
               
            }
        }

        /// <summary>
        /// Replacing the collection notifies the view. Changes inside it are reported by the
        /// collection itself.
        /// </summary>
        public ObservableCollection<InvPriceEntity> PriceEntities
        {
            get { return _priceEntities; }
            set
            {
                _priceEntities = value;
                RaisePropertyChanged(() => PriceEntities);
            }
        }
        /// <summary>
        /// A plain flag for whether part numbers can be edited. Nothing in this part of the class
        /// changes it as a side effect.
        /// </summary>
        public bool IsAllowEditingPartNumber
        {
            get
            {
                return _isAllowEditingPartNumber;
            }
            set
            {
                _isAllowEditingPartNumber = value;
                RaisePropertyChanged(() => IsAllowEditingPartNumber);
            }
        }

        #endregion
    }

}
