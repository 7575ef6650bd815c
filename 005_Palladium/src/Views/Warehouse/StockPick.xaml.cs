/*
 * Stock picking transaction screen. The view model drives the work and raises an event whenever it
 * needs a dialog, and this window answers each by opening the matching modal form, then passes
 * results back through view model properties or methods. A picked sales document is loaded either
 * as a pick ticket for conversion or as an existing stock pick, and the picker's date range is
 * always copied back. Closing asks for confirmation when an unposted document has a line with a
 * part number, then calls DocumentSearchAndDelete before detaching all handlers. Grid editing
 * needs a customer, and bin codes need extra conditions.
 */
using DevExpress.Data;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.ReportViewer;
using Palladium.ViewModels.ViewModels.Warehouse;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;

namespace Palladium.Views.Warehouse
{
    /// <summary>
    /// Interaction logic for StockPick.xaml
    /// </summary>
    public partial class StockPick : ViewBase
    {
        #region [ Private Data Members ]

        /// <summary>
        /// Created here and used as the DataContext; every handler below reads and writes this same
        /// instance.
        /// </summary>
        private StockPickViewModel _stockPickViewModel;

        #endregion

        #region [ Constructor ]

        public StockPick()
        {
            this.InitializeComponent();

            _stockPickViewModel = new StockPickViewModel();
            DataContext = _stockPickViewModel;

            // Ten view model events are wired here, and OnClosing detaches the same ten once a
            // close is confirmed.
            _stockPickViewModel.EventOpenSalesDocPickerForm += StockPickViewModel_EventOpenSalesDocPickerForm;
            _stockPickViewModel.EventOpenFileBrowserForm += StockPickViewModel_EventOpenFileBrowserForm;
            _stockPickViewModel.EventOpenUserEnteredForm += StockPickViewModel_EventOpenUserEnteredForm;
            _stockPickViewModel.EventOpenFormSetupForm += StockPickViewModel_EventOpenFormSetupForm;
            _stockPickViewModel.EventOpenPriceCheckForm += StockPickViewModel_EventOpenPriceCheckForm;
            _stockPickViewModel.EventOpenSerialNumbersForm += StockPickViewModel_EventOpenSerialNumbersForm;
            _stockPickViewModel.EventCloseStockPickForm += StockPickViewModel_EventCloseStockPickForm;
            _stockPickViewModel.EventOpenInvLocBinPickForm += StockPickViewModel_EventOpenInvLocBinPickForm;
            _stockPickViewModel.EventFocussedGridCell += _stockPickViewModel_EventFocussedGridCell;
            _stockPickViewModel.EventOpenActiveReportView += _stockPickViewModel_EventOpenActiveReportView;

            // Focus is set on Loaded, after the visual tree exists, because txtDate cannot take
            // focus before that.
            Loaded += new RoutedEventHandler(DatePicker_Loaded);
        }

        private void DatePicker_Loaded(object sender, RoutedEventArgs e)
        {
            System.Windows.Threading.Dispatcher ctxDispatch = System.Windows.Application.Current.MainWindow.Dispatcher;
            // The outer call runs at Send priority and queues the inner one at the default Normal
            // priority, so SetFocusIntoNodeEditor runs only after work already queued ahead of it
            // at that level.
            ctxDispatch.BeginInvoke(new Action(() => { ctxDispatch.BeginInvoke(new Action(SetFocusIntoNodeEditor)); }),
                System.Windows.Threading.DispatcherPriority.Send);
        }

        private void SetFocusIntoNodeEditor()
        {
            txtDate.Focus();
        }

        private void _stockPickViewModel_EventOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel)
        {
            // The viewer model is switched to show the GrapeCity viewer before the window is built
            // from it.
            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;

            Palladium.Views.ReportViewer.ActiveReportViewer activeReportViewer = new Palladium.Views.ReportViewer.ActiveReportViewer(_stockPickViewModel.report, false, activeReportViewerViewModel, _stockPickViewModel);
            activeReportViewer.ShowDialog();
        }

        #endregion

        #region [ Dialogs Event Handlers ]

