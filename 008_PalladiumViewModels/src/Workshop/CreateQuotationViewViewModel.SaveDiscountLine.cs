/*
 * Appends a discount line to the quotation grid, only when at least one line already has a part
 * number. The account and part number come from GetPartNumber. The last grid row is replaced with
 * a new SalesEntity and filled in. GridAfterEdit is run on it for the number, quantity and tax
 * code columns, and then its price, amount and tax are set from Discount and DiscountVAT. Rows
 * without a part number are then removed, the discount row is marked invisible and subscribers are
 * told through EventHideSalesGridRow.
 */
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Threading;
using System.Windows;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        /// <summary>
        /// Callers cannot await completion, so any exception is reported through ErrorDialog inside
        /// the method.
        /// </summary>
        public async void SaveDiscountLine()
        {
            try
            {
                // An empty grid, or one with only blank rows, gets no discount line.
                if (!ProcessDocDTEntities.Any(a => !string.IsNullOrEmpty(a.Number)))
                {
                    return;
                }

                Tuple<LinkedAccount, string> accountInfo = await GetPartNumber();

                // A null result means no account and part were chosen, so the grid is left as it
                // was.
                if(accountInfo == null)
                {
                    return;
                }

                LinkedAccount chosenAccount = accountInfo.Item1;
                string chosenPartNumber = accountInfo.Item2;

                _isDiscountLine = true;
                ValidateGridAddNewIfNeeded(true);

                // The last row's index is reused for every edit below, and the fresh entity keeps
                // no values from the row it replaces.
                var count = ProcessDocDTEntities.Count - 1;
                ProcessDocDTEntities[count] = new SalesEntity();
                ProcessDocDTEntities.ElementAt(count).Number = chosenPartNumber;
                ProcessDocDTEntities.ElementAt(count).Location = DefaultInvLocation;
                ProcessDocDTEntities.ElementAt(count).Description = chosenAccount.SalesDiscountDESC;

                // The quantity is 1 only when Total is zero or less and the row's quantity is
                // already negative; otherwise it is -1.
                if (Total <= 0 && ProcessDocDTEntities.ElementAt(count).InvoicedQty < 0)
                {
                    ProcessDocDTEntities.ElementAt(count).InvoicedQty = 1;
                    ProcessDocDTEntities.ElementAt(count).StockQty = 1;
                }
                else
                {
                    ProcessDocDTEntities.ElementAt(count).InvoicedQty = -1;
                    ProcessDocDTEntities.ElementAt(count).StockQty = -1;
                }
                ProcessDocDTEntities.ElementAt(count).Price = Discount;
                ProcessDocDTEntities.ElementAt(count).TaxCode = _taxCode;

                ValidateGridAddNewIfNeeded(true);
                // Quantity and price are assigned again after the GridAfterEdit calls, so the
                // values written before them are not the final ones.
                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), count);

                ProcessDocDTEntities.ElementAt(count).IsDiscountTAX = true;

                if (Total <= 0 && ProcessDocDTEntities.ElementAt(count).InvoicedQty < 0)
                {
                    ProcessDocDTEntities.ElementAt(count).InvoicedQty = 1;
                    ProcessDocDTEntities.ElementAt(count).StockQty = 1;
                }
                else
                {
                    ProcessDocDTEntities.ElementAt(count).InvoicedQty = -1;
                    ProcessDocDTEntities.ElementAt(count).StockQty = -1;
                }

                GridAfterEdit("InvoicedQty", count);
                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode), count);
                // Price, Amount and Tax are set last, after every GridAfterEdit call on this row.
                ProcessDocDTEntities.ElementAt(count).Price = ProcessDocDTEntities.ElementAt(count).Amount = Discount;
                ProcessDocDTEntities.ElementAt(count).Tax = DiscountVAT;
                // The reference is kept because removing blank rows can shift this row's index.
                var discountRow = ProcessDocDTEntities.ElementAt(count);

                for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                {
                    var item = ProcessDocDTEntities.ElementAt(i);
                    if (string.IsNullOrEmpty(item.Number))
                    {
                        ProcessDocDTEntities.Remove(item);
                    }
                }

                _isDiscountLine = false;
                // The row stays in the collection but is flagged hidden, and the event lets
                // subscribers apply that.
                discountRow.IsVisible = false;

                EventHideSalesGridRow?.Invoke();
            }
            catch(Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }
    }
}
