/*
 * Window that lists sales and purchase documents and hands the opening of a chosen document to
 * another form located by name at run time. The view model raises one event for sales and one for
 * purchases. Each handler resolves the type "clWPFOptions" through CommonFunction, creates an
 * instance with its parameterless constructor and invokes a method by name with the document
 * number. The subscriptions made in the constructor are removed again in OnClosing.
 */
using Palladium.Common.Enums;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using System;
using System.ComponentModel;
using System.Reflection;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for SalesPurchaseDocuments.xaml
    /// </summary>
    public partial class SalesPurchaseDocuments : ViewBase
    {
        SalesPurchaseDocumentsViewModel _salesPurchaseDocumentsViewModel;


        #region Constructor
        public SalesPurchaseDocuments(SalesPurchaseDocumentsViewModel salesPurchaseDocumentsViewModel)
        {
            InitializeComponent();
            _salesPurchaseDocumentsViewModel = salesPurchaseDocumentsViewModel;
            DataContext = _salesPurchaseDocumentsViewModel;
            // The view model comes from the caller, so these handlers stay attached to it until
            // OnClosing removes them.
            _salesPurchaseDocumentsViewModel.EventOpenSalesDocuments += _salesPurchaseDocumentsViewModel_EventOpenSalesDocuments;
            _salesPurchaseDocumentsViewModel.EventOpenPurchaseDocuments += _salesPurchaseDocumentsViewModel_EventOpenPurchaseDocuments;
        }

        #endregion
        #region PrivateMethods
        private void _salesPurchaseDocumentsViewModel_EventOpenPurchaseDocuments(APPurchaseType purchaseType, string documentNumber)
        {
            // Only the four listed purchase types open a document; any other value falls through
            // the switch and nothing happens.
            switch (purchaseType)
            {
                case APPurchaseType.Blank:
                case APPurchaseType.DRIP:
                case APPurchaseType.DRINV:
                case APPurchaseType.MOFF:
                    Type purchaseDocuments = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                    if (purchaseDocuments != null)
                    {
                        // A fresh instance is created on each request, so no state is kept between
                        // documents opened from this window.
                        object purchaseDocumentsInstance = Activator.CreateInstance(purchaseDocuments);
                        MethodInfo method = purchaseDocuments.GetMethod("OpenPurchaseWithDocNumber");
                        // If either the type or the method cannot be found, the request is dropped
                        // without any message to the user.
                        if (method != null)
                        {
                            method.Invoke(purchaseDocumentsInstance, new object[] {
                        documentNumber
                     });
                        }
                    }
                    break;
            }
        }
        private void _salesPurchaseDocumentsViewModel_EventOpenSalesDocuments(ARSalesType salesType, string documentNumber)
        {
            // Every sales type takes this path, and only the document number reaches the invoked
            // method.
            Type salesDocuments = CommonFunction.GetPalladiumWinForm("clWPFOptions");
            if (salesDocuments != null)
            {
                object salesDocumentsInstance = Activator.CreateInstance(salesDocuments);
                MethodInfo method = salesDocuments.GetMethod("OpenSalesWithDocNumber");
                if (method != null)
                {
                    method.Invoke(salesDocumentsInstance, new object[] {
                        documentNumber
                     });
                }
            }
        }
       

        #endregion
        protected override void OnClosing(CancelEventArgs e)
        {
            _salesPurchaseDocumentsViewModel.EventOpenSalesDocuments -= _salesPurchaseDocumentsViewModel_EventOpenSalesDocuments;
            _salesPurchaseDocumentsViewModel.EventOpenPurchaseDocuments -= _salesPurchaseDocumentsViewModel_EventOpenPurchaseDocuments;
            base.OnClosing(e);
        }

    }
}