        /// <summary>
        /// Open Sales Doc/ Picker Form
        /// </summary>
        private bool StockPickViewModel_EventOpenSalesDocPickerForm(Common.Enums.SalesDocPickerTypeToFind typeToFind)
        {
            // The picker starts from the view model's stored start and end dates, and its window
            // width comes from its own view model.
            SalesDocPickerViewModel salesDocPickerViewModel = new SalesDocPickerViewModel(typeToFind, _stockPickViewModel.PickerStartDate, _stockPickViewModel.PickerEndDate, false, false, false, "", false, "", "", false, false);
            SalesDocPicker salesDocPicker = new SalesDocPicker(salesDocPickerViewModel) { Width = salesDocPickerViewModel.WindowWidth };
            bool? bPicked = salesDocPicker.ShowDialog();

            // The dates are copied back even when the picker is cancelled, so the next search
            // opens with the range the user last set.
            _stockPickViewModel.PickerStartDate = salesDocPickerViewModel.StartDate;
            _stockPickViewModel.PickerEndDate = salesDocPickerViewModel.EndDate;

            if (bPicked == true)
            {
                // A pick ticket is loaded for conversion and returns true; an existing stock pick
                // is loaded but still returns false, the same as a cancel or any other type.
                if (typeToFind == SalesDocPickerTypeToFind.StockPickTickets)
                {
                    _stockPickViewModel.LoadDocumentForConversion(salesDocPickerViewModel.PickedDocNumber);
                    return true;
                }
                else if (typeToFind == SalesDocPickerTypeToFind.StockPicking)
                {
                    _stockPickViewModel.LoadStockPick(salesDocPickerViewModel.PickedDocNumber);
                }
            }
            return false;
        }

        /// <summary>
        /// Open File Browser Form
        /// </summary>
        private void StockPickViewModel_EventOpenFileBrowserForm()
        {
            // The view model's TempGuid is the key for attachments under the STOCKPICK type, and
            // the attachment count is read back however the browser was closed.
            FileBrowserViewModel fileBrowserViewModel = new FileBrowserViewModel(FileBrowserTransactionTypes.STOCKPICK, _stockPickViewModel.TempGuid, "");
            FileBrowser fileBrowser = new FileBrowser(fileBrowserViewModel);
            fileBrowser.ShowDialog();

            _stockPickViewModel.FileCount = fileBrowserViewModel.AttachmentCount;
        }

        /// <summary>
        /// Open UserEntered Form
        /// </summary>
        private void StockPickViewModel_EventOpenUserEnteredForm(string user, DateTime entryDate)
        {
            UserEntered userEntered = new UserEntered(user, entryDate);
            userEntered.ShowDialog();
        }

        /// <summary>
        /// Open Form Setup Form
        /// </summary>
        private void StockPickViewModel_EventOpenFormSetupForm()
        {
            Palladium.Views.ControlPanel.FormsSetup formsSetup = new Palladium.Views.ControlPanel.FormsSetup();
            // The setup window can already be closed while it is being constructed; it is then not
            // shown.
            if (formsSetup.IsWindowClosed == true)
            {
                return;
            }
            formsSetup.ShowDialog();
        }

        /// <summary>
        /// Open PriceCheck Form
        /// </summary>
        private void StockPickViewModel_EventOpenPriceCheckForm()
        {
            // The price check opens with empty inputs and no result is read back.
            PriceCheckViewModel priceCheckViewModel = new PriceCheckViewModel("", "", "", false);
            PriceCheck priceCheck = new PriceCheck(priceCheckViewModel);
            priceCheck.ShowDialog();
        }

        /// <summary>
        /// Open SerialNumbersPicker
        /// </summary>
        private void StockPickViewModel_EventOpenSerialNumbersForm(SerialNumbersPickersViewModel objSerialNumbersPickersViewModel, bool posted, string documentNumber, int lineNo, string partNumber, string location, decimal quantity, int minCharacters, int maxCharacters, int serialNumFormat, bool assignMethod, int serialLotType, bool trackExpiryDate, int expiryDateAuthorization, TranTypeSerialNumbers tranTypes, string poNumber, string inventorySerialType, string dimentionProCode, bool isDimensions)
        {
            // Only the view model object reaches the picker; the other parameters are used only
            // after a confirmed pick.
            SerialNumbersPicker serialNumbersPicker = new SerialNumbersPicker(objSerialNumbersPickersViewModel);
            serialNumbersPicker.ShowDialog();

            if (serialNumbersPicker.DialogResult == true)
            {
                // The remaining arguments go back to the view model unchanged, with a final true
                // added.
                _stockPickViewModel.AfterPickingSerialNumber(posted, documentNumber, lineNo, partNumber, location, quantity, minCharacters, maxCharacters, serialNumFormat, assignMethod, serialLotType, trackExpiryDate, expiryDateAuthorization, tranTypes, poNumber, inventorySerialType, dimentionProCode, isDimensions, true);
            }
        }

