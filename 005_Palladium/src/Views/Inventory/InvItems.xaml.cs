/*
 * Code-behind for the inventory items window: it binds to the view-model passed in and answers
 * that view-model's events by exporting the items grid to an Excel file or by opening modal tool
 * windows. The advance search is the only dialog whose result flows back. An accepted search with
 * a part number that is not blank becomes the view-model's SearchText. The five subscriptions made
 * in the constructor are removed in OnClosing.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Printing;
using Microsoft.Win32;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.ViewModels.Inventory;

namespace Palladium.Views.Inventory
{
    /// <summary>
    /// Interaction logic for InvItems.xaml
    /// </summary>
    public partial class InvItems : ViewBase
    {
       private InvItemsViewModel _invItemsViewModel;
        /// <summary>
        /// Each dialog field holds a new window every time its event fires; the reference stays set
        /// after that dialog closes.
        /// </summary>
        private InvAdvanceSearch _invAdvanceSearch;
        private InvBarcodeLoader _invBarcodeLoader;
        private InventoryCostsUpdater _inventoryCostsUpdater;
        private InvForecast _invForecast;

        public InvItems(InvItemsViewModel invItemsViewModel)
        {
            InitializeComponent();
            _invItemsViewModel = invItemsViewModel;
            DataContext = _invItemsViewModel;
            _invItemsViewModel.EventExportToExcelCurrentGrid += _invItemsViewModel_EventExportToExcelCurrentGrid;
            _invItemsViewModel.EventOpenInventoryAdvanceSearchPicker += _invItemsViewModel_EventOpenInventoryAdvanceSearchPicker;
            _invItemsViewModel.EventOpenInvBarcodeLoader += _invItemsViewModel_EventOpenInvBarcodeLoader;
            _invItemsViewModel.EventOpenInvCostUpdater += _invItemsViewModel_EventOpenInvCostUpdater;
            _invItemsViewModel.EventOpenInvForcast += _invItemsViewModel_EventOpenInvForcast;
        }

        private void _invItemsViewModel_EventExportToExcelCurrentGrid()
        {
            // The save dialog suggests Book1.xlsx on the desktop. If it is cancelled, nothing is
            // exported.
            var saveDialog = new SaveFileDialog
            {
                FileName = "Book1",
                DefaultExt = ".xlsx",
                Filter = "Excel Document|*.xlsx",
                InitialDirectory =
                    new DirectoryInfo(
                        Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
                        .ToString()
            };
            var result = saveDialog.ShowDialog();
            if (result != true) return;
            // The grid is first written to a temporary file. That file is then merged into the
            // chosen file, deleted, and the saved file is passed to Process.Start to open it.
            var tempFile = Path.GetTempFileName();
            ExportToExcel.ExportToXlsx(InvGrid, tempFile);
            ExportToExcel.MergeXlsxFiles(saveDialog.FileName, new[] { tempFile });
            ExportToExcel.DeleteFileIfExist(tempFile);
            Process.Start(saveDialog.FileName);
        }

        private void _invItemsViewModel_EventOpenInventoryAdvanceSearchPicker()
        {
            // The search dialog is given the view-model's own inventoryAdvanceSearchViewModelObj,
            // so the same object is reused each time the dialog opens.
            _invAdvanceSearch = new InvAdvanceSearch(_invItemsViewModel.inventoryAdvanceSearchViewModelObj);
            var result = _invAdvanceSearch.ShowDialog();
            // A null selection, or a part number that is empty or only white space, leaves
            // SearchText unchanged.
            if ((result == true) && _invItemsViewModel.inventoryAdvanceSearchViewModelObj.SelectedInventory != null
                && !string.IsNullOrEmpty(_invItemsViewModel.inventoryAdvanceSearchViewModelObj.SelectedInventory.PartNumber)
                && !string.IsNullOrWhiteSpace(_invItemsViewModel.inventoryAdvanceSearchViewModelObj.SelectedInventory.PartNumber))
            {
                _invItemsViewModel.SearchText = _invItemsViewModel.inventoryAdvanceSearchViewModelObj.SelectedInventory.PartNumber;
            }
        }

        private void _invItemsViewModel_EventOpenInvBarcodeLoader()
        {
            _invBarcodeLoader = new InvBarcodeLoader();
            _invBarcodeLoader.ShowDialog();
        }

        private void _invItemsViewModel_EventOpenInvCostUpdater()
        {
            _inventoryCostsUpdater = new InventoryCostsUpdater();
            _inventoryCostsUpdater.ShowDialog();
        }

        private void _invItemsViewModel_EventOpenInvForcast()
        {
            _invForecast = new InvForecast();
            _invForecast.ShowDialog();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Removes the five handlers added in the constructor, so the view-model no longer
            // references this window.
            _invItemsViewModel.EventExportToExcelCurrentGrid -= _invItemsViewModel_EventExportToExcelCurrentGrid;
            _invItemsViewModel.EventOpenInventoryAdvanceSearchPicker -= _invItemsViewModel_EventOpenInventoryAdvanceSearchPicker;

            _invItemsViewModel.EventOpenInvBarcodeLoader -= _invItemsViewModel_EventOpenInvBarcodeLoader;
            _invItemsViewModel.EventOpenInvCostUpdater -= _invItemsViewModel_EventOpenInvCostUpdater;
            _invItemsViewModel.EventOpenInvForcast -= _invItemsViewModel_EventOpenInvForcast;
        }
    }
}
