/*
 * Declares delegate types nested in the freehand quote view model. Each one fixes a parameter list
 * and a return type, and no instance, field or call of them appears here. Because the nested types
 * are public, outside code can name them through the class, for example
 * FreehandQuotesViewModel.DlgtCloseForm. Any method bound to one must match its signature exactly,
 * including whether it returns bool or void.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Threading;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using NorreLio.Palladium.Common.Tax;
using Newtonsoft.Json;
using System.Net.Mail;
using DevExpress.Mvvm.UI;
using Path = System.IO.Path;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// Freehand Quote view model class
    /// </summary>
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        #region "Delegates"
        /// <summary>
        /// Pairs a row index with a field name, but the declaration does not bound the row or
        /// reject a null name.
        /// </summary>
        public delegate void DlgtFocusedGridCell(int row, string fieldName);

        /// <summary>
        /// Returns bool, so when several handlers are combined into one multicast instance,
        /// invoking it yields only the last handler's return value.
        /// </summary>
        public delegate bool DlgtOpenSalesPrice(int row, SalesPricePickerViewModel salesPricePickerViewModel);

        public delegate void DlgtOpenCRMUserProcessingForm(string customerName);

        public delegate void DlgtOpenFileBrowserForm(FileBrowserTransactionTypes transType, string tempGuid);


        public delegate bool DlgtOpenInventoryPickerForm(InventoryPickerViewModel inventoryPickerViewmodel);

        public delegate bool DlgtOpenAttachementForm();

        /// <summary>
        /// Takes four positional values. Since row and itemServJourType are both int, passing them
        /// in swapped order still compiles.
        /// </summary>
        public delegate bool DlgtOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, int itemServJourType);

        public delegate bool DlgtOpenTaxLinePicker(TaxLinePickerViewModel taxLinePickerViewModel);

        public delegate bool DlgtOpenTaxCodePicker(int row, clTaxCodes taxCodes);

        public delegate bool DlgtOpenVendorPickerForm(VendorPickViewModel vendorPickViewModel);

        public delegate bool DlgtOpenInvVendorPickerForm(InvVendorPickerViewModel invVendorPickerViewModel);

        public delegate bool DlgtOpenInvItemContainers(List<InvItemContainersEntity> containerList);

        /// <summary>
        /// entryDate is nullable, so a caller may supply no date and the handler then receives
        /// null.
        /// </summary>
        public delegate void DlgtOpenUserEnteredForm(string user, DateTime? entryDate);

        public delegate void DlgtOpenFormsSetupForm();

        public delegate bool DlgtOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList);

        public delegate bool DlgtOpenSalesOrderReasonCodeForm(SalesOrderReasonCodeViewModel _salesReserveUseViewModel);

        public delegate bool DlgtOpenCustomerPickerForm();

        public delegate bool DlgtOpenDeliveryCostForm(DeliveryCostsViewModel deliveryCostsViewModel);

        public delegate bool DlgtOpenSalesDocPickerForm(SalesDocPickerViewModel salesDocPickerViewModel);

        public delegate bool DlgtOpenInventoryUpsellsForm(InvUpsellItemsViewModel invUpsellItemsViewModel);
        /// <summary>
        /// Has no parameter, unlike the type declared just above, so a single handler method cannot
        /// fit both types.
        /// </summary>
        public delegate bool DlgtOpenInventoryUpsellForm();

        public delegate void DlgtOpenProjectAllocationForm(ProjectAllocationType allocationtype);

        public delegate void DlgtOpenGoogleMapForm();

        public delegate bool DlgtOpenPurchasesCopySO(PurchasesCopySOViewModel purchaseViewModel);

        public delegate bool DlgtOpenActiveReportViewer();

        public delegate void DlgtOpenSalesForm();

        public delegate void DlgtOpenPurchaseForm();


        public delegate bool DlgtOpenAuthorization(AuthorizationViewModel authorizationViewModel);

        public delegate void DlgtOpenImagesForm(string partNumber);

        public delegate void DlgtOpenExtendedDescription(int row);

        public delegate void DlgtOpenPriceCheck();

        public delegate void DlgtCloseForm();

        public delegate void DlgtOpenItemWeightForm(List<ItemWeightListEntity> itemWeightList);

        public delegate void DlgtOpenInvJournalCodes(InvJournalCodesViewModel invJournalCodesViewModel);

        public delegate bool DlgtGridLastRowFocus();

        /// <summary>
        /// Passes a view model, a list of grid fill entities and the isMandatory flag together; the
        /// declaration itself gives the flag no meaning.
        /// </summary>
        public delegate bool DlgtOpenOptDocLines(OptDocLinesViewModel optDocLinesViewModel, List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity, bool isMandatory);

        #endregion "Delegates"
    }
}
