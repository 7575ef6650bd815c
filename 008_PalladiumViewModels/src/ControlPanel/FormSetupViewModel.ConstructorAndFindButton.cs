/*
 * Holds the state and commands for a screen that chooses report template files for many printed
 * forms and manages invoice, receipt, label and sales order document entries. The constructor
 * stores the global-sets flag, creates the forms-set data access object and sets the voucher
 * label. It then calls LoadData, and only after that creates the commands and fills the document
 * type lists. FindButtonClickHandler serves every find button. It shows a file picker, and the
 * button's enum value decides which property receives the chosen path: most go to
 * CurrentFormsSets, and four go to document form properties on this view model.
 */
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities.ControlPanel;
using System;
using System.Collections.ObjectModel;
using Palladium.ViewModels.HelperClasses;
using Palladium.DataAccess.Repository.Inventory;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class FormSetupViewModel : BaseViewModel
    {
        /// <summary>
        /// Both clear buttons start visible; code elsewhere in the class can hide them.
        /// </summary>
        private bool _IsCmdClearAllLclVisible = true;
        private bool _IsCmdClearLclVisible = true;

        /// <summary>
        /// Every visibility and enable flag from here down starts at true. Until other code changes
        /// them, each combo box, text box, panel, message and the OK button starts shown or
        /// enabled.
        /// </summary>
        private bool _IsCboInvDocNameVisible = true;
        private bool _IsCboReceiptDocNameVisible = true;
        private bool _IsCboLblDocNameVisible = true;
        private bool _IsCboSODocNameVisible = true;
        private bool _IsTxtInvDocNameVisible = true;
        private bool _IsTxtReceiptDocNameVisible = true;
        private bool _IsTxtLblDocNameVisible = true;
        private bool _IsTxtSODocNameVisible = true;
        private bool _IsCboInvDocTypeEnable = true;
        private bool _IsCboReceiptDocTypeEnable = true;
        private bool _IsCboSODocTypeEnable = true;
        private bool _IsDocPrinterVisible = true;
        private bool _IsLblDocPrinterVisible = true;
        private bool _IsDAFieldVisible = true;
        private bool _IsPnlSoDocVisible = true;
        private bool _IsPnlInvDocVisible = true;
        private bool _IsPnlReceiptDocVisible = true;
        private bool _IsPnlLblDocVisible = true;
        private bool _IsOkayButtonEnable = true;
        private bool _IsPnlLabelDocVisible = true;
        private bool _IsPanelRecDocEnable = true;
        private bool _IsPanelReceiptDocEnable = true;
        private bool _IsPanelRecLblDocEnable = true;
        private bool _IsPanelRecDocMsgVisible = true;
        private bool _IsPanelReceiptDocMsgVisible = true;
        private bool _IsPanelSalesOrderDocsEnable = true;
        private bool _IsPanelSODocsMsgVisible = true;
        private bool _IsPanelRecLblDocMsgVisible = true;
        /// <summary>
        /// Every combo box selected index starts at -1, which a WPF selector treats as no item
        /// selected. The screen therefore opens with nothing chosen until loaded data or the user
        /// sets an index.
        /// </summary>
        private int _CboDNSelectedIndex = -1;
        private int _CboDASelectedIndex = -1;
        private int _CboAirSelectedIndex = -1;
        private int _CboHPSelectedIndex = -1;
        private int _CboHPCSSelectedIndex = -1;
        private int _CboPISelectedIndex = -1;
        private int _CboPOSelectedIndex = -1;
        private int _CboPOSSelectedIndex = -1;
        private int _CboPOSSOSelectedIndex = -1;
        private int _CboPOSSQSelectedIndex = -1;
        private int _CboPOSLBSelectedIndex = -1;
        private int _CboPOSVPSelectedIndex = -1;
        private int _CboPOSRCSelectedIndex = -1;
        private int _CboPOSRCCopySelectedIndex = -1;
        private int _CboPOSDESelectedIndex = -1;
        private int _CboPOSCDSelectedIndex = -1;
        private int _CboPOSMRSelectedIndex = -1;
        private int _CboRCSelectedIndex = -1;
        private int _CboRMSelectedIndex = -1;
        private int _CboRQSelectedIndex = -1;
        private int _CboRFQSelectedIndex = -1;
        private int _CboSTSelectedIndex = -1;
        private int _CboSTBBFSelectedIndex = -1;
        private int _CboSTSLSSelectedIndex = -1;
        private int _CboSTORDSelectedIndex = -1;
        private int _CboGRSelectedIndex = -1;
        private int _CboLBLSelectedIndex = -1;
        private int _CboTKSelectedIndex = -1;
        private int _CboSPSelectedIndex = -1;
        private int _CboSHSelectedIndex = -1;
        private int _CboMSSelectedIndex = -1;
        private int _CboSHLBLSelectedIndex = -1;
        private int _CboMSLBLSelectedIndex = -1;
        private int _CboCol1SelectedIndex = -1;
        private int _CboCol2SelectedIndex = -1;
        private int _CboCol3SelectedIndex = -1;
        private int _CboInvPLSelectedIndex = -1;
        private int _CboInvADJSelectedIndex = -1;
        private int _CboInvIntReqSelectedIndex = -1;
        private int _CboInvIssReqSelectedIndex = -1;
        private int _CboInvTRFSelectedIndex = -1;
        private int _CboInvWOSelectedIndex = -1;
        private int _CboInvBTOSelectedIndex = -1;
        private int _CboInvBTSelectedIndex = -1;
        private int _CboInvBRCSelectedIndex = -1;
        private int _CboRMApprovedSelectedIndex = -1;
        private int _CboManJobSelectedIndex = -1;
        private int _CboManWIPSelectedIndex = -1;
        /// <summary>
        /// The selected indexes for the four document lists and their printer combo boxes also
        /// start at -1, so no document or printer is preselected.
        /// </summary>
        private int _SoDOCSelectedIndex = -1;
        private int _InvDOCSelectedIndex = -1;
        private int _ReceiptDOCSelectedIndex = -1;
        private int _CboSODocPrinterSelectedIndex = -1;
        private int _CboInvDocPrinterSelectedIndex = -1;
        private int _CboReceiptDocPrinterSelectedIndex = -1;
        private int _CboLblDocPrinterSelectedIndex = -1;
        /// <summary>
        /// The edit panels for all four document groups start visible, like the other flags above.
        /// </summary>
        private bool _IsSODocEditPanelVisible = true;
        private bool _IsInvDocEditPanelVisible = true;
        private bool _IsReceiptDocEditPanelVisible = true;        
        private bool _IsLblDocEditPanelVisible = true;
        /// <summary>
        /// These are the starting widths of the name, type and form columns: 150, 120 and 200.
        /// </summary>
        private int _NameColumnWidth = 150;
        private int _TypeColumnWidth = 120;
        private int _FormColumnWidth = 200;

        /// <summary>
        /// pIsGLobalLoaded is stored before LoadData is called, so the property already holds the
        /// caller's value whenever LoadData or anything it triggers reads it.
        /// </summary>
        public FormSetupViewModel(bool pIsGLobalLoaded)
        {
            IsGlobalSetsLoaded = pIsGLobalLoaded;
            // The data access object is created before LoadData, so it exists by the time LoadData
            // runs.
            _FormsSetdb = new FormsSetsDB();
            // The label text is the system voucher name followed by a colon. For example, a
            // voucher name of "Voucher" gives "Voucher:".
            VoucherLabelTitle = SystemVariables.PL_NameVoucher + ":";
            // LoadData runs before any of the commands below are assigned, so at that moment this
            // constructor has not yet set them.
            LoadData();

            // Each command wraps a handler defined in another part of this partial class. Binding
            // a button to a command runs the matching handler.
            SaveDataCommand = new RelayCommand(SaveData);
            CancelDataCommand = new RelayCommand(CancelData);
            ClearAllLocalSetCommand = new RelayCommand(ClearAllLocalSet);
            ClearAllSetCommand = new RelayCommand(ClearAllSet);
            ClearLocalSetCommand = new RelayCommand(ClearLocalSet);
            TabItemChangeCommand = new RelayCommand(TabControlSelectionChange);
            // One generic command serves all the find buttons. The view passes a
            // FormSetupFindButtonType as the command parameter, and that value picks which
            // template path FindButtonClickHandler fills in.
            FindButtonCommand = new RelayCommand<FormSetupFindButtonType>(FindButtonClickHandler);

            // Each document group (invoice, receipt, label, sales order) gets the same set of
            // seven commands: new, edit, save, delete, cancel, a name-selection change handler,
            // and a default-document change that takes a bool parameter.
            InvoiceDocNew = new RelayCommand(AddInvoiceDoc);
            InvoiceDocEdit = new RelayCommand(EditInvoiceDoc);
            InvoiceDocSave = new RelayCommand(SaveInvoiceDoc);
            InvoiceDocDelete = new RelayCommand(DeleteInvoiceDoc);
            InvoiceDocCancel = new RelayCommand(CancelInvoiceDoc);
            InvoiceDocNameSelectionChange = new RelayCommand(InvoiceDocNameChange);
            // RelayCommand<bool> receives a bool command parameter from the view and passes it to
            // InvoiceDocDefaultEntityChanged.
            InvoiceDefaultDocSelectionChange = new RelayCommand<bool>(InvoiceDocDefaultEntityChanged);

            ReceiptDocNew = new RelayCommand(AddReceiptDoc);
            ReceiptDocEdit = new RelayCommand(EditReceiptDoc);
            ReceiptDocSave = new RelayCommand(SaveReceiptDoc);
            ReceiptDocDelete = new RelayCommand(DeleteReceiptDoc);
            ReceiptDocCancel = new RelayCommand(CancelReceiptDoc);
            ReceiptDocNameSelectionChange = new RelayCommand(ReceiptDocNameChange);
            ReceiptDefaultDocSelectionChange = new RelayCommand<bool>(ReceiptDocDefaultEntityChanged);

            LabelDocNew = new RelayCommand(AddLabelDoc);
            LabelDocEdit = new RelayCommand(EditLabelDoc);
            LabelDocSave = new RelayCommand(SaveLabelDoc);
            LabelDocDelete = new RelayCommand(DeleteLabelDoc);
            LabelDocCancel = new RelayCommand(CancelLabelDoc);
            LabelDocNameSelectionChange = new RelayCommand(LabelDocNameChange);
            LabelDefaultDocSelectionChange = new RelayCommand<bool>(LabelDocDefaultEntityChanged);

            SalesOrderDocNew = new RelayCommand(AddSaleOrderDoc);
            SalesOrderDocEdit = new RelayCommand(EditSaleOrderDoc);
            SalesOrderDocSave = new RelayCommand(SaveSalesOrderDoc);
            SalesOrderDocDelete = new RelayCommand(DeleteSalesOrderDoc);
            SalesOrderDocCancel = new RelayCommand(CancelSalesOrderDoc);
            SalesOrderDocNameSelectionChange = new RelayCommand(SalesOrderDocNameChange);
            SalesORderDefaultDocSelectionChange = new RelayCommand<bool>(SalesOrderDocDefaultEntityChanged);

            // The invoice document type list is assigned to the backing field and filled here,
            // after LoadData has run. Every user gets the first two entries.
            _InvoiceDocTypeList = new ObservableCollection<string>();
            _InvoiceDocTypeList.Add("Sales Invoice");
            _InvoiceDocTypeList.Add("Sales Invoice Copy");
            
            // "Mobile Sales Invoice" is offered only when the current user is an admin. An admin
            // sees three invoice types and any other user sees two.
            if (CommonProperties.PL_oCurrentUser.IsAdmin)
            {
                _InvoiceDocTypeList.Add("Mobile Sales Invoice");
            }

            // The receipt document types are fixed at two entries for every user.
            _ReceiptDocTypeList = new ObservableCollection<string>();
            _ReceiptDocTypeList.Add("Receipt");
            _ReceiptDocTypeList.Add("Receipt Copy");


            // The sales order document types are five fixed entries. They sit in the collection in
            // the order added, so "Sales Order" is at index 0 and "Lay-By" at index 4.
            _SalesOrderDocTypeList = new ObservableCollection<string>();
            _SalesOrderDocTypeList.Add("Sales Order");
            _SalesOrderDocTypeList.Add("Sales Quote");
            _SalesOrderDocTypeList.Add("Credit Request");
            _SalesOrderDocTypeList.Add("Freehand Quote");
            _SalesOrderDocTypeList.Add("Lay-By");
        }

        #region "Find Button Events"
        /// <summary>
        /// Handles a click on any find button. It asks the user for a report template file and
        /// stores the full path in the property that matches pFindButtonType. Cancelling the
        /// dialog, or passing a value with no case, leaves every property unchanged.
        /// </summary>
        public void FindButtonClickHandler(FormSetupFindButtonType pFindButtonType)
        {
            try
            {
                // Microsoft.Win32.OpenFileDialog is the WPF file picker. It is created fresh on
                // each click, so no setting carries over between clicks.
                Microsoft.Win32.OpenFileDialog Dialog = new Microsoft.Win32.OpenFileDialog();
                // The filter has four entries. The first accepts .rpt, .rdlx and .vb files
                // together, and the other three each accept one type. The first entry is the one
                // selected when the dialog opens.
                Dialog.Filter = "Report Files(*.rpt;*.rdlx;*.vb)|*.rpt;*.rdlx;*.vb|Crystal Reports Files|*.rpt|Active Page Report|*.rdlx|Active Section Report|*.vb";
                // RestoreDirectory puts the process's current directory back after the dialog
                // closes, so browsing to a template folder does not change it for later relative
                // path lookups.
                Dialog.RestoreDirectory = true;
                Dialog.Title = "Select Company Form Template...";
                // When the user types a file name without an extension, the dialog adds ".rpt".
                Dialog.DefaultExt = "rpt";

                // ShowDialog returns a nullable bool. Comparing with true treats both false and
                // null as a cancel, and in that case nothing is assigned.
                if (Dialog.ShowDialog() == true)
                {
                    // Each case copies Dialog.FileName, the full path of the selected file, into
                    // the CurrentFormsSets property with the same name as the enum member. A
                    // single switch replaces one handler per button.
                    switch (pFindButtonType)
                    {
                        case FormSetupFindButtonType.DN:
                            CurrentFormsSets.DN = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.DA:
                            CurrentFormsSets.DA = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.HP:
                            CurrentFormsSets.HP = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.ST:
                            CurrentFormsSets.ST = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.STBBF:
                            CurrentFormsSets.STBBF = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.STSLS:
                            CurrentFormsSets.STSLS = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.OSOS:
                            CurrentFormsSets.OSOS = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.RC:
                            CurrentFormsSets.RC = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.Voucher:
                            CurrentFormsSets.Voucher = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.HPCS:
                            CurrentFormsSets.HPCS = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.Collection1:
                            CurrentFormsSets.Collection1 = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.Collection2:
                            CurrentFormsSets.Collection2 = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.Collection3:
                            CurrentFormsSets.Collection3 = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.PO:
                            CurrentFormsSets.PO = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.PI:
                            CurrentFormsSets.PI = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.GR:
                            CurrentFormsSets.GR = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.LBL:
                            CurrentFormsSets.LBL = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.RM:
                            CurrentFormsSets.RM = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.RQ:
                            CurrentFormsSets.RQ = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.RFQ:
                            CurrentFormsSets.RFQ = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.RMApproved:
                            CurrentFormsSets.RMApproved = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.TK:
                            CurrentFormsSets.TK = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.SP:
                            CurrentFormsSets.SP = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.SH:
                            CurrentFormsSets.SH = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.MS:
                            CurrentFormsSets.MS = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.SHLBL:
                            CurrentFormsSets.SHLBL = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.MSLBL:
                            CurrentFormsSets.MSLBL = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.ManJob:
                            CurrentFormsSets.ManJob = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.ManWIP:
                            CurrentFormsSets.ManWIP = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.POS:
                            CurrentFormsSets.POS = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.POSSO:
                            CurrentFormsSets.POSSO = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.POSSQ:
                            CurrentFormsSets.POSSQ = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.POSLB:
                            CurrentFormsSets.POSLB = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.POSVP:
                            CurrentFormsSets.POSVP = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.POSRC:
                            CurrentFormsSets.POSRC = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.POSRCCopy:
                            CurrentFormsSets.POSRCCopy = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.POSDE:
                            CurrentFormsSets.POSDE = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.POSCD:
                            CurrentFormsSets.POSCD = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.POSMR:
                            CurrentFormsSets.POSMR = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.InvPL:
                            CurrentFormsSets.InvPL = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.InvADJ:
                            CurrentFormsSets.InvADJ = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.InvIntReq:
                            CurrentFormsSets.InvIntReq = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.InvIssReq:
                            CurrentFormsSets.InvIssReq = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.InvTRF:
                            CurrentFormsSets.InvTRF = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.InvWO:
                            CurrentFormsSets.InvWO = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.InvBTO:
                            CurrentFormsSets.InvBTO = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.InvBT:
                            CurrentFormsSets.InvBT = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.InvBRC:
                            CurrentFormsSets.InvBRC = Dialog.FileName;
                            break;
                        // The four document cases write to this view model's own InvDocForm,
                        // ReceiptDocForm, LblDocForm and SODocForm properties instead of
                        // CurrentFormsSets. The path belongs to the document entry being edited
                        // rather than to the forms set.
                        case FormSetupFindButtonType.InvDoc:
                            this.InvDocForm = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.ReceiptDoc:
                            this.ReceiptDocForm = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.LblDoc:
                            this.LblDocForm = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.SODoc:
                            this.SODocForm = Dialog.FileName;
                            break;
                        // The five WS cases store their paths in CurrentFormsSets, just like the
                        // earlier cases.
                        case FormSetupFindButtonType.WSIJB:
                            CurrentFormsSets.WSIJB = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.WSPJB:
                            CurrentFormsSets.WSPJB = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.WSQU:
                            CurrentFormsSets.WSQU = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.WSWIP:
                            CurrentFormsSets.WSWIP = Dialog.FileName;
                            break;
                        case FormSetupFindButtonType.WSSI:
                            CurrentFormsSets.WSSI = Dialog.FileName;
                            break;
                        // An enum value with no case here falls through to default. The selected
                        // path is then discarded and no property changes.
                        default:
                            break;
                    }
                }

            }
            catch (Exception ex)
            {
                // Any exception in the try block is caught here and shown through ErrorDialog with
                // false as the second argument, so it does not propagate out of the command. This
                // covers an exception thrown while showing the dialog or while setting a property.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
