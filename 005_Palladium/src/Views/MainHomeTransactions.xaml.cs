/*
 * Binds the home transactions screen to its view model and turns the view model's four
 * open-document events into calls on a type found at runtime. Each handler asks
 * CommonFunction.GetPalladiumWinForm for the type named "clWPFOptions", creates a new instance of
 * it, looks up a method by name and invokes it with the document number or journal id from the
 * event. If the type or the method is not found, the handler does nothing. The constructor
 * subscribes the handlers and OnClosing removes the same four, so the two must be changed
 * together.
 */
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Windows;
using System.ComponentModel;
using Palladium.Common.Enums;
using System.Reflection;



namespace Palladium.Views
{
    public partial class MainHomeTransactions : ViewBase
    {
        private MainHomeTransactionsViewModel _mainHomeTransactionsViewModel;
        public MainHomeTransactions()
        {
            InitializeComponent();
            _mainHomeTransactionsViewModel = new MainHomeTransactionsViewModel();
            this.DataContext = _mainHomeTransactionsViewModel;
            // Each subscription here has a matching removal in OnClosing. An event added without
            // its removal leaves the view model holding a delegate to this view after it closes.
            _mainHomeTransactionsViewModel.EventOpenSalesDocuments += _mainHomeTransactionsViewModel_EventOpenSalesDocuments;
            _mainHomeTransactionsViewModel.EventOpenPurchaseDocuments += _mainHomeTransactionsViewModel_EventOpenPurchaseDocuments;
            _mainHomeTransactionsViewModel.EventOpenPaymentDocuments += _mainHomeTransactionsViewModel_EventOpenPaymentDocuments;
            _mainHomeTransactionsViewModel.EventOpenReceiptDocuments += _mainHomeTransactionsViewModel_EventOpenReceiptDocuments;
        }

        private void _mainHomeTransactionsViewModel_EventOpenSalesDocuments(ARSalesType salesType, string documentNumber)
        {
            Type clsHRMMonthlySalaryCalcType = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                        
            if (clsHRMMonthlySalaryCalcType != null)
            {
                //create an instance of the class
                var classConstructor = Activator.CreateInstance(clsHRMMonthlySalaryCalcType);

                MethodInfo clsHRMMonthlySalaryCalcMethodInfo;

                // GetMethod looks up a public method by its exact name. If no such method exists
                // it returns null and the invoke below is skipped.
                clsHRMMonthlySalaryCalcMethodInfo = clsHRMMonthlySalaryCalcType.GetMethod("OpenSalesWithDocNumber");
                                                
                if (clsHRMMonthlySalaryCalcMethodInfo != null)
                    clsHRMMonthlySalaryCalcMethodInfo.Invoke(classConstructor, new Object[] { documentNumber});               
            }
        }

        /// <summary>
        /// Uses the same lookup as the sales handler, but passes the journal id boxed as a long to
        /// OpenReceipts, so that method's parameter must accept a long.
        /// </summary>
        private void _mainHomeTransactionsViewModel_EventOpenReceiptDocuments(long journalId)
        {
            Type clsHRMMonthlySalaryCalcType = CommonFunction.GetPalladiumWinForm("clWPFOptions");

            if (clsHRMMonthlySalaryCalcType != null)
            {
                //create an instance of the class
                var classConstructor = Activator.CreateInstance(clsHRMMonthlySalaryCalcType);

                MethodInfo clsHRMMonthlySalaryCalcMethodInfo;

                clsHRMMonthlySalaryCalcMethodInfo = clsHRMMonthlySalaryCalcType.GetMethod("OpenReceipts");

                if (clsHRMMonthlySalaryCalcMethodInfo != null)
                    clsHRMMonthlySalaryCalcMethodInfo.Invoke(classConstructor, new Object[] { journalId });
            }
        }

        /// <summary>
        /// Mirrors the receipt handler, passing the journal id to OpenPayments instead.
        /// </summary>
        private void _mainHomeTransactionsViewModel_EventOpenPaymentDocuments(long journalId)
        {
            Type clsHRMMonthlySalaryCalcType = CommonFunction.GetPalladiumWinForm("clWPFOptions");

            if (clsHRMMonthlySalaryCalcType != null)
            {
                //create an instance of the class
                var classConstructor = Activator.CreateInstance(clsHRMMonthlySalaryCalcType);

                MethodInfo clsHRMMonthlySalaryCalcMethodInfo;

                clsHRMMonthlySalaryCalcMethodInfo = clsHRMMonthlySalaryCalcType.GetMethod("OpenPayments");

                if (clsHRMMonthlySalaryCalcMethodInfo != null)
                    clsHRMMonthlySalaryCalcMethodInfo.Invoke(classConstructor, new Object[] { journalId});
            }
        }

        private void _mainHomeTransactionsViewModel_EventOpenPurchaseDocuments(APPurchaseType purchaseType, string documentNumber)
        {
            // Only Purchase, Return, Adjustment and ProvisionalInvoice open a document. For
            // example, a Return passes its documentNumber to OpenPurchaseWithDocNumber, while any
            // other purchase type falls to default and nothing opens.
            switch (purchaseType)
            {
                case APPurchaseType.Purchase:
                case APPurchaseType.Return:
                case APPurchaseType.Adjustment:
                case APPurchaseType.ProvisionalInvoice:
                    Type clsHRMMonthlySalaryCalcType = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                    
                    if (clsHRMMonthlySalaryCalcType != null)
                    {
                        //create an instance of the class
                        var classConstructor = Activator.CreateInstance(clsHRMMonthlySalaryCalcType);

                        MethodInfo clsHRMMonthlySalaryCalcMethodInfo;
                        clsHRMMonthlySalaryCalcMethodInfo = clsHRMMonthlySalaryCalcType.GetMethod("OpenPurchaseWithDocNumber");
                        if (clsHRMMonthlySalaryCalcMethodInfo != null)
                            clsHRMMonthlySalaryCalcMethodInfo.Invoke(classConstructor, new Object[] { documentNumber });
                    }
                    break;
                
                default:
                    break;                         
            }
        }
        /// <summary>
        /// Detaches all four handlers added in the constructor before the base closing logic runs.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {

            _mainHomeTransactionsViewModel.EventOpenSalesDocuments -= _mainHomeTransactionsViewModel_EventOpenSalesDocuments;
            _mainHomeTransactionsViewModel.EventOpenPurchaseDocuments -= _mainHomeTransactionsViewModel_EventOpenPurchaseDocuments;
            _mainHomeTransactionsViewModel.EventOpenPaymentDocuments -= _mainHomeTransactionsViewModel_EventOpenPaymentDocuments;
            _mainHomeTransactionsViewModel.EventOpenReceiptDocuments -= _mainHomeTransactionsViewModel_EventOpenReceiptDocuments;

            // Calling the base last keeps ViewBase's own closing handling in place.
            base.OnClosing(e);
        }
    }

}
