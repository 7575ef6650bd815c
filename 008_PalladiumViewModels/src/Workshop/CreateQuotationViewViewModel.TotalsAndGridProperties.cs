/*
 * Holds the bindable state of the quotation screen: document totals, the enable and visibility
 * switches for its panels and grid columns, notes text, date limits, revision choice, delivery
 * method and exchange rate. Most setters store the value and raise PropertyChanged through the
 * MvvmLight lambda overload, which takes the property name from the expression. A few setters also
 * start follow-up work, always after the value is stored and announced: terms, discount
 * percentage, document type, record state, revision, delivery method and exchange rate. FileCount
 * rebuilds the attach label and glyph. IsEnabledAdjust sets four other switches. The exchange rate
 * setter rewrites line margins in ProcessDocDTEntities.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;

using Palladium.Model;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Messaging;
using GalaSoft.MvvmLight.Ioc;
using DevExpress.Xpf.Grid;
using DevExpress.Data;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {

        #region variables
        #region new variables
        #endregion
        #region  finance
        /// <summary>
        /// This starts at 0, but the attach label and glyph stay unset until FileCount is assigned
        /// through its property.
        /// </summary>
        private int _fileCount = 0;

        #endregion
        #region menu strip
        #endregion
        #region record
        #endregion
        #region notes
        #endregion
        #region dated tab
        #endregion
        #region revision numbers
        #endregion
        #region weight volumetric
        /// <summary>
        /// This starts at 0 until Module is assigned.
        /// </summary>
        private int _module = 0;

        #endregion
        #region delivery method
        private bool _isDeliveryMethodSelectionChanged;

        #endregion
        #region exchange
        #endregion
        #region template grid
        #endregion
        #region items grid
        #endregion
        #region convert grid
        #endregion

        #endregion

        #region properties

        #region new properties


        /// <summary>
        /// Plain holder for the chosen technician. Setting it does not check the value against any
        /// list, and it does not change IsTechnicianEnabled.
        /// </summary>
        public string SelectedTechnician
        {
            get
            {
                return _selectedTechnician;
            }
            set
            {
                _selectedTechnician = value;
                // The lambda form gets the property name from the expression, so renaming the
                // property keeps this notification matched to it. The same holds for every setter
                // below.
                RaisePropertyChanged(() => SelectedTechnician);
            }
        }

        /// <summary>
        /// IsEnabledAdjust also writes this flag, so whichever of the two is assigned last decides
        /// the stored state.
        /// </summary>
        public bool IsDepartmentEnabled
        {
            get
            {
                return _isDepartmentEnabled;
            }
            set
            {
                _isDepartmentEnabled = value;
                RaisePropertyChanged(() => IsDepartmentEnabled);
            }
        }
        /// <summary>
        /// IsEnabledAdjust also writes this flag, so a direct assignment here lasts only until the
        /// master switch is set again.
        /// </summary>
        public bool IsTechnicianEnabled
        {
            get
            {
                return _isTechnicianEnabled;
            }
            set
            {
                _isTechnicianEnabled = value;
                RaisePropertyChanged(() => IsTechnicianEnabled);
            }
        }
        #endregion

        #region finance

        /// <summary>
        /// Assigning a new collection notifies bound views. Items added to or removed from the
        /// current collection report through the collection's own change events. Replacing the list
        /// leaves SelectedTerms as it was, even if the new list lacks that entry.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<string> TermsList
        {
            get
            {
                return _termsList;
            }
            set
            {
                _termsList = value;
                RaisePropertyChanged(() => TermsList);
            }
        }

        /// <summary>
        /// The value is stored and announced before any follow-up runs, so TermsChanged sees the
        /// new selection.
        /// </summary>
        public string SelectedTerms
        {
            get
            {
                return _selectedTerms;
            }
            set
            {
                // There is no equality check. On a customer invoice, choosing the same terms again
                // still runs TermsChanged.
                _selectedTerms = value;

                RaisePropertyChanged(() => SelectedTerms);

                // Only customer invoices react to a change of terms; for every other transaction
                // type, picking terms changes nothing else.
                if (_transactionType == WSTransactionType.CUSTOMER_INVOICE)
                {
                    TermsChanged();
                }
            }
        }

        /// <summary>
        /// IsEnabledAdjust sets this to its own value, which overrides any earlier direct
        /// assignment.
        /// </summary>
        public bool IsTermsEnabled
        {
            get
            {
                return _isTermsEnabled;
            }
            set
            {
                _isTermsEnabled = value;
                RaisePropertyChanged(() => IsTermsEnabled);
            }
        }
        /// <summary>
        /// Plain text holder for the terms control's tooltip. Nothing else in this class part reads
        /// it.
        /// </summary>
        public string TermsToolTip
        {
            get
            {
                return _termsToolTip;
            }
            set
            {
                _termsToolTip = value;
                RaisePropertyChanged(() => TermsToolTip);
            }
        }

        /// <summary>
        /// Changing the count also rebuilds the attach label and glyph, so those two should not be
        /// set on their own or they will be overwritten here.
        /// </summary>
        public int FileCount
        {
            get
            {
                return _fileCount;
            }
            set
            {
                // There is no equality check. Assigning the count it already holds still raises
                // the notification and rebuilds the label and glyph.
                _fileCount = value;
                // FileCount is announced before the label and glyph are rewritten. A listener that
                // reacts to FileCount therefore still reads the previous label and glyph at that
                // moment.
                RaisePropertyChanged(() => FileCount);

                // A positive count is put into the hot label, for example 3 files fills it with 3.
                // Zero or any negative count shows the plain label.
                AttachFileLabel = value > 0 ? string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;
                // This follows the same threshold as the label, so the glyph and the text always
                // agree about whether files are attached.
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        /// <summary>
        /// The FileCount setter overwrites this on every assignment with either the hot format or
        /// the plain label.
        /// </summary>
        public string AttachFileLabel
        {
            get
            {
                return _attachFileLabel;
            }
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }

        /// <summary>
        /// The FileCount setter rewrites this together with the label, choosing the hot paperclip
        /// glyph only for a count above zero.
        /// </summary>
        public string AttachFileGlyph
        {
            get
            {
                return _attachFileGlyph;
            }
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
        }

        /// <summary>
        /// Independent of IsEnabledAdjust. Setting this button flag changes none of the four
        /// editing switches, and the master switch does not touch it.
        /// </summary>
        public bool IsEnabledAdjustButton
        {
            get
            {
                return _isEnabledAdjustButton;
            }
            set
            {
                _isEnabledAdjustButton = value;
                RaisePropertyChanged(() => IsEnabledAdjustButton);
            }
        }

        /// <summary>
        /// This acts as a master switch. Whatever it is set to, sales person, department,
        /// technician and terms editing are all set to the same value.
        /// </summary>
        public bool IsEnabledAdjust
        {

            get
            {
                return _isEnabledAdjust;
            }
            set
            {
                // There is no equality check. Each assignment raises this notification and then
                // one for each of the four flags below, five in all, even when nothing changes.
                _isEnabledAdjust = value;
                RaisePropertyChanged(() => IsEnabledAdjust);

                // Both branches set all four flags, so one of them left out here would keep its
                // old state when the master switch flips.
                if (!value)
                {
                    IsSalesPersonEnabled = false;
                    IsDepartmentEnabled = false;
                    IsTechnicianEnabled = false;
                    IsTermsEnabled = false;
                }
                else
                {
                    IsSalesPersonEnabled = true;
                    IsDepartmentEnabled = true;
                    IsTechnicianEnabled = true;
                    IsTermsEnabled = true;
                }
            }
        }

        /// <summary>
        /// Plain enable flag for the job template control. Setting it runs no other code.
        /// </summary>
        public bool IsEnabledJobTemplate
        {

            get
            {
                return _isEnabledJobTemplate;
            }
            set
            {
                _isEnabledJobTemplate = value;
                RaisePropertyChanged(() => IsEnabledJobTemplate);
            }
        }
        /// <summary>
        /// Plain enable flag for the SI picker. Setting it runs no other code.
        /// </summary>
        public bool IsEnabledSIPicker
        {

            get
            {
                return _isEnabledSIPicker;
            }
            set
            {
                _isEnabledSIPicker = value;
                RaisePropertyChanged(() => IsEnabledSIPicker);
            }
        }
        /// <summary>
        /// Re-entering the current percentage returns early, so DiscountPercentageChanged runs only
        /// on a real change.
        /// </summary>
        public decimal DiscountPercent
        {
            get
            {
                return _discountPercent;
            }
            set
            {
                // Decimal equality compares by value, not by scale. Setting 10.00 while 10 is
                // stored returns here without notifying or recalculating.
                if (_discountPercent == value)
                    return;

                _discountPercent = value;
                RaisePropertyChanged(() => DiscountPercent);

                // The recalculation runs after the new value is stored and announced, so it reads
                // the updated percentage.
                DiscountPercentageChanged();
            }
        }

        /// <summary>
        /// SubTotal, Discount, VAT and Total are plain holders. Setting one does not recompute the
        /// others; the caller has to keep them in step.
        /// </summary>
        public decimal SubTotal
        {
            get
            {
                return _subTotal;
            }
            set
            {
                _subTotal = value;
                RaisePropertyChanged(() => SubTotal);
            }
        }

        /// <summary>
        /// Plain holder. DiscountPercentageChanged and similar follow-up methods can write it, but
        /// this setter does not derive it from DiscountPercent.
        /// </summary>
        public decimal Discount
        {
            get
            {
                return _discount;
            }
            set
            {
                _discount = value;
                RaisePropertyChanged(() => Discount);
            }
        }
        /// <summary>
        /// Stored as given. Nothing in this setter recomputes Total or DiscountVAT from it.
        /// </summary>
        public decimal VAT
        {
            get
            {
                return _vat;
            }
            set
            {
                _vat = value;
                RaisePropertyChanged(() => VAT);
            }
        }
        /// <summary>
        /// Stored as given. The setter does not check it against SubTotal, Discount and VAT.
        /// </summary>
        public decimal Total
        {
            get
            {
                return _total;
            }
            set
            {
                _total = value;
                RaisePropertyChanged(() => Total);
            }
        }

        /// <summary>
        /// The document number as text. It is separate from DocNumberLabel, which holds its own
        /// string.
        /// </summary>
        public string DocNumber
        {
            get
            {
                return _docNumber;
            }
            set
            {
                _docNumber = value;
                RaisePropertyChanged(() => DocNumber);
            }
        }

        /// <summary>
        /// After the type is announced, SetForeColor runs, so any colour that depends on the
        /// document type is refreshed on every assignment.
        /// </summary>
        public string DocumentType
        {
            get
            {
                return _documentType;
            }
            set
            {
                // There is no equality check, so assigning the same type again still raises the
                // notification and runs SetForeColor.
                _documentType = value;
                RaisePropertyChanged(() => DocumentType);

                SetForeColor();
            }
        }

        /// <summary>
        /// This is stored as given and is not derived from the line margins in this setter.
        /// </summary>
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
        /// Plain holder for the discount's VAT part. It is not derived from Discount or VAT in this
        /// setter.
        /// </summary>
        public decimal DiscountVAT
        {
            get
            {
                return _discountVAT;
            }
            set
            {
                _discountVAT = value;
                RaisePropertyChanged(() => DiscountVAT);
            }
        }
        #endregion

        #region menu strip

        /// <summary>
        /// This and the menu strip flags that follow are independent holders. Setting one changes
        /// none of the others and runs no follow-up code.
        /// </summary>
        public bool IsBuyoutCostEnabled
        {
            get
            {
                return _isBuyoutCostEnabled;
            }
            set
            {
                _isBuyoutCostEnabled = value;
                RaisePropertyChanged(() => IsBuyoutCostEnabled);
            }
        }

        public bool IsItemImportEnabled
        {
            get
            {
                return _isItemImportEnabled;
            }
            set
            {
                _isItemImportEnabled = value;
                RaisePropertyChanged(() => IsItemImportEnabled);
            }
        }

        public bool IsItemEnquiriesEnabled
        {
            get
            {
                return _isItemEnquiriesEnabled;
            }
            set
            {
                _isItemEnquiriesEnabled = value;
                RaisePropertyChanged(() => IsItemEnquiriesEnabled);
            }
        }

        public bool IsViewImagesEnabled
        {
            get
            {
                return _isViewImagesEnabled;
            }
            set
            {
                _isViewImagesEnabled = value;
                RaisePropertyChanged(() => IsViewImagesEnabled);
            }
        }
        /// <summary>
        /// Not linked to the per-item menu flags above. Turning this off leaves their stored values
        /// as they were.
        /// </summary>
        public bool IsMenuStrip1Enabled
        {
            get
            {
                return _isMenuStrip1Enabled;
            }
            set
            {
                _isMenuStrip1Enabled = value;
                RaisePropertyChanged(() => IsMenuStrip1Enabled);
            }
        }

        /// <summary>
        /// Kept separately from IsMenuStrip1Enabled. Nothing here ties the tool strip flag to the
        /// menu strip flag.
        /// </summary>
        public bool IsToolStrip1Enabled
        {
            get
            {
                return _isToolStrip1Enabled;
            }
            set
            {
                _isToolStrip1Enabled = value;
                RaisePropertyChanged(() => IsToolStrip1Enabled);
            }
        }

        #endregion

        #region record

        /// <summary>
        /// Repeating the current value returns early, so RecordEnabled runs once per actual change,
        /// not on every binding refresh.
        /// </summary>
        public bool IsRecordEnabled
        {
            get
            {
                return _isRecordEnabled;
            }
            set
            {
                if (_isRecordEnabled == value)
                    return;

                _isRecordEnabled = value;
                RaisePropertyChanged(() => IsRecordEnabled);

                // RecordEnabled runs after the notification, so bindings already show the new
                // record state when it starts its work.
                RecordEnabled();
            }
        }

        /// <summary>
        /// These type totals are strings, so they hold display text. Nothing in these setters
        /// parses them or sums them into SubTotal.
        /// </summary>
        public string InventoryTypeTotal
        {
            get
            {
                return _inventoryTypeTotal;
            }
            set
            {
                _inventoryTypeTotal = value;
                RaisePropertyChanged(() => InventoryTypeTotal);
            }
        }

        /// <summary>
        /// Plain text holder like InventoryTypeTotal. Setting it triggers no recalculation.
        /// </summary>
        public string LabourTypeTotal
        {
            get
            {
                return _labourTypeTotal;
            }
            set
            {
                _labourTypeTotal = value;
                RaisePropertyChanged(() => LabourTypeTotal);
            }
        }

        /// <summary>
        /// Plain text holder for the buyout total. It is set by callers and not computed here.
        /// </summary>
        public string BuyoutTypeTotal
        {
            get
            {
                return _buyoutTypeTotal;
            }
            set
            {
                _buyoutTypeTotal = value;
                RaisePropertyChanged(() => BuyoutTypeTotal);
            }
        }

        /// <summary>
        /// Plain text holder for the recovery total. It is set by callers and not computed here.
        /// </summary>
        public string RecoveryTypeTotal
        {
            get
            {
                return _recoveryTypeTotal;
            }
            set
            {
                _recoveryTypeTotal = value;
                RaisePropertyChanged(() => RecoveryTypeTotal);
            }
        }

        /// <summary>
        /// Separate from IsRecordEnabled. Changing this button flag does not call RecordEnabled.
        /// </summary>
        public bool IsEnabledRecordButton
        {
            get
            {
                return _isEnabledRecordButton;
            }
            set
            {
                _isEnabledRecordButton = value;
                RaisePropertyChanged(() => IsEnabledRecordButton);
            }
        }

        /// <summary>
        /// Assigning the selection only stores it and announces it; it triggers no recalculation.
        /// </summary>
        public ProcessDocEntity SelectedProcessDocEntity
        {
            get
            {
                return _selectedProcessDocEntity;
            }
            set
            {
                _selectedProcessDocEntity = value;
                RaisePropertyChanged(() => SelectedProcessDocEntity);
            }
        }
        #endregion

        #region notes

        /// <summary>
        /// Plain text holder. It is not trimmed or length-checked in this setter, so null and empty
        /// values are stored as given.
        /// </summary>
        public string Reference
        {
            get
            {
                return _reference;
            }
            set
            {
                _reference = value;
                RaisePropertyChanged(() => Reference);
            }
        }

        /// <summary>
        /// Stored exactly as given, with no trimming or validation.
        /// </summary>
        public string AdditionalInfo
        {
            get
            {
                return _additionalInfo;
            }
            set
            {
                _additionalInfo = value;
                RaisePropertyChanged(() => AdditionalInfo);
            }
        }
        /// <summary>
        /// Stored exactly as given. No other property reacts when the notes change.
        /// </summary>
        public string Notes
        {
            get
            {
                return _notes;
            }
            set
            {
                _notes = value;
                RaisePropertyChanged(() => Notes);
            }
        }
        /// <summary>
        /// Plain text holder for warehouse information, stored exactly as given.
        /// </summary>
        public string WarehouseInfo
        {
            get
            {
                return _warehouseInfo;
            }
            set
            {
                _warehouseInfo = value;
                RaisePropertyChanged(() => WarehouseInfo);
            }
        }
        #endregion

        #region dated tab

        /// <summary>
        /// Only assigning a different object raises this notification. Changes made to members of
        /// the current summary object do not notify through this property.
        /// </summary>
        public SummaryOfWorshopEntityNew SummaryOfWorshop
        {
            get
            {
                return _summaryOfWorshop;
            }
            set
            {
                _summaryOfWorshop = value;
                RaisePropertyChanged(() => SummaryOfWorshop);
            }
        }

        /// <summary>
        /// The minimum and maximum dates are not checked against each other here. A minimum later
        /// than the maximum is stored as given.
        /// </summary>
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
        /// Independent of MinDocumentDate. It is stored without comparing it to the minimum or to
        /// the required-date range.
        /// </summary>
        public DateTime MaxDocumentDate
        {
            get
            {
                return _maxDocumentDate;
            }
            set
            {
                _maxDocumentDate = value;
                RaisePropertyChanged(() => MaxDocumentDate);
            }
        }

        /// <summary>
        /// The required-date limits are kept apart from the document-date limits. Nothing here
        /// requires the required range to fall inside the document range.
        /// </summary>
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
        /// Stored as given. A value earlier than MinRequiredDate is accepted without a check.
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

        #endregion

        #region revision numbers

        /// <summary>
        /// This has no equality check. Re-selecting the same revision still calls
        /// SelectedRevisionNumberChanged.
        /// </summary>
        public string SelectedRevisionNumber
        {
            get
            {
                return _selectedRevisionNumber;
            }
            set
            {
                // A null or empty revision is stored and passed on to
                // SelectedRevisionNumberChanged as it is. This setter does not check it against
                // RevisionNumbers.
                _selectedRevisionNumber = value;

                // The change is announced before the handler runs, so the handler reads the newly
                // selected revision.
                RaisePropertyChanged(() => SelectedRevisionNumber);

                SelectedRevisionNumberChanged();
            }
        }

        /// <summary>
        /// A List&lt;string&gt; raises no events of its own. Adding to the current list changes
        /// nothing on screen; only assigning a new list notifies bound views.
        /// </summary>
        public List<string> RevisionNumbers
        {
            get
            {
                return _revisionNumbers;
            }
            set
            {
                _revisionNumbers = value;
                RaisePropertyChanged(() => RevisionNumbers);
            }
        }
        #endregion

        #region weight and volumetric

        /// <summary>
        /// The weight button flag is kept apart from IsWeightEnabled. Setting one leaves the other
        /// unchanged.
        /// </summary>
        public bool IsWeightBtnEnabled
        {
            get
            {
                return _isWeightBtnEnabled;
            }
            set
            {
                _isWeightBtnEnabled = value;
                RaisePropertyChanged(() => IsWeightBtnEnabled);
            }
        }

        /// <summary>
        /// Plain enable flag for the weight entry. Setting it does not clear or recompute Weight.
        /// </summary>
        public bool IsWeightEnabled
        {
            get
            {
                return _isWeightEnabled;
            }
            set
            {
                _isWeightEnabled = value;
                RaisePropertyChanged(() => IsWeightEnabled);
            }
        }
        /// <summary>
        /// Plain enable flag for the delivery method control. Disabling it leaves
        /// SelectedDeliveryMethod and its totals as they are.
        /// </summary>
        public bool IsDeliverMethodEnabled
        {
            get
            {
                return _isDeliverMethodEnabled;
            }
            set
            {
                _isDeliverMethodEnabled = value;
                RaisePropertyChanged(() => IsDeliverMethodEnabled);
            }
        }
        /// <summary>
        /// Plain enable flag for the volumetric entry. Setting it does not clear or recompute
        /// Volumetric.
        /// </summary>
        public bool IsVolumetricEnabled
        {
            get
            {
                return _isVolumetricEnabled;
            }
            set
            {
                _isVolumetricEnabled = value;
                RaisePropertyChanged(() => IsVolumetricEnabled);
            }
        }

        /// <summary>
        /// Plain integer holder. Setting it runs no follow-up code and is not range-checked.
        /// </summary>
        public int Module
        {
            get
            {
                return _module;
            }
            set
            {
                _module = value;
                RaisePropertyChanged(() => Module);
            }
        }

        /// <summary>
        /// Stored as given. Setting Weight does not recalculate totals, unlike
        /// SelectedDeliveryMethod.
        /// </summary>
        public decimal Weight
        {
            get
            {
                return _weight;
            }
            set
            {
                _weight = value;
                RaisePropertyChanged(() => Weight);
            }
        }

        /// <summary>
        /// Stored as given. Nothing here derives it from Weight, and it does not trigger
        /// CalcTotals.
        /// </summary>
        public decimal Volumetric
        {
            get
            {
                return _volumetric;
            }
            set
            {
                _volumetric = value;
                RaisePropertyChanged(() => Volumetric);
            }
        }

        #endregion

        #region delivery method

        /// <summary>
        /// There is no equality check here. Every assignment, including the same method again,
        /// reruns CalcTotals(false).
        /// </summary>
        public string SelectedDeliveryMethod
        {
            get
            {
                return _selectedDeliveryMethod;
            }
            set
            {
                // A null value, for example from a cleared selection, is stored and still leads to
                // CalcTotals(false).
                _selectedDeliveryMethod = value;

                RaisePropertyChanged(() => SelectedDeliveryMethod);

                // Totals are recalculated only after the new method is stored, so the delivery
                // choice is already in place when they are built.
                CalcTotals(false);
            }
        }

        /// <summary>
        /// Replacing the list does not reset SelectedDeliveryMethod or run CalcTotals. Only
        /// choosing a method recalculates.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<string> DeliveryMethodList
        {
            get
            {
                return _deliveryMethodList;
            }
            set
            {
                _deliveryMethodList = value;
                RaisePropertyChanged(() => DeliveryMethodList);
            }
        }

        /// <summary>
        /// Visibility flag only. Hiding the control leaves the selected method and any totals built
        /// from it in place.
        /// </summary>
        public bool IsDeliveryMethodVisible
        {
            get
            {
                return _isDeliveryMethodVisible;
            }
            set
            {
                _isDeliveryMethodVisible = value;
                RaisePropertyChanged(() => IsDeliveryMethodVisible);
            }
        }

        /// <summary>
        /// Unlike SelectedDeliveryMethod, changing the cost does not call CalcTotals. The totals
        /// keep their previous values until something else recalculates them.
        /// </summary>
        public decimal DeliveryCost
        {
            get
            {
                return _deliveryCost;
            }
            set
            {
                _deliveryCost = value;
                RaisePropertyChanged(() => DeliveryCost);
            }
        }

        /// <summary>
        /// Only marks the cost field as read-only for the view. Assigning DeliveryCost from code
        /// still works whatever this flag holds.
        /// </summary>
        public bool IsDeliveryCostReadOnly
        {
            get
            {
                return _isDeliveryCostReadOnly;
            }
            set
            {
                _isDeliveryCostReadOnly = value;
                RaisePropertyChanged(() => IsDeliveryCostReadOnly);
            }
        }

        #endregion

        #region exchange


        /// <summary>
        /// The ExchangeValue setter reads this flag. Making the controls visible again does not
        /// recalculate margins for a rate that was stored while they were hidden.
        /// </summary>
        public bool IsExchangeVisible
        {
            get
            {
                return _isExchangeVisible;
            }
            set
            {
                _isExchangeVisible = value;
                RaisePropertyChanged(() => IsExchangeVisible);
            }
        }

        /// <summary>
        /// Setting the same rate again returns at once, so the per-line margins are only
        /// recalculated when the rate really changes.
        /// </summary>
        public decimal ExchangeValue
        {
            get
            {
                return _exchangeValue;
            }
            set
            {
                // For example, with 1.00 stored, assigning 1.00 returns here. Assigning 1.25
                // stores the rate. If the first line has a Number and the exchange controls are
                // visible, each line with a Number then gets GetLineMarginPercentage(i).
                if (_exchangeValue == value)
                    return;

                // The field is assigned before the loop below, so anything the loop reads through
                // ExchangeValue already sees the new rate.
                _exchangeValue = value;
                // The notification goes out before the checks below. Bindings always see the new
                // rate, even when the margins are then left unchanged.
                RaisePropertyChanged(() => ExchangeValue);

                // An empty or missing line collection leaves the margins untouched; only the rate
                // itself is stored and announced.
                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count() > 0)
                {
                    // The first line decides for the whole grid. If its Number is empty, no line
                    // is recalculated, even when later lines do have a Number.
                    if (string.IsNullOrEmpty(ProcessDocDTEntities.FirstOrDefault().Number))
                        return;

                    // While the exchange controls are hidden, the rate is stored but line margins
                    // keep their previous values.
                    if (!IsExchangeVisible)
                        return;

                    // This walks the lines by index, so GetLineMarginPercentage receives the same
                    // position as the line being updated.
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        // Lines without a Number keep their current margin, so blank rows are
                        // skipped rather than given a computed value.
                        if (!string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(i).Number))
                            ProcessDocDTEntities.ElementAt(i).MarginPercentage = GetLineMarginPercentage(i);
                    }
                }
            }
        }
        /// <summary>
        /// Kept apart from the button and spin edit flags below. Setting one changes neither of the
        /// others.
        /// </summary>
        public bool IsExchangeEnabled
        {
            get
            {
                return _isExchangeEnabled;
            }
            set
            {
                _isExchangeEnabled = value;
                RaisePropertyChanged(() => IsExchangeEnabled);
            }
        }

        /// <summary>
        /// Plain enable flag for the exchange button. It does not affect IsExchangeVisible or the
        /// margin recalculation.
        /// </summary>
        public bool IsExchangeBtnEnabled
        {
            get
            {
                return _isExchangeBtnEnabled;
            }
            set
            {
                _isExchangeBtnEnabled = value;
                RaisePropertyChanged(() => IsExchangeBtnEnabled);
            }
        }

        /// <summary>
        /// Only switches the spin edit on or off. ExchangeValue can still be assigned from code
        /// while it is disabled.
        /// </summary>
        public bool IsExchangeSpinEditEnabled
        {
            get
            {
                return _isExchangeSpinEditEnabled;
            }
            set
            {
                _isExchangeSpinEditEnabled = value;
                RaisePropertyChanged(() => IsExchangeSpinEditEnabled);
            }
        }
        #endregion

        #region template tab

        /// <summary>
        /// Assigning a new collection notifies bound views. Edits inside the current collection
        /// report through ObservableCollection's own events.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<InvPriceEntity> PriceEntities
        {
            get
            {
                return _priceEntities;
            }
            set
            {
                _priceEntities = value;
                RaisePropertyChanged(() => PriceEntities);
            }
        }
        #endregion

        #region item grid


        /// <summary>
        /// This and the other editing flags for the item grid are independent holders. Setting one
        /// does not change the others.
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

        /// <summary>
        /// Plain editing switch for the location column. Setting it runs no other code.
        /// </summary>
        public bool IsAllowEditingLocation
        {
            get
            {
                return _isAllowEditingLocation;
            }
            set
            {
                _isAllowEditingLocation = value;
                RaisePropertyChanged(() => IsAllowEditingLocation);
            }
        }

        /// <summary>
        /// Plain editing switch for the quantity column, kept separately from IsQuantityButtonShow.
        /// </summary>
        public bool IsAllowEditingQty
        {
            get
            {
                return _isAllowEditingQty;
            }
            set
            {
                _isAllowEditingQty = value;
                RaisePropertyChanged(() => IsAllowEditingQty);
            }
        }

        /// <summary>
        /// This is independent of IsAllowEditingQty. Nothing in this setter keeps the two in step.
        /// </summary>
        public bool IsQuantityButtonShow
        {
            get
            {
                return _isQuantityButtonShow;
            }
            set
            {
                _isQuantityButtonShow = value;
                RaisePropertyChanged(() => IsQuantityButtonShow);
            }
        }

        /// <summary>
        /// Independent of IsMarginGridColShow. The margin column can be editable while hidden,
        /// because nothing here keeps the two flags consistent.
        /// </summary>
        public bool IsAllowEditingMarginPercentage
        {
            get
            {
                return _isAllowEditingMarginPercentage;
            }
            set
            {
                _isAllowEditingMarginPercentage = value;
                RaisePropertyChanged(() => IsAllowEditingMarginPercentage);
            }
        }

        /// <summary>
        /// Visibility only. Hiding the margin column does not stop ExchangeValue from rewriting
        /// line margins.
        /// </summary>
        public bool IsMarginGridColShow
        {
            get
            {
                return _isMarginGridColShow;
            }
            set
            {
                _isMarginGridColShow = value;
                RaisePropertyChanged(() => IsMarginGridColShow);
            }
        }

        /// <summary>
        /// Plain visibility flag for the margin total. It does not recompute TotalMarginPercentage.
        /// </summary>
        public bool IsMarginTotalVisible
        {
            get
            {
                return _isMarginTotalVisible;
            }
            set
            {
                _isMarginTotalVisible = value;
                RaisePropertyChanged(() => IsMarginTotalVisible);
            }
        }

        /// <summary>
        /// The tax code column and the tax column have separate flags. Setting one leaves the other
        /// as it was.
        /// </summary>
        public bool IsVisibleGridColTaxCode
        {
            get
            {
                return _isVisibleGridColTaxCode;
            }
            set
            {
                _isVisibleGridColTaxCode = value;
                RaisePropertyChanged(() => IsVisibleGridColTaxCode);
            }
        }

        /// <summary>
        /// Plain visibility flag for the tax column. Setting it does not change VAT or any line
        /// tax.
        /// </summary>
        public bool IsVisibleGridColTax
        {
            get
            {
                return _isVisibleGridColTax;
            }
            set
            {
                _isVisibleGridColTax = value;
                RaisePropertyChanged(() => IsVisibleGridColTax);
            }
        }

        /// <summary>
        /// Plain editing switch for the amount column. Setting it triggers no recalculation of
        /// totals.
        /// </summary>
        public bool IsAllowEditingAmount
        {
            get
            {
                return _isAllowEditingAmount;
            }
            set
            {
                _isAllowEditingAmount = value;
                RaisePropertyChanged(() => IsAllowEditingAmount);
            }
        }

        /// <summary>
        /// This is a plain holder; nothing here ties it to SubTotal.
        /// </summary>
        public decimal MatrixSubTotal
        {
            get
            {
                return _matrixSubTotal;
            }
            set
            {
                _matrixSubTotal = value;
                RaisePropertyChanged(() => MatrixSubTotal);
            }
        }
        #endregion

        #region convert grid

        /// <summary>
        /// Text holder separate from DocNumber. Setting either one does not update the other.
        /// </summary>
        public string DocNumberLabel
        {
            get
            {
                return _docNumberLabel;
            }
            set
            {
                _docNumberLabel = value;
                RaisePropertyChanged(() => DocNumberLabel);
            }
        }
        /// <summary>
        /// Kept apart from IsConvertVisible. A hidden convert control can still be flagged as
        /// enabled.
        /// </summary>
        public bool IsConvertEnabled
        {
            get
            {
                return _isConvertEnabled;
            }
            set
            {
                _isConvertEnabled = value;
                RaisePropertyChanged(() => IsConvertEnabled);
            }
        }
        /// <summary>
        /// Plain enable flag for preview. Setting it runs no other code.
        /// </summary>
        public bool IsPreviewEnabled
        {
            get
            {
                return _isPreviewEnabled;
            }
            set
            {
                _isPreviewEnabled = value;
                RaisePropertyChanged(() => IsPreviewEnabled);
            }
        }
        /// <summary>
        /// Visibility only. It does not change IsConvertEnabled.
        /// </summary>
        public bool IsConvertVisible
        {
            get
            {
                return _isConvertVisible;
            }
            set
            {
                _isConvertVisible = value;
                RaisePropertyChanged(() => IsConvertVisible);
            }
        }
        /// <summary>
        /// The issue-work enable flag and IsVisibleIssueWorkBtn are independent holders. Nothing
        /// here keeps them in step.
        /// </summary>
        public bool IsEnabledIssueWork
        {
            get
            {
                return _isEnabledIssueWork;
            }
            set
            {
                _isEnabledIssueWork = value;
                RaisePropertyChanged(() => IsEnabledIssueWork);
            }
        }
        /// <summary>
        /// Plain visibility flag for the issue-work button. It does not change IsEnabledIssueWork.
        /// </summary>
        public bool IsVisibleIssueWorkBtn
        {
            get
            {
                return _isVisibleIssueWorkBtn;
            }
            set
            {
                _isVisibleIssueWorkBtn = value;
                RaisePropertyChanged(() => IsVisibleIssueWorkBtn);
            }
        }

        /// <summary>
        /// Plain visibility flag for the job quantity column. It is independent of the invoiced
        /// quantity column below.
        /// </summary>
        public bool IsVisibleJobQtyCol
        {
            get
            {
                return _isVisibleJobQtyCol;
            }
            set
            {
                _isVisibleJobQtyCol = value;
                RaisePropertyChanged(() => IsVisibleJobQtyCol);
            }
        }

        /// <summary>
        /// Plain visibility flag for the invoiced quantity column. Setting it runs no other code.
        /// </summary>
        public bool IsVisibleInvoicedQtyCol
        {
            get
            {
                return _isVisibleInvoicedQtyCol;
            }
            set
            {
                _isVisibleInvoicedQtyCol = value;
                RaisePropertyChanged(() => IsVisibleInvoicedQtyCol);
            }
        }

        #endregion
        #endregion
    }
}
