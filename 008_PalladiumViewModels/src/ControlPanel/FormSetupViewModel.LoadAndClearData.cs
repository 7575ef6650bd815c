/*
 * Backs a forms setup window, covering loading printer and document settings, copying printer
 * choices back, resetting the document-entry panels and deleting stored sets. LoadData decides
 * everything from IsGlobalSetsLoaded. Global mode shows free-text name boxes. Local mode builds
 * name lists from document sets, lists the installed printers and then calls SetLocalPrinterData.
 * Both modes reload _CurrentFormsSets, _CurrentFormDocSets and _CurrentLabelFormDocSets, which the
 * other methods here share. SetPrinterData writes combo selections into _CurrentFormsSets, so it
 * needs LoadData to have created that object first. The three delete methods confirm with the
 * user, delete through _CurrentFormsSets, show any error and then close the window via CancelData.
 */
using DevExpress.Xpf.Core;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Drawing.Printing;
using System.Windows;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class FormSetupViewModel : BaseViewModel
    {
        /// <summary>
        /// Copies each printer combo's selected index into the matching printer property of
        /// _CurrentFormsSets, translated by FindPrinterName. It depends on _CurrentFormsSets having
        /// been assigned by LoadData. Adding a new printer setting means adding both a combo index
        /// property and a line here.
        /// </summary>
        public void SetPrinterData()
        {

            //Doc Settings
            _CurrentFormsSets.PrinterDN = FindPrinterName(CboDNSelectedIndex);
            _CurrentFormsSets.PrinterDA = FindPrinterName(CboDASelectedIndex);
            _CurrentFormsSets.PrinterHP = FindPrinterName(CboHPSelectedIndex);
            _CurrentFormsSets.PrinterPI = FindPrinterName(CboPISelectedIndex);
            _CurrentFormsSets.PrinterPO = FindPrinterName(CboPOSelectedIndex);
            _CurrentFormsSets.PrinterPOS = FindPrinterName(CboPOSSelectedIndex);
            _CurrentFormsSets.PrinterRC = FindPrinterName(CboRCSelectedIndex);
            _CurrentFormsSets.PrinterRM = FindPrinterName(CboRMSelectedIndex);
            _CurrentFormsSets.PrinterRQ = FindPrinterName(CboRQSelectedIndex);
            _CurrentFormsSets.PrinterRFQ = FindPrinterName(CboRFQSelectedIndex);
            _CurrentFormsSets.PrinterST = FindPrinterName(CboSTSelectedIndex);
            _CurrentFormsSets.PrinterSTBBF = FindPrinterName(CboSTBBFSelectedIndex);
            _CurrentFormsSets.PrinterSTSLS = FindPrinterName(CboSTSLSSelectedIndex);
            _CurrentFormsSets.PrinterSTORD = FindPrinterName(CboSTORDSelectedIndex);
            _CurrentFormsSets.PrinterHPCS = FindPrinterName(CboHPCSSelectedIndex);
            _CurrentFormsSets.PrinterGR = FindPrinterName(CboGRSelectedIndex);
            _CurrentFormsSets.PrinterLBL = FindPrinterName(CboLBLSelectedIndex);
            _CurrentFormsSets.PrinterTK = FindPrinterName(CboTKSelectedIndex);
            _CurrentFormsSets.PrinterSP = FindPrinterName(CboSPSelectedIndex);
            _CurrentFormsSets.PrinterSH = FindPrinterName(CboSHSelectedIndex);
            _CurrentFormsSets.PrinterMS = FindPrinterName(CboMSSelectedIndex);
            _CurrentFormsSets.PrinterSHLBL = FindPrinterName(CboSHLBLSelectedIndex);
            _CurrentFormsSets.PrinterMSLBL = FindPrinterName(CboMSLBLSelectedIndex);
            _CurrentFormsSets.PrinterCollection1 = FindPrinterName(CboCol1SelectedIndex);
            _CurrentFormsSets.PrinterCollection2 = FindPrinterName(CboCol2SelectedIndex);
            _CurrentFormsSets.PrinterCollection3 = FindPrinterName(CboCol3SelectedIndex);
            _CurrentFormsSets.PrinterInvPL = FindPrinterName(CboInvPLSelectedIndex);
            _CurrentFormsSets.PrinterInvADJ = FindPrinterName(CboInvADJSelectedIndex);
            _CurrentFormsSets.PrinterInvIntReq = FindPrinterName(CboInvIntReqSelectedIndex);
            _CurrentFormsSets.PrinterInvIssReq = FindPrinterName(CboInvIssReqSelectedIndex);
            _CurrentFormsSets.PrinterInvTRF = FindPrinterName(CboInvTRFSelectedIndex);
            _CurrentFormsSets.PrinterRMApproved = FindPrinterName(CboRMApprovedSelectedIndex);
            // The voucher printer takes its value from the Air combo's index, not from a combo
            // with a matching name.
            _CurrentFormsSets.PrinterVoucher = FindPrinterName(CboAirSelectedIndex);
            _CurrentFormsSets.PrinterManJob = FindPrinterName(CboManJobSelectedIndex);
            _CurrentFormsSets.PrinterManWIP = FindPrinterName(CboManWIPSelectedIndex);
            //Doc Settings

            _CurrentFormsSets.PrinterInvWO = FindPrinterName(CboInvWOSelectedIndex);
            _CurrentFormsSets.PrinterInvBTO = FindPrinterName(CboInvBTOSelectedIndex);            
            _CurrentFormsSets.PrinterInvBT = FindPrinterName(CboInvBTSelectedIndex);
            _CurrentFormsSets.PrinterInvBRC = FindPrinterName(CboInvBRCSelectedIndex);

            //WorkStation Settings
            _CurrentFormsSets.PrinterWSIJB = FindPrinterName(CboInvoiceJobSelectedIndex);
            _CurrentFormsSets.PrinterWSPJB = FindPrinterName(CboProcessJobSelectedIndex);
            _CurrentFormsSets.PrinterWSQU = FindPrinterName(CboQuotationSelectedIndex);
            _CurrentFormsSets.PrinterWSWIP = FindPrinterName(CboWIPSelectedIndex);
            _CurrentFormsSets.PrinterWSSI = FindPrinterName(CboServiceableItemSelectedIndex);
            //WorkStation Settings

            //POS Settings
            _CurrentFormsSets.PrinterPOSSO = FindPrinterName(CboPOSSOSelectedIndex);
            _CurrentFormsSets.PrinterPOSSQ = FindPrinterName(CboPOSSQSelectedIndex);
            _CurrentFormsSets.PrinterPOSLB = FindPrinterName(CboPOSLBSelectedIndex);
            _CurrentFormsSets.PrinterPOSVP = FindPrinterName(CboPOSVPSelectedIndex);
            _CurrentFormsSets.PrinterPOSRC = FindPrinterName(CboPOSRCSelectedIndex);
            _CurrentFormsSets.PrinterPOSRCCopy = FindPrinterName(CboPOSRCCopySelectedIndex);
            _CurrentFormsSets.PrinterPOSDE = FindPrinterName(CboPOSDESelectedIndex);
            _CurrentFormsSets.PrinterPOSCD = FindPrinterName(CboPOSCDSelectedIndex);
            _CurrentFormsSets.PrinterPOSMR = FindPrinterName(CboPOSMRSelectedIndex);
            //POS Settings
        }

        /// <summary>
        /// Closes the window by passing false to eventCloseWindow. The delete methods below also
        /// call it after a confirmed delete.
        /// </summary>
        public void CancelData()
        {
            eventCloseWindow(false);
        }

        /// <summary>
        /// Because this is async void, the caller gets control back at the first await and cannot
        /// wait for the delete or see its exceptions. Those exceptions are caught here instead.
        /// Answering No does nothing and leaves the window open.
        /// </summary>
        public async void ClearAllLocalSet()
        {
            if (MessageBox.Show(SystemVariables.FormSetupClearAllLocalSet, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Exclamation) == MessageBoxResult.Yes)
            {
                try
                {
                    await _CurrentFormsSets.DeleteAllLocalSets();
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
                // Runs after both success and a caught exception, so a confirmed request always
                // closes the window, with the error dialog shown first on failure.
                CancelData();
            }
        }

        /// <summary>
        /// Follows the same confirm, delete, report and close sequence as ClearAllLocalSet, but
        /// calls DeleteAllSets with its own prompt text.
        /// </summary>
        public async void ClearAllSet()
        {
            if (MessageBox.Show(SystemVariables.FormSetupClearAllSet, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Exclamation) == MessageBoxResult.Yes)
            {
                try
                {
                    await _CurrentFormsSets.DeleteAllSets();
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
                CancelData();
            }
        }

        /// <summary>
        /// Follows the same sequence again, deleting only the current local set through
        /// DeleteCurrentLocalSet.
        /// </summary>
        public async void ClearLocalSet()
        {
            if (MessageBox.Show(SystemVariables.FormSetupClearCurrentLocalSet, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Exclamation) == MessageBoxResult.Yes)
            {
                try
                {
                    await _CurrentFormsSets.DeleteCurrentLocalSet();
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                }
                CancelData();
            }
        }

        /// <summary>
        /// Clears the open document panel that belongs to the selected tab page.
        /// </summary>
        public void TabControlSelectionChange()
        {
            // Only the first matching branch runs, and a panel is cleared only when it is
            // currently visible. A null selected tab page leaves everything unchanged.
            if (_SelectedTabPage != null && _SelectedTabPage.Name == SystemVariables.FormSetupRecQSTabPage && IsPnlSoDocVisible == true)
            {
                ClearSODocs();
            }
            else if (_SelectedTabPage != null && _SelectedTabPage.Name == SystemVariables.FormSetupRecInvoiceTabPage && IsPnlInvDocVisible == true)
            {
                ClearInvoiceDoc();
            }
            else if (_SelectedTabPage != null && _SelectedTabPage.Name == SystemVariables.FormSetupRecLabelTabPage && IsPnlLblDocVisible == true)
            {
                ClearLabelDoc();
            }
            else if (_SelectedTabPage != null && _SelectedTabPage.Name == SystemVariables.FormSetupRecReceiptTabPage && IsPnlReceiptDocVisible == true)
            {
                ClearReceiptDoc();
            }
        }

        /// <summary>
        /// Returns the invoice document editor to its empty state. Names and forms become empty
        /// strings, and -1 leaves the name, grid and printer combos with no selection. It also
        /// re-enables the OK button and type combo, ticks the printer check box and hides both the
        /// panel and its edit panel.
        /// </summary>
        public void ClearInvoiceDoc()
        {
            IsOkayButtonEnable = true;
            InvDocName          = string.Empty;
            InvDocForm          = string.Empty;
            CboInvDocNameSelectedIndex = -1;
            IsCboInvDocTypeEnable = true;
            InvDOCSelectedIndex = -1;
            CboInvDocPrinterSelectedIndex = -1;
            IsChkInvDocPrinter = true;
            IsPnlInvDocVisible = false;
            IsInvDocEditPanelVisible = false;
            
        }

        /// <summary>
        /// Same reset as ClearInvoiceDoc, applied to the receipt document fields.
        /// </summary>
        public void ClearReceiptDoc()
        {
            IsOkayButtonEnable = true;
            ReceiptDocName = string.Empty;
            ReceiptDocForm = string.Empty;
            CboReceiptDocNameSelectedIndex = -1;
            IsCboReceiptDocTypeEnable = true;
            ReceiptDOCSelectedIndex = -1;
            CboReceiptDocPrinterSelectedIndex = -1;
            IsChkReceiptDocPrinter = true;
            IsPnlReceiptDocVisible = false;
            IsReceiptDocEditPanelVisible = false;
           
        }

        /// <summary>
        /// Unlike the other three resets, this one has no type-combo enable or grid selected-index
        /// reset, because only name, form, printer and panel fields are touched.
        /// </summary>
        public void ClearLabelDoc()
        {
            IsOkayButtonEnable = true;
            LblDocName       = string.Empty;
            LblDocForm       = string.Empty;
            CboLblDocNameSelectedIndex = -1;
            CboLblDocPrinterSelectedIndex = -1;
            IsChkLblDocPrinter = true;
            IsPnlLblDocVisible = false;
            IsLblDocEditPanelVisible = false;     
   
        }

        /// <summary>
        /// Same reset as ClearInvoiceDoc, applied to the sales order document fields.
        /// </summary>
        public void ClearSODocs()
        {
            IsOkayButtonEnable = true;
            SODocName = string.Empty;
            SODocForm = string.Empty;
            CboSODocNameSelectedIndex = -1;
            IsCboSODocTypeEnable = true;
            SoDOCSelectedIndex = -1;
            CboSODocPrinterSelectedIndex = -1;
            IsChkSODocPrinter = true;
            IsPnlSoDocVisible = false;
            IsSODocEditPanelVisible = false;
        }

        /// <summary>
        /// Async void, so callers cannot await it. All failures end up in the catch at the bottom,
        /// and the steps after a failing one are skipped. The order matters: mode-specific UI flags
        /// are set first, then the sets are reloaded, then printers, grid data, selections and
        /// visibility follow.
        /// </summary>
        private async void LoadData()
        {
            try
            {
                if (IsGlobalSetsLoaded == true)
                {
                    // Global mode swaps the name combos for text boxes, enables the type combos,
                    // and hides the local-clear buttons and the empty-list message panels.
                    WindowTitle                 = "Forms Setup (Global)";
                    IsCmdClearAllLclVisible     = false;
                    IsCboInvDocNameVisible      = false;
                    IsCboReceiptDocNameVisible  = false;
                    IsCboSODocNameVisible       = false;
                    IsCmdClearLclVisible        = false;
                    IsCboLblDocNameVisible      = false;

                    IsTxtInvDocNameVisible = true;
                    IsTxtReceiptDocNameVisible = true;
                    IsTxtLblDocNameVisible = true;
                    IsTxtSODocNameVisible = true;

                    IsCboInvDocTypeEnable       = true;
                    IsCboReceiptDocTypeEnable   = true;
                    IsCboSODocTypeEnable        = true;

                    IsPanelRecDocMsgVisible     = false;
                    IsPanelRecLblDocMsgVisible = false;
                    IsPanelSODocsMsgVisible     = false;
                    IsPanelReceiptDocMsgVisible = false;
                }
                else
                {
                    // Local mode shows name combos instead of text boxes, shows the local-clear
                    // buttons and disables the type combos.
                    WindowTitle                 = SystemVariables.LocalWindowTitle;
                    IsCmdClearAllLclVisible     = true;
                    IsCboInvDocNameVisible      = true;
                    IsCboReceiptDocNameVisible  = true;
                    IsCboLblDocNameVisible      = true;
                    IsCboSODocNameVisible       = true;
                    IsCmdClearLclVisible        = true;

                    IsTxtLblDocNameVisible = false;
                    IsTxtInvDocNameVisible = false;
                    IsTxtReceiptDocNameVisible = false;
                    IsTxtSODocNameVisible = false;

                    IsCboInvDocTypeEnable       = false;
                    IsCboReceiptDocTypeEnable   = false;
                    IsCboSODocTypeEnable        = false;

                    _CurrentFormDocSets = new FormDocSets();
                    // Passes true where the later reload passes IsGlobalSetsLoaded, so the name
                    // lists built below come from this load rather than from the mode-specific
                    // load further down.
                    await _CurrentFormDocSets.LoadData(true, PL_INV_SO_DocType.None, false, false);

                    _CurrentLabelFormDocSets = new FormLabelDocSets();
                    await _CurrentLabelFormDocSets.LoadData(true, false, false);

                    _FormInvDocsNameList = new ObservableCollection<string>();
                    _FormSODocsNameList = new ObservableCollection<string>();
                    _FormLblDocsNameList = new ObservableCollection<string>();
                    _FormReceiptDocsNameList = new ObservableCollection<string>();

                    for (int i = 0; i < _CurrentFormDocSets.Count; i++)
                    {
                        // Sorts names into lists by type. DeliveryNote and Invoice go to the
                        // invoice list, Receipt and POSReceipt go to the receipt list, and every
                        // other type falls through to the sales order list. For example, a
                        // POSReceipt set adds its name to _FormReceiptDocsNameList.
                        switch (_CurrentFormDocSets[i].Type)
                        {
                            case PL_INV_SO_DocType.DeliveryNote:
                            case PL_INV_SO_DocType.Invoice:
                                _FormInvDocsNameList.Add(Convert.ToString(_CurrentFormDocSets[i].Name));
                                break;
                            case PL_INV_SO_DocType.Receipt:
                            case PL_INV_SO_DocType.POSReceipt:
                                _FormReceiptDocsNameList.Add(Convert.ToString(_CurrentFormDocSets[i].Name));
                                break;
                            default:
                                _FormSODocsNameList.Add(Convert.ToString(_CurrentFormDocSets[i].Name));
                                break;
                        }
                    }

                    //FormLabelDocSets
                    for (int i = 0; i < _CurrentLabelFormDocSets.Count; i++)
                    {
                        // Every label document set name goes into the label list, with no
                        // filtering by type.
                        _FormLblDocsNameList.Add(Convert.ToString(_CurrentLabelFormDocSets[i].Name));
                    }

                    // Each of these four checks disables a panel and shows its message when the
                    // matching list is empty, and does the reverse otherwise. For example, zero
                    // DeliveryNote or Invoice sets disables the invoice document panel.
                    if (_FormInvDocsNameList.Count == 0)
                    {
                        IsPanelRecDocEnable     = false;
                        IsPanelRecDocMsgVisible = true;
                    }
                    else
                    {
                        IsPanelRecDocEnable     = true;
                        IsPanelRecDocMsgVisible = false;
                    }

                    if (_FormReceiptDocsNameList.Count == 0)
                    {
                        IsPanelReceiptDocEnable     = false;
                        IsPanelReceiptDocMsgVisible = true;
                    }
                    else
                    {
                        IsPanelReceiptDocEnable     = true;
                        IsPanelReceiptDocMsgVisible = false;
                    }

                    if (_FormLblDocsNameList.Count == 0)
                    {
                        IsPanelRecLblDocEnable = false;
                        IsPanelRecLblDocMsgVisible = true;
                    }
                    else
                    {
                        IsPanelRecLblDocEnable = true;
                        IsPanelRecLblDocMsgVisible = false;
                    }

                    if (_FormSODocsNameList.Count == 0)
                    {
                        IsPanelSalesOrderDocsEnable = false;
                        IsPanelSODocsMsgVisible     = true;
                    }
                    else
                    {
                        IsPanelSalesOrderDocsEnable = true;
                        IsPanelSODocsMsgVisible     = false;
                    }

                }

                // The lists were written to backing fields, not properties, so bindings are
                // refreshed by hand. In global mode the fields are not reassigned in this method,
                // so they keep whatever they held before.
                RaisePropertyChanged(() => FormInvDocsNameList);
                RaisePropertyChanged(() => FormSODocsNameList);
                RaisePropertyChanged(() => FormLblDocsNameList);
                RaisePropertyChanged(() => FormReceiptDocsNameList);

                // Reloads the sets for the active mode. In local mode this replaces the document
                // and label sets loaded above, so the grids use these objects while the name
                // combos keep the lists built from the earlier load.
                _CurrentFormsSets = new FormsSets(IsGlobalSetsLoaded, "");
                await _CurrentFormsSets.LoadData();

                _CurrentFormDocSets = new FormDocSets();
                await _CurrentFormDocSets.LoadData(IsGlobalSetsLoaded, PL_INV_SO_DocType.None, false, false);

                _CurrentLabelFormDocSets = new FormLabelDocSets();
                await _CurrentLabelFormDocSets.LoadData(IsGlobalSetsLoaded, false, false);

                RaisePropertyChanged(() => CurrentFormsSets);
                RaisePropertyChanged(() => CurrentFormDocSets);
                RaisePropertyChanged(() => CurrentLabelFormDocSets);

                if (IsGlobalSetsLoaded == false)
                {
                    // The installed printer list is rebuilt only in local mode, before
                    // SetLocalPrinterData runs. In global mode _InstalledPrinters is not
                    // reassigned, though the change notification below is still raised.
                    _InstalledPrinters = new ObservableCollection<string>();

                    foreach (String printer in PrinterSettings.InstalledPrinters)
                    {
                        _InstalledPrinters.Add(printer);
                    }
                    SetLocalPrinterData();
                }

                RaisePropertyChanged(() => InstalledPrinters);

                // Grid data is set before the selections, so index 0 picks the first row of each
                // freshly filled grid.
                SetDocGridData();
                SoDOCSelectedIndex = 0;
                InvDOCSelectedIndex = 0;
                ReceiptDOCSelectedIndex = 0;

                // SetAPToMDaP is awaited first because its result in _IsAPToMDap decides whether
                // PopulatePTbL runs.
                await SetAPToMDaP();
                if (_IsAPToMDap == true)
                {
                    await PopulatePTbL();
                }


                if (IsGlobalSetsLoaded == true)
                {
                    // Global mode hides the printer columns and sets fixed name, type and form
                    // column widths. Local mode shows the printers and leaves the widths as they
                    // are.
                    IsDocPrinterVisible = false;
                    IsLblDocPrinterVisible = false;
                    NameColumnWidth = Convert.ToInt32(200);
                    TypeColumnWidth = Convert.ToInt32(170);
                    FormColumnWidth = Convert.ToInt32(380);
                }
                else
                {
                    IsDocPrinterVisible = true;
                    IsLblDocPrinterVisible = true;
                }

                // When PL_DAFromSO is false, the DA field is hidden and the tab removal flag is
                // set. The true branch shows the field but does not reset
                // IsRemoveDelAdviceTabPage.
                if (SystemVariables.PL_DAFromSO == false)
                {
                    IsDAFieldVisible = false;
                    IsRemoveDelAdviceTabPage = true;
                }
                else
                {
                    IsDAFieldVisible = true;
                }
            }
            catch (Exception ex)
            {
                // Reports any load error without rethrowing, so the window stays open in whatever
                // partly loaded state was reached.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

    }
}
