using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.ViewModels.AccountsReceivable
{
    // Members the other parts of the sales invoice view call; the
    // sales screen (SalesViewModel.Members.cs) holds the same jobs.
    public partial class SalesInvoiceViewViewModel
    {
        /// <summary>
        /// Builds each line's tax object afresh from the tax codes, the customer's exemptions and the
        /// item's own exemptions, and takes the line's tax from it.
        /// </summary>
        public async void ReCalcuateTaxObject()
        {
            try
            {
                foreach (SalesEntity item in SalesEntities.ToList())
                {
                    if (TaxCodes.TaxNotSetup || string.IsNullOrEmpty(item.Number) || !TaxCodes.CodeExists(item.TaxCode))
                    {
                        continue;
                    }

                    clTaxExemptions itemExemptions = new clTaxExemptions();
                    foreach (string accountName in await _commonAccessDB.GetTaxInvName(item.Number))
                    {
                        itemExemptions.Add(accountName);
                    }

                    clTaxLine taxObject = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemExemptions);
                    taxObject.InputTaxCode = item.TaxCode;
                    taxObject.InputLineAmount = item.Amount;
                    item.TaxObject = taxObject;

                    if (!taxObject.LineNotValid)
                    {
                        item.Tax = taxObject.ReturnTotalTax();
                    }
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Opens a recorded document for adjustment: the fields LockDownAfterRecord closed are
        /// opened again, for users allowed to adjust documents of its kind.
        /// </summary>
        public void AdjustDocumentClick()
        {
            if (!IsPosted)
            {
                return;
            }

            var user = CommonProperties.PL_oCurrentUser;
            bool allowed = user.IsAdmin
                || (_transactionType == ARSalesType.SalesOrder && user.ARSOAdjAllowed)
                || (_transactionType == ARSalesType.SalesQuote && user.ARSQAdjAllowed)
                || (_transactionType == ARSalesType.CreditRequest && user.ARCRAdjAllowed)
                || ((_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.SalesInvoiceCopy) && user.ARInvoiceAdjAllowed);
            if (!allowed)
            {
                return;
            }

            IsAdjusting = true;
            IsAdjustingInv = _transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.SalesInvoiceCopy;
            IsPosted = false;
            _isDontCalcTotals = false;

            IsFieldEnabled = true;
            IsFieldDateEnabled = true;
            IsTermsEnabled = user.ARCreditControl;
            IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled && user.ARChangeDept;
            IsExchangeSpinEditEnabled = true;
            IsExchangeBtnEnabled = true;
            IsDeliveryLocationEnabled = true;
            IsDeliverMethodEnabled = user.AREditDeliveryMethod;
            IsSalesPersonEnabled = true;
            IsStatusTypeEnabled = true;
            IsAddInfoReadOnly = false;
            IsShipDescriptionReadOnly = false;
            IsDocDateEnabled = true;
            IsReqDateEnabled = true;
            IsReferenceReadOnly = false;
            SetAllowEditing(true);
            _isAllowDeleting = true;
            IsDiscountPercEnabled = true;
            IsDeliveryCostReadOnly = false;
            IsNotesReadOnly = false;
            IsAdjustEnabled = false;
            IsRecordEnabled = true;
            IsHistoryDropDownEnabled = true;
        }

        /// <summary>
        /// Refreshes each line's type, price-change and stock flags from its inventory item.
        /// <paramref name="recalculateTax"/> rebuilds the tax objects afterwards, and
        /// <paramref name="keepUnknownItems"/> leaves lines whose item no longer exists as they are
        /// instead of stopping with an error.
        /// </summary>
        private async void LoadHiddenColumns(bool recalculateTax = false, bool keepUnknownItems = false)
        {
            try
            {
                foreach (SalesEntity line in SalesEntities.Where(s => !string.IsNullOrEmpty(s.Number)).ToList())
                {
                    InvEntity invEntity = await _commonAccessDB.GetHiddenColumns(line.Number);
                    if (invEntity == null)
                    {
                        if (keepUnknownItems)
                            continue;
                        throw new InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, line.Number));
                    }

                    line.Type = invEntity.Type;
                    line.IsAllowChngPrice = invEntity.AllowPriceChg;
                    line.SellFromStock = invEntity.SellFromStock;
                }

                if (recalculateTax)
                {
                    ReCalcuateTaxObject();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
