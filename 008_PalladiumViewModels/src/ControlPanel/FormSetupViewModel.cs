/*
 * Holds the bindable state of the form setup window: flags that show, hide or enable panels and
 * tab pages, check boxes paired with printer combo boxes, document name lists and the commands the
 * view binds to. Each hand-written setter stores the value in its private field and then raises a
 * change notification, with no check for an equal value, so the view re-reads the property on
 * every assignment. The default printer check boxes also clear their paired combo box index to -1
 * when checked, which sends a second notification before the check box's own. IsPickTicketVisible
 * is derived from _IsAPToMDap rather than stored.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using DevExpress.Mvvm;
using DevExpress.Xpf.Core;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class FormSetupViewModel : BaseViewModel
    {
        #region Private Members

        private string _WindowTitle;

        /// <summary>
        /// Backing field for IsGlobalSetsLoaded; it is read and written only through that property
        /// in the code shown.
        /// </summary>
        private bool _IsGlobalSetsLoaded;
        /// <summary>
        /// Read by IsPickTicketVisible, which returns its inverse, so true here hides the pick
        /// ticket option. No property in this class sets it, and changing it raises no notification
        /// by itself.
        /// </summary>
        private bool _IsAPToMDap;

        /// <summary>
        /// Form setup data access object
        /// </summary>
        private FormsSetsDB _FormsSetdb;

        /// <summary>
        /// This represents all current document setup that might be be modified.  
        /// When initialize the viewmodel, we clone the site form setup in _CurrentFormsSets. 
        /// And viewmodel will do everything in here.  
        /// We simply use site form setup to display infomation on UI
        /// </summary>
        private FormsSets _CurrentFormsSets;

        /// <summary>
        /// We do all modification in this _CurrentFormDocSets first.
        /// We simply use site document setup to display infomation on UI
        /// </summary>
        private FormDocSets _CurrentFormDocSets;

        /// <summary>
        /// We do all label modification in this _CurrentFormDocSets first.
        /// We simply use site document setup to display infomation on UI
        /// </summary>
        private FormLabelDocSets _CurrentLabelFormDocSets;

        /// <summary>
        /// Edit mode flags, one per document kind: invoice, receipt, label and sales order. Each is
        /// a plain field with no property or notification here.
        /// </summary>
        private string _VoucherLabelTitle;
        private bool _IsInvDocEditMode;
        private bool _IsReceiptDocEditMode;
        private bool _IsLblDocEditMode;
        private bool _IsSODocEditMode;

        /// <summary>
        /// Current Tab Page selected by See default printers
        /// </summary>
        private DXTabItem _SelectedTabPage = null;

        /// <summary>
        /// Form Document List
        /// </summary>
        private ObservableCollection<string> _FormLblDocsNameList;
        /// <summary>
        /// These name lists are ObservableCollection instances, so a bound combo box follows Add
        /// and Remove calls without the collection being replaced. Assigning a new instance to the
        /// field alone would not notify the view.
        /// </summary>
        private ObservableCollection<string> _FormInvDocsNameList;
        private ObservableCollection<string> _FormReceiptDocsNameList;
        private ObservableCollection<string> _FormSODocsNameList;
        private ObservableCollection<string> _InstalledPrinters;
        private ObservableCollection<string> _PTBLPrinters;

        /// <summary>
        /// List of Document Type - for invoice
        /// </summary>
        private ObservableCollection<string> _InvoiceDocTypeList;

        /// <summary>
        /// List of Document Type - for receipt
        /// </summary>
        private ObservableCollection<string> _ReceiptDocTypeList;
        /// <summary>
        /// Kept apart from _SalesOrderDocTypeList below; the two collections are independent, and
        /// filling one leaves the other unchanged.
        /// </summary>
        private ObservableCollection<string> _SODocTypeList;

        /// <summary>
        /// List of Document Type - for sales order
        /// </summary>
        private ObservableCollection<string> _SalesOrderDocTypeList;
        /// <summary>
        /// Document lists and their selected entries, one pair per document kind. A selected entry
        /// is null until something assigns it.
        /// </summary>
        private ObservableCollection<FormDocsEntity> _SODocList;
        private FormDocsEntity _SelectedSODoc;
        private ObservableCollection<FormDocsEntity> _InvDocList;
        private ObservableCollection<FormDocsEntity> _ReceiptDocList;
        private ObservableCollection<FormLabelDocsEntity> _LblDocList;
        private FormDocsEntity _SelectedInvDoc;
        private FormDocsEntity _SelectedReceiptDoc;
        private FormLabelDocsEntity _SelectedLblDoc;
        /// <summary>
        /// Holds the entries for the PTBL tab page; see IsRemovePTBLTabPage for the flag that can
        /// remove that page.
        /// </summary>
        private ObservableCollection<FormsPTBLEntity> _FormPTBLData;
        /// <summary>
        /// Check box backing fields. For each one that has a property in this class, storing true
        /// through the property also resets the paired combo box index to -1. Writing the field
        /// directly skips that reset and the notification.
        /// </summary>
        private bool _IsChkDN;
        private bool _IsChkDA;
        private bool _IsChkAir;
        private bool _IsChkHP;
        private bool _IsChkHPCS;
        private bool _IsChkPI;
        private bool _IsChkPO;
        private bool _IsChkPOS;
        private bool _IsChkPOSSO;
        private bool _IsChkPOSSQ;
        private bool _IsChkPOSLB;
        private bool _IsChkPOSVP;
        private bool _IsChkPOSRC;
        private bool _IsChkPOSRCCopy;
        private bool _IsChkPOSDE;
        private bool _IsChkPOSCD;
        private bool _IsChkPOSMR;
        private bool _IsChkRC;
        private bool _IsChkRM;
        private bool _IsChkRQ;
        private bool _IsChkRFQ;
        private bool _IsChkST;
        private bool _IsChkSTBBF;
        private bool _IsChkSTSLS;
        private bool _IsChkSTORD;
        private bool _IsChkGR;
        private bool _IsChkLBL;
        private bool _IsChkTK;
        private bool _IsChkSP;
        private bool _IsChkSH;
        private bool _IsChkMS;
        private bool _IsChkSHLBL;
        private bool _IsChkMSLBL;
        private bool _IsChkCol1;
        private bool _IsChkCol2;
        private bool _IsChkCol3;
        private bool _IsChkInvPL;
        private bool _IsChkInvADJ;
        private bool _IsChkInvIntReq;
        private bool _IsChkInvIssReq;
        private bool _IsChkInvTRF;
        private bool _IsChkInvWO;
        private bool _IsChkInvBTO;
        private bool _IsChkInvBT;
        private bool _IsChkInvBRC;
        private bool _IsChkRMApproved;
        private bool _IsChkManJob;
        private bool _IsChkManWIP;
        /// <summary>
        /// Selected indices of the document name combo boxes. Until assigned, a C# int field holds
        /// 0, which a selector reads as its first item rather than as no selection (-1).
        /// </summary>
        private int _CboInvDocNameSelectedIndex;
        private int _CboReceiptDocNameSelectedIndex;
        private int _CboLblDocNameSelectedIndex;
        private int _CboSODocNameSelectedIndex;
        /// <summary>
        /// Flags for the per-document printer check boxes, one for each of the four document kinds.
        /// </summary>
        private bool _IsChkSODocPrinter;
        private bool _IsChkInvDocPrinter;
        private bool _IsChkReceiptDocPrinter;
        private bool _IsChkLblDocPrinter;
        /// <summary>
        /// Document name and form strings. They are null until assigned, so any code that compares
        /// or trims them must allow for null.
        /// </summary>
        private string _SODocName;
        private string _SODocForm;
        private string _InvDocName;
        private string _ReceiptDocName;
        private string _InvDocForm;
        private string _ReceiptDocForm;
        /// <summary>
        /// Earlier name values kept beside the current ones, one for each document kind.
        /// </summary>
        private string _InvDocNameOldValue;
        private string _InvReceiptNameOldValue;
        private string _LblDocName;
        private string _LblDocForm;
        private string _LblDocNameOldValue;
        private string _SODocNameOldValue;
        /// <summary>
        /// Backing fields for IsRemovePTBLTabPage and IsRemoveDelAdviceTabPage.
        /// </summary>
        private bool _IsRemovePTBLTabPage;
        private bool _IsRemoveDelAdviceTabPage;
        /// <summary>
        /// Check box and combo box index pairs for the WS settings, laid out like the default
        /// printer pairs: one bool flag followed by one int index.
        /// </summary>
        private bool _IsChkWSIJB;
        private int _CboInvoiceJobSelectedIndex;
        private bool _IsChkWSPJB;
        private int _CboProcessJobSelectedIndex;
        private bool _IsChkWSQU;
        private int _CboQuotationSelectedIndex;
        private bool _IsChkWSWIP;
        private int _CboWIPSelectedIndex;
        private bool _IsChkWSSI;
        private int _CboServiceableItemSelectedIndex;

        #endregion

        #region Public Members
        /// <summary>
        /// Closes the View.
        /// </summary>
        public event dlgtCloseWindow eventCloseWindow;

        /// <summary>
        /// Set the cursor in textbox
        /// </summary>
        public event dlFocusControlBox eventFocusControl;

        /// <summary>
        /// Save setup command
        /// </summary>
        public RelayCommand SaveDataCommand { get; set; }

        /// <summary>
        /// Cancel edit command
        /// </summary>
        public RelayCommand CancelDataCommand { get; set; }

        /// <summary>
        /// Clear data command
        /// </summary>
        public RelayCommand ClearAllSetCommand { get; set; }

        /// <summary>
        /// Clears all local data.
        /// </summary>
        public RelayCommand ClearAllLocalSetCommand { get; set; }

        /// <summary>
        /// Clears local data.
        /// </summary>
        public RelayCommand ClearLocalSetCommand { get; set; }

        /// <summary>
        /// Select tab item of form setup window
        /// </summary>
        public RelayCommand TabItemChangeCommand { get; set; }

        /// <summary>
        /// Control the textboxes and buttons in Default printers tab page.
        /// </summary>
        public RelayCommand<FormSetupFindButtonType> FindButtonCommand { get; set; }

        /// <summary>
        /// The new item document command for invoice.
        /// </summary>
        public RelayCommand InvoiceDocNew { get; set; }

        /// <summary>
        /// The edit item document command for invoice.
        /// </summary>
        public RelayCommand InvoiceDocEdit { get; set; }

        /// <summary>
        /// The save item document command for invoice.
        /// </summary>
        public RelayCommand InvoiceDocSave { get; set; }

        /// <summary>
        /// The delete item document command for invoice.
        /// </summary>
        public RelayCommand InvoiceDocDelete { get; set; }

        /// <summary>
        /// The cancel item document command for invoice.
        /// </summary>
        public RelayCommand InvoiceDocCancel { get; set; }

        /// <summary>
        /// The selection changed document name command for invoice.
        /// </summary>
        public RelayCommand InvoiceDocNameSelectionChange { get; set; }

        /// <summary>
        /// The selection changed document default command for invoice.
        /// </summary>
        public RelayCommand<bool> InvoiceDefaultDocSelectionChange { get; set; }

        /// <summary>
        /// The new item document command for receipt.
        /// </summary>
        public RelayCommand ReceiptDocNew { get; set; }

        /// <summary>
        /// The edit item document command for receipt.
        /// </summary>
        public RelayCommand ReceiptDocEdit { get; set; }

        /// <summary>
        /// The save item document command for receipt.
        /// </summary>
        public RelayCommand ReceiptDocSave { get; set; }

        /// <summary>
        /// The delete item document command for receipt.
        /// </summary>
        public RelayCommand ReceiptDocDelete { get; set; }

        /// <summary>
        /// The cancel item document command for receipt.
        /// </summary>
        public RelayCommand ReceiptDocCancel { get; set; }

        /// <summary>
        /// The selection changed document name command for receipt.
        /// </summary>
        public RelayCommand ReceiptDocNameSelectionChange { get; set; }

        /// <summary>
        /// The selection changed document default command for receipt.
        /// </summary>
        public RelayCommand<bool> ReceiptDefaultDocSelectionChange { get; set; }

        /// <summary>
        /// The new item document command for label.
        /// </summary>
        public RelayCommand LabelDocNew { get; set; }

        /// <summary>
        /// The edit item document command for label.
        /// </summary>
        public RelayCommand LabelDocEdit { get; set; }

        /// <summary>
        /// The save item document command for label.
        /// </summary>
        public RelayCommand LabelDocSave { get; set; }

        /// <summary>
        /// The delete item document command for label.
        /// </summary>
        public RelayCommand LabelDocDelete { get; set; }

        /// <summary>
        /// The cancel item document command for label.
        /// </summary>
        public RelayCommand LabelDocCancel { get; set; }

        /// <summary>
        /// The selection changed document name command for label.
        /// </summary>
        public RelayCommand LabelDocNameSelectionChange { get; set; }

        /// <summary>
        /// The selection changed document default command for label.
        /// </summary>
        public RelayCommand<bool> LabelDefaultDocSelectionChange { get; set; }

        /// <summary>
        /// The new item document command for SalesOrder.
        /// </summary>
        public RelayCommand SalesOrderDocNew { get; set; }

        /// <summary>
        /// The edit item document command for SalesOrder.
        /// </summary>
        public RelayCommand SalesOrderDocEdit { get; set; }

        /// <summary>
        /// The save item document command for SalesOrder.
        /// </summary>
        public RelayCommand SalesOrderDocSave { get; set; }

        /// <summary>
        /// The delete item document command for SalesOrder.
        /// </summary>
        public RelayCommand SalesOrderDocDelete { get; set; }

        /// <summary>
        /// The cancel item document command for SalesOrder.
        /// </summary>
        public RelayCommand SalesOrderDocCancel { get; set; }

        /// <summary>
        /// The selection changed document name command for SalesOrder.
        /// </summary>
        public RelayCommand SalesOrderDocNameSelectionChange { get; set; }

        /// <summary>
        /// The selection changed document default command for SalesOrder.
        /// </summary>
        public RelayCommand<bool> SalesORderDefaultDocSelectionChange { get; set; }

        /// <summary>
        /// Set through this property rather than the field so that views bound to it are told of
        /// the change.
        /// </summary>
        public bool IsGlobalSetsLoaded
        {
            get { return _IsGlobalSetsLoaded; }
            set
            {
                // The field is written before the notification, so a handler that reads
                // IsGlobalSetsLoaded during the event already sees the new value.
                _IsGlobalSetsLoaded = value;
                // The lambda names the property for the event. Renaming the property renames the
                // notification with it, which a string literal would not do.
                RaisePropertyChanged(() => IsGlobalSetsLoaded);
            }
        }

        /// <summary>
        /// Visibility flag bound by the view. Assigning the current value again still raises the
        /// notification.
        /// </summary>
        public bool IsCmdClearAllLclVisible
        {
            get { return _IsCmdClearAllLclVisible; }
            set
            {
                _IsCmdClearAllLclVisible = value;
                RaisePropertyChanged(() => IsCmdClearAllLclVisible);
            }
        }

        /// <summary>
        /// Visibility flag for the single-item local clear, independent of IsCmdClearAllLclVisible;
        /// setting one leaves the other as it was.
        /// </summary>
        public bool IsCmdClearLclVisible
        {
            get { return _IsCmdClearLclVisible; }
            set
            {
                _IsCmdClearLclVisible = value;
                RaisePropertyChanged(() => IsCmdClearLclVisible);
            }
        }

        #region Default Printers
        /// <summary>
        /// Combo box visibility for the invoice document name. It is a separate flag from
        /// IsTxtInvDocNameVisible, so any code that swaps combo box for text box has to set both.
        /// </summary>
        public bool IsCboInvDocNameVisible
        {
            get { return _IsCboInvDocNameVisible; }
            set
            {
                _IsCboInvDocNameVisible = value;
                RaisePropertyChanged(() => IsCboInvDocNameVisible);
            }
        }

        /// <summary>
        /// The receipt counterpart of IsCboInvDocNameVisible, paired with
        /// IsTxtReceiptDocNameVisible in the same independent way.
        /// </summary>
        public bool IsCboReceiptDocNameVisible
        {
            get { return _IsCboReceiptDocNameVisible; }
            set
            {
                _IsCboReceiptDocNameVisible = value;
                RaisePropertyChanged(() => IsCboReceiptDocNameVisible);
            }
        }

        /// <summary>
        /// The sales order counterpart, paired with IsTxtSODocNameVisible; neither setter touches
        /// the other flag.
        /// </summary>
        public bool IsCboSODocNameVisible
        {
            get { return _IsCboSODocNameVisible; }
            set
            {
                _IsCboSODocNameVisible = value;
                RaisePropertyChanged(() => IsCboSODocNameVisible);
            }
        }

        /// <summary>
        /// Text box visibility for the invoice document name. Nothing here keeps it the opposite of
        /// IsCboInvDocNameVisible, so both can be true or false at once.
        /// </summary>
        public bool IsTxtInvDocNameVisible
        {
            get { return _IsTxtInvDocNameVisible; }
            set
            {
                _IsTxtInvDocNameVisible = value;
                RaisePropertyChanged(() => IsTxtInvDocNameVisible);
            }
        }

        /// <summary>
        /// Receipt text box visibility; like the other text box flags, it raises its own
        /// notification only.
        /// </summary>
        public bool IsTxtReceiptDocNameVisible
        {
            get { return _IsTxtReceiptDocNameVisible; }
            set
            {
                _IsTxtReceiptDocNameVisible = value;
                RaisePropertyChanged(() => IsTxtReceiptDocNameVisible);
            }
        }

        /// <summary>
        /// Label text box visibility, paired with IsCboLblDocNameVisible further down.
        /// </summary>
        public bool IsTxtLblDocNameVisible
        {
            get { return _IsTxtLblDocNameVisible; }
            set
            {
                _IsTxtLblDocNameVisible = value;
                RaisePropertyChanged(() => IsTxtLblDocNameVisible);
            }
        }

        /// <summary>
        /// Sales order text box visibility, the partner of IsCboSODocNameVisible.
        /// </summary>
        public bool IsTxtSODocNameVisible
        {
            get { return _IsTxtSODocNameVisible; }
            set
            {
                _IsTxtSODocNameVisible = value;
                RaisePropertyChanged(() => IsTxtSODocNameVisible);
            }
        }

        /// <summary>
        /// Enable flag for the invoice document type combo box. It is separate from the visibility
        /// flags, so a hidden box can still be enabled.
        /// </summary>
        public bool IsCboInvDocTypeEnable
        {
            get { return _IsCboInvDocTypeEnable; }
            set
            {
                _IsCboInvDocTypeEnable = value;
                RaisePropertyChanged(() => IsCboInvDocTypeEnable);
            }
        }

        /// <summary>
        /// Receipt document type enable flag; it has the same plain store-and-notify setter.
        /// </summary>
        public bool IsCboReceiptDocTypeEnable
        {
            get { return _IsCboReceiptDocTypeEnable; }
            set
            {
                _IsCboReceiptDocTypeEnable = value;
                RaisePropertyChanged(() => IsCboReceiptDocTypeEnable);
            }
        }

        /// <summary>
        /// Sales order document type enable flag.
        /// </summary>
        public bool IsCboSODocTypeEnable
        {
            get { return _IsCboSODocTypeEnable; }
            set
            {
                _IsCboSODocTypeEnable = value;
                RaisePropertyChanged(() => IsCboSODocTypeEnable);
            }
        }

        /// <summary>
        /// A separate flag from IsPanelReceiptDocEnable despite the similar name; each has its own
        /// field and notification, and setting one does not change the other.
        /// </summary>
        public bool IsPanelRecDocEnable
        {
            get { return _IsPanelRecDocEnable; }
            set
            {
                _IsPanelRecDocEnable = value;
                RaisePropertyChanged(() => IsPanelRecDocEnable);
            }
        }

        /// <summary>
        /// Receipt panel enable flag, independent of IsPanelRecDocEnable above.
        /// </summary>
        public bool IsPanelReceiptDocEnable
        {
            get { return _IsPanelReceiptDocEnable; }
            set
            {
                _IsPanelReceiptDocEnable = value;
                RaisePropertyChanged(() => IsPanelReceiptDocEnable);
            }
        }

        /// <summary>
        /// Message visibility that goes with IsPanelRecDocEnable. The two are not linked in code,
        /// so callers set both when they change the panel state.
        /// </summary>
        public bool IsPanelRecDocMsgVisible
        {
            get { return _IsPanelRecDocMsgVisible; }
            set
            {
                _IsPanelRecDocMsgVisible = value;
                RaisePropertyChanged(() => IsPanelRecDocMsgVisible);
            }
        }

        /// <summary>
        /// Message visibility that goes with IsPanelReceiptDocEnable, also set on its own.
        /// </summary>
        public bool IsPanelReceiptDocMsgVisible
        {
            get { return _IsPanelReceiptDocMsgVisible; }
            set
            {
                _IsPanelReceiptDocMsgVisible = value;
                RaisePropertyChanged(() => IsPanelReceiptDocMsgVisible);
            }
        }

        /// <summary>
        /// Enable flag for the sales order documents panel.
        /// </summary>
        public bool IsPanelSalesOrderDocsEnable
        {
            get { return _IsPanelSalesOrderDocsEnable; }
            set
            {
                _IsPanelSalesOrderDocsEnable = value;
                RaisePropertyChanged(() => IsPanelSalesOrderDocsEnable);
            }
        }

        /// <summary>
        /// Message visibility beside IsPanelSalesOrderDocsEnable; each setter raises only its own
        /// notification.
        /// </summary>
        public bool IsPanelSODocsMsgVisible
        {
            get { return _IsPanelSODocsMsgVisible; }
            set
            {
                _IsPanelSODocsMsgVisible = value;
                RaisePropertyChanged(() => IsPanelSODocsMsgVisible);
            }
        }

        /// <summary>
        /// Read-only and computed on every read, with no backing field of its own. A bound view
        /// picks up a new value only when it binds or when a change for this property name is
        /// raised.
        /// </summary>
        public bool IsPickTicketVisible
        {
            get
            {
                // Inverts the flag: _IsAPToMDap = true gives false, so the pick ticket is hidden,
                // and false gives true.
                return !_IsAPToMDap;
            }
        }

        /// <summary>
        /// Visibility of the document printer controls, separate from IsLblDocPrinterVisible, which
        /// covers labels.
        /// </summary>
        public bool IsDocPrinterVisible
        {
            get { return _IsDocPrinterVisible; }
            set
            {
                _IsDocPrinterVisible = value;
                RaisePropertyChanged(() => IsDocPrinterVisible);
            }
        }

        /// <summary>
        /// Label document printer visibility, set on its own.
        /// </summary>
        public bool IsLblDocPrinterVisible
        {
            get { return _IsLblDocPrinterVisible; }
            set
            {
                _IsLblDocPrinterVisible = value;
                RaisePropertyChanged(() => IsLblDocPrinterVisible);
            }
        }

        /// <summary>
        /// Visibility flag for the DA field. Unlike IsChkDA, its setter does not reset any combo
        /// box index.
        /// </summary>
        public bool IsDAFieldVisible
        {
            get
            {
                return _IsDAFieldVisible;
            }
            set
            {
                _IsDAFieldVisible = value;
                RaisePropertyChanged(() => IsDAFieldVisible);
            }
        }

        /// <summary>
        /// Sales order document panel visibility.
        /// </summary>
        public bool IsPnlSoDocVisible
        {
            get { return _IsPnlSoDocVisible; }
            set
            {
                _IsPnlSoDocVisible = value;
                RaisePropertyChanged(() => IsPnlSoDocVisible);
            }
        }

        /// <summary>
        /// Invoice document panel visibility; it does not affect IsPnlSoDocVisible or the receipt
        /// panel.
        /// </summary>
        public bool IsPnlInvDocVisible
        {
            get { return _IsPnlInvDocVisible; }
            set
            {
                _IsPnlInvDocVisible = value;
                RaisePropertyChanged(() => IsPnlInvDocVisible);
            }
        }

        /// <summary>
        /// Receipt document panel visibility.
        /// </summary>
        public bool IsPnlReceiptDocVisible
        {
            get { return _IsPnlReceiptDocVisible; }
            set
            {
                _IsPnlReceiptDocVisible = value;
                RaisePropertyChanged(() => IsPnlReceiptDocVisible);
            }
        }

        /// <summary>
        /// Enable flag for the OK button. It does not check state of its own, so whoever sets it
        /// decides when saving is allowed.
        /// </summary>
        public bool IsOkayButtonEnable
        {
            get { return _IsOkayButtonEnable; }
            set
            {
                _IsOkayButtonEnable = value;
                RaisePropertyChanged(() => IsOkayButtonEnable);
            }
        }

        /// <summary>
        /// When true, the bound view can take the PTBL tab page away. The setter only stores the
        /// flag and notifies; it does not change _SelectedTabPage.
        /// </summary>
        public bool IsRemovePTBLTabPage
        {
            get { return _IsRemovePTBLTabPage; }
            set
            {
                _IsRemovePTBLTabPage = value;
                RaisePropertyChanged(() => IsRemovePTBLTabPage);
            }
        }

        /// <summary>
        /// The matching flag for the delivery advice tab page, with the same store-and-notify
        /// setter.
        /// </summary>
        public bool IsRemoveDelAdviceTabPage
        {
            get { return _IsRemoveDelAdviceTabPage; }
            set
            {
                _IsRemoveDelAdviceTabPage = value;
                RaisePropertyChanged(() => IsRemoveDelAdviceTabPage);
            }
        }

        /// <summary>
        /// Label panel enable flag, named like IsPanelRecDocEnable but with its own field.
        /// </summary>
        public bool IsPanelRecLblDocEnable
        {
            get { return _IsPanelRecLblDocEnable; }
            set
            {
                _IsPanelRecLblDocEnable = value;
                RaisePropertyChanged(() => IsPanelRecLblDocEnable);
            }
        }

        /// <summary>
        /// Message visibility that goes with IsPanelRecLblDocEnable.
        /// </summary>
        public bool IsPanelRecLblDocMsgVisible
        {
            get { return _IsPanelRecLblDocMsgVisible; }
            set
            {
                _IsPanelRecLblDocMsgVisible = value;
                RaisePropertyChanged(() => IsPanelRecLblDocMsgVisible);
            }
        }

        /// <summary>
        /// Visibility of the label document edit panel; it is a separate field from
        /// _IsLblDocEditMode, and setting one does not set the other.
        /// </summary>
        public bool IsLblDocEditPanelVisible
        {
            get { return _IsLblDocEditPanelVisible; }
            set
            {
                _IsLblDocEditPanelVisible = value;
                RaisePropertyChanged(() => IsLblDocEditPanelVisible);
            }
        }

        /// <summary>
        /// Label document panel visibility.
        /// </summary>
        public bool IsPnlLblDocVisible
        {
            get { return _IsPnlLblDocVisible; }
            set
            {
                _IsPnlLblDocVisible = value;
                RaisePropertyChanged(() => IsPnlLblDocVisible);
            }
        }

        /// <summary>
        /// Label name combo box visibility, independent of IsTxtLblDocNameVisible.
        /// </summary>
        public bool IsCboLblDocNameVisible
        {
            get { return _IsCboLblDocNameVisible; }
            set
            {
                _IsCboLblDocNameVisible = value;
                RaisePropertyChanged(() => IsCboLblDocNameVisible);
            }
        }
        #endregion Default Printers

        #region Show Default Printers
        /// <summary>
        /// Checking the DN box clears the DN combo selection. For example, with CboDNSelectedIndex
        /// at 2, setting IsChkDN to true stores true, sets the index to -1 (raising its
        /// notification), then raises IsChkDN.
        /// </summary>
        public bool IsChkDN
        {
            get { return _IsChkDN; }
            set
            {
                _IsChkDN = value;

                // The >= 0 test clears only a real selection, so no extra notification is sent
                // when the index is already -1. Setting false never restores the earlier index.
                if (value == true && CboDNSelectedIndex >= 0)
                {
                    CboDNSelectedIndex = -1;
                }

                // Raised after the index reset, so listeners see the cleared combo box before the
                // check box change.
                RaisePropertyChanged(() => IsChkDN);
            }
        }

        /// <summary>
        /// -1 means no item selected. Choosing an index here does not clear IsChkDN, so the two
        /// exclude each other only when the check box is set to true.
        /// </summary>
        public int CboDNSelectedIndex
        {
            get { return _CboDNSelectedIndex; }
            set
            {
                _CboDNSelectedIndex = value;
                RaisePropertyChanged(() => CboDNSelectedIndex);
            }
        }

        /// <summary>
        /// Same rule as IsChkDN: true with CboDASelectedIndex at 0 leaves the index at -1 after the
        /// call.
        /// </summary>
        public bool IsChkDA
        {
            get { return _IsChkDA; }
            set
            {
                _IsChkDA = value;

                if (value == true && CboDASelectedIndex >= 0)
                {
                    CboDASelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkDA);
            }
        }

        /// <summary>
        /// DA combo index; the setter alone does not touch IsChkDA.
        /// </summary>
        public int CboDASelectedIndex
        {
            get { return _CboDASelectedIndex; }
            set
            {
                _CboDASelectedIndex = value;
                RaisePropertyChanged(() => CboDASelectedIndex);
            }
        }

        /// <summary>
        /// Same rule for Air: with CboAirSelectedIndex at 1, setting true resets it to -1; setting
        /// false leaves it as it is.
        /// </summary>
        public bool IsChkAir
        {
            get { return _IsChkAir; }
            set
            {
                _IsChkAir = value;

                if (value == true && CboAirSelectedIndex >= 0)
                {
                    CboAirSelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkAir);

            }
        }

        /// <summary>
        /// Air combo index, stored and notified without a range check, so values beyond the list
        /// are passed to the view as given.
        /// </summary>
        public int CboAirSelectedIndex
        {
            get { return _CboAirSelectedIndex; }
            set
            {
                _CboAirSelectedIndex = value;
                RaisePropertyChanged(() => CboAirSelectedIndex);

            }
        }

        /// <summary>
        /// HP check box, cleared the same way: a selected HP index becomes -1 when this is set to
        /// true.
        /// </summary>
        public bool IsChkHP
        {
            get { return _IsChkHP; }
            set
            {
                _IsChkHP = value;

                if (value == true && CboHPSelectedIndex >= 0)
                {
                    CboHPSelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkHP);
            }
        }

        /// <summary>
        /// HP combo index; a value of -1 here means the combo box shows no selection.
        /// </summary>
        public int CboHPSelectedIndex
        {
            get { return _CboHPSelectedIndex; }
            set
            {
                _CboHPSelectedIndex = value;
                RaisePropertyChanged(() => CboHPSelectedIndex);
            }
        }

        /// <summary>
        /// HPCS check box; it resets CboHPCSSelectedIndex only, not CboHPSelectedIndex, even though
        /// the names are alike.
        /// </summary>
        public bool IsChkHPCS
        {
            get { return _IsChkHPCS; }
            set
            {
                _IsChkHPCS = value;

                if (value == true && CboHPCSSelectedIndex >= 0)
                {
                    CboHPCSSelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkHPCS);
            }
        }

        /// <summary>
        /// HPCS combo index, independent of the HP one.
        /// </summary>
        public int CboHPCSSelectedIndex
        {
            get { return _CboHPCSSelectedIndex; }
            set
            {
                _CboHPCSSelectedIndex = value;
                RaisePropertyChanged(() => CboHPCSSelectedIndex);
            }
        }

        /// <summary>
        /// PI check box: true with CboPISelectedIndex at 3 gives an index of -1 and two
        /// notifications, first the index and then IsChkPI.
        /// </summary>
        public bool IsChkPI
        {
            get { return _IsChkPI; }
            set
            {
                _IsChkPI = value;

                if (value == true && CboPISelectedIndex >= 0)
                {
                    CboPISelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkPI);
            }
        }

        /// <summary>
        /// PI combo index.
        /// </summary>
        public int CboPISelectedIndex
        {
            get { return _CboPISelectedIndex; }
            set
            {
                _CboPISelectedIndex = value;
                RaisePropertyChanged(() => CboPISelectedIndex);
            }
        }

        /// <summary>
        /// PO check box; assigning true again when the index is already -1 raises only the IsChkPO
        /// notification.
        /// </summary>
        public bool IsChkPO
        {
            get { return _IsChkPO; }
            set
            {
                _IsChkPO = value;

                if (value == true && CboPOSelectedIndex >= 0)
                {
                    CboPOSelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkPO);
            }
        }

        /// <summary>
        /// PO combo index.
        /// </summary>
        public int CboPOSelectedIndex
        {
            get { return _CboPOSelectedIndex; }
            set
            {
                _CboPOSelectedIndex = value;
                RaisePropertyChanged(() => CboPOSelectedIndex);
            }
        }

        /// <summary>
        /// POS check box; it clears CboPOSSelectedIndex, which is separate from the indices of the
        /// POS sub-settings below.
        /// </summary>
        public bool IsChkPOS
        {
            get { return _IsChkPOS; }
            set
            {
                _IsChkPOS = value;

                if (value == true && CboPOSSelectedIndex >= 0)
                {
                    CboPOSSelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkPOS);
            }
        }

        /// <summary>
        /// POS sales order check box, clearing only CboPOSSOSelectedIndex.
        /// </summary>
        public bool IsChkPOSSO
        {
            get { return _IsChkPOSSO; }
            set
            {
                _IsChkPOSSO = value;

                if (value == true && CboPOSSOSelectedIndex >= 0)
                {
                    CboPOSSOSelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkPOSSO);
            }
        }

        /// <summary>
        /// POS SQ check box, clearing only CboPOSSQSelectedIndex when it is checked.
        /// </summary>
        public bool IsChkPOSSQ
        {
            get { return _IsChkPOSSQ; }
            set
            {
                _IsChkPOSSQ = value;

                if (value == true && CboPOSSQSelectedIndex >= 0)
                {
                    CboPOSSQSelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkPOSSQ);
            }
        }

        /// <summary>
        /// POS LB check box. The same condition applies: only an index of 0 or more is reset.
        /// </summary>
        public bool IsChkPOSLB
        {
            get { return _IsChkPOSLB; }
            set
            {
                _IsChkPOSLB = value;

                if (value == true && CboPOSLBSelectedIndex >= 0)
                {
                    CboPOSLBSelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkPOSLB);
            }
        }

        /// <summary>
        /// POS VP check box, clearing CboPOSVPSelectedIndex on true.
        /// </summary>
        public bool IsChkPOSVP
        {
            get { return _IsChkPOSVP; }
            set
            {
                _IsChkPOSVP = value;

                if (value == true && CboPOSVPSelectedIndex >= 0)
                {
                    CboPOSVPSelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkPOSVP);
            }
        }

        /// <summary>
        /// POS RC check box. It is separate from IsChkPOSRCCopy, and each one resets its own index.
        /// </summary>
        public bool IsChkPOSRC
        {
            get { return _IsChkPOSRC; }
            set
            {
                _IsChkPOSRC = value;

                if (value == true && CboPOSRCSelectedIndex >= 0)
                {
                    CboPOSRCSelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkPOSRC);
            }
        }

        /// <summary>
        /// POS RC copy check box: true resets CboPOSRCCopySelectedIndex to -1, with no effect on
        /// the POS RC index.
        /// </summary>
        public bool IsChkPOSRCCopy
        {
            get { return _IsChkPOSRCCopy; }
            set
            {
                _IsChkPOSRCCopy = value;

                if (value == true && CboPOSRCCopySelectedIndex >= 0)
                {
                    CboPOSRCCopySelectedIndex = -1;
                }

                RaisePropertyChanged(() => IsChkPOSRCCopy);
            }
        }
        #endregion Show Default Printers

        #endregion
    }

}
