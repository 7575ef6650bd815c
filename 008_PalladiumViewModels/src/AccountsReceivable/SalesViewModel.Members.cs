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
    // Members the other parts of the sales screen call; the sales
    // invoice view and the free-hand quote screens hold the same jobs for their documents.
    public partial class SalesViewModel
    {
        /// <summary>Opens the inventory picker for the row; the view fills the row through PopulateResultsToGrid.</summary>
        public void PickInventoryItem(int row, string fieldName, string searchText = "")
        {
            if (this.EventOpenInventoryPickerForm != null)
            {
                AutoSearch = searchText;
                this.EventOpenInventoryPickerForm(row, fieldName);
            }
        }

        /// <summary>Lets the user change the description, quantity and cost of the buy-out lines in one dialog.</summary>
        public void BuyoutCost()
        {
            try
            {
                BuyoutCostList = new List<BuyoutCostEntity>();

                if (SalesEntities == null || SalesEntities.Count == 0)
                {
                    return;
                }

                // The last grid line is the blank entry row.
                var buyOutItems = SalesEntities.Take(SalesEntities.Count - 1).Where(s => s.Type == (int)SalesTransType.Buyout).ToList();

                foreach (var item in buyOutItems)
                {
                    BuyoutCostList.Add(new BuyoutCostEntity()
                    {
                        Index = item.LineNumber,
                        PartNumber = item.Number,
                        Description = item.Description,
                        Quantity = item.Qty,
                        Cost = item.Cost,
                        ExtendedCost = item.Qty * item.Cost
                    });
                }

                if (OpenBuyoutCost())
                {
                    foreach (var item in BuyoutCostList)
                    {
                        SalesEntity line = buyOutItems.First(b => b.LineNumber == item.Index);
                        line.Description = item.Description;
                        line.Qty = item.Quantity;
                        line.Cost = item.Cost;
                        int row = SalesEntities.IndexOf(line);
                        line.MarginPercentage = GetLineMarginPercentage(row);
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), row);
                    }

                    TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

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
        /// <paramref name="checkQuantityAvailable"/> checks the stock of each line again,
        /// <paramref name="recalculateTax"/> rebuilds the tax objects afterwards, and
        /// <paramref name="keepUnknownItems"/> leaves lines whose item no longer exists as they are
        /// instead of stopping with an error.
        /// </summary>
        private async void LoadHiddenColumns(bool checkQuantityAvailable, bool recalculateTax = false, bool keepUnknownItems = false)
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

                    if (checkQuantityAvailable)
                    {
                        CheckQuantityAvailable(SalesEntities.IndexOf(line));
                    }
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

        /// <summary>
        /// The next receipt number for a deposit taken with the sale: "RC-", the user's receipt
        /// prefix and the counter padded with zeros to nine digits (the counter is moved on by addIncrement).
        /// </summary>
        private Task<string> GetNextDocNumberReceipts(long addIncrement = 0)
        {
            _nextRCNumber += addIncrement;

            string suffix = string.Empty;
            for (int i = 1; i <= 9 - _nextRCNumber.ToString().Length; i++)
            {
                suffix = suffix + "0";
            }

            if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.RCNumber))
            {
                suffix = CommonProperties.PL_oCurrentUser.RCNumber + "-" + suffix;
            }

            return Task.FromResult("RC-" + suffix + _nextRCNumber);
        }
    }
}
