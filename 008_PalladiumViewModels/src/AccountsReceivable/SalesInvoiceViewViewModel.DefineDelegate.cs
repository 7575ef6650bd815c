/*
 * Declares the delegate types nested in SalesInvoiceViewViewModel. Each one is only a method
 * signature that other code can use to type fields or handlers, and nothing here holds state or
 * runs logic. Delegates returning bool let whoever invokes them get a yes/no result back from the
 * handler, while the void ones return nothing. Several take another view model as their only
 * argument, so the handler receives that object reference.
 */
using System;
using System.Windows;
using System.Net.Mail;
using System.Net.Http;
using System.ComponentModel;
using DevExpress.XtraRichEdit;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common;
using Palladium.Model;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.BusinessService;
using Palladium.DataAccess.Repository;
using Palladium.Common.Enums;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region define delegate

        /// <summary>
        /// The last three parameters default to false, so a call through this delegate type may
        /// pass just the type to find and the two dates. For example, (typeToFind, start, end)
        /// leaves isConverting, isAllowMultiple and isSPLineLevel all false.
        /// </summary>
        public delegate void DlgtOpenSalesDocumentPickerForm(Palladium.Common.Enums.SalesDocPickerTypeToFind typeToFind,
            DateTime pickerStartDate,
            DateTime pickerEndDate,
            bool isConverting = false,
            bool isAllowMultiple = false,
            bool isSPLineLevel = false);

        public delegate void DlgtOpenSalesForm(SalesInvoiceViewViewModel salesViewModel);

        /// <summary>
        /// Returns bool and takes seven arguments, all required. Along with the invoice and waybill
        /// numbers, it takes an ARSalesType value and an isAdjust flag.
        /// </summary>
        public delegate bool DlgtOpenSalesInvoiceItemDetails(string invoiceNo, string wayBillNo, string serviceType,
            Palladium.Common.Enums.ARSalesType salesFrom, bool isAdjust, string CustomerName, string shipDescription);

        public delegate bool DlgtOpenSalesItemImport(SalesItemImportViewModel salesItemImportViewModel);

        public delegate void DlgtOpenSalesOrderReasonCodeForm(SalesOrderReasonCodeViewModel _salesReserveUseViewModel);

        public delegate bool DlgtOpenSalesPrice(int row);

        public delegate void DlgtOpenSalesREBulkForm();

        public delegate bool DlgtOpenSalesREPickerForm(SalesREPickerViewModel _salesREPickerViewModel);

        public delegate void DlgtOpenSalesReserveForm(SalesReserveViewModel _salesReserveViewModel);

        public delegate void DlgtOpenSalesReserveUseForm(SalesReserveUseViewModel _salesReserveUseViewModel);

        public delegate bool DlgtOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel);

        public delegate bool DlgtOpenSplitPaymentForm(SplitPaymentsViewModel splitPaymentsViewModel);

        /// <summary>
        /// Pairs a row index with a clTaxCodes argument, whereas DlgtOpenSalesPrice receives only
        /// the row index.
        /// </summary>
        public delegate bool DlgtOpenTaxCodePicker(int row, NorreLio.Palladium.Common.Tax.clTaxCodes taxCodes);

        public delegate bool DlgtOpenTaxLinePicker(TaxLinePickerViewModel taxLinePickerViewModel);

        public delegate void DlgtOpenUserEnteredForm(string user, DateTime entryDate);

        public delegate void DlgtSendKeys(string keys);

        #endregion define delegate
    }
}