        // Close Stock Pick Form
        protected override void OnClosing(CancelEventArgs e)
        {
            // If CloseForm returns false the close is cancelled; base.OnClosing still runs, but
            // every handler stays attached.
            e.Cancel = CloseForm() ? false : true;
            if (e.Cancel)
            {
                base.OnClosing(e);
                return;
            }

            // Handlers are removed only once the close is confirmed, so a cancelled close leaves
            // the window answering view model requests.
            _stockPickViewModel.EventOpenSalesDocPickerForm -= StockPickViewModel_EventOpenSalesDocPickerForm;
            _stockPickViewModel.EventOpenFileBrowserForm -= StockPickViewModel_EventOpenFileBrowserForm;
            _stockPickViewModel.EventOpenUserEnteredForm -= StockPickViewModel_EventOpenUserEnteredForm;
            _stockPickViewModel.EventOpenFormSetupForm -= StockPickViewModel_EventOpenFormSetupForm;
            _stockPickViewModel.EventOpenPriceCheckForm -= StockPickViewModel_EventOpenPriceCheckForm;
            _stockPickViewModel.EventOpenSerialNumbersForm -= StockPickViewModel_EventOpenSerialNumbersForm;
            _stockPickViewModel.EventOpenInvLocBinPickForm -= StockPickViewModel_EventOpenInvLocBinPickForm;
            _stockPickViewModel.EventCloseStockPickForm -= StockPickViewModel_EventCloseStockPickForm;
            _stockPickViewModel.EventFocussedGridCell -= _stockPickViewModel_EventFocussedGridCell;
            _stockPickViewModel.EventOpenActiveReportView -= _stockPickViewModel_EventOpenActiveReportView;

            base.OnClosing(e);
        }

        // Close Stock Pick Form
        private void StockPickViewModel_EventCloseStockPickForm()
        {
            // Close goes through OnClosing, so a close raised by the view model also meets the
            // discard confirmation.
            Close();
        }

        /// <summary>
        /// Confirm Discard Changes if a Transaction window is being closed
        /// </summary>
        private bool CloseForm()
        {
            // Example: if an unposted pick has three lines and only the third has a part number,
            // one prompt appears; No keeps the window open, and Yes stops the loop at that line. A
            // posted document, a null line list, or lines with no part numbers close without
            // asking.
            if (_stockPickViewModel.IsPosted == false && _stockPickViewModel.StockPickTicketsDTEntities != null)
            {
                foreach (PickTicketsDTEntity objPickTicketsDTEntity in _stockPickViewModel.StockPickTicketsDTEntities)
                {
                    if (string.IsNullOrEmpty(objPickTicketsDTEntity.PartNumber) == false)
                    {
                        // Button2 is No, so pressing Enter at this prompt keeps the transaction
                        // rather than discarding it.
                        if (System.Windows.Forms.MessageBox.Show(SystemVariables.DiscardTransactionConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == System.Windows.Forms.DialogResult.No)
                        {
                            return false;
                        }
                        break;
                    }
                }
            }

            // This runs on every confirmed close, posted or not, before OnClosing detaches the
            // handlers.
            _stockPickViewModel.DocumentSearchAndDelete();
            return true;
        }

        /// <summary>
        /// Open InvLocBin Form
        /// </summary>
        private bool StockPickViewModel_EventOpenInvLocBinPickForm(InvLocBinPickerViewModel invLocBinPickerViewModel)
        {
            InvLocBinPicker invLocBinPicker = new InvLocBinPicker(invLocBinPickerViewModel);
            // Both null and false from ShowDialog count as not picked.
            if (invLocBinPicker.ShowDialog() != true)
            {
                return false;
            }

            return true;
        }

        #endregion

        #region [ Class Events ]

        // Go to HomeScreen
        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            // The shared helper receives this window to carry out the move to the home screen.
            CommonFunctions.SetToHome(this);
        }

        private void grdDocumentItemsGrid_CustomColumnDisplayText(object sender, CustomColumnDisplayTextEventArgs e)
        {
            // Because of precedence the test reads as "row exists and PartNumber is null or
            // empty"; such blank lines show no text in any column.
            if (e.Row != null && !string.IsNullOrEmpty((e.Row as PickTicketsDTEntity).PartNumber) == false)
            {
                e.DisplayText = string.Empty;
            }
        }

        // Focussed Cell of the Grid control
        private void _stockPickViewModel_EventFocussedGridCell()
        {
            // Moves the grid's focus back by one cell each time the view model raises this event.
            grdDocumentItemsGrid.View.MovePrevCell();
        }

        private void tblView_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
            // No cell editor opens in any column until the view model has a customer number.
            if (string.IsNullOrEmpty(_stockPickViewModel.CustomerNumber))
            {
                e.Cancel = true;
                return;
            }

            // A BinCode editor needs bins allowed system-wide and a line Type of 1. For example, a
            // line with InvSerialTypeID 2 gets Type 2, and its editor is refused.
            if (this.tblView.FocusedColumn.FieldName == "BinCode")
            {
                if (!SystemVariables.PL_BinAllow)
                {
                    e.Cancel = true;
                    return;
                }

                // Type is overwritten from InvSerialTypeID each time a BinCode editor is
                // requested, whether or not the editor then opens.
                _stockPickViewModel.SelectedStockPickTicketsDTEntity.Type = _stockPickViewModel.SelectedStockPickTicketsDTEntity.InvSerialTypeID;
                if (_stockPickViewModel.SelectedStockPickTicketsDTEntity.Type != 1)
                {
                    e.Cancel = true;
                    return;
                }
            }
        }

        #endregion
    }
}
