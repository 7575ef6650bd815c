/*
 * Sets up the document-forms configuration window, and the set-up happens entirely inside the
 * constructor. First it attaches spell checking to the message boxes. Then, before this window is
 * shown, it opens FormsSetupSet as a modal dialog. If that dialog returns false, the window flags
 * itself closed and closes. Otherwise it builds a FormSetupViewModel from the dialog's IsGlobal
 * choice, wires its close and focus events, and drops tab pages the view model marks as unwanted.
 * Separately, a terminal setup file in the user's application data narrows the visible tabs to the
 * POS ones.
 */
using System;
using System.Windows;
using Palladium.Common.Enums;
using System.ComponentModel;
using Palladium.Common.Helpers;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    public partial class FormsSetup
    {
        /// <summary>
        /// Stays null when the set dialog returns false, which is why OnClosing checks it before
        /// unsubscribing.
        /// </summary>
        public FormSetupViewModel oViewModel;
        /// <summary>
        /// Lets code holding this window tell that the constructor already closed it because the
        /// set dialog was declined.
        /// </summary>
        public bool IsWindowClosed { get; set; }

        public FormsSetup()
        {
            InitializeComponent();

            //SetupSpellChecker
            CommonFunctions.SetupSpellChecker(txtPayMessagePI);
            CommonFunctions.SetupSpellChecker(txtPayMessageGRV);
            CommonFunctions.SetupSpellChecker(txtPayMessagePO);
            CommonFunctions.SetupSpellChecker(txtPayMessagePQ);
            CommonFunctions.SetupSpellChecker(txtPayMessageDN);
            CommonFunctions.SetupSpellChecker(txtPayMessagePY);
            CommonFunctions.SetupSpellChecker(txtPayMessagePYA);
            CommonFunctions.SetupSpellChecker(txtRecMessageSI);
            CommonFunctions.SetupSpellChecker(txtRecMessageDA);
            CommonFunctions.SetupSpellChecker(txtRecMessageSO);
            CommonFunctions.SetupSpellChecker(txtRecMessageSQ);
            CommonFunctions.SetupSpellChecker(txtRecMessageFQ);
            CommonFunctions.SetupSpellChecker(txtRecMessageCN);
            CommonFunctions.SetupSpellChecker(txtRecMessageCR);
            CommonFunctions.SetupSpellChecker(txtRecMessageRC);
            CommonFunctions.SetupSpellChecker(txtRecMessageCL);
            CommonFunctions.SetupSpellChecker(txtRecMessagePL);
            CommonFunctions.SetupSpellChecker(txtRecMessageOI);
            CommonFunctions.SetupSpellChecker(txtRecMessageST);
            CommonFunctions.SetupSpellChecker(txtRecMessageOS);
            CommonFunctions.SetupSpellChecker(txtWHMessageSP);
            CommonFunctions.SetupSpellChecker(txtWHMessagePS);
            CommonFunctions.SetupSpellChecker(txtWHMessageMF);
            CommonFunctions.SetupSpellChecker(txtWHMessageBL);

            FormSetupSetViewModel vFormSetupSetViewModel = new FormSetupSetViewModel();
            FormsSetupSet vFormsSetupSet = new FormsSetupSet(vFormSetupSetViewModel);
            // Blocks until the set dialog closes; the same view model instance is read afterwards
            // for IsGlobal.
            bool? DialogResult = vFormsSetupSet.ShowDialog();

            // Only an explicit false closes here; Close is called from inside the constructor,
            // before the window was ever shown.
            if (DialogResult == false)
            {
                IsWindowClosed = true;
                this.Close();
            }
            else
            {
                IsWindowClosed = false;

                oViewModel = new FormSetupViewModel(vFormSetupSetViewModel.IsGlobal);
                // The view model closes the window and moves focus through these events instead of
                // touching controls; both handlers are removed in OnClosing.
                oViewModel.eventCloseWindow += new FormSetupViewModel.dlgtCloseWindow(CloseWindow);
                oViewModel.eventFocusControl += new FormSetupViewModel.dlFocusControlBox(FocusControl);
                this.DataContext = oViewModel;

                // When global sets are loaded, the printer pages are taken out of the main tab
                // control entirely.
                if (oViewModel.IsGlobalSetsLoaded)
                {
                    this.RemoveGlobalSetPages();
                }

                if (oViewModel.IsRemoveDelAdviceTabPage)
                {
                    tcReceivableEmail.Items.Remove(tpgDelAdvice);
                }

                if (oViewModel.IsRemovePTBLTabPage)
                {
                    tcWareHousePrinter.Items.Remove(tpPTbL);
                }
            }

            // This check runs whether or not the window was just closed above, e.g.
            // %AppData%\Palladium\TerminalSetup.xml.
            var vTerminalFile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
            if (System.IO.File.Exists(vTerminalFile))
            {
                foreach (var item in tcFormSetup.Items)
                {
                    var vTabItem = item as DevExpress.Xpf.Core.DXTabItem;
                    // The POS tab is selected and kept visible; continue skips the collapse below.
                    if (vTabItem.Name == "tpgPOS")
                    {
                        vTabItem.IsSelected = true;
                        continue;
                    }

                    // POS printers stays visible too, if RemoveGlobalSetPages has not already
                    // removed it.
                    if (vTabItem.Name == "tpgPOSPrinters")
                    {
                        continue;
                    }

                    // Other tabs are collapsed rather than removed, so they remain in Items.
                    vTabItem.Visibility = Visibility.Collapsed;
                }
            }
        }

        /// <summary>
        /// Maps each focus request from the view model to its control; for text edits it also
        /// selects the existing text so typing replaces it. Values not listed do nothing.
        /// </summary>
        private void FocusControl(FocusControlType pControlType)
        {
            switch (pControlType)
            {
                case FocusControlType.RecInvoice:
                    cboInvDocName.Focus();
                    break;

                case FocusControlType.RecInvoiceDocNameTextEdit:
                    txtInvDocName.Focus();
                    txtInvDocName.SelectAll();
                    break;

                case FocusControlType.RecReceiptDocNameTextEdit:
                    txtSODocName.Focus();
                    txtSODocName.SelectAll();
                    break;

                case FocusControlType.RecOrder:
                    cboSODocName.Focus();
                    break;

                case FocusControlType.ReceivedLabel:
                    cboLblDocName.Focus();
                    break;

                case FocusControlType.RecLabelDocNameTextEdit:
                    txtLblDocName.Focus();
                    txtLblDocName.SelectAll();
                    break;

                case FocusControlType.ReceivedReceipt:
                    cboReceiptDocName.Focus();
                    break;

                case FocusControlType.RecReceiptDocNameTextEdit1:
                    txtReceiptDocName.Focus();
                    txtReceiptDocName.SelectAll();
                    break;
            }
        }

        private void CloseWindow(bool bDialogResult)
        {
            // This value is what ShowDialog returns to whoever opened the window.
            this.DialogResult = bDialogResult;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            if (oViewModel != null)
            {
                // A new delegate instance still unsubscribes, because delegates compare equal by
                // target and method.
                oViewModel.eventCloseWindow -= new FormSetupViewModel.dlgtCloseWindow(CloseWindow);
                oViewModel.eventFocusControl -= new FormSetupViewModel.dlFocusControlBox(FocusControl);
            }

            base.OnClosing(e);
        }

        /// <summary>
        /// Removes the printer configuration pages for every module from the main tab control;
        /// Remove is a no-op for pages already absent.
        /// </summary>
        private void RemoveGlobalSetPages()
        {
            tcFormSetup.Items.Remove(tpgPrintersREC);
            tcFormSetup.Items.Remove(tpgPrintersPay);
            tcFormSetup.Items.Remove(tpgWHPrinters);
            tcFormSetup.Items.Remove(tpgInventoryPrinters);
            tcFormSetup.Items.Remove(tpgManufacturingPrinters);
            tcFormSetup.Items.Remove(tpgPOSPrinters);
            tcFormSetup.Items.Remove(tpgWorkshopPrinters);
        }
    }
}
