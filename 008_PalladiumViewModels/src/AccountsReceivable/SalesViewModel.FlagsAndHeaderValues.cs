/*
 * Holds the bindable header values and UI switches of the sales view model: enabled, visible,
 * checked and read-only flags, plus the header strings and dates the view binds to. Each setter
 * stores its backing field and raises PropertyChanged through MvvmLight's expression-based
 * RaisePropertyChanged. DocumentDate is the only setter that checks for equality, so assigning an
 * unchanged value to any other property still notifies the view and reruns its side effects. A few
 * setters call into the rest of the class: ticking repair zeroes line prices and reruns the grid's
 * after-edit step, and changing payment, delivery method, terms, document form, document type or
 * document number triggers recalculation or lookups.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Threading;
using DevExpress.XtraExport;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Core.Native;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Reports;
using GrapeCity.ActiveReports.Document.Extensibility;
using Palladium.Common.Shared;
using GrapeCity.ActiveReports;
using Microsoft.VisualBasic;
using DevExpress.Xpf.Editors;
using Palladium.Model;
using DevExpress.Xpf.Grid;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region "Business Logic Functions"
        /// <summary>
        /// Separate from IsDocumentFormChecked. Ticking the box never changes this flag, so whether
        /// the checkbox can be clicked is decided only by whatever code assigns it.
        /// </summary>
        public bool IsDocumentFormChkEnabled
        {
            get { return _isDocumentFormChkEnabled; }
            set
            {
                _isDocumentFormChkEnabled = value;
                RaisePropertyChanged(() => IsDocumentFormChkEnabled);
            }
        }

        /// <summary>
        /// The field is stored and the view notified before the transaction-type branch runs. Code
        /// reached from RaisePropertyChanged therefore already sees the new checked state. For any
        /// transaction type other than invoice or credit note, the setter only stores and notifies.
        /// </summary>
        public bool IsDocumentFormChecked
        {
            get { return _isDocumentFormChecked; }
            set
            {
                _isDocumentFormChecked = value;
                RaisePropertyChanged(() => IsDocumentFormChecked);

                // The side effects below apply only to AR invoices and credit notes. Other sales
                // types keep the document-form selector's enabled state as it was.
                if (_transactionType == ARSalesType.AR_Invoice || _transactionType == ARSalesType.Credit_Note)
                {
                    if (SystemVariables.IsHybridApplication)
                    {
                        // In a hybrid application the choice is also written to the shared user
                        // settings, so the "all document forms" preference persists beyond this
                        // view model. Outside hybrid mode it stays local.
                        NorreLio.Palladium.Common.Settings.mSysVariables.PL_UserSettings.SalesDocFormAll = IsDocumentFormChecked;
                    }

                    // The selector is enabled exactly when the "all forms" box is cleared. Ticking
                    // it sets IsDocumentFormEnabled to false; clearing it sets it to true.
                    IsDocumentFormEnabled = !IsDocumentFormChecked;
                }
            }
        }

        /// <summary>
        /// IsRepairVisible and IsRepairEnabled only notify. Neither touches line prices; only
        /// IsRepairChecked does.
        /// </summary>
        public bool IsRepairVisible
        {
            get { return _isRepairVisible; }
            set
            {
                _isRepairVisible = value;
                RaisePropertyChanged(() => IsRepairVisible);
            }
        }

        public bool IsRepairEnabled
        {
            get { return _isRepairEnabled; }
            set
            {
                _isRepairEnabled = value;
                RaisePropertyChanged(() => IsRepairEnabled);
            }
        }

        /// <summary>
        /// Ticking repair forces every line that has an item number to a zero price and pushes each
        /// change through GridAfterEdit, as if the user had typed zero in the price cell.
        /// </summary>
        public bool IsRepairChecked
        {
            get { return _isRepairChecked; }
            set
            {
                _isRepairChecked = value;
                RaisePropertyChanged(() => IsRepairChecked);

                // Only a transition to true does anything. Clearing the box does not restore the
                // old prices. A null SalesEntities skips the loop without error.
                if (IsRepairChecked && SalesEntities != null)
                {
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        if (!string.IsNullOrEmpty(SalesEntities.ElementAt(i).Number))
                        {
                            SalesEntities.ElementAt(i).Price = 0;
                            // The price is written first, then GridAfterEdit receives the Price
                            // column's description name and the row index, so the follow-up edit
                            // logic runs against the already-zeroed value.
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true), i, false, false);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// IsFieldEnabled and IsFieldDateEnabled are independent, so date fields can be locked
        /// while other header fields stay editable, or the reverse.
        /// </summary>
        public bool IsFieldEnabled
        {
            get { return _isFieldEnabled; }
            set
            {
                _isFieldEnabled = value;
                RaisePropertyChanged(() => IsFieldEnabled);
            }
        }

        public bool IsFieldDateEnabled
        {
            get { return _isFieldDateEnabled; }
            set
            {
                _isFieldDateEnabled = value;
                RaisePropertyChanged(() => IsFieldDateEnabled);
            }
        }

        /// <summary>
        /// Besides notifying, the setter passes the raw read-only value to EnableNotes. That call
        /// runs on every assignment, even when the value is unchanged.
        /// </summary>
        public bool IsNotesReadOnly
        {
            get { return _isNotesReadOnly; }
            set
            {
                _isNotesReadOnly = value;
                RaisePropertyChanged(() => IsNotesReadOnly);
                // The argument is the read-only flag itself, not its inverse, so EnableNotes(true)
                // is called when the notes become read-only.
                EnableNotes(value);
            }
        }

        /// <summary>
        /// Plain notifying flag with no follow-up logic in its setter.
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

        /// <summary>
        /// The import, enquiry and image-view flags are independent switches; setting one has no
        /// effect on the others.
        /// </summary>
        public bool IsItemImportEnabled
        {
            get { return _isItemImportEnabled; }
            set
            {
                _isItemImportEnabled = value;
                RaisePropertyChanged(() => IsItemImportEnabled);
            }
        }

        public bool IsExcelOrderImportEnabled
        {
            get { return _isExcelOrderImportEnabled; }
            set
            {
                _isExcelOrderImportEnabled = value;
                RaisePropertyChanged(() => IsExcelOrderImportEnabled);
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

        /// <summary>
        /// The three VAT number flags are separate: the field and its caption text can be shown or
        /// hidden individually, and enabling is tracked apart from visibility.
        /// </summary>
        public bool IsVATNoVisible
        {
            get { return _isVATNoVisible; }
            set
            {
                _isVATNoVisible = value;
                RaisePropertyChanged(() => IsVATNoVisible);
            }
        }

        public bool IsVATNoTextVisible
        {
            get { return _isVATNoTextVisible; }
            set
            {
                _isVATNoTextVisible = value;
                RaisePropertyChanged(() => IsVATNoTextVisible);
            }
        }

        public bool IsVATNoEnabled
        {
            get { return _isVATNoEnabled; }
            set
            {
                _isVATNoEnabled = value;
                RaisePropertyChanged(() => IsVATNoEnabled);
            }
        }

        /// <summary>
        /// Visibility and enabled state of the department field are kept in two separate flags that
        /// this code never links.
        /// </summary>
        public bool IsDepartmentVisible
        {
            get { return _isDepartmentVisible; }
            set
            {
                _isDepartmentVisible = value;
                RaisePropertyChanged(() => IsDepartmentVisible);
            }
        }

        public bool IsDepartmentEnabled
        {
            get { return _isDepartmentEnabled; }
            set
            {
                _isDepartmentEnabled = value;
                RaisePropertyChanged(() => IsDepartmentEnabled);
            }
        }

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
        /// Four independent exchange flags (area visible, area enabled, spin editor, button). None
        /// is derived from another, so callers must set each one they need.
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
        /// The credit-note reason's visibility and the credit-note control's enabled state are set
        /// separately.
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
        public bool IsStatusTypeEnabled
        {
            get { return _isStatusTypeEnabled; }
            set
            {
                _isStatusTypeEnabled = value;
                RaisePropertyChanged(() => IsStatusTypeEnabled);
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
        /// <summary>
        /// Plain notifying flag with no side effects.
        /// </summary>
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
        /// The weight button and the weight field have separate enabled flags.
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
        /// IsDeliverMethodEnabled and IsDeliveryMethodVisible are distinct properties that must be
        /// set on their own. IsDeliveryCostReadOnly is likewise independent of both.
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
        /// Discount percentage and discount VAT enabling are stored separately.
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
        /// The three history flags (drop-down enabled, separator visible, bookmarks visible) do not
        /// update one another.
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
        /// Plain notifying flag with no follow-up logic in its setter.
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
        /// Enabled and visible states for applying to a credit note are separate flags.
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
        /// Each IsAllowEditing flag governs one editing permission on its own. None of these
        /// setters cascades to the others, so a general flag such as IsAllowEditingGridCol does not
        /// change the per-column flags.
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
        public bool IsAllowEditingSerialOrLot
        {
            get { return _isAllowEditingSerialOrLot; }
            set
            {
                _isAllowEditingSerialOrLot = value;
                RaisePropertyChanged(() => IsAllowEditingSerialOrLot);
            }
        }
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
        /// Column visibility flags for tax code, tax and sales person are independent of one
        /// another.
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
        /// Backed by _isVouchersMenushow; the public name and field name differ only in letter
        /// case.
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
        /// Plain notifying flag with no side effects in its setter.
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
        /// Reserve and use-reserve enabling are tracked separately.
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
        /// Plain notifying flag; nothing else in this setter reacts to it.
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
        /// After storing and notifying, the new date is passed to HighlightDays on every
        /// assignment, including when the same date is reassigned.
        /// </summary>
        public DateTime RequiredDatePicker
        {
            get { return _requiredDatePicker; }
            set
            {
                _requiredDatePicker = value;
                RaisePropertyChanged(() => RequiredDatePicker);

                // Called after the notification, so HighlightDays runs with the property already
                // holding the new value.
                HighlightDays(RequiredDatePicker);

            }
        }


        /// <summary>
        /// The only setter here with an equality guard. A binding that writes back the same date
        /// does not rerun DocDateChanged or raise a notification.
        /// </summary>
        public DateTime DocumentDate
        {
            get { return _documentDate; }
            set
            {
                // Return early on an unchanged date; without this, every rebind would repeat the
                // date-change handling.
                if (value == _documentDate) return;
                _documentDate = value;
                // DocDateChanged runs after the field is updated but before the view is notified,
                // so it reads the new date and any properties it sets are raised ahead of
                // DocumentDate itself.
                DocDateChanged();
                RaisePropertyChanged(() => DocumentDate);
            }
        }

        /// <summary>
        /// Title and TitleIcon are plain text values shown as-is; nothing here formats or validates
        /// them.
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

        public string TitleIcon
        {
            get { return _titleIcon; }
            set
            {
                _titleIcon = value;
                RaisePropertyChanged(() => TitleIcon);
            }
        }
        /// <summary>
        /// Menu and button captions are stored as given; the setters do no localisation or
        /// formatting.
        /// </summary>
        public string FileRecordMenuText
        {
            get { return _fileRecordMenuText; }
            set
            {
                _fileRecordMenuText = value;
                RaisePropertyChanged(() => FileRecordMenuText);
            }
        }

        public string RecordbtnText
        {
            get { return _recordbtnText; }
            set
            {
                _recordbtnText = value;
                RaisePropertyChanged(() => RecordbtnText);
            }
        }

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
        /// Unlike the other Selected properties, choosing a department triggers no follow-up call.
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

        /// <summary>
        /// Notifies first. It then stops if the new value is null, and otherwise updates
        /// split-payment availability and loads details for the chosen method.
        /// </summary>
        public string SelectedPayment
        {
            get { return _selectedPayment; }
            set
            {
                _selectedPayment = value;
                RaisePropertyChanged(() => SelectedPayment);
                // On null, IsSplitPaymentEnabled keeps its previous value and no payment details
                // are loaded.
                if (SelectedPayment == null) return;
                // C# string equality is ordinal and case-sensitive. Split payment is enabled only
                // when the selection matches SystemVariables.SplitPayment character for character.
                IsSplitPaymentEnabled = SelectedPayment == SystemVariables.SplitPayment;
                GetPaymentMethodDetails();
            }
        }

        /// <summary>
        /// Each assignment, including null or a repeat of the same form, calls
        /// SelectedDocumentItemChanged after notifying.
        /// </summary>
        public string SelectedDocumentForm
        {
            get { return _selectedDocumentForm; }
            set
            {
                _selectedDocumentForm = value;
                RaisePropertyChanged(() => SelectedDocumentForm);
                SelectedDocumentItemChanged();
            }
        }

        /// <summary>
        /// Changing the delivery method empties DeliveryCostList and recalculates totals with
        /// CalcTotals(false). For invoices, transit invoices and sales enquiries, it then also runs
        /// the customer check.
        /// </summary>
        public string SelectedDeliveryMethod
        {
            get { return _selectedDeliveryMethod; }
            set
            {
                _selectedDeliveryMethod = value;
                RaisePropertyChanged(() => SelectedDeliveryMethod);
                // The list is cleared before CalcTotals runs, so the recalculation happens after
                // the previous costs are removed.
                DeliveryCostList.Clear();
                CalcTotals(false);

                // Validate Customer Data
                if (_transactionType == ARSalesType.AR_Invoice || _transactionType == ARSalesType.AR_Transit_Invoice || _transactionType == ARSalesType.Sales_Enquiry)
                    CustomerDataValidationForEnviron();
            }
        }


        /// <summary>
        /// Every assignment reapplies the foreground colour through SetForeColor after notifying.
        /// </summary>
        public string DocumentType
        {
            get { return _documentType; }
            set
            {
                _documentType = value;
                RaisePropertyChanged(() => DocumentType);
                SetForeColor();
            }
        }


        /// <summary>
        /// TermsChanged runs on every assignment, even if the terms text is unchanged or null.
        /// </summary>
        public string SelectedTerms
        {
            get { return _selectedTerms; }
            set
            {
                _selectedTerms = value;
                RaisePropertyChanged(() => SelectedTerms);
                TermsChanged();
            }
        }

        /// <summary>
        /// Text form of the required date. It is stored separately from RequiredDatePicker, and
        /// neither setter updates the other.
        /// </summary>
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
        /// Terms and required-date tooltips are plain strings with no side effects.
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
        /// The total is held as text. The setter does not parse or format it, so callers supply the
        /// display form.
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

        /// <summary>
        /// After notifying, every assignment looks up document and CRM details for the current
        /// CustName and the new number. There is no guard for null, empty or repeated values.
        /// </summary>
        public string DocNumber
        {
            get { return _docNumber; }
            set
            {
                _docNumber = value;
                RaisePropertyChanged(() => DocNumber);
                // CustName is read at the moment DocNumber is set, so the customer name must be
                // assigned first for the lookup to use the right customer.
                GetDocNumberdetailsCRMdetails(CustName, DocNumber);
            }
        }
        #endregion
    }
}
