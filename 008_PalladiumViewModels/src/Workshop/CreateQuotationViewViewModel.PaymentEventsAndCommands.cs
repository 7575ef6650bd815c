/*
 * Holds the bindable state, events and commands for a workshop quotation screen, written as a
 * partial of CreateQuotationViewViewModel. Each property stores a value and raises a change
 * notification so bound controls refresh. A few setters go further. SelectedPayment derives
 * IsSplitPaymentEnabled and then calls GetPaymentMethodDetails. The change-document and
 * change-customer flags copy their values into dependent menu and separator flags. The events and
 * RelayCommand properties are the channel between view and view model: the view subscribes to the
 * events, and it binds the commands.
 */
using DevExpress.Xpf.Core;
using GalaSoft.MvvmLight.Command;
using Microsoft.VisualBasic;
using Newtonsoft.Json;
using Palladium.Common.Shared;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region Properties

        /// <summary>
        /// Like most plain setters here, this raises PropertyChanged on every assignment, even when
        /// the value has not changed, so bound controls re-read it each time. The guarded setters
        /// in the Header region are the exception.
        /// </summary>
        public bool IsVisibleUsedQtyCol
        {
            get { return _isVisibleUsedQtyCol; }

            set
            {
                _isVisibleUsedQtyCol = value;
                // The lambda overload takes the property name from the expression, so a rename
                // stays in step with the notification instead of relying on a string literal.
                RaisePropertyChanged(() => IsVisibleUsedQtyCol);
            }
        }
        public bool IsVisibleTechnician
        {
            get { return _isVisibleTechnician; }

            set
            {
                _isVisibleTechnician = value;
                RaisePropertyChanged(() => IsVisibleTechnician);
            }
        }
        public bool IsVisibleSalesPerson
        {
            get { return _isVisibleSalesPerson; }

            set
            {
                _isVisibleSalesPerson = value;
                RaisePropertyChanged(() => IsVisibleSalesPerson);
            }
        }
        /// <summary>
        /// Holds the window caption text; it has no side effects beyond the change notification.
        /// </summary>
        public string WindowTitle
        {
            get { return _WindowTitle; }
            set
            {
                _WindowTitle = value;
                RaisePropertyChanged(() => WindowTitle);
            }
        }
        #region Payment
        /// <summary>
        /// The toolbar's visible and enabled flags are independent: setting one never changes the
        /// other, so callers must set both.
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
        /// <summary>
        /// Order matters here: the value is stored and announced first, and only then are the
        /// derived updates run. Clearing the selection therefore still notifies the view, but it
        /// leaves IsSplitPaymentEnabled at whatever it was before.
        /// </summary>
        public string SelectedPayment
        {
            get { return _selectedPayment; }
            set
            {
                _selectedPayment = value;
                RaisePropertyChanged(() => SelectedPayment);

                // A null selection, such as when the list is rebound, stops here, so
                // GetPaymentMethodDetails is not called without a payment.
                if (SelectedPayment == null)
                    return;

                // String == is an ordinal, case-sensitive comparison. Assigning exactly
                // SystemVariables.SplitPayment sets the flag to true, while any other non-null
                // text, including one that differs only in case, sets it to false.
                IsSplitPaymentEnabled = (SelectedPayment == SystemVariables.SplitPayment);

                // This runs after IsSplitPaymentEnabled has been updated, so it sees the new flag.
                // It runs on every non-null assignment, including re-assigning the same payment.
                GetPaymentMethodDetails();
            }
        }
        public bool IsSplitPaymentEnabled
        {
            get { return _isSplitPaymentEnabled; }
            set
            {
                _isSplitPaymentEnabled = value;
                RaisePropertyChanged(() => IsSplitPaymentEnabled);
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
        public bool IsPaymentEnabled
        {
            get { return _isPaymentEnabled; }
            set
            {
                _isPaymentEnabled = value;
                RaisePropertyChanged(() => IsPaymentEnabled);
            }
        }
        /// <summary>
        /// Assigning a new collection raises one notification for the new reference. Adds and
        /// removes inside the collection are reported by ObservableCollection itself, not by this
        /// setter.
        /// </summary>
        public ObservableCollection<TenderTypesEntity> PaymentList
        {
            get { return _paymentList; }
            set
            {
                _paymentList = value;
                RaisePropertyChanged(() => PaymentList);
            }
        }

        #endregion
        #region Header

        public string AccountNumber
        {
            get { return _accountNumber; }
            set
            {
                _accountNumber = value;
                RaisePropertyChanged(() => AccountNumber);
            }
        }
        /// <summary>
        /// A visibility flag for the account number field, set separately from IsAccDescVisible, so
        /// the two can differ.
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
        /// This setter cascades into three other flags. The reference-notes visibility mirrors this
        /// value. Both separator flags take the current IsChangeDocInfoEnabled, so the enabled flag
        /// should be set before this one if the separators are meant to follow it.
        /// </summary>
        public bool IsChangeDocInfoVisible
        {
            get { return _isChangeDocInfoVisible; }
            set
            {
                // The equality guard returns early, so the notification and the cascade only
                // happen on a real change; repeated assignments of the same value are ignored.
                if (_isChangeDocInfoVisible == value)
                {
                    return;
                }
                _isChangeDocInfoVisible = value;
                RaisePropertyChanged(() => IsChangeDocInfoVisible);
                IsEditChangeReferenceNotesVisible = IsChangeDocInfoVisible;
                IsChangeDocToolStripSeparatorVisible = IsChangeDocInfoEnabled;
                IsEditMenuSeparatorVisible = IsChangeDocInfoEnabled;
            }
        }
        public string AccountDescription
        {
            get { return _accountDescription; }
            set
            {
                _accountDescription = value;
                RaisePropertyChanged(() => AccountDescription);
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
        /// A plain pair of flags for the change control; unlike the change-document flags they
        /// drive nothing else.
        /// </summary>
        public bool IsChangeVisible
        {
            get { return _isChangeVisible; }
            set
            {
                _isChangeVisible = value;
                RaisePropertyChanged(() => IsChangeVisible);
            }
        }
        public bool IsChangeEnabled
        {
            get { return _isChangeEnabled; }
            set
            {
                _isChangeEnabled = value;
                RaisePropertyChanged(() => IsChangeEnabled);
            }
        }
        /// <summary>
        /// Guarded like IsChangeDocInfoVisible. For example, going from false to true sets
        /// IsEditChangeReferenceNotesEnabled to true; assigning true again does nothing. The
        /// separator flags are not touched here.
        /// </summary>
        public bool IsChangeDocInfoEnabled
        {
            get { return _isChangeDocInfoEnabled; }
            set
            {
                if (_isChangeDocInfoEnabled == value)
                {
                    return;
                }
                _isChangeDocInfoEnabled = value;
                RaisePropertyChanged(() => IsChangeDocInfoEnabled);
                IsEditChangeReferenceNotesEnabled = IsChangeDocInfoEnabled;
            }
        }
        /// <summary>
        /// This is unguarded and can be set directly or through IsChangeDocInfoEnabled; whichever
        /// runs last wins.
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

        #region Visibility

        /// <summary>
        /// Changing this visibility also sets IsFileEditChangeCustEnabled to the same value. The
        /// guard means assigning the current value does not re-sync that flag.
        /// </summary>
        public bool IsChangeCustomerVisible
        {
            get { return _isChangeCustomerVisible; }
            set
            {
                if (_isChangeCustomerVisible == value)
                {
                    return;
                }
                _isChangeCustomerVisible = value;
                RaisePropertyChanged(() => IsChangeCustomerVisible);
                IsFileEditChangeCustEnabled = IsChangeCustomerVisible;
            }
        }
        /// <summary>
        /// This is written by the IsChangeDocInfoVisible cascade, and it can also be assigned
        /// directly.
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
        /// This is set from IsChangeDocInfoEnabled when IsChangeDocInfoVisible changes, not when
        /// the enabled flag changes.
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
        /// This follows IsChangeCustomerVisible whenever that flag actually changes. A direct
        /// assignment here lasts until the next real change of that flag.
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

        #endregion

        #endregion
        #region Tax/Freight Tab

        /// <summary>
        /// Holds a single TermEntity reference for binding; replacing it notifies, but edits to its
        /// members are not announced by this setter.
        /// </summary>
        public TermEntity TermSingleEntity
        {
            get
            {
                return _termSingleEntity;
            }
            set
            {
                _termSingleEntity = value;
                RaisePropertyChanged(() => TermSingleEntity);
            }
        }
        /// <summary>
        /// Stores a DevExpress DXTabItem control instance, so this view model depends on that UI
        /// type for tracking the active tab.
        /// </summary>
        public DXTabItem SelectedTabPage
        {
            get { return _selectedTabPage; }
            set
            {
                _selectedTabPage = value;
                RaisePropertyChanged(() => SelectedTabPage);
            }
        }

        #region Visibility

        /// <summary>
        /// Controls whether the remove button can be used; it is set independently of any selection
        /// state.
        /// </summary>
        public bool IsEnabledRemoveBtn
        {
            get { return _isEnabledRemoveBtn; }
            set
            {
                _isEnabledRemoveBtn = value;
                RaisePropertyChanged(() => IsEnabledRemoveBtn);
            }
        }

        #endregion

        #endregion
        #region StatusBar

        #region Journal Entry

        /// <summary>
        /// A single visibility flag for the journal entry item, with no cascade.
        /// </summary>
        public bool IsJournalVisible
        {
            get { return _isJournalVisible; }
            set
            {
                _isJournalVisible = value;
                RaisePropertyChanged(() => IsJournalVisible);
            }
        }

        #endregion

        #region Status Type

        /// <summary>
        /// Bind an all list of Status Types
        /// </summary>
        public List<string> StatusTypeList
        {
            // List<string> raises no collection notifications. Adding to the existing list will
            // not refresh a bound control, but assigning a new list will.
            get { return _statusTypeList; }
            set
            {
                _statusTypeList = value;
                RaisePropertyChanged(() => StatusTypeList);
            }
        }
        /// <summary>
        /// The setter does not check that the value is in StatusTypeList, so any string is accepted
        /// and announced.
        /// </summary>
        public string SelectedStatusType
        {
            get { return _selectedStatusType; }
            set
            {
                _selectedStatusType = value;
                RaisePropertyChanged(() => SelectedStatusType);
            }
        }
        /// <summary>
        /// Gates whether the status type selector can be changed, separately from its contents.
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

        #endregion

        /// <summary>
        /// Holds the text bound as a label; the property only stores and announces it.
        /// </summary>
        public string LabelOfJobOrActualQty
        {
            get { return _labelOfJobOrActualQty; }
            set
            {
                _labelOfJobOrActualQty = value;
                RaisePropertyChanged(() => LabelOfJobOrActualQty);
            }
        }
        /// <summary>
        /// A flag bound to grid editing for serial or lot values; setting it only notifies.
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
        /// Tooltip text is stored as a plain string and announced on every assignment.
        /// </summary>
        public string UsedQtyTooltipText
        {
            get { return _usedQtyTooltipText; }
            set
            {
                _usedQtyTooltipText = value;
                RaisePropertyChanged(() => UsedQtyTooltipText);
            }
        }
        /// <summary>
        /// The colour is held as a string rather than a brush, so the bound view must turn that
        /// text into a colour.
        /// </summary>
        public string DocumentTypeForeColor
        {
            get { return _documentTypeForeColor; }
            set
            {
                _documentTypeForeColor = value;
                RaisePropertyChanged(() => DocumentTypeForeColor);
            }
        }
        /// <summary>
        /// A column visibility flag, set independently of IsVisibleUsedQtyCol.
        /// </summary>
        public bool IsVisibleBinColumn
        {
            get { return _isVisibleBinColumn; }
            set
            {
                _isVisibleBinColumn = value;
                RaisePropertyChanged(() => IsVisibleBinColumn);
            }
        }

        #endregion

        #endregion
        #region Events

        /// <summary>
        /// Each event is typed by its own delegate, and that signature fixes what data reaches the
        /// subscriber. A field-like event stays null until something subscribes, so code raising it
        /// must check for null or use ?.Invoke.
        /// </summary>
        public event DlgtOpenWorkshopPicker EventOpenWorkshopDocPicker;


        public event DlgtOpenWorkshopPickerQuotation EventOpenWorkshopDocPickerQuotation;


        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;


        /// <summary>
        /// Unlike most of these events, this name suggests asking the view for grid state rather
        /// than opening a form; its delegate type defines what comes back.
        /// </summary>
        public event DlgtGetIndexOfCell EventGetIndexOfCell;


        public event DlgtOpenTaxCodePicker EventOpenTaxCodePicker;


        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;


        public event DlgtFocusedGridCell EventFocussedGridCell;


        public event DlgtOpenExtendedDescription EventOpenExtendedDescription;


        public event DlgtOpenInventoryLocationPicker EventOpenInventoryLocationPicker;


        public event DlgtOpenAccountBalance EventOpenAccountBalance;


        public event DlgtOpenOrdersCommand EventOpenOrders;


        public event DlgtOpenQuotesCommand EventOpenQuotes;


        public event DlgtOpenAvailableCreditCommand EventOpenAvailableCredit;


        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;


        public event DlgtOpenImagesForm EventOpenImagesForm;


        public event DlgtOpenSalesItemImport EventOpenSalesItemImport;


        public event DlgtOpenBuyoutCostForm EventOpenBuyoutCostForm;


        public event DlgtOpenItemWeightForm EventOpenItemWeightForm;


        public event DlgtOpenDeliveryCostForm EventOpenDeliveryCostForm;


        public event DlgtOpenTaxLinePicker EventOpenTaxLinePicker;


        public event DlgtOpenSalesPrice EventOpenSalesPrice;


        public event DlgtOpenSalesDimensionsForm EventOpenSalesDimensionsForm;


        public event DlgtOpenSalesOrderReasonCodeForm EventOpenSalesOrderReasonCodeForm;


        public event DlgtOpenInventoryIssueForm EventOpenInventoryIssueForm;


        public event DlgtOpenInventoryIssueFormOnIssueWork EventOpenInventoryIssueFormOnIssueWork;


        /// <summary>
        /// This is the event side of the split-payment flow whose availability
        /// IsSplitPaymentEnabled reflects; raising it is up to the command handlers.
        /// </summary>
        public event DlgtOpenSplitPaymentForm EventOpenSplitPaymentForm;


        public event DlgtOpenAccountPickerForm EventOpenAccountPickerForm;


        public event DlgtOpenPriceCheck EventOpenPriceCheck;


        public event DlgtOpenPaymentPlanForm EventOpenPaymentPlanForm;


        public event DlgtOpenSerialNumbers EventOpenSerialNumbers;


        public event DlgtHideSalesGridRow EventHideSalesGridRow;


        public event DlgtOpenInvJournalCodes EventOpenInvJournalCodes;


        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;


        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        /// <summary>
        /// This delegate is declared here as a nested type. Its optional parameter means a raiser
        /// can call EventOpenActiveReportViewer?.Invoke() with no argument, and the list then
        /// arrives as null, so subscribers must handle that.
        /// </summary>
        public delegate void DlgtOpenActiveReportViewer(List<string> lst = null);

        public event DlgtOpenWorkshopDocDefChgForm EventOpenWorkshopDocDefChgForm;


        public event DlgtGetJobInstructionDataFromRichEditControl EventGetJobInstructionDataFromRichEditControl;


        public event DlgtGridLastRowFocus EventGridLastrowFocus;


        public event DlgtOpenInvLocBinPickForm EventOpenInvLocBinPickForm;


        public event DlgtOpenActiveReportView EventOpenActiveReportView;


        /// <summary>
        /// Raising this hands closing to the subscribed view; with no subscriber nothing closes.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;


        public event DlgtEventOpenDocumentViewer EventOpenDocumentViewer;


        #endregion
        #region Command

        /// <summary>
        /// These auto-properties have public setters and default to null until assigned. A binding
        /// to a null command does nothing, so they must be assigned before the view binds.
        /// </summary>
        public RelayCommand OpenServiceableItemPickerCommand { get; set; }
        public RelayCommand PickInventoryItemCommand { get; set; }
        public RelayCommand DeleteLineCommand { get; set; }
        public RelayCommand TaxCodeClickCommand { get; set; }
        /// <summary>
        /// This is the only generic command in the list, so its binding must supply a bool
        /// CommandParameter; the others take no parameter.
        /// </summary>
        public RelayCommand<bool> OpenCustomerPickerCommand { get; set; }
        public RelayCommand CellValueChangedCommand { get; set; }
        public RelayCommand OpenAccountBalanceCommand { get; set; }
        public RelayCommand OpenOrdersCommand { get; set; }
        public RelayCommand OpenQuotesCommand { get; set; }
        public RelayCommand OpenAvailableCreditCommand { get; set; }
        public RelayCommand SameAsOwnerClickCommand { get; set; }
        public RelayCommand OpenFileBrowserCommand { get; set; }
        public RelayCommand ClearFormCommand { get; set; }
        public RelayCommand OpenWorkshopPickerCommand { get; set; }
        public RelayCommand OpenWorkshopPickerQuotationCommand { get; set; }
        public RelayCommand PreviousDocNumberCommand { get; set; }
        public RelayCommand NextDocNumberCommand { get; set; }
        public RelayCommand AdjustClickCommand { get; set; }
        public RelayCommand NewLineAddCommand { get; set; }
        public RelayCommand OpenViewImagesCommand { get; set; }
        public RelayCommand OpenItemImportCommand { get; set; }
        public RelayCommand BuyoutCostCommand { get; set; }
        public RelayCommand RecordClickCommand { get; set; }
        public RelayCommand OpenItemWeightCommand { get; set; }
        public RelayCommand ExchangeRateCommand { get; set; }
        public RelayCommand DeliveryCostCommand { get; set; }
        public RelayCommand RemoveFileDocumentClickCommand { get; set; }
        public RelayCommand IssueWorkCommand { get; set; }
        public RelayCommand ConvertDocumentClickCommand { get; set; }
        public RelayCommand SplitPaymentButtonClickCommand { get; set; }
        public RelayCommand ReceiptAccountChangeButtonClickCommand { get; set; }
        public RelayCommand OpenPriceStockCheckCommand { get; set; }
        public RelayCommand OpenUserFormCommand { get; set; }
        public RelayCommand ViewJournalEntryClickCommand { get; set; }
        public RelayCommand DocumentInfoCommand { get; set; }
        /// <summary>
        /// This command, with CellValueChangedCommand, carries grid interaction from the view into
        /// the view model rather than opening a form.
        /// </summary>
        public RelayCommand RowColChangeCommand { get; set; }
        public RelayCommand PrintCommand { get; set; }
        public RelayCommand PreviewCommand { get; set; }
        /// <summary>
        /// This is the command counterpart of EventCloseForm; it is bound like the others and is
        /// null until assigned.
        /// </summary>
        public RelayCommand CloseFormCommand { get; set; }

        #endregion
    }
}
