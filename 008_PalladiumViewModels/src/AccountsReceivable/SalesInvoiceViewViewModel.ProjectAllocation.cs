/*
 * Opens project allocation for a posted sales document and then refreshes it. The sales
 * transaction type is mapped to a project allocation type, which is passed to whatever handler is
 * attached to the open-allocation event. After that handler returns, the same document number is
 * reloaded through the loader that fits its type. Any failure is shown in an error dialog.
 */
using System;
using System.ComponentModel;
using System.Transactions;
using System.Windows;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.CustomControls;


using PalladiumArgumentException = Palladium.Common.Helpers.ArgumentException;
using PalladiumExceptionMessage = Palladium.Common.Shared.ExceptionMessage;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        private void OpenProjectAllocation()
        {
            // Unposted documents return at once, so no event is raised and nothing reloads.
            if (!IsPosted)
                return;
            try
            {
                Common.Enums.ProjectAllocationType documentType;
                // Each of the five handled sales types maps to exactly one allocation type.
                // FabricSalesInvoice maps to FabricDeliveryNote, not to a same-named value.
                switch (_transactionType)
                {
                    case (Common.Enums.ARSalesType.CommercialInvoice):
                        documentType = Common.Enums.ProjectAllocationType.AR_SalesInvoice;
                        break;
                    case (Common.Enums.ARSalesType.InventoryChange):
                        documentType = Common.Enums.ProjectAllocationType.InventoryChangeAllocation;
                        break;
                    case (Common.Enums.ARSalesType.FabricSalesDelivery):
                        documentType = Common.Enums.ProjectAllocationType.FabricSalesDelivery;
                        break;
                    case (Common.Enums.ARSalesType.FabricSalesInvoice):
                        documentType = Common.Enums.ProjectAllocationType.FabricDeliveryNote;
                        break;
                    case (Common.Enums.ARSalesType.YarnInvoice):
                        documentType = Common.Enums.ProjectAllocationType.YarnInventoryTransaction;
                        break;
                    // Any other type throws here, before the event is raised, so the catch shows
                    // the error and no reload happens.
                    default:
                        throw new PalladiumArgumentException(PalladiumExceptionMessage.UnknownAllocationDocType);
                }

                // With no handler attached, the form is not opened, but the document is still
                // reloaded below.
                if (EventOpenProjectAllocationForm != null)
                {
                    EventOpenProjectAllocationForm(documentType);
                }

                // Only types that matched the first switch reach this point, so one of the two
                // loaders always runs.
                switch (_transactionType)
                {
                    case (Common.Enums.ARSalesType.InventoryChange):
                    case (Common.Enums.ARSalesType.FabricSalesDelivery):
                    case (Common.Enums.ARSalesType.FabricSalesInvoice):
                        LoadDocument(DocNumber);
                        break;
                    case (Common.Enums.ARSalesType.CommercialInvoice):
                    case (Common.Enums.ARSalesType.YarnInvoice):
                        LoadInv(DocNumber);
                        break;
                }
            }
            catch (Exception ex)
            {
                // Exceptions from the mapping, the event handler or either loader all end up here.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

    }
}
