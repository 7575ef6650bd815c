/*
 * Declares, as nested public types of the sales view model, the delegate signatures used for
 * callbacks that open dialogs and forms, move grid focus, send keys and report progress. Only
 * types are declared here; no instance, field or event of these types is created. Delegates that
 * return bool let the handler hand a yes/no outcome back to the caller, while void ones give
 * nothing back. Many take a child view model, so the caller prepares that object before invoking
 * and still holds the same reference afterwards.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.BusinessService;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Common;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Data.SqlClient;
using System.Windows;
using System.Windows.Threading;
using OpenPop.Pop3;
using GalaSoft.MvvmLight.Messaging;
using System.Net.Http;
using MimeKit;
using Palladium.Entities.ControlPanel;
using Palladium.ViewModels.ViewModels.PointOfSale;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.ReportViewer;
using Palladium.Entities.AccountsReceivable;
using Palladium.Common.Enums;
using Palladium.Model;
using Microsoft.Win32;
using System.Web.Script.Serialization;
using System.Net;
using GalaSoft.MvvmLight.CommandWpf;
using System.Web;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Because these delegates are nested public types, outside code names them as
        /// SalesViewModel.DlgtCloseForm and so on, and any signature change breaks every method
        /// assigned to them.
        /// </summary>
        public delegate void DlgtCloseForm();
        /// <summary>
        /// Returns bool, unlike most focus and close callbacks here, so the handler reports an
        /// outcome to the caller.
        /// </summary>
        public delegate bool DlgtGridLastRowFocus();
        public delegate void DlgtOpenSalesViewForm(SalesInvoiceViewViewModel salesInvoiceViewViewModel);
        public delegate bool DlgtOpenSplitPaymentForm(SplitPaymentsViewModel splitPaymentsViewModel);
        public delegate void DlgtOpenExtendedDescription(int row);
        public delegate void DlgtOpenImportForm();
        public delegate void DlgtOpenOrdersCommand(string customerName);
        public delegate void DlgtOpenQuotesCommand(string customerName);
        public delegate void DlgtOpenCRMUserProcessingForm(string customerName);
        public delegate void DlgtOpenPriceCheck(string partNumber);
        public delegate void DlgtOpenSalesDocInfoForm();
        public delegate void DlgtOpenProgressStatus();
        /// <summary>
        /// The progress update arrives as a string named i, so any numeric progress must be
        /// formatted by the caller before invoking.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        public delegate void DlgtOpenFormsSetupForm();
        /// <summary>
        /// Identifies a grid cell by row index plus field name rather than by column index.
        /// </summary>
        public delegate void DlgtFocusedGridCell(int row, string fieldName);
        public delegate void DlgtSendKeys(string keys);
        public delegate bool DlgtOpenPickTicketsForm(SalesPickTicketsViewModel salesPickTicketsViewModel);
        public delegate bool DlgtOpenBackOrderForm(BackOrdersViewModel backOrdersViewModel);
        public delegate void DlgtOpenCentersAllocations(CentersAllocationsViewModel centersAllocationsViewModel);
        public delegate bool DlgtOpenCentersAllocMenu(CentersAllocMenuViewModel centersAllocMenuViewModel);
        public delegate void DlgtOpenInvJournalCodes(InvJournalCodesViewModel invJournalCodesViewModel);
        public delegate void DlgtEnableNotes(bool isEnable);
        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel, bool isRevision);
        public delegate void DlgtOpenActiveReportViewer();
        /// <summary>
        /// The handler receives the amount as decimal and the network endpoint as a string address
        /// and a separate int port.
        /// </summary>
        public delegate bool DlgtOpenCashBankForm(decimal amount, string IPAddress, int portNumber);
        public delegate bool DlgtOpenDocumentRefChangeForm(DocumentReferenceChangeViewModel documentReferenceChangeViewModel);
        /// <summary>
        /// Uses the same row and field name pair as DlgtFocusedGridCell, but returns bool.
        /// </summary>
        public delegate bool DlgtOpenInventoryPickerForm(int row, string fieldName);
        public delegate bool DlgtOpenCustomerPickerForm();
        public delegate bool DlgtOpenSalesREPickerForm(SalesREPickerViewModel _salesREPickerViewModel);
        public delegate bool DlgtOpenPurchasesCopySO(PurchasesCopySOViewModel purchaseViewModel);
        /// <summary>
        /// The trailing parameters are optional and default to false. When invoked through this
        /// delegate type, a call such as picker(type, start, end) passes false for converting,
        /// multiple and line-level flags.
        /// </summary>
        public delegate void DlgtOpenSalesDocumentPickerForm(SalesDocPickerTypeToFind typeToFind, DateTime pickerStartDate, DateTime pickerEndDate,
                                        bool isConverting = false, bool isAllowMultiple = false, bool isSPLineLevel = false);
        /// <summary>
        /// Unlike DlgtOpenSalesDocumentPickerForm, which passes search criteria and returns
        /// nothing, this one receives a prepared picker view model and returns bool.
        /// </summary>
        public delegate bool DlgtOpenSalesDocPickerForm(SalesDocPickerViewModel salesDocPickerViewModel);

        public delegate void DlgtGetIndexOfCell();
        public delegate void DlgtOpenSalesReserveForm(SalesReserveViewModel _salesReserveViewModel);
        public delegate void DlgtOpenSalesReserveUseForm(SalesReserveUseViewModel _salesReserveUseViewModel);
        public delegate void DlgtOpenSalesOrderReasonCodeForm(SalesOrderReasonCodeViewModel _salesReserveUseViewModel);
        public delegate void DlgtOpenAccountPickerForm(AccountPickerViewModel accountPickerViewModel);
        public delegate void DlgtOpenAccountBalance(string customerName);
        public delegate void DlgtOpenAvailableCreditCommand(CreditInfoViewModel creditInfoViewMode);
        public delegate bool DlgtOpenAuthorization(AuthorizationViewModel authorizationViewModel);
        public delegate bool DlgtOpenSalesPrice(int row);
        public delegate void DlgtPrintDataSource();
        public delegate bool DlgtOpenInventoryUpsellForm();
        public delegate bool DlgtOpenInventoryUpsellsForm(InvUpsellItemsViewModel invUpsellItemsViewModel);
        public delegate bool DlgtOpenMandatoryFieldsForm(List<MandatoryFieldsDetail> mandatoryFieldsDetailList);
        /// <summary>
        /// Int32 is the same type as int, so handlers may declare this parameter either way.
        /// </summary>
        public delegate bool DlgtOpenInventoryLocationPicker(int row, string partNumber, bool isShowWarehousesOnly, Int32 itemServJourType);
        public delegate bool DlgtOpenBuyoutCostForm();
        public delegate bool DlgtOpenDeliveryCostForm(DeliveryCostsViewModel deliveryCostsViewModel);
        public delegate void DlgtOpenWHCompareForm(WHCompareViewModel whCompareViewModel);
        public delegate void DlgtOpenProjectAllocationForm(ProjectAllocationType allocationtype);
        public delegate bool DlgtOpenInvLocBinPickForm(InvLocBinPickerViewModel invLocBinPickerViewModel);
        /// <summary>
        /// Several adjacent string parameters (invoiceNo, wayBillNo, serviceType) mean that swapped
        /// arguments still compile, so their order must match exactly between caller and handler.
        /// </summary>
        public delegate bool DlgtOpenSalesInvoiceItemDetails(string invoiceNo, string wayBillNo, string serviceType, ARSalesType salesFrom, bool isAdjust, string CustomerName, string shipDescription);
        public delegate void DlgtOpenSalesREBulkForm();
        public delegate void DlgtOpenUserEnteredForm(string user, DateTime entryDate);
        /// <summary>
        /// Passes both the view model and a separate list of grid entities, so the handler receives
        /// the lines apart from the view model.
        /// </summary>
        public delegate bool DlgtOpenOptDocLines(OptDocLinesViewModel optDocLinesViewModel, List<OptDocLinesGridDataFillEntity> optDocLinesGridDataFillEntity);
        public delegate void DlgtOpenGoogleMapForm();
        public delegate bool DlgtOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel);
        public delegate void DlgtOpenItemWeightForm(List<ItemWeightListEntity> itemWeightList);
        public delegate void DlgtHideSalesGridRow();
        public delegate bool DlgtOpenSalesItemImport(SalesItemImportViewModel salesItemImportViewModel);
        public delegate bool DlgtOpenSalesExcelOrderImport(SalesItemImportViewModel salesItemImportViewModel);
        public delegate void DlgtOpenImagesForm(string partNumber);
        /// <summary>
        /// Takes the grid row together with a tax codes object from the tax namespace and returns
        /// bool.
        /// </summary>
        public delegate bool DlgtOpenTaxCodePicker(int row, NorreLio.Palladium.Common.Tax.clTaxCodes taxCodes);
        public delegate bool DlgtOpenTaxLinePicker(TaxLinePickerViewModel taxLinePickerViewModel);
        /// <summary>
        /// Receives a list of container entities directly rather than a picker view model.
        /// </summary>
        public delegate bool DlgtOpenInvItemContainers(List<InvItemContainersEntity> containerList);
        public delegate bool DlgtEventOpenAddLPO(POSAddLPOViewModel POSAddLPOViewModel);
        public delegate void DlgtEventOpenDocumentViewer(string documentNumber);
        public delegate void DlgtOpenFileBrowserForm(FileBrowserViewModel fileBrowserViewModel);
        public delegate bool DlgtOpenPaymentPlanForm(PaymentPlanViewModel paymentPlanViewModel);
        public delegate void DlgtOpenSalesDimensionsForm(SalesDimensionsPickerViewModel salesDimensionsPickerViewModel);
        /// <summary>
        /// Takes an instance of this same class, so the handler is given a whole sales view model
        /// rather than a child picker model.
        /// </summary>
        public delegate void DlgtOpenSalesForm(SalesViewModel salesViewModel);
    }
}
