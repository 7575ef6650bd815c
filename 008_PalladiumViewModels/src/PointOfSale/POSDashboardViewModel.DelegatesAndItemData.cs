/*
 * Declares the delegate types that POSDashboardViewModel uses to hand work to handlers, such as
 * opening forms, focusing the grid or search box, and closing. It also holds three background
 * routines. The first loads item part numbers into ItemCodeList and AllItemCodeList. The second
 * reprices every sales line from the layby price list after the user confirms. The third saves
 * inventory thumbnail images under the user's application data folder and then builds an image XML
 * file.
 */
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.ReportViewer;
using Palladium.ViewModels.ViewModels.PointOfSale;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.IO;
using static NorreLio.Palladium.Common.Settings.mEntEnums;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>
        /// Carries one flag to the handler when the form is asked to close.
        /// </summary>
        public delegate void DlgtCloseForm(bool isOk);

        public delegate void DlgtOpenTransactionMode();

        /// <summary>
        /// Each delegate that returns bool passes the handler's result back to the caller. Those
        /// that take a view model give the handler the object it works on.
        /// </summary>
        public delegate bool DlgtOpenSplitPaymentForm(SplitPaymentsViewModel splitPaymentsViewModel);
        public delegate bool DlgtOpenSplitPaymentFormLayBy(SplitPaymentsViewModel splitPaymentsViewModel);
        public delegate bool DlgtOpenSalesDocPickerForm(SalesDocPickerViewModel salesDocPickerViewModel);
        public delegate bool DlgtOpenSalesDocPickerFormForReprintInvoice(SalesDocPickerViewModel salesDocPickerViewModel);
        public delegate void DlgtOpenPOSCashOrAccountForm();
        public delegate bool DlgtOpenBuyoutCostForm();
        public delegate void DlgtOpenReceiptsNewForm(POSReceiptsViewModel receiptsViewModel);
        public delegate void DlgtTransactionOpenQuoteCommand();
        public delegate void DlgtTransactionOpenConvertQuoteCommand();
        public delegate void DlgtTransactionOpenOrderCommand();
        public delegate void DlgtTransactionOpenConvertOrderCommand();
        public delegate void DlgtTransactionOpenInvoiceCommand();
        public delegate void DlgtTransactionOpenLaybyCommand();
        public delegate void DlgtTransactionOpenConvertLaybyCommand();


        public delegate void DlgtOpenSalesPersonForm();
        public delegate void DlgtOpenPriceCheckForm(string customerName, string locName);
        public delegate bool DlgtOpenCustomerPickerNewForm(CustomerPickViewModel customerPickViewModel);
        public delegate string DlgtOpenfrmCustomerPickerNewForm();
        /// <summary>
        /// Takes the search text, grid row, default location description and price list.
        /// DlgtCategoryFilter below takes the same parameters but returns nothing.
        /// </summary>
        public delegate bool DlgtOpenInvPickerNew(string autoSearch, int row, string defaultInvLocationDesc, string priceList);
        public delegate void DlgtCategoryFilter(string autoSearch, int row, string defaultInvLocationDesc, string priceList);
        public delegate bool DlgtOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel);

        public delegate bool DlgtOpenGridEditForm();
        public delegate bool DlgtOpenAuthorization(AuthorizationViewModel authorizationViewModel);
        public delegate string DlgtOpenPOSReturnSelectionMessageBox();

        public delegate void DlgtFocussedAutoSearchTextbox();
        /// <summary>
        /// Identifies a grid cell by row index and field name.
        /// </summary>
        public delegate void DlgtFocusedGridCell(int row, string fieldName);
        public delegate void DlgtDeleteGridCellForm();
        public delegate bool DlgtOpenPickTicketsForm(SalesPickTicketsViewModel salesPickTicketsViewModel);

        public delegate bool DlgtEventOpenoptionalFields();
        public delegate bool DlgtOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList);

        public delegate bool DlgtEventOpenPayoutsForm(string posDrawerSessionId, string keepOfflineConnectionString);
        public delegate void DlgtOpenPOSLockStationForm();
        public delegate void DlgtOpenPOSLockStationCloseForm();

        public delegate void DlgtEventSetUserData(string userName);
        public delegate bool DlgtOpenAccountPaymentForm(string pOSAcctReceipt, string pOSDrawerSessionID);
        public delegate bool DlgtOpenDiscountForm(DiscountViewModel discountViewModel);

        public delegate void DlgtOpenPromotionalItems();
        public delegate void DlgtOpenImageViewer(CommonImageViewerViewModel commonImageViewerViewModel);
        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel);


        public delegate bool DlgtOpenPOSSalesPrintForm(string printType);
        public delegate void DlgtOpenPOSOnScreenKeyboardLaunchForm();
        public delegate bool DlgtOpenPrintOptionForms();

        public delegate void DlgtOpenCashguardSettings();
        public delegate bool DlgtEventOpenCustomerTPIN(POSCustomerTPINViewModel pOSCustomerTPINViewModel);
        public delegate bool DlgtEventOpenPOSOfflinePeriodForm();

        public delegate bool DlgtEventOpenPOSAddLPO(POSAddLPOViewModel POSAddLPOViewModel);
        public delegate bool DlgtEventOpenBOMForm(POSBOMViewModel pOSBOMViewModel);

        /// <summary>
        /// As an async void method it cannot be awaited, and its exceptions do not reach the
        /// caller.
        /// </summary>
        public async void PingToAddItemsToInventryQueryCriteria()
        {
            // Both properties point to one new empty list while the load runs.
            ItemCodeList = new List<string>();
            AllItemCodeList = ItemCodeList;
            // The await returns control to the caller here, so the picker lookup below runs only
            // after about 100 ms.
            await System.Threading.Tasks.Task.Delay(100);
            // Builds a location-wise inventory picker on DefaultInvLocation and prices it as of
            // DocumentDate.
            var inventoryPickerViewModel = new InventoryPickerViewModel(InventoryTypeFind.LocationWise, "", "", false, "REGULAR", "", false, false, DefaultInvLocation, true, true);
            inventoryPickerViewModel.CurrentPricelistDate = DocumentDate;
            inventoryPickerViewModel.InitializeData(true);
            // If the picker's InventoryItemList is null, the null-conditional chain sets
            // ItemCodeList to null, and AllItemCodeList then holds the same null.
            ItemCodeList = inventoryPickerViewModel?.InventoryItemList?.Select(item => item.PartNumber).ToList();
            AllItemCodeList = ItemCodeList;
        }

        /// <summary>
        /// Acts only when IsLBChecked is true, the layby price list option is on,
        /// PL_POSPriceOptions is not systemdefault, and the user answers Yes. Otherwise it changes
        /// nothing but still sets and clears the flag.
        /// </summary>
        public async void UpdatePricesByLaybyPriceList()
        {
            try
            {
                // Other members can read this flag while the loop runs. The finally block clears
                // it on both success and exception.
                _updateLaybyPrice = true;
                if (IsLBChecked == true)
                {
                    if (_defaultOptions.IsLaybyPriceList == true && PL_POSPriceOptions != PL_POSPriceOpts.systemdefault)
                    {
                        if (CustomMessageBoxPOS.Show(string.Format(SystemVariables.LaybyPriceListOverrideConfirmation, Environment.NewLine + Environment.NewLine), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                        {
                            // Walks the sales lines by index, so row i in the grid call matches
                            // entity i. An empty collection does no work.
                            for (int i = 0; i < SalesEntities.Count; i++)
                            {
                                var laybuysPricelist = _defaultOptions.ARLaybyPricelist;
                                // .Result blocks until the lookup of that line's Number in
                                // ARLaybyPricelist at the document date finishes.
                                var price = GetPricebyDocDate(SalesEntities.ElementAt(i).Number, laybuysPricelist).Result;
                                var origprice = SalesEntities.ElementAt(i).Price;
                                // Keeps the price from before the override in OrigPrice, then
                                // writes the layby price over Price.
                                SalesEntities.ElementAt(i).OrigPrice = origprice;
                                SalesEntities.ElementAt(i).Price = price;
                                // Runs the grid's after-edit logic for row i after each price
                                // change.
                                GridAfterEdit(6, i, 0, 0, false, true);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                _updateLaybyPrice = false;
            }
        }

        /// <summary>
        /// Contains no await, so all the work runs synchronously before the returned Task
        /// completes. Every exception is swallowed, so the Task never faults.
        /// </summary>
        public async Task DownloadAndStoreInventoryImage()
        {
            try
            {
                // Resolves to the roaming ApplicationData folder followed by Palladium\InvImg\.
                // The folder is created if it does not exist.
                string inventoryImageFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\InvImg\\";
                if (Directory.Exists(inventoryImageFolder) == false)
                    Directory.CreateDirectory(inventoryImageFolder);
                var invetoryImageSyncDate = CommonFunctions.ReadInvetoryImageSyncDate();
                // Fetches the images for the stored sync date, blocking on .Result. Each image is
                // saved under the path GetInvThumbnaiImgPath builds from its part number.
                foreach (var invImage in _posDashboardDB.GetDefaultInvImages(invetoryImageSyncDate).Result.ToList())
                {
                    CommonFunctions.SaveInvetoryThumbnailImage(GetInvThumbnaiImgPath(invImage.PartNumber), invImage.imgData);
                }
                // Runs only after every image has been saved. An exception in the loop jumps to
                // the catch and skips this call.
                CommonFunctions.CreateInvetoryImageXML();
            }
            catch (Exception)
            {
            }
        }
    }
}
