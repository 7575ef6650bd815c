/*
 * Holds the boolean flags that a sales invoice view binds to for showing, enabling or locking its
 * menu items, toolbar buttons and entry fields. Each property keeps its own backing field, and its
 * setter stores the new value and then raises PropertyChanged, so bound controls re-read the
 * getter. Most setters notify on every assignment, even when the value does not change. A few
 * setters compare first and return early on an unchanged value. Two setters also do more work:
 * IsChangeCustomerVisible copies its value into IsFileEditChangeCustEnabled, and IsNotesReadOnly
 * passes its value to EnableNotes.
 */
using GalaSoft.MvvmLight;
using System.ComponentModel;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Unguarded pattern used by most flags here: assigning false while the field is already
        /// false still writes the field and still raises PropertyChanged, so every binding on this
        /// name re-evaluates on each assignment.
        /// </summary>
        public bool IsReportJournalEntryMenuShow
        {
            get { return _isReportJournalEntryMenuShow; }
            set
            {
                _isReportJournalEntryMenuShow = value;
                // The lambda overload of RaisePropertyChanged takes the property name from the
                // expression instead of a string literal, so renaming the property keeps the
                // notification name in step. The field is written first because handlers read the
                // getter during the event and must see the new value.
                RaisePropertyChanged(() => IsReportJournalEntryMenuShow);
            }
        }
        /// <summary>
        /// Only visibility of the sales-centers menu entry is stored here; it does not change
        /// IsSalesCenterEnabled or IsCentersVisible, which are set separately.
        /// </summary>
        public bool IsSalesCentersMenuShow
        {
            get { return _isSalesCentersMenuShow; }
            set { _isSalesCentersMenuShow = value;
                RaisePropertyChanged(() => IsSalesCentersMenuShow);
            }
        }
        /// <summary>
        /// Independent of IsSalesCentersMenuShow: a caller can hide the menu while leaving this
        /// true, or the reverse, and no setter here keeps them consistent.
        /// </summary>
        public bool IsSalesCenterEnabled
        {
            get { return _isSalesCenterEnabled; }
            set
            {
                _isSalesCenterEnabled = value;
                RaisePropertyChanged(() => IsSalesCenterEnabled);
            }
        }

        public bool IsFileConvertMenuShow
        {
            get { return _isFileConvertMenuShow; }
            set { _isFileConvertMenuShow = value;
                RaisePropertyChanged(() => IsFileConvertMenuShow);
            }
        }

        /// <summary>
        /// New and Open are separate flags with no coupling, so any code that toggles record
        /// commands must set each one it needs.
        /// </summary>
        public bool IsNewEnabled
        {
            get { return _isNewEnabled; }
            set
            {
                _isNewEnabled = value;
                RaisePropertyChanged(() => IsNewEnabled);
            }
        }

        public bool IsOpenEnabled
        {
            get { return _isOpenEnabled; }
            set { _isOpenEnabled = value;
                RaisePropertyChanged(() => IsOpenEnabled);
            }
        }
        /// <summary>
        /// Guarded setter: the compare on the next lines means a repeated assignment produces no
        /// event. Example: starting from false, setting true stores and notifies once; setting true
        /// again returns before the write, so no PropertyChanged is raised.
        /// </summary>
        public bool IsPreviousNumberEnabled
        {
            get { return _isPreviousNumberEnabled; }
            set
            {
                // Returning before the write also skips RaisePropertyChanged, so a listener that
                // depends on being told of every assignment, as the unguarded flags do, receives
                // nothing here for an unchanged value.
                if (_isPreviousNumberEnabled == value) return;
                _isPreviousNumberEnabled = value;
                RaisePropertyChanged(() => IsPreviousNumberEnabled);
            }
        }

        /// <summary>
        /// Same guarded shape as IsPreviousNumberEnabled; the two navigation flags are set
        /// independently, so enabling one does not affect the other.
        /// </summary>
        public bool IsNextNumberEnabled
        {
            get { return _isNextNumberEnabled; }
            set
            {
                if (_isNextNumberEnabled == value) return;
                _isNextNumberEnabled = value;
                RaisePropertyChanged(() => IsNextNumberEnabled);
            }
        }

        /// <summary>
        /// Unguarded; each assignment notifies regardless of the old value.
        /// </summary>
        public bool IsAttachFileEnabled
        {
            get { return _isAttachFileEnabled; }
            set
            {
                _isAttachFileEnabled = value;
                RaisePropertyChanged(() => IsAttachFileEnabled);
            }
        }

        public bool IsOptionalEnabled
        {
            get { return _isOptionalEnabled; }
            set { _isOptionalEnabled = value;
                RaisePropertyChanged(() => IsOptionalEnabled);
            }
        }

        public bool IsViewPriceEnabled
        {
            get { return _isViewPriceEnabled; }
            set
             {
                _isViewPriceEnabled = value;
                RaisePropertyChanged(() => IsViewPriceEnabled);
            }
        }

        /// <summary>
        /// Unguarded flag for the file-record menu; it is not linked to IsRecordEnabled, which is
        /// guarded and set on its own.
        /// </summary>
        public bool IsMenuFileRecordEnabled
        {
            get { return _isMenuFileRecordEnabled; }
            set
            {
                _isMenuFileRecordEnabled = value;
                RaisePropertyChanged(() => IsMenuFileRecordEnabled);
            }
        }

        /// <summary>
        /// Adjust, Credit and Convert each have separate Enabled and Visible flags; setting one of
        /// a pair never changes its partner, so a visible but disabled item or a hidden but enabled
        /// one are both possible states.
        /// </summary>
        public bool IsAdjustEnabled
        {
            get { return _isAdjustEnabled; }
            set { _isAdjustEnabled = value;
                RaisePropertyChanged(() => IsAdjustEnabled);
            }
        }

        public bool IsAdjustVisible
        {
            get { return _isAdjustVisible; }
            set { _isAdjustVisible = value;
                RaisePropertyChanged(() => IsAdjustVisible);
            }
        }

        public bool IsCreditEnabled
        {
            get { return _isCreditEnabled; }
            set { _isCreditEnabled = value;
                RaisePropertyChanged(() => IsCreditEnabled);
            }
        }

        public bool IsCreditVisible
        {
            get { return _isCreditVisible; }
            set { _isCreditVisible = value;
                RaisePropertyChanged(() => IsCreditVisible);
            }
        }


        /// <summary>
        /// Kept apart from IsCreditVisible; hiding credit does not hide the edit-credit entry
        /// unless the caller also sets this.
        /// </summary>
        public bool IsEditCreditVisible
        {
            get { return _isEditCreditVisible; }
            set { _isEditCreditVisible = value;
                RaisePropertyChanged(() => IsEditCreditVisible);
            }
        }

        public bool IsConvertEnabled
        {
            get { return _isConvertEnabled; }
            set { _isConvertEnabled = value;
                RaisePropertyChanged(() => IsConvertEnabled);
            }
        }

        public bool IsConvertVisible
        {
            get { return _isConvertVisible; }
            set { _isConvertVisible = value;
                RaisePropertyChanged(() => IsConvertVisible);
            }
        }

        /// <summary>
        /// A further visibility flag alongside IsConvertVisible, with no dependency between the two
        /// in these setters.
        /// </summary>
        public bool IsConvertDAVisible
        {
            get { return _isConvertDAVisible; }
            set
            {
                _isConvertDAVisible = value;
                RaisePropertyChanged(() => IsConvertDAVisible);
            }
        }

        public bool IsSaveEnabled
        {
            get { return _isSaveEnabled; }
            set { _isSaveEnabled = value;
                RaisePropertyChanged(() => IsSaveEnabled);
            }
        }

        /// <summary>
        /// Recall and bulk recall are stored independently; enabling one does not enable the other.
        /// </summary>
        public bool IsRecallEnabled
        {
            get { return _isRecallEnabled; }
            set
            {
                _isRecallEnabled = value;
                RaisePropertyChanged(() => IsRecallEnabled);
            }
        }

        public bool IsRecallBulkEnabled
        {
            get { return _isRecallBulkEnabled; }
            set { _isRecallBulkEnabled = value;
                RaisePropertyChanged(() => IsRecallBulkEnabled);
            }
        }

        public bool IsCentersVisible
        {
            get { return _isCentersVisible; }
            set { _isCentersVisible = value;
                RaisePropertyChanged(() => IsCentersVisible);
            }
        }

        public bool IsProjectEnabled
        {
            get { return _isProjectEnabled; }
            set { _isProjectEnabled = value;
                RaisePropertyChanged(() => IsProjectEnabled);
            }
        }

        public bool IsRemoveEnabled
        {
            get { return _isRemoveEnabled; }
            set
            {
                _isRemoveEnabled = value;
                RaisePropertyChanged(() => IsRemoveEnabled);
            }
        }

        public bool IsUpsellItemEnabled
        {
            get { return _isUpsellItemEnabled; }
            set
            {
                _isUpsellItemEnabled = value;
                RaisePropertyChanged(() => IsUpsellItemEnabled);
            }
        }
        /// <summary>
        /// Guarded like the navigation flags: an assignment equal to the current value returns
        /// before the write and raises no event.
        /// </summary>
        public bool IsRecordEnabled
        {
            get { return _isRecordEnabled; }
            set
            {
                if (_isRecordEnabled == value) return;
                _isRecordEnabled = value;
                RaisePropertyChanged(() => IsRecordEnabled);
            }
        }

        /// <summary>
        /// Unguarded; each assignment raises PropertyChanged even if the preview state is
        /// unchanged.
        /// </summary>
        public bool IsPreviewEnabled
        {
            get { return _isPreviewEnabled; }
            set { _isPreviewEnabled = value;
                RaisePropertyChanged(() => IsPreviewEnabled);
            }
        }

        public bool IsDeliveryNoteEnabled
        {
            get { return _isDeliveryNoteEnabled; }
            set { _isDeliveryNoteEnabled = value;
                RaisePropertyChanged(() => IsDeliveryNoteEnabled);
            }
        }

        /// <summary>
        /// The voucher flags (codes enabled, code visible, print, reprint) each have their own
        /// field and are never derived from one another here.
        /// </summary>
        public bool IsVoucherCodesEnabled
        {
            get { return _isVoucherCodesEnabled; }
            set
            {
                _isVoucherCodesEnabled = value;
                RaisePropertyChanged(() => IsVoucherCodesEnabled);
            }
        }

        public bool IsVoucherCodeVisible
        {
            get { return _isVoucherCodeVisible; }
            set { _isVoucherCodeVisible = value;
                RaisePropertyChanged(() => IsVoucherCodeVisible);
            }
        }

        public bool IsVoucherPrintEnabled
        {
            get { return _isVoucherPrintEnabled; }
            set { _isVoucherPrintEnabled = value;
                RaisePropertyChanged(() => IsVoucherPrintEnabled);
            }
        }

        public bool IsVoucherReprintEnabled
        {
            get { return _isVoucherReprintEnabled; }
            set
            {
                _isVoucherReprintEnabled = value;
                RaisePropertyChanged(() => IsVoucherReprintEnabled);
            }
        }
        /// <summary>
        /// Unguarded visibility flag; it does not interact with IsReportJournalEntryMenuShow.
        /// </summary>
        public bool IsJournalVisible
        {
            get { return _isJournalVisible; }
            set { _isJournalVisible = value;
                RaisePropertyChanged(() => IsJournalVisible);
            }
        }
        /// <summary>
        /// Guarded: unchanged assignments are dropped before the write, so no notification occurs.
        /// </summary>
        public bool IsChangeCustomerEnabled
        {
            get { return _isChangeCustomerEnabled; }
            set
            {
                if (_isChangeCustomerEnabled == value) return;
                _isChangeCustomerEnabled = value;
                RaisePropertyChanged(() => IsChangeCustomerEnabled);
            }
        }

        /// <summary>
        /// Guarded, and it also drives IsFileEditChangeCustEnabled. Example: from false, setting
        /// true writes the field, notifies for this name, then assigns true to
        /// IsFileEditChangeCustEnabled; setting true again returns early, so that second property
        /// is not assigned again either.
        /// </summary>
        public bool IsChangeCustomerVisible
        {
            get { return _isChangeCustomerVisible; }
            set {
                // Because the early return comes before the cascade, IsFileEditChangeCustEnabled
                // is only pushed when this value actually changes; a change made directly to that
                // property is not overwritten by a repeated identical assignment here.
                if (_isChangeCustomerVisible == value) return;
                _isChangeCustomerVisible = value;
                RaisePropertyChanged(() => IsChangeCustomerVisible);
                // Runs after this property's own notification, so listeners for
                // IsChangeCustomerVisible see the new visibility before the dependent property is
                // updated. The value is read back through the getter, which equals the value just
                // stored.
                IsFileEditChangeCustEnabled = IsChangeCustomerVisible;
            }
        }
        /// <summary>
        /// Unguarded; notifies on every assignment.
        /// </summary>
        public bool IsContainerEnabled
        {
            get { return _isContainerEnabled; }
            set
            {
                _isContainerEnabled = value;
                RaisePropertyChanged(() => IsContainerEnabled);
            }
        }

        /// <summary>
        /// Tool-payment and payment each have Visible and Enabled flags that are set one by one,
        /// with no setter enforcing that a hidden item is also disabled.
        /// </summary>
        public bool IsToolPaymentVisible
        {
            get { return _isToolPaymentVisible; }
            set { _isToolPaymentVisible = value;
                RaisePropertyChanged(() => IsToolPaymentVisible);
            }
        }

        public bool IsToolPaymentEnabled
        {
            get { return _isToolPaymentEnabled; }
            set { _isToolPaymentEnabled = value;
                RaisePropertyChanged(() => IsToolPaymentEnabled);
            }
        }

        public bool IsPaymentEnabled
        {
            get { return _isPaymentEnabled; }
            set { _isPaymentEnabled = value;
                RaisePropertyChanged(() => IsPaymentEnabled);
            }
        }

        public bool IsPaymentVisible
        {
            get { return _isPaymentVisible; }
            set { _isPaymentVisible = value;
                RaisePropertyChanged(() => IsPaymentVisible);
            }
        }
        /// <summary>
        /// Stored independently of IsPaymentEnabled; enabling payment does not enable split
        /// payment.
        /// </summary>
        public bool IsSplitPaymentEnabled
        {
            get { return _isSplitPaymentEnabled; }
            set { _isSplitPaymentEnabled = value;
                RaisePropertyChanged(() => IsSplitPaymentEnabled);
            }
        }
        /// <summary>
        /// Account number and account description visibility are separate flags; see
        /// IsAccDescVisible further down.
        /// </summary>
        public bool IsAccNumberVisible
        {
            get { return _isAccNumberVisible; }
            set { _isAccNumberVisible = value;
                RaisePropertyChanged(() => IsAccNumberVisible);
            }
        }
        /// <summary>
        /// Guarded: an unchanged value returns before the write and raises nothing.
        /// </summary>
        public bool IsChangeDocInfoEnabled
        {
            get { return _isChangeDocInfoEnabled; }
            set
            {
                if (_isChangeDocInfoEnabled == value) return;
                _isChangeDocInfoEnabled = value;
                RaisePropertyChanged(() => IsChangeDocInfoEnabled);
            }
        }

        /// <summary>
        /// Guarded like IsChangeDocInfoEnabled, but the two are not linked, so changing visibility
        /// leaves the enabled state as it was.
        /// </summary>
        public bool IsChangeDocInfoVisible
        {
            get { return _isChangeDocInfoVisible; }
            set
            {
                if (_isChangeDocInfoVisible == value) return;
                _isChangeDocInfoVisible = value;
                RaisePropertyChanged(() => IsChangeDocInfoVisible);
            }
        }

        /// <summary>
        /// Separator visibility is stored on its own and is not computed from the visibility of
        /// neighbouring items; callers must set it when they hide or show items around it.
        /// </summary>
        public bool IsEditMenuSeparatorVisible
        {
            get { return _isEditMenuSeparatorVisible; }
            set
            {
                _isEditMenuSeparatorVisible = value;
                RaisePropertyChanged(() => IsEditMenuSeparatorVisible);
            }
        }

        
        /// <summary>
        /// Same as the edit-menu separator: nothing here derives it from IsChangeDocInfoVisible.
        /// </summary>
        public bool IsChangeDocToolStripSeparatorVisible
        {
            get { return _isChangeDocToolStripSeparatorVisible; }
            set
            {
                _isChangeDocToolStripSeparatorVisible = value;
                RaisePropertyChanged(() => IsChangeDocToolStripSeparatorVisible);
            }
        }

        public bool IsAccDescVisible
        {
            get { return _isAccDescVisible; }
            set { _isAccDescVisible = value;
                RaisePropertyChanged(() => IsAccDescVisible);
            }
        }

        /// <summary>
        /// Change Enabled and Visible are a separate pair from the change-customer and
        /// change-document-info flags above.
        /// </summary>
        public bool IsChangeEnabled
        {
            get { return _isChangeEnabled; }
            set { _isChangeEnabled = value;
                RaisePropertyChanged(() => IsChangeEnabled);
            }
        }

        public bool IsChangeVisible
        {
            get { return _isChangeVisible; }
            set
            {
                _isChangeVisible = value;
                RaisePropertyChanged(() => IsChangeVisible);
            }
        }

        public bool IsCustomerSearchEnabled
        {
            get { return _isCustomerSearchEnabled; }
            set { _isCustomerSearchEnabled = value;
                RaisePropertyChanged(() => IsCustomerSearchEnabled);
            }
        }

        public bool IsDeliveryLocationEnabled
        {
            get { return _isDeliveryLocationEnabled; }
            set
            {
                _isDeliveryLocationEnabled = value;
                RaisePropertyChanged(() => IsDeliveryLocationEnabled);
            }
        }

        /// <summary>
        /// Stored as given; no inversion and no coupling to IsDeliveryLocationEnabled or
        /// IsLocationEnabled happens in this setter.
        /// </summary>
        public bool IsShipDescriptionReadOnly
        {
            get { return _isShipDescriptionReadOnly; }
            set { _isShipDescriptionReadOnly = value;
                RaisePropertyChanged(() => IsShipDescriptionReadOnly);
            }
        }

        public bool IsLocationEnabled
        {
            get { return _isLocationEnabled; }
            set { _isLocationEnabled = value;
                RaisePropertyChanged(() => IsLocationEnabled);
            }
        }

        /// <summary>
        /// The account-summary flags (balance, open orders, open quotes, available credit and its
        /// button) are each set individually, with no setter tying them together.
        /// </summary>
        public bool IsAccountBalEnabled
        {
            get { return _isAccountBalEnabled; }
            set
            {
                _isAccountBalEnabled = value;
                RaisePropertyChanged(() => IsAccountBalEnabled);
            }
        }

        public bool IsOpenOrdersEnabled
        {
            get { return _isOpenOrdersEnabled; }
            set { _isOpenOrdersEnabled = value;
                RaisePropertyChanged(() => IsOpenOrdersEnabled);
            }
        }

        public bool IsOpenQuotesEnabled
        {
            get { return _isOpenQuotesEnabled; }
            set
            {
                _isOpenQuotesEnabled = value;
                RaisePropertyChanged(() => IsOpenQuotesEnabled);
            }
        }

        public bool IsAvailableCreditEnabled
        {
            get { return _isAvailableCreditEnabled; }
            set { _isAvailableCreditEnabled = value;
                RaisePropertyChanged(() => IsAvailableCreditEnabled);
            }
        }

        /// <summary>
        /// Separate from IsAvailableCreditEnabled, so the button and the value can be enabled
        /// independently.
        /// </summary>
        public bool IsAvailableCreditBtnEnabled
        {
            get { return _isAvailableCreditBtnEnabled; }
            set { _isAvailableCreditBtnEnabled = value;
                RaisePropertyChanged(() => IsAvailableCreditBtnEnabled);
            }
        }

        /// <summary>
        /// The backing field is spelled _isBookmarkChkVisible, with different casing from the
        /// property name, so a search or rename must cover both spellings.
        /// </summary>
        public bool IsBookMarkChkVisible
        {
            get { return _isBookmarkChkVisible; }
            set { _isBookmarkChkVisible = value;
                RaisePropertyChanged(() => IsBookMarkChkVisible);
            }
        }

        public bool IsBookmarkEnabled
        {
            get { return _isBookmarkEnabled; }
            set
            {
                _isBookmarkEnabled = value;
                RaisePropertyChanged(() => IsBookmarkEnabled);
            }
        }

        /// <summary>
        /// The checked state is held separately from IsBookmarkEnabled and IsBookMarkChkVisible;
        /// disabling or hiding the box does not clear this value.
        /// </summary>
        public bool IsBookmarkChecked
        {
            get { return _isBookmarkChecked; }
            set { _isBookmarkChecked = value;
                RaisePropertyChanged(() => IsBookmarkChecked);
            }
        }

        /// <summary>
        /// Document date and required date are enabled independently of each other.
        /// </summary>
        public bool IsDocDateEnabled
        {
            get { return _isDocDateEnabled; }
            set
            {
                _isDocDateEnabled = value;
                RaisePropertyChanged(() => IsDocDateEnabled);
            }
        }
        public bool IsReqDateEnabled
        {
            get { return _isReqDateEnabled; }
            set { _isReqDateEnabled = value;
                RaisePropertyChanged(() => IsReqDateEnabled);
            }
        }

        /// <summary>
        /// Reference and additional-info read-only flags are stored as given and do not affect each
        /// other.
        /// </summary>
        public bool IsReferenceReadOnly
        {
            get { return _isReferenceReadOnly; }
            set
            {
                _isReferenceReadOnly = value;
                RaisePropertyChanged(() => IsReferenceReadOnly);
            }
        }

        public bool IsAddInfoReadOnly
        {
            get { return _isAddInfoReadOnly; }
            set { _isAddInfoReadOnly = value;
                RaisePropertyChanged(() => IsAddInfoReadOnly);
            }
        }

        /// <summary>
        /// The document-form flags cover visibility of the form, its combo box and its check box,
        /// plus enabled and checked states. Each has its own field and is assigned separately.
        /// </summary>
        public bool IsDocumentFormVisible
        {
            get { return _isDocumentFormVisible; }
            set { _isDocumentFormVisible = value;
                RaisePropertyChanged(() => IsDocumentFormVisible);
            }
        }
        public bool IsDocumentFormComboBoxVisible
        {
            get { return _isDocumentFormComboBoxVisible; }
            set
            {
                _isDocumentFormComboBoxVisible = value;
                RaisePropertyChanged(() => IsDocumentFormComboBoxVisible);
            }
        }

        public bool IsDocumentFormChkVisible
        {
            get { return _isDocumentFormChkVisible; }
            set { _isDocumentFormChkVisible = value;
                RaisePropertyChanged(() => IsDocumentFormChkVisible);

            }
        }
        public bool IsDocumentFormEnabled
        {
            get { return _isDocumentFormEnabled; }
            set { _isDocumentFormEnabled = value;
                RaisePropertyChanged(() => IsDocumentFormEnabled);
            }
        }

        public bool IsDocumentFormChkEnabled
        {
            get { return _isDocumentFormChkEnabled; }
            set { _isDocumentFormChkEnabled = value;
                RaisePropertyChanged(() => IsDocumentFormChkEnabled);
            }
        }
        /// <summary>
        /// The checked state is stored separately from the enabled and visible flags, so hiding or
        /// disabling the check box leaves this value unchanged.
        /// </summary>
        public bool IsDocumentFormChecked
        {
            get { return _isDocumentFormChecked; }
            set { _isDocumentFormChecked = value;
                RaisePropertyChanged(() => IsDocumentFormChecked);
            }
        }

        /// <summary>
        /// Repair Visible, Enabled and Checked follow the same independent pattern as the
        /// document-form flags.
        /// </summary>
        public bool IsRepairVisible
        {
            get { return _isRepairVisible; }
            set { _isRepairVisible = value;
                RaisePropertyChanged(() => IsRepairVisible);
            }
        }

        public bool IsRepairEnabled
        {
            get { return _isRepairEnabled; }
            set {
                _isRepairEnabled = value;
                RaisePropertyChanged(() => IsRepairEnabled);
            }
        }

        public bool IsRepairChecked
        {
            get { return _isRepairChecked; }
            set { _isRepairChecked = value;
                RaisePropertyChanged(() => IsRepairChecked);
            }
        }

        /// <summary>
        /// IsFieldEnabled and IsFieldDateEnabled are separate, so a field can be enabled while its
        /// date stays locked.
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
            set { _isFieldDateEnabled = value;
                RaisePropertyChanged(() => IsFieldDateEnabled);
            }
        }
        /// <summary>
        /// Besides notifying, this setter hands the new value to EnableNotes. It has no equality
        /// guard, so EnableNotes runs on every assignment, including repeats of the current value.
        /// </summary>
        public bool IsNotesReadOnly
        {
            get { return _isNotesReadOnly; }
            set
            {
                _isNotesReadOnly = value;
                RaisePropertyChanged(() => IsNotesReadOnly);
                // Called after the field write and the notification, so code inside EnableNotes
                // that reads IsNotesReadOnly sees the value just assigned. The read-only value is
                // passed unchanged, not inverted.
                EnableNotes(value);
            }
        }

        /// <summary>
        /// Unguarded; each assignment notifies.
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
        /// Item import, item enquiries and view images are independent flags with no shared setter
        /// logic.
        /// </summary>
        public bool IsItemImportEnabled
        {
            get { return _isItemImportEnabled; }
            set { _isItemImportEnabled = value;
                RaisePropertyChanged(() => IsItemImportEnabled);
            }
        }

        public bool IsItemEnquiriesEnabled
        {
            get { return _isItemEnquiriesEnabled; }
            set { _isItemEnquiriesEnabled = value;
                RaisePropertyChanged(() => IsItemEnquiriesEnabled);
            }
        }

        public bool IsViewImagesEnabled
        {
            get { return _isViewImagesEnabled; }
            set { _isViewImagesEnabled = value;
                RaisePropertyChanged(() => IsViewImagesEnabled);
            }
        }

        /// <summary>
        /// VAT number visibility is split into two flags plus IsVATNoEnabled; setting one of the
        /// three never updates the others.
        /// </summary>
        public bool IsVATNoVisible
        {
            get { return _isVATNoVisible; }
            set { _isVATNoVisible = value;
                RaisePropertyChanged(() => IsVATNoVisible);
            }
        }
        public bool IsVATNoTextVisible
        {
            get { return _isVATNoTextVisible; }
            set { _isVATNoTextVisible = value;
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
        /// Unguarded, like most flags here: every assignment raises PropertyChanged.
        /// </summary>
        public bool IsDepartmentVisible
        {
            get { return _isDepartmentVisible; }
            set { _isDepartmentVisible = value;
                RaisePropertyChanged(() => IsDepartmentVisible);
            }
        }
    }
}
