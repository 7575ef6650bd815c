using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.Workshop
{
    // Members the other parts of the workshop document view call (chiefly the grid edit), built on
    // the class's own line helpers.
    public partial class CreateQuotationViewViewModel
    {
        public delegate void DlgtOpenWorkshopInventoryItemPicker(InventoryPickerViewModel inventoryPickerViewModel, bool isMultiSelect, string fieldName, string searchText);
        public delegate void DlgtContractServiceApprovalWindow(ContractServiceApprovalViewModel contractServiceApprovalViewModel);

        public event DlgtOpenWorkshopInventoryItemPicker EventOpenWorkshopInventoryItemPicker;
        public event DlgtContractServiceApprovalWindow EventContractServiceApprovalWindow;

        /// <summary>An edit is worked only for a named field on an existing line.</summary>
        private bool IsValidInfo(string fieldName, int row)
        {
            return !string.IsNullOrEmpty(fieldName) && row >= 0 && row < ProcessDocDTEntities.Count;
        }

        private void ShowBusy(bool isBusy)
        {
            System.Windows.Forms.Cursor.Current = isBusy ? System.Windows.Forms.Cursors.WaitCursor : System.Windows.Forms.Cursors.Default;
        }

        /// <summary>An item number that is not found leaves a blank line in its place.</summary>
        private void ClearGridRow(int row)
        {
            ProcessDocDTEntities[row] = new SalesEntity { LineNumber = row + 1 };
        }

        /// <summary>Work for an internal asset carries no price: its lines are cleared of prices.</summary>
        private void IntAssetTrxPriceProc(bool isCancelAssign)
        {
            SystemVariables.IsInternalAssetPrice = InternalAssetInfo != null && InternalAssetInfo.IsInternalAsset == true;
            if (SystemVariables.IsInternalAssetPrice)
                ClearPrice(0, true);
        }

        /// <summary>
        /// As IntAssetTrxPriceProc; the answer holds the price the lines now carry and whether it
        /// was applied (nothing when the document is not for an internal asset).
        /// </summary>
        private Task<Dictionary<decimal, bool>> IntAssetTrxPriceProcNew(bool isPriceChanged)
        {
            var applied = new Dictionary<decimal, bool>();
            IntAssetTrxPriceProc(false);
            if (SystemVariables.IsInternalAssetPrice)
                applied.Add(decimal.Zero, true);
            return Task.FromResult(applied);
        }

        /// <summary>Marks whether the line's tax code is one of the company's tax codes.</summary>
        private void GetTaxTypeDescription(int row)
        {
            SalesEntity line = ProcessDocDTEntities[row];
            line.VatType = !TaxCodes.TaxNotSetup && TaxCodes.CodeExists(line.TaxCode) ? 1 : 0;
        }

        /// <summary>Builds the line's tax from its code, the customer's and the item's exemptions.</summary>
        private async Task GetInventoryGenTaxCode(int row)
        {
            SalesEntity line = ProcessDocDTEntities[row];
            if (TaxCodes.TaxNotSetup || string.IsNullOrEmpty(line.Number))
                return;

            clTaxExemptions itemExemptions = new clTaxExemptions();
            foreach (string accountName in await _commonAccessDB.GetTaxInvName(line.Number))
                itemExemptions.Add(accountName);

            clTaxLine taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemExemptions);
            taxLine.InputTaxCode = line.TaxCode;
            taxLine.InputLineAmount = line.Amount;
            line.TaxObject = taxLine;
            line.TaxCodeIsValid = !taxLine.LineNotValid;
            if (line.TaxCodeIsValid)
                line.Tax = taxLine.ReturnTotalTax();
        }

        /// <summary>A quantity entered is the quoted quantity too; the margin follows the new amount.</summary>
        private void AssignCommonValuesForQty(int row)
        {
            SalesEntity line = ProcessDocDTEntities[row];
            line.QuotedQty = line.Qty;
            line.MarginPercentage = GetLineMarginPercentage(row);
        }

        /// <summary>
        /// A user barred from discounts cannot change a line's discount unless the change is an
        /// override: the line keeps its discount and the edit stops.
        /// </summary>
        private bool IsOverrideDiscountRow(int row, bool isLineDiscOverride)
        {
            if (isLineDiscOverride || !CommonProperties.PL_oCurrentUser.ARBlockDiscounts)
                return false;

            ProcessDocDTEntities[row].DiscountPercentage = ProcessDocDTEntities[row].OrigDiscountPercent;
            return true;
        }

        private void CalculateLineNumbers(int row)
        {
            SetCalculatedAmount(row, ProcessDocDTEntities[row].DiscountPercentage);
        }

        private void CalculateDiscount(int row)
        {
            SetCalculatedAmount(row, ProcessDocDTEntities[row].DiscountPercentage);
            ProcessDocDTEntities[row].MarginPercentage = GetLineMarginPercentage(row);
        }

        /// <summary>
        /// Prices the line from its cost and the margin entered, the margin being taken on the
        /// selling amount as GetLineMarginPercentage takes it (cost 30 at 25% sells at 40).
        /// </summary>
        private Task CalculateMarkup(int row, bool isBypassMarginAuth)
        {
            SalesEntity line = ProcessDocDTEntities[row];
            if (line.MarginPercentage < 100 && ExchangeValue != 0)
            {
                line.Price = Math.Round(line.Cost / (1 - line.MarginPercentage / 100) / ExchangeValue, 2);
                SetCalculatedAmount(row, line.DiscountPercentage);
            }
            return Task.CompletedTask;
        }

        private void UpdateAmount(int row)
        {
            SetCalculatedAmount(row, ProcessDocDTEntities[row].DiscountPercentage);
            ProcessDocDTEntities[row].MarginPercentage = GetLineMarginPercentage(row);
        }

        private void SetGridLineNumber(int row)
        {
            ProcessDocDTEntities[row].LineNumber = row + 1;
        }

        private void CalculateSummary()
        {
            CalcTotals();
        }
    }
}
