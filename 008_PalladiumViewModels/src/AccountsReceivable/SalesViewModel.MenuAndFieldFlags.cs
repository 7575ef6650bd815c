/*
 * Holds the boolean flags that the sales document screen binds to, deciding which menu items,
 * toolbar buttons, grid columns and fields are enabled, shown or read-only. Each property wraps a
 * private backing field and raises a change notification through RaisePropertyChanged after
 * storing, so bound controls refresh. Most setters notify on every assignment, even when the value
 * is unchanged. A few compare first and return early, and some of those then copy their new value
 * onto a dependent menu flag or call a hook, so one assignment can raise several notifications in
 * a fixed order.
 */
using System.ComponentModel;
using System.Resources;
using System.Runtime.CompilerServices;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Main Menu

        /// <summary>
        /// Unguarded setter: it stores and notifies on every assignment, so writing the value the
        /// flag already holds still raises a change event. Every setter without an equality check
        /// in this class follows the same store-then-notify order.
        /// </summary>
        public bool IsFileFormsSetupEnabled
        {
            get { return _isFileFormsSetupEnabled; }
            set
            {
                _isFileFormsSetupEnabled = value;
                RaisePropertyChanged(() => IsFileFormsSetupEnabled);
            }
        }

        /// <summary>
        /// A "Show" flag: true displays the panel. No other setter here reads or writes it, so it
        /// changes only by direct assignment.
        /// </summary>
        public bool IsStatsPanelShow
        {
            get { return _isStatsPanelShow; }
            set
            {
                _isStatsPanelShow = value;
                RaisePropertyChanged(() => IsStatsPanelShow);
            }
        }

        /// <summary>
        /// Kept apart from IsConvertEnabled, IsConvertVisible, IsConvertDAVisible and
        /// IsFileConvertMenuShow. Setting one of them never updates the others, so a caller that
        /// wants them consistent must assign each one.
        /// </summary>
        public bool IsConvertingDocEnabled
        {
            get { return _isConvertingDocEnabled; }
            set
            {
                _isConvertingDocEnabled = value;
                RaisePropertyChanged(() => IsConvertingDocEnabled);
            }
        }

        /// <summary>
        /// Besides direct writes, the IsChangeDocInfoEnabled setter overwrites this flag whenever
        /// that flag actually changes. A value written here directly therefore lasts only until
        /// IsChangeDocInfoEnabled next flips.
        /// </summary>
        public bool IsEditChangeReferenceNotesEnabled
        {
            get { return _isEditChangeReferenceNotesEnabled; }
            set
            {
                _isEditChangeReferenceNotesEnabled = value;
                RaisePropertyChanged(() => IsEditChangeReferenceNotesEnabled);
            }
        }

        /// <summary>
        /// The IsChangeDocInfoVisible setter copies its new value into this flag after raising its
        /// own notification. A direct write here is not pushed back to IsChangeDocInfoVisible.
        /// </summary>
        public bool IsEditChangeReferenceNotesVisible
        {
            get { return _isEditChangeReferenceNotesVisible; }
            set
            {
                _isEditChangeReferenceNotesVisible = value;
                RaisePropertyChanged(() => IsEditChangeReferenceNotesVisible);
            }
        }
        /// <summary>
        /// The IsChangeCustomerEnabled setter calls CustomerEnabledChanged and does not write this
        /// flag, so assigning one of the two leaves the other unchanged.
        /// </summary>
        public bool IsFileEditChangeCustEnabled
        {
            get { return _isFileEditChangeCustEnabled; }
            set
            {
                _isFileEditChangeCustEnabled = value;
                RaisePropertyChanged(() => IsFileEditChangeCustEnabled);
            }
        }

        /// <summary>
        /// The IsPreviousNumberEnabled setter also writes this flag, but only when its own value
        /// changes. A direct write here can leave the two out of step until IsPreviousNumberEnabled
        /// next flips.
        /// </summary>
        public bool IsNavPreviousCustomerEnabled
        {
            get { return _isNavPreviousCustomerEnabled; }
            set
            {
                _isNavPreviousCustomerEnabled = value;
                RaisePropertyChanged(() => IsNavPreviousCustomerEnabled);
            }
        }

        /// <summary>
        /// Fed by IsNextNumberEnabled in the same way. Example: IsNextNumberEnabled goes from false
        /// to true, so this becomes true. If this is then set to false directly, assigning true to
        /// IsNextNumberEnabled again returns early and this flag stays false.
        /// </summary>
        public bool IsNavNextCustomerEnabled
        {
            get { return _isNavNextCustomerEnabled; }
            set
            {
                _isNavNextCustomerEnabled = value;
                RaisePropertyChanged(() => IsNavNextCustomerEnabled);
            }
        }

        /// <summary>
        /// Grid column flag, where true shows the column. The margin, open-quantity and price
        /// column flags are each assigned on their own, and no setter ties them together.
        /// </summary>
        public bool IsMarginGridColShow
        {
            get { return _isMarginGridColShow; }
            set
            {
                _isMarginGridColShow = value;
                RaisePropertyChanged(() => IsMarginGridColShow);
            }
        }

        public bool IsOpenQuantityGridColShow
        {
            get { return _isOpenQuantityGridColShow; }
            set
            {
                _isOpenQuantityGridColShow = value;
                RaisePropertyChanged(() => IsOpenQuantityGridColShow);
            }
        }
        
        /// <summary>
        /// No setter here links this column flag to IsViewPriceEnabled. Hiding the column and
        /// disabling the price view are separate assignments.
        /// </summary>
        public bool IsPriceColShow
        {
            get { return _isPriceColShow; }
            set
            {
                _isPriceColShow = value;
                RaisePropertyChanged(() => IsPriceColShow);
            }
        }

        /// <summary>
        /// Assigning this menu flag does not touch IsJournalVisible, and IsJournalVisible does not
        /// touch it.
        /// </summary>
        public bool IsReportJournalEntryMenuShow
        {
            get { return _isReportJournalEntryMenuShow; }
            set
            {
                _isReportJournalEntryMenuShow = value;
                RaisePropertyChanged(() => IsReportJournalEntryMenuShow);
            }
        }

        /// <summary>
        /// IsSalesCentersMenuShow, IsSalesCenterEnabled and IsCentersVisible are three unrelated
        /// fields. Showing the menu does not enable or reveal the others.
        /// </summary>
        public bool IsSalesCentersMenuShow
        {
            get { return _isSalesCentersMenuShow; }
            set
            {
                _isSalesCentersMenuShow = value;
                RaisePropertyChanged(() => IsSalesCentersMenuShow);
            }
        }

        public bool IsSalesCenterEnabled
        {
            get { return _isSalesCenterEnabled; }
            set
            {
                _isSalesCenterEnabled = value;
                RaisePropertyChanged(() => IsSalesCenterEnabled);
            }
        }

        /// <summary>
        /// The region ends after this flag. The flags below are not grouped under a region, but
        /// they follow the same pattern apart from the guarded setters.
        /// </summary>
        public bool IsFileConvertMenuShow
        {
            get { return _isFileConvertMenuShow; }
            set
            {
                _isFileConvertMenuShow = value;
                RaisePropertyChanged(() => IsFileConvertMenuShow);
            }
        }
        #endregion Main Menu

        /// <summary>
        /// Plain flag with no side effects. Repeated assignments each raise a notification.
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
            set
            {
                _isOpenEnabled = value;
                RaisePropertyChanged(() => IsOpenEnabled);
            }
        }

        /// <summary>
        /// Guarded setter: it returns at once when the value is unchanged, so a repeated assignment
        /// raises no notification and skips the cascade below.
        /// </summary>
        public bool IsPreviousNumberEnabled
        {
            get { return _isPreviousNumberEnabled; }
            set
            {
                if (_isPreviousNumberEnabled == value) return;
                _isPreviousNumberEnabled = value;
                RaisePropertyChanged(() => IsPreviousNumberEnabled);
                // Runs after this property's own notification, so listeners see
                // IsPreviousNumberEnabled change first and IsNavPreviousCustomerEnabled second.
                // The getter returns the value just stored, so the copy always matches it.
                IsNavPreviousCustomerEnabled = IsPreviousNumberEnabled;
            }
        }

        /// <summary>
        /// Uses the same guard-then-cascade pattern as IsPreviousNumberEnabled, feeding
        /// IsNavNextCustomerEnabled instead.
        /// </summary>
        public bool IsNextNumberEnabled
        {
            get { return _isNextNumberEnabled; }
            set
            {
                if (_isNextNumberEnabled == value) return;
                _isNextNumberEnabled = value;
                RaisePropertyChanged(() => IsNextNumberEnabled);
                IsNavNextCustomerEnabled = IsNextNumberEnabled;
            }
        }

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
            set
            {
                _isOptionalEnabled = value;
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
        /// Separate from IsRecordEnabled. Assigning this flag does not run the RecordEnabled hook.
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
        /// Each Enabled/Visible pair here uses two independent fields. A hidden control can still
        /// be marked enabled, and no setter reconciles the pair.
        /// </summary>
        public bool IsAdjustEnabled
        {
            get { return _isAdjustEnabled; }
            set
            {
                _isAdjustEnabled = value;
                RaisePropertyChanged(() => IsAdjustEnabled);
            }
        }

        public bool IsAdjustVisible
        {
            get { return _isAdjustVisible; }
            set
            {
                _isAdjustVisible = value;
                RaisePropertyChanged(() => IsAdjustVisible);
            }
        }
        public bool IsCreditEnabled
        {
            get { return _isCreditEnabled; }
            set
            {
                _isCreditEnabled = value;
                RaisePropertyChanged(() => IsCreditEnabled);
            }
        }
        public bool IsCreditVisible
        {
            get { return _isCreditVisible; }
            set
            {
                _isCreditVisible = value;
                RaisePropertyChanged(() => IsCreditVisible);
            }
        }
        /// <summary>
        /// Independent of IsCreditVisible and IsCreditEnabled. Showing the credit control does not
        /// show this one.
        /// </summary>
        public bool IsEditCreditVisible
        {
            get { return _isEditCreditVisible; }
            set
            {
                _isEditCreditVisible = value;
                RaisePropertyChanged(() => IsEditCreditVisible);
            }
        }
        public bool IsConvertEnabled
        {
            get { return _isConvertEnabled; }
            set
            {
                _isConvertEnabled = value;
                RaisePropertyChanged(() => IsConvertEnabled);
            }
        }
        public bool IsConvertVisible
        {
            get { return _isConvertVisible; }
            set
            {
                _isConvertVisible = value;
                RaisePropertyChanged(() => IsConvertVisible);
            }
        }
        /// <summary>
        /// A third convert visibility flag, separate from IsConvertVisible. Each must be set
        /// explicitly.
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
        /// <summary>
        /// Unguarded like the others, so code that reassigns it repeatedly, even to the same value,
        /// will notify each time.
        /// </summary>
        public bool IsSaveEnabled
        {
            get { return _isSaveEnabled; }
            set
            {
                _isSaveEnabled = value;
                RaisePropertyChanged(() => IsSaveEnabled);
            }
        }

        public bool IsRecallEnabled
        {
            get { return _isRecallEnabled; }
            set
            {
                _isRecallEnabled = value;
                RaisePropertyChanged(() => IsRecallEnabled);
            }
        }

        /// <summary>
        /// Not derived from IsRecallEnabled. Enabling recall does not enable the bulk variant.
        /// </summary>
        public bool IsRecallBulkEnabled
        {
            get { return _isRecallBulkEnabled; }
            set
            {
                _isRecallBulkEnabled = value;
                RaisePropertyChanged(() => IsRecallBulkEnabled);
            }
        }

        public bool IsCentersVisible
        {
            get { return _isCentersVisible; }
            set
            {
                _isCentersVisible = value;
                RaisePropertyChanged(() => IsCentersVisible);
            }
        }

        public bool IsProjectEnabled
        {
            get { return _isProjectEnabled; }
            set
            {
                _isProjectEnabled = value;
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
        /// Guarded setter with a hook: RecordEnabled runs only when the stored value really
        /// changes. Example: false to true runs it once, and a second assignment of true returns
        /// before storing and does not run it again.
        /// </summary>
        public bool IsRecordEnabled
        {
            get { return _isRecordEnabled; }
            set
            {
                if (_isRecordEnabled == value) return;
                _isRecordEnabled = value;
                RaisePropertyChanged(() => IsRecordEnabled);
                // Called after the field is written and the notification raised, so if
                // RecordEnabled reads IsRecordEnabled it sees the new value.
                RecordEnabled();
            }
        }
        public bool IsPreviewEnabled
        {
            get { return _isPreviewEnabled; }
            set
            {
                _isPreviewEnabled = value;
                RaisePropertyChanged(() => IsPreviewEnabled);
            }
        }

        public bool IsDeliveryNoteEnabled
        {
            get { return _isDeliveryNoteEnabled; }
            set
            {
                _isDeliveryNoteEnabled = value;
                RaisePropertyChanged(() => IsDeliveryNoteEnabled);
            }
        }

        /// <summary>
        /// Note the naming: this flag is plural (Codes) while the visibility flag below is singular
        /// (Code). They are separate fields with no link.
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
            set
            {
                _isVoucherCodeVisible = value;
                RaisePropertyChanged(() => IsVoucherCodeVisible);
            }
        }

        public bool IsVoucherPrintEnabled
        {
            get { return _isVoucherPrintEnabled; }
            set
            {
                _isVoucherPrintEnabled = value;
                RaisePropertyChanged(() => IsVoucherPrintEnabled);
            }
        }

        /// <summary>
        /// Printing and reprinting are separate flags. Enabling one leaves the other as it was.
        /// </summary>
        public bool IsVoucherReprintEnabled
        {
            get { return _isVoucherReprintEnabled; }
            set
            {
                _isVoucherReprintEnabled = value;
                RaisePropertyChanged(() => IsVoucherReprintEnabled);
            }
        }
        public bool IsJournalVisible
        {
            get { return _isJournalVisible; }
            set
            {
                _isJournalVisible = value;
                RaisePropertyChanged(() => IsJournalVisible);
            }
        }
        /// <summary>
        /// Guarded like IsRecordEnabled: CustomerEnabledChanged runs after the notification and
        /// only on a real change. Setting the same value twice calls it once.
        /// </summary>
        public bool IsChangeCustomerEnabled
        {
            get { return _isChangeCustomerEnabled; }
            set
            {
                if (_isChangeCustomerEnabled == value) return;
                _isChangeCustomerEnabled = value;
                RaisePropertyChanged(() => IsChangeCustomerEnabled);
                CustomerEnabledChanged();
            }
        }
        /// <summary>
        /// Guarded, but with no side effect. The equality check only suppresses redundant
        /// notifications, and nothing here depends on this flag.
        /// </summary>
        public bool IsChangeCustomerVisible
        {
            get { return _isChangeCustomerVisible; }
            set
            {
                if (_isChangeCustomerVisible == value) return;
                _isChangeCustomerVisible = value;
                RaisePropertyChanged(() => IsChangeCustomerVisible);
            }
        }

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
        /// The toolbar payment pair and the IsPaymentEnabled/IsPaymentVisible pair are four
        /// independent fields. Setting one pair leaves the other untouched.
        /// </summary>
        public bool IsToolPaymentVisible
        {
            get { return _isToolPaymentVisible; }
            set
            {
                _isToolPaymentVisible = value;
                RaisePropertyChanged(() => IsToolPaymentVisible);
            }
        }

        public bool IsToolPaymentEnabled
        {
            get { return _isToolPaymentEnabled; }
            set
            {
                _isToolPaymentEnabled = value;
                RaisePropertyChanged(() => IsToolPaymentEnabled);
            }
        }

        public bool IsPaymentEnabled
        {
            get { return _isPaymentEnabled; }
            set
            {
                _isPaymentEnabled = value;
                RaisePropertyChanged(() => IsPaymentEnabled);
            }
        }

        public bool IsPaymentVisible
        {
            get { return _isPaymentVisible; }
            set
            {
                _isPaymentVisible = value;
                RaisePropertyChanged(() => IsPaymentVisible);
            }
        }

        /// <summary>
        /// Has no link to the payment flags above, so split payment can be enabled while payment is
        /// disabled.
        /// </summary>
        public bool IsSplitPaymentEnabled
        {
            get { return _isSplitPaymentEnabled; }
            set
            {
                _isSplitPaymentEnabled = value;
                RaisePropertyChanged(() => IsSplitPaymentEnabled);
            }
        }

        /// <summary>
        /// Visibility of the account number and of the account description (IsAccDescVisible) are
        /// set separately.
        /// </summary>
        public bool IsAccNumberVisible
        {
            get { return _isAccNumberVisible; }
            set
            {
                _isAccNumberVisible = value;
                RaisePropertyChanged(() => IsAccNumberVisible);
            }
        }

        /// <summary>
        /// When this flag really changes, its new value is copied to
        /// IsEditChangeReferenceNotesEnabled. It does not update the two separator flags, even
        /// though the visibility setter derives them from this flag.
        /// </summary>
        public bool IsChangeDocInfoEnabled
        {
            get { return _isChangeDocInfoEnabled; }
            set
            {
                if (_isChangeDocInfoEnabled == value) return;
                _isChangeDocInfoEnabled = value;
                RaisePropertyChanged(() => IsChangeDocInfoEnabled);
                IsEditChangeReferenceNotesEnabled = IsChangeDocInfoEnabled;
            }
        }
        public bool IsChangeDocInfoVisible
        {
            get { return _isChangeDocInfoVisible; }
            set
            {
                // The equality guard matters here: it stops the three dependent assignments below
                // from re-running when the same visibility is assigned again.
                if (_isChangeDocInfoVisible == value) return;
                _isChangeDocInfoVisible = value;
                RaisePropertyChanged(() => IsChangeDocInfoVisible);
                IsEditChangeReferenceNotesVisible = IsChangeDocInfoVisible;
                // Both separators take IsChangeDocInfoEnabled as it stands at this moment, not the
                // visibility value. Example: visibility goes false to true while
                // IsChangeDocInfoEnabled is false, so the reference-notes flag becomes true and
                // both separators become false. Each separator still notifies, because their
                // setters are unguarded.
                IsChangeDocToolStripSeparatorVisible = IsChangeDocInfoEnabled;
                IsEditMenuSeparatorVisible = IsChangeDocInfoEnabled;
            }
        }

        /// <summary>
        /// Besides direct assignment, the IsChangeDocInfoVisible setter writes this flag when that
        /// flag changes.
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

        public bool IsChangeDocToolStripSeparatorVisible
        {
            get { return _isChangeDocToolStripSeparatorVisible; }
            set
            {
                _isChangeDocToolStripSeparatorVisible = value;
                RaisePropertyChanged(() => IsChangeDocToolStripSeparatorVisible);
            }
        }

        /// <summary>
        /// Unlike the change-document separator, no setter here derives this flag, and
        /// IsPODbtnVisible does not update it.
        /// </summary>
        public bool IsPODToolStripSeparatorVisible
        {
            get { return _isPODToolStripSeparatorVisible; }
            set
            {
                _isPODToolStripSeparatorVisible = value;
                RaisePropertyChanged(() => IsPODToolStripSeparatorVisible);
            }
        }

        public bool IsAccDescVisible
        {
            get { return _isAccDescVisible; }
            set
            {
                _isAccDescVisible = value;
                RaisePropertyChanged(() => IsAccDescVisible);
            }
        }
        /// <summary>
        /// IsChangeEnabled and IsChangeVisible are separate from IsChangeCustomerEnabled and
        /// IsChangeDocInfoEnabled. Assigning them runs no cascade or hook.
        /// </summary>
        public bool IsChangeEnabled
        {
            get { return _isChangeEnabled; }
            set
            {
                _isChangeEnabled = value;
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
        public bool IsPODbtnVisible
        {
            get { return _isPODbtnVisible; }
            set
            {
                _isPODbtnVisible = value;
                RaisePropertyChanged(() => IsPODbtnVisible);
            }
        }
        public bool IsPODbtnEnabled
        {
            get { return _isPODbtnEnabled; }
            set
            {
                _isPODbtnEnabled = value;
                RaisePropertyChanged(() => IsPODbtnEnabled);
            }
        }

        public bool IsCustomerSearchEnabled
        {
            get { return _isCustomerSearchEnabled; }
            set
            {
                _isCustomerSearchEnabled = value;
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
        /// Inverted sense: true locks the field, while the Enabled flags use true to allow input.
        /// Keep this in mind when setting a field's state from a shared boolean.
        /// </summary>
        public bool IsShipDescriptionReadOnly
        {
            get { return _isShipDescriptionReadOnly; }
            set
            {
                _isShipDescriptionReadOnly = value;
                RaisePropertyChanged(() => IsShipDescriptionReadOnly);
            }
        }
        public bool IsLocationEnabled
        {
            get { return _isLocationEnabled; }
            set
            {
                _isLocationEnabled = value;
                RaisePropertyChanged(() => IsLocationEnabled);
            }
        }
        /// <summary>
        /// Account balance, open orders, open quotes and available credit are each set on their
        /// own.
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
            set
            {
                _isOpenOrdersEnabled = value;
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
            set
            {
                _isAvailableCreditEnabled = value;
                RaisePropertyChanged(() => IsAvailableCreditEnabled);
            }
        }
        /// <summary>
        /// Separate from IsAvailableCreditEnabled, so the button can be disabled while the related
        /// field stays enabled.
        /// </summary>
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
        /// The getter and setter use the field _isBookmarkChkVisible, whose casing differs from the
        /// property name.
        /// </summary>
        public bool IsBookMarkChkVisible
        {
            get { return _isBookmarkChkVisible; }
            set
            {
                _isBookmarkChkVisible = value;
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
        /// Holds the checked state itself, not availability. It can be true while IsBookmarkEnabled
        /// is false, since neither setter checks the other.
        /// </summary>
        public bool IsBookmarkChecked
        {
            get { return _isBookmarkChecked; }
            set
            {
                _isBookmarkChecked = value;
                RaisePropertyChanged(() => IsBookmarkChecked);
            }
        }
        /// <summary>
        /// Document date and required date are enabled separately.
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
            set
            {
                _isReqDateEnabled = value;
                RaisePropertyChanged(() => IsReqDateEnabled);
            }
        }

        /// <summary>
        /// Inverted sense like IsShipDescriptionReadOnly: true blocks editing. The reference and
        /// additional-info fields are set separately.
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
            set
            {
                _isAddInfoReadOnly = value;
                RaisePropertyChanged(() => IsAddInfoReadOnly);
            }
        }

        /// <summary>
        /// The document form has four unrelated flags: form visibility, combo box visibility, check
        /// box visibility and enabled. Setting one never updates the others.
        /// </summary>
        public bool IsDocumentFormVisible
        {
            get { return _isDocumentFormVisible; }
            set
            {
                _isDocumentFormVisible = value;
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
            set
            {
                _isDocumentFormChkVisible = value;
                RaisePropertyChanged(() => IsDocumentFormChkVisible);
            }
        }

        public bool IsDocumentFormEnabled
        {
            get { return _isDocumentFormEnabled; }
            set
            {
                _isDocumentFormEnabled = value;
                RaisePropertyChanged(() => IsDocumentFormEnabled);
            }
        }
       
    }
}
