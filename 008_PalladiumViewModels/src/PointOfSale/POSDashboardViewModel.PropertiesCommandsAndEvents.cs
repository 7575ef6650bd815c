/*
 * Declares the bindable state, command slots and view-facing events of the point-of-sale dashboard
 * view model. Most properties store a value in a private backing field and then raise
 * PropertyChanged, so WPF bindings refresh. A few properties are plain accessors or
 * auto-properties that raise nothing. The RelayCommand properties hold the commands the view's
 * buttons bind to. The events let the view model ask the view to open dialogs, move focus or load
 * menus without referencing window types. Delegate types declared here are public and nested, so
 * subscribers name them through POSDashboardViewModel.
 */
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight.Command;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>
        /// Like every notifying setter in this class, this writes the backing field before raising
        /// PropertyChanged, so a handler that reads the property sees the new value. There is no
        /// equality check, so assigning the current value again still notifies every binding.
        /// </summary>
        public bool IsDiscountVATEnabled
        {
            get
            {
                return _isDiscountVATEnabled;
            }
            set
            {
                _isDiscountVATEnabled = value;
                RaisePropertyChanged(() => IsDiscountVATEnabled);
            }
        }

        /// <summary>
        /// Controls whether the document date can be edited; a bound view sees the change through
        /// the notification below.
        /// </summary>
        public bool IsDocDateEnabled
        {
            get
            {
                return _isDocDateEnabled;
            }
            set
            {
                _isDocDateEnabled = value;
                RaisePropertyChanged(() => IsDocDateEnabled);
            }
        }

        /// <summary>
        /// Same write-then-notify pattern as the document-date flag, applied to the required date.
        /// </summary>
        public bool IsReqDateEnabled
        {
            get
            {
                return _isReqDateEnabled;
            }
            set
            {
                _isReqDateEnabled = value;
                RaisePropertyChanged(() => IsReqDateEnabled);
            }
        }
        /// <summary>
        /// Expression-bodied getter with the same write-then-notify setter as the block-bodied
        /// properties above.
        /// </summary>
        public bool IsAllowChangeUsers
        {
            get => _isAllowChangeUsers;
            set
            {
                _isAllowChangeUsers = value;
                RaisePropertyChanged(() => IsAllowChangeUsers);
            }
        }       
        /// <summary>
        /// Raises no PropertyChanged, so a control bound to this value is not refreshed when code
        /// assigns it; it suits values read in code rather than shown on screen.
        /// </summary>
        public string ReturnsInvoiceNo { get => _returnsInvoiceNo; set => _returnsInvoiceNo = value;  }
        /// <summary>
        /// Like ReturnsInvoiceNo, this raises no notification when changed.
        /// </summary>
        public string RePrintSelectedInvoiceNo { get => _rePrintSelectedInvoiceNo; set => _rePrintSelectedInvoiceNo = value; }
        /// <summary>
        /// The cashier name shown on the dashboard; the setter notifies so bound labels update.
        /// </summary>
        public string Cashier
        {
            get => _cashier;
            set
            {
                _cashier = value;
                RaisePropertyChanged(() => Cashier);
            }
        }
        public string ChangedUser
        {
            get => _changedUser;
            set
            {
                _changedUser = value;
                RaisePropertyChanged(() => ChangedUser);
            }
        }
        /// <summary>
        /// Only replacing the whole list raises a notification. List&lt;T&gt; does not report its
        /// own changes, so adding or removing names in place leaves bound controls showing the old
        /// contents until a new list is assigned.
        /// </summary>
        public List<string> ChangeUsers
        {
            get => _changeUsers;
            set
            {
                _changeUsers = value;
                RaisePropertyChanged(() => ChangeUsers);
            }
        }
        /// <summary>
        /// Plain string property with change notification, so a binding can push typed text into
        /// it.
        /// </summary>
        public string LockStationPassword
        {
            get => _lockStationPassword;
            set
            {
                _lockStationPassword = value;
                RaisePropertyChanged(() => LockStationPassword);
            }
        }
        public string CustomerPaymentMode
        {
            get => _customerPaymentMode;
            set
            {
                _customerPaymentMode = value;
                RaisePropertyChanged(() => CustomerPaymentMode);
            }
        }
        /// <summary>
        /// No change notification, so the view is not told when this is reassigned.
        /// </summary>
        public string CustomerPricelist { get => _customerPricelist; set => _customerPricelist = value; }
        public bool IsLBToInvoice
        {
            get
            {
                return _isLBToInvoice;
            }
            set
            {
                _isLBToInvoice = value;
                RaisePropertyChanged(() => IsLBToInvoice);
            }
        }
        /// <summary>
        /// A change to the number reaches bound controls through the notification below.
        /// </summary>
        public int RevisionNumber
        {
            get
            {
                return _revisionNumber;
            }
            set
            {
                _revisionNumber = value;
                RaisePropertyChanged(() => RevisionNumber);
            }
        }
        public string EmailAddress
        {
            get
            {
                return _emailAddress;
            }
            set
            {
                _emailAddress = value;
                RaisePropertyChanged(() => EmailAddress);
            }
        }
        /// <summary>
        /// The chosen print option. Bindings are notified on every assignment, including a repeat
        /// of the same enum value.
        /// </summary>
        public PrintOption PrintOptionType
        {
            get
            {
                return _printOptionType;
            }
            set
            {
                _printOptionType = value;
                RaisePropertyChanged(() => PrintOptionType);
            }
        }
        /// <summary>
        /// Notifying flag, same pattern as the other boolean properties.
        /// </summary>
        public bool NewsSubscribed
        {
            get
            {
                return _newsSubscribed;
            }
            set
            {
                _newsSubscribed = value;
                RaisePropertyChanged(() => NewsSubscribed);
            }
        }
        /// <summary>
        /// Toggles whether customer search can be used; the block-bodied getter behaves like the
        /// expression-bodied ones.
        /// </summary>
        public bool IsCustomerSearchEnabled
        {
            get { return _isCustomerSearchEnabled; }
            set
            {
                _isCustomerSearchEnabled = value;
                RaisePropertyChanged(() => IsCustomerSearchEnabled);
            }
        }
        /// <summary>
        /// Auto-property with no notification; it only holds a flag that code sets and reads.
        /// </summary>
        public bool IsChangeUsersLockClick { get; set; }
        /// <summary>
        /// Auto-property, so a value stored here is not pushed to any binding.
        /// </summary>
        public bool POSChangeUsersLockStationDialogResult { get; set; }
        /// <summary>
        /// Holds the whole EFD invoice entity. Only replacing the reference notifies; changing
        /// fields on the same object does not raise PropertyChanged for this property.
        /// </summary>
        public EFDInvoiceEntity EFDInvoiceData
        {
            get { return _efdInvoiceEntity; }
            set
            {
                _efdInvoiceEntity = value;
                RaisePropertyChanged(() => EFDInvoiceData);
            }
        }
        /// <summary>
        /// The backing field uses a different naming style from the others, but the setter follows
        /// the same write-then-notify pattern.
        /// </summary>
        public string LPO
        {
            get { return lpo; }
            set
            {
                lpo = value;
                RaisePropertyChanged(() => LPO);
            }
        }
        /// <summary>
        /// Visibility flag for the exchange controls; it notifies on every assignment.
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
        /// Assigning a new collection raises PropertyChanged for this property. Adding or removing
        /// items in an existing ObservableCollection is reported by the collection's own
        /// CollectionChanged event instead.
        /// </summary>
        public ObservableCollection<string> FieldNameList
        {
            get
            {
                return _fieldNameList;
            }
            set
            {
                _fieldNameList = value;
                RaisePropertyChanged(() => FieldNameList);
            }
        }      
        /// <summary>
        /// Auto-property with no notification, so changing it does not by itself reload any menu.
        /// </summary>
        public int DefaultMenuScreenId { get; set; }

        /// <summary>
        /// Raw image bytes. Setting them does not update CustomerImgToBind; the two properties are
        /// assigned separately.
        /// </summary>
        public byte[] CustomerImg
        {
            get
            {
                return _customerImg;
            }

            set
            {
                _customerImg = value;
                RaisePropertyChanged(() => CustomerImg);
            }
        }
        /// <summary>
        /// The BitmapImage a view binds to for display. It is independent of CustomerImg, so both
        /// must be set to stay in step.
        /// </summary>
        public System.Windows.Media.Imaging.BitmapImage CustomerImgToBind
        {
            get
            {
                return _customerImgTobind;
            }

            set
            {
                _customerImgTobind = value;
                RaisePropertyChanged(() => CustomerImgToBind);
            }
        }
        /// <summary>
        /// Nothing here ties this flag to IsVisiblePOSCustomCustomerImg, so code that sets one must
        /// set the other to keep exactly one image visible.
        /// </summary>
        public bool IsVisiblePOSDefaultCustomerImg
        {
            get
            {
                return this._isVisiblePOSDefaultCustomerImg;
            }
            set
            {
                this._isVisiblePOSDefaultCustomerImg = value;
                RaisePropertyChanged(() => IsVisiblePOSDefaultCustomerImg);
            }
        }

        /// <summary>
        /// Independent counterpart of the default-image flag above.
        /// </summary>
        public bool IsVisiblePOSCustomCustomerImg
        {
            get
            {
                return this._isVisiblePOSCustomCustomerImg;
            }
            set
            {
                this._isVisiblePOSCustomCustomerImg = value;
                RaisePropertyChanged(() => IsVisiblePOSCustomCustomerImg);
            }
        }
        /// <summary>
        /// Tooltip text for the document option control, refreshed through the notification below.
        /// </summary>
        public string DocumentOptionToolTip
        {
            get { return _documentOptionToolTip; }
            set
            {
                _documentOptionToolTip = value;
                RaisePropertyChanged(() => DocumentOptionToolTip);
            }
        }
        /// <summary>
        /// Replacing the list notifies; item changes come through the ObservableCollection's own
        /// events.
        /// </summary>
        public ObservableCollection<CustomerLocEntity> DeliveryLocationList
        {
            get { return _deliveryLocationList; }
            set
            {
                _deliveryLocationList = value;
                RaisePropertyChanged(() => DeliveryLocationList);
            }
        }
        /// <summary>
        /// The setter runs DeliveryLocationSelectedChanged after storing the value and before
        /// raising PropertyChanged, so that method reads the new selection, and bindings are told
        /// only after it returns. If it throws, no notification is raised.
        /// </summary>
        public CustomerLocEntity DeliveryLocationSelected
        {
            get { return _deliveryLocationSelected; }
            set
            {
                _deliveryLocationSelected = value;
                DeliveryLocationSelectedChanged();
                RaisePropertyChanged(() => DeliveryLocationSelected);
            }
        }
        /// <summary>
        /// Mode text for the cash-handling integration, shown through a notifying binding.
        /// </summary>
        public string CGMode
        {
            get => _cgMode;
            set
            {
                _cgMode = value;
                RaisePropertyChanged(() => CGMode);
            }
        }
        /// <summary>
        /// Status text for the same integration, also notifying.
        /// </summary>
        public string CGStatus
        {
            get => _cgStatus;
            set
            {
                _cgStatus = value;
                RaisePropertyChanged(() => CGStatus);
            }
        }
        /// <summary>
        /// Flag that reports whether the cash-handling integration is active, with the usual
        /// notification.
        /// </summary>
        public bool IsCashGuardIntegration
        {
            get { return _isCashGuardIntegration; }
            set
            {
                _isCashGuardIntegration = value;
                RaisePropertyChanged(() => IsCashGuardIntegration);
            }
        }
        #region RelayCommand

        /// <summary>
        /// Command auto-properties raise no PropertyChanged, so a command must be assigned before
        /// the view binds; one assigned later will not reach existing bindings.
        /// </summary>
        public RelayCommand TransactionModeCommand { get; set; }
        public RelayCommand PromotionalItemsCommand { get; set; }
        public RelayCommand RecordClickCommand { get; set; }
        public RelayCommand PriceCheckCommand { get; set; }
        public RelayCommand ApplyDiscountCommand { get; set; }
        public RelayCommand VoidSaleClearCommand { get; set; }
        public RelayCommand LockStationCommand { get; set; }
        public RelayCommand ProcessRefundCommand { get; set; }
        public RelayCommand FinishSessionCommand { get; set; }
        public RelayCommand CashOutCloseDayCommand { get; set; }
        public RelayCommand TransactionOpenOrderCommand { get; set; }
        public RelayCommand TransactionOpenQuoteCommand { get; set; }
        public RelayCommand TransactionOpenLaybyCommand { get; set; }
        public RelayCommand TransactionOpenConvertOrderCommand { get; set; }
        
        public RelayCommand TransactionOpenConvertQuoteCommand { get; set; }
        public RelayCommand TransactionOpenConvertLaybyCommand { get; set; }
        public RelayCommand TransactionOpenInvoiceCommand { get; set; }
        /// <summary>
        /// The generic form passes a SalesDocPickerTypeToFind from the binding's CommandParameter
        /// into the command, the same type that DlgtOpenAdjustingDocumentCommand carries to the
        /// view.
        /// </summary>
        public RelayCommand<SalesDocPickerTypeToFind> OpenAdjustingDocumentCommand { get; set; }
        public RelayCommand InvPickerNewCommand { get; set; }
        public RelayCommand SalesPersonCommand { get; set; }
        public RelayCommand POSSalesQtyCommand { get; set; }
        public RelayCommand ProcessReturnCommand { get; set; }
        public RelayCommand AccountPaymentCommand { get; set; }
        public RelayCommand OnScreenKeyboardCommand { get; set; }
        public RelayCommand BuyoutCostCommand { get; set; }
        public RelayCommand PayoutsCommand { get; set; }
        public RelayCommand EnterAuthorizeCommand { get; set; }
        public RelayCommand BOMCommand { get; set; }
        public RelayCommand CategoryFilterCommand { get; set; }
        public RelayCommand ChangeCustomerCommand { get; set; }
        public RelayCommand AssignSerialLotCommand { get; set; }
        public RelayCommand ChangeUsersLockStationCommand { get; set; }
        public RelayCommand RePrintLastInvoiceCommand { get; set; }
        public RelayCommand RePrintLastInvoiceFromHistoryCommand { get; set; }
        public RelayCommand OpenCashDrawerCommand { get; set; }
        public RelayCommand OpenOptionalFieldsCommand { get; set; }
        public RelayCommand ChangeShipToDetailsCommand { get; set; }
        public RelayCommand CashguardSettingsCommand { get; set; }

        #endregion RelayCommand
        #region Delegate
        /// <summary>
        /// Each event field stays null until a handler subscribes, so raising code has to allow for
        /// having no view attached.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;

        public event DlgtOpenfrmCustomerPickerNewForm EventOpenfrmCustomerPickerNewForm;

        public event DlgtOpenTransactionMode EventOpenTransactionModeForm;
        /// <summary>
        /// Shares the DlgtOpenTransactionMode delegate type with EventOpenTransactionModeForm but
        /// is a separate event, so each needs its own subscription.
        /// </summary>
        public event DlgtOpenTransactionMode EventOpenPromotionalItemsForm;

        //Delegate for DlgtOpenPOSSalesQtyForm
        public delegate bool DlgtOpenPOSSalesQtyForm();
        /// <summary>
        /// The view subscribes here to open the sales quantity dialog and report its outcome as a
        /// bool.
        /// </summary>
        public event DlgtOpenPOSSalesQtyForm EventOpenPOSSalesQtyForm;

        public event DlgtOpenPriceCheckForm EventOpenPriceCheckForm;

        public event DlgtOpenPOSSalesPrintForm EventOpenPOSSalesPrint;

        public event DlgtOpenGridEditForm EventOpenGridEditForm;

        public event DlgtOpenMandatoryFieldsForm EventOpenMandatoryFieldsForm;

        public event DlgtOpenSplitPaymentForm EventOpenSplitPaymentForm;

        public event DlgtOpenSplitPaymentFormLayBy EventOpenSplitPaymentFormLayBy;

        public event DlgtOpenAuthorization EventOpenAuthorization;

        public event DlgtFocusedGridCell EventFocussedGridCell;

        public event DlgtFocussedAutoSearchTextbox EventFocussedAutoSearchTextbox;

        //Delegate for DlgtLoadMenuScreen
        public delegate void DlgtLoadMenuScreen();
        public event DlgtLoadMenuScreen EventLoadMenuScreen;

        public event DlgtOpenInvPickerNew EventOpenInvPickerNew;

        public event DlgtOpenSalesPersonForm EventOpenSalesPersonForm;

        public event DlgtTransactionOpenOrderCommand EventTransactionOpenOrderCommand;

        public event DlgtTransactionOpenLaybyCommand EventTransactionOpenLaybyCommand;

        public event DlgtTransactionOpenQuoteCommand EventTransactionOpenQuoteCommand;

        public event DlgtTransactionOpenConvertOrderCommand EventTransactionOpenConvertOrderCommand;

        public event DlgtTransactionOpenConvertLaybyCommand EventTransactionOpenConvertLaybyCommand;

        public event DlgtTransactionOpenConvertQuoteCommand EventTransactionOpenConvertQuoteCommand;

        //OpenAdjustingDocumentTransaction
        public delegate void DlgtOpenAdjustingDocumentCommand(SalesDocPickerTypeToFind salesDocPickerTypeToFind);
        public event DlgtOpenAdjustingDocumentCommand EventOpenAdjustingDocumentCommand;

        public event DlgtOpenPickTicketsForm EventOpenPickTicketsForm;

        public event DlgtTransactionOpenInvoiceCommand EventTransactionOpenInvoiceCommand;

        public event DlgtOpenSalesDocPickerForm EventOpenSalesDocPickerForm;

        public event DlgtOpenSalesDocPickerFormForReprintInvoice EventOpenSalesDocPickerFormForReprintInvoice;

        public event DlgtOpenDiscountForm EventOpenDiscountForm;

        public event DlgtOpenPOSLockStationForm EventOpenPOSLockStationForm;

        public event DlgtOpenPOSLockStationCloseForm EventOpenPOSLockStationCloseForm;

        public event DlgtOpenPOSCashOrAccountForm EventOpenPOSCashOrAccountForm;

        public event DlgtOpenCustomerPickerNewForm EventCustomerPickerNewForm;

        public event DlgtOpenAccountPaymentForm EventOpenAccountPaymentFormForm;

        public event DlgtOpenReceiptsNewForm EventReceiptsNewForm;

        // Open POSOpenDrawerForm
        public delegate bool DlgtOpenPOSOpenDrawerForm();
        public event DlgtOpenPOSOpenDrawerForm EventPOSOpenDrawer;

        // Open Active Report Viewer
        public delegate void DlgtOpenActiveReportViewer(string appPath);
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;

        public event DlgtOpenActiveReportView EventOpenActiveReportView;

        public event DlgtOpenPOSOnScreenKeyboardLaunchForm EventOpenPOSOnScreenKeyboardLaunchForm;

        public event DlgtDeleteGridCellForm EventDeleteGridCell;

        public event DlgtOpenBuyoutCostForm EventOpenBuyoutCostForm;

        public event DlgtEventOpenPayoutsForm EventOpenPayoutsForm;

        public event DlgtEventOpenPOSOfflinePeriodForm EventOpenPOSOfflinePeriodForm;

        public event DlgtEventOpenBOMForm EventOpenPOSBOMForm;

        // Open OpenCashOnTenderItems
        public delegate bool DlgtOpenCashOnTenderItems();
        public event DlgtOpenCashOnTenderItems EventOpenCashOnTenderItems;

        public event DlgtCategoryFilter EventCategoryFilter;

        public event DlgtOpenPOSReturnSelectionMessageBox EventOpenPOSReturnSelectionMessageBox;

        public event DlgtOpenPrintOptionForms EventOpenPrintOptionForms;

        public event DlgtOpenSerialNumbers EventOpenSerialNumbers;

        public event DlgtEventSetUserData EventSetUserData;

        //Delegate for DlgtChangeUser
        public delegate void DlgtEventChangeUsersLockStation();
        public event DlgtEventChangeUsersLockStation EventChangeUsersLockStation;

        public event DlgtEventOpenPOSAddLPO EventOpenPOSAddLPO;

        public event DlgtEventOpenCustomerTPIN EventOpenCustomerTPIN;

        public event DlgtEventOpenoptionalFields EventOpenoptionalFields;

        // Delegate for DlgtLoadShortcutMenuScreen
        public delegate void DlgtLoadShortcutMenuScreen();
        public event DlgtLoadShortcutMenuScreen EventLoadShortcutMenuScreen;

        public event DlgtOpenImageViewer EventOpenImageViewer;

        /// <summary>
        /// Parameterless delegate for asking the view to open the ship-to change form.
        /// </summary>
        public delegate void DlgtOpenChangeShipTo();
        public event DlgtOpenChangeShipTo EventOpenChangeShipTo;

        /// <summary>
        /// Subscribed by the view to open the cash-handling integration settings form.
        /// </summary>
        public event DlgtOpenCashguardSettings EventOpenCashguardSettings;
        #endregion Delegate
    }
}
