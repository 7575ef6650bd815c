/*
 * Reacts to an edit in one cell of a sales document grid by recomputing the affected row of
 * ProcessDocDTEntities. The field name picks a branch: a new part number refills the whole row
 * from inventory data, while quantity, price, discount, margin, tax code and length-limited text
 * edits recompute only the values that depend on them. The branches share view-model state, in
 * particular _transactionType (which picks whether Qty, JobQty or InvoicedQty holds the line
 * quantity), _decPlaces, _isDTLinesChanged, _isMinMarginPercFailed and the running Weight and
 * Volumetric totals. Most branches write Amount, Discount, Tax and MarginPercentage on the row and
 * then pass control on to GridAfterEdit, UsedQtyChanged or CalculateTotals. Every path through the
 * try ends in ValidateGridAddNewIfNeeded, and buyout cost is recalculated last, only when this
 * call added a buyout item.
 */
#region Using Directives

using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Palladium.Common.Helpers;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Exception = System.Exception;

#endregion

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region Methods

        /// <summary>
        /// Entry point for one edited cell. Exactly one branch runs, chosen by comparing fieldName
        /// with the description text of a SalesFieldName member, or with a literal for JobQty,
        /// UsedQty and InvoicedQty. isCancelAssign and isBypassDimensionInvoke only reach
        /// CalculateTotals and UsedQtyChanged. isIgnoreManualTax decides whether an existing manual
        /// tax is kept, and isBypassContractPricing is passed on to GridAfterEdit and
        /// InvoicedQtyChanged. isBypassMarginAuth suppresses the minimum-margin prompt, and
        /// isSerialLot is passed to UsedQtyChanged. Errors are shown in a dialog rather than thrown
        /// to the caller.
        /// </summary>
        public async Task GetGridItems(int row, string fieldName, bool isCancelAssign, bool isBypassDimensionInvoke,
        bool isIgnoreManualTax, bool isBypassContractPricing, bool isBypassMarginAuth = false, bool isSerialLot = false,
            bool isGetPriceby = false)
        {
            // Becomes true only when a buyout item is put on the row during this call. The check
            // after the finally block uses it so that buyout cost is recalculated only for a newly
            // added buyout line.
            bool isBuyoutItemAdded = false;
            try
            {
                // Any pending search text from an earlier lookup is cleared first. The
                // unknown-part path below sets it again before it opens the picker.
                AutoSearch = string.Empty;
                // ElementAt(row) throws when row is outside the collection. That exception is
                // caught by the outer handler, which shows it in a dialog.
                var partNo = ProcessDocDTEntities.ElementAt(row).Number;
                #region Add New
                // If the part number is edited, add the item
                if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true)) == 0)
                {
                    // Marks the document lines as modified. Every branch that changes quantities,
                    // prices or tax sets this flag too.
                    _isDTLinesChanged = true;
                    // The typed part number has to be read before the next statements replace the
                    // row with a fresh SalesEntity, because that reset discards the Number the
                    // user entered.
                    partNo = ProcessDocDTEntities.ElementAt(row).Number;
                    SetAllowEditing(!string.IsNullOrEmpty(partNo));

                    // The row is rebuilt from scratch, so nothing from a previously selected item
                    // (price, discount, serial state, tax) carries over to the new part.
                    ProcessDocDTEntities[row] = new SalesEntity();
                    if (string.IsNullOrEmpty(partNo))
                    {
                        // When the part number is cleared, the row stays blank and the method
                        // returns. The finally block still runs and calls
                        // ValidateGridAddNewIfNeeded a second time, but the buyout-cost step after
                        // it is skipped.
                        ValidateGridAddNewIfNeeded(false,false,false);
                        return;
                    }
                    else
                    {
                        try
                        {
                            // Kept in a field because only buyout items use it, where it becomes
                            // the line Cost further down.
                            _standardCost = await _commonAccessDB.GetStandardCost(partNo);// fetch standard cost by part number
                            // The pricelist, the GP calculation settings, the default location and
                            // the current user are all passed to the lookup. A null result means
                            // the part was not found and sends control to the picker path below.
                            _invList = await _commonAccessDB.GetInventoryData(
                                partNo,
                                RetrieveCustomerSetting.Pricelist,
                                _defaultOptions.GPCalcInvLevel,
                                _defaultOptions.GPCalcLPP,
                                DefaultInvLocation,
                                CommonProperties.PL_oCurrentUser.UserName, SystemVariables.IsBPToolsModes);

                            // A price effective at the document date. It overrides the inventory
                            // selling price when it is non-zero.
                            decimal? pricebyDocDate;
                            try
                            {
                                pricebyDocDate = await GetPricebyDocDate(partNo, Convert.ToString(DocumentDate),
                                    RetrieveCustomerSetting.Pricelist);
                            }
                            catch
                            {
                                // Any failure of the date-based lookup is treated as "no date
                                // price": a zero value leaves the inventory selling price in
                                // place.
                                pricebyDocDate = new decimal();
                            }
                            if (_invList != null)
                            {
                                // Raised while the row is being filled and lowered at the end of
                                // this block. If an exception is thrown in between, the reset is
                                // skipped and the flag stays true.
                                _isNewLine = true;
                                // The line number is set to the zero-based grid index.
                                ProcessDocDTEntities.ElementAt(row).LineNumber = row;
                                ProcessDocDTEntities.ElementAt(row).Number = _invList.PartNumber;
                                // The location comes from a separate awaited lookup for the
                                // resolved part number, not from DefaultInvLocation.
                                ProcessDocDTEntities.ElementAt(row).Location = await FetchInvLocation(_invList.PartNumber);
                                ProcessDocDTEntities.ElementAt(row).Description = _invList.Desc;

                                // The default sale quantity goes into whichever field holds the
                                // quantity for this document type, rounded to _decPlaces. For
                                // example, with DefaultSaleQty 2.345 and _decPlaces 2, Math.Round
                                // on a decimal uses round-half-to-even, so the quantity becomes
                                // 2.34.
                                switch (_transactionType)
                                {
                                    case WSTransactionType.Quotation:
                                        ProcessDocDTEntities.ElementAt(row).Qty = Math.Round(_invList.DefaultSaleQty, _decPlaces);
                                        break;
                                    case WSTransactionType.JobCosting:
                                        ProcessDocDTEntities.ElementAt(row).JobQty =
                                            Math.Round(_invList.DefaultSaleQty, _decPlaces);
                                        break;
                                    case WSTransactionType.SalesInvoice:
                                        ProcessDocDTEntities.ElementAt(row).InvoicedQty =
                                            Math.Round(_invList.DefaultSaleQty, _decPlaces);

                                        // On a sales invoice, a new line starts with nothing used
                                        // yet, so UsedQty and its previous value OldQty both begin
                                        // at zero.
                                        ProcessDocDTEntities.ElementAt(row).UsedQty = decimal.Zero;
                                        ProcessDocDTEntities.ElementAt(row).OldQty = decimal.Zero;

                                        ProcessDocDTEntities.ElementAt(row).IsVisibleUsedQtyTooltip = true;
                                        break;
                                    default:
                                        ProcessDocDTEntities.ElementAt(row).Qty =
                                            Math.Round(_invList.DefaultSaleQty, _decPlaces);
                                        break;
                                }

                                // A freshly added line never carries over a requisition quantity.
                                ProcessDocDTEntities.ElementAt(row).QtyFromReqvisition = decimal.Zero;

                                // Labour lines always show the unit "Each", whatever the item's
                                // sell unit is.
                                if (_invList.Type == (int)ItemType.Labour)
                                {
                                    ProcessDocDTEntities.ElementAt(row).Unit = "Each";
                                }
                                else
                                {
                                    ProcessDocDTEntities.ElementAt(row).Unit = _invList.SellUnit;
                                }

                                ProcessDocDTEntities.ElementAt(row).StockUnit = _invList.SellStockUnit;

                                // Every type other than a stock item gets a conversion factor of 1
                                // between sell units and stock units. Only stock items use the
                                // factor stored on the item.
                                if (_invList.Type != (int)ItemType.StockItem)
                                {
                                    ProcessDocDTEntities.ElementAt(row).SellFromStock = decimal.One;

                                    // A buyout item raises the shared selection flag and the
                                    // counter, records the addition for the cost step at the end,
                                    // and updates the buyout cost button straight away.
                                    if (_invList.Type == (int)ItemType.BuyoutItem)
                                    {
                                        _isBuyoutItemSelected = true;
                                        _buyoutItemSelected = this._buyoutItemSelected + 1;
                                        isBuyoutItemAdded = true;
                                        EnableDisableBOCostBtn();
                                    }
                                }
                                else
                                {
                                    ProcessDocDTEntities.ElementAt(row).SellFromStock = _invList.SellFromStock;
                                }

                                // A zero exchange value is replaced by 1 before the line price is
                                // set. The check runs on every new line.
                                if (ExchangeValue == decimal.Zero)
                                {
                                    ExchangeValue = decimal.One;
                                }

                                // Price rules: a zero selling price gives 0. An item with
                                // ShowZeroSellingPrice set and no stock available (SumAvail of
                                // zero or less) also gives 0. Otherwise the selling price is used.
                                // OrigPrice always matches Price at this point.
                                if (_invList.Selling != decimal.Zero)
                                {
                                    if (_invList.ShowZeroSellingPrice && _invList.SumAvail <= decimal.Zero)
                                    {
                                        ProcessDocDTEntities.ElementAt(row).Price = decimal.Zero;
                                        ProcessDocDTEntities.ElementAt(row).OrigPrice = decimal.Zero;
                                    }
                                    else
                                    {
                                        ProcessDocDTEntities.ElementAt(row).Price = _invList.Selling;
                                        ProcessDocDTEntities.ElementAt(row).OrigPrice = _invList.Selling;
                                    }
                                }
                                else
                                {
                                    ProcessDocDTEntities.ElementAt(row).Price = decimal.Zero;
                                    ProcessDocDTEntities.ElementAt(row).OrigPrice = decimal.Zero;
                                }

                                // The document-date price replaces Price but leaves OrigPrice
                                // alone. For example, with Selling 10 and a date price of 8, Price
                                // becomes 8 and OrigPrice stays 10. Because Amount is set from
                                // Price further down, the override must happen first.
                                if (pricebyDocDate != 0)
                                {
                                    ProcessDocDTEntities.ElementAt(row).Price = pricebyDocDate.Value;
                                }

                                ProcessDocDTEntities.ElementAt(row).Type = _invList.Type;
                                ProcessDocDTEntities.ElementAt(row).TypeDesc =
                                    CommonFunctions.GetItemTypeDiscription(_invList.Type);

                                ProcessDocDTEntities.ElementAt(row).IsAllowChngPrice = _invList.AllowPriceChg;
                                // Amount starts as the unit price with no discount. The quantity
                                // is only applied when a quantity, price or discount edit
                                // recomputes it.
                                ProcessDocDTEntities.ElementAt(row).Amount = ProcessDocDTEntities.ElementAt(row).Price;
                                // All discount state is cleared, so a new part never inherits a
                                // discount or a tax-discount marking.
                                ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;

                                ProcessDocDTEntities.ElementAt(row).Discount = 0;
                                ProcessDocDTEntities.ElementAt(row).IsDiscountTAX = false;
                                ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;

                                // Operator precedence makes this true for any serial item on a
                                // sales invoice, and, on job costing, only when the item also has
                                // a serial dimension. Only those lines start as "Unassigned" and
                                // keep the inventory serial flag. Every other line is marked
                                // non-serial.
                                if (_invList.IsSerialType)
                                {
                                    if (_transactionType == WSTransactionType.SalesInvoice ||
                                        _transactionType == WSTransactionType.JobCosting && _invList.IsSerialDimension)
                                    {
                                        ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Unassigned";

                                        ProcessDocDTEntities.ElementAt(row).IsInventorySerial = _invList.IsSerialType;
                                    }
                                    else
                                    {
                                        ProcessDocDTEntities.ElementAt(row).IsInventorySerial = false;
                                    }
                                }
                                else
                                {
                                    ProcessDocDTEntities.ElementAt(row).IsInventorySerial = false;
                                }

                                // The margin is reset here and recalculated with
                                // GetLineMarginPercentage after the quantities and the open
                                // quantity are set.
                                ProcessDocDTEntities.ElementAt(row).MarginPercentage = 0;

                                // Buyout lines are costed at the standard cost fetched above.
                                // Every other type uses the GP calculation value from the
                                // inventory lookup.
                                if (_invList.Type == (int)ItemType.BuyoutItem)
                                    ProcessDocDTEntities.ElementAt(row).Cost = Convert.ToDecimal(_standardCost);
                                else
                                    ProcessDocDTEntities.ElementAt(row).Cost = _invList.GPCalc;

                                // A line-level salesperson is copied from the previous row
                                // whenever there is one. Row 0 falls through to
                                // SelectedSalesPerson, which is null in this branch.
                                if (_isSPLineLevel && SelectedSalesPerson == null)
                                {
                                    // The Count test adds nothing while row is a valid index. What
                                    // decides the choice is row > 0.
                                    if (ProcessDocDTEntities.Count > 0 && row > 0)
                                    {
                                        ProcessDocDTEntities.ElementAt(row).SalesPerson =
                                            ProcessDocDTEntities.ElementAt(row - 1).SalesPerson;
                                        ProcessDocDTEntities.ElementAt(row).PreviousSalesperson =
                                            ProcessDocDTEntities.ElementAt(row - 1).SalesPerson;
                                    }
                                    else
                                    {
                                        ProcessDocDTEntities.ElementAt(row).SalesPerson = SelectedSalesPerson;
                                        ProcessDocDTEntities.ElementAt(row).PreviousSalesperson = SelectedSalesPerson;
                                    }
                                }

                                ProcessDocDTEntities.ElementAt(row).IsVoucherEnabled = _invList.IsVoucherEnabled;
                                ProcessDocDTEntities.ElementAt(row).VoucherCode = _invList.VoucherCode;
                                ProcessDocDTEntities.ElementAt(row).DimensionProfile = _invList.DimProCode;

                                ProcessDocDTEntities.ElementAt(row).SOQty = decimal.Zero;
                                ProcessDocDTEntities.ElementAt(row).SOQtyRemain = decimal.Zero;
                                ProcessDocDTEntities.ElementAt(row).Extended = _invList.ExtendedDesc;
                                ProcessDocDTEntities.ElementAt(row).IsSOToSI = false;
                                ProcessDocDTEntities.ElementAt(row).IsSQToSI = false;
                                ProcessDocDTEntities.ElementAt(row).SODocNum = string.Empty;
                                ProcessDocDTEntities.ElementAt(row).SQDocNum = string.Empty;
                                // Line weights are scaled to one sell unit. For example, Mass 0.5
                                // with SellFromStock 12 gives an ItemWeight of 6.
                                ProcessDocDTEntities.ElementAt(row).ItemWeight = _invList.Mass * _invList.SellFromStock;
                                ProcessDocDTEntities.ElementAt(row).VolumetricWeight = _invList.VolumetricWeight * _invList.SellFromStock;
                                ProcessDocDTEntities.ElementAt(row).UnitOfMeasureWeight = _invList.UnitOfMeasure;
                                ProcessDocDTEntities.ElementAt(row).IsUpsellItem = _invList.IsUpsellItem;
                                ProcessDocDTEntities.ElementAt(row).IsSerialDimension = _invList.IsSerialDimension;

                                // The document Weight and Volumetric totals only build up when
                                // processing documents are active, and they use the absolute
                                // conversion factor, so a negative SellFromStock still adds
                                // weight. When processing documents are off, both totals are reset
                                // to zero on every new line.
                                if (_defaultOptions.ActivateProcessingDocument)
                                {
                                    Weight = Weight + (_invList.Mass * Math.Abs(_invList.SellFromStock));
                                    Volumetric = Volumetric + (_invList.VolumetricWeight * Math.Abs(_invList.SellFromStock));
                                }
                                else
                                {
                                    Weight = Volumetric = 0;
                                }

                                if (!ProcessDocDTEntities.ElementAt(row).IsSerialDimension)
                                {
                                    // Lines with a serial dimension do not get a new transaction
                                    // GUID here. Every other new line gets a fresh one.
                                    ProcessDocDTEntities.ElementAt(row).TransactionFieldGUID = Guid.NewGuid();

                                }
                                // StockQty is the quantity in stock units. For stock and buyout
                                // items it is the sell quantity times SellFromStock, rounded to 4
                                // places, so 2 sell units at 12 per unit give 24. Buyout items
                                // already have a factor of 1 from above.
                                if (ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.StockItem ||
                                    ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.BuyoutItem)
                                {
                                    switch (_transactionType)
                                    {
                                        case WSTransactionType.Quotation:
                                            ProcessDocDTEntities.ElementAt(row).StockQty =
                                                Math.Round(
                                                    ProcessDocDTEntities.ElementAt(row).Qty *
                                                    ProcessDocDTEntities.ElementAt(row).SellFromStock, 4);
                                            break;
                                        case WSTransactionType.JobCosting:
                                            ProcessDocDTEntities.ElementAt(row).StockQty =
                                                Math.Round(
                                                    ProcessDocDTEntities.ElementAt(row).JobQty *
                                                    ProcessDocDTEntities.ElementAt(row).SellFromStock, 4);
                                            break;
                                        case WSTransactionType.SalesInvoice:
                                            ProcessDocDTEntities.ElementAt(row).StockQty =
                                                Math.Round(
                                                    ProcessDocDTEntities.ElementAt(row).InvoicedQty *
                                                    ProcessDocDTEntities.ElementAt(row).SellFromStock, 4);
                                            break;
                                        default:
                                            ProcessDocDTEntities.ElementAt(row).StockQty =
                                                Math.Round(
                                                    ProcessDocDTEntities.ElementAt(row).Qty *
                                                    ProcessDocDTEntities.ElementAt(row).SellFromStock, 4);
                                            break;
                                    }
                                }
                                else if (ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.FixedInventory)
                                {
                                    switch (_transactionType)
                                    {
                                        case WSTransactionType.Quotation:
                                            ProcessDocDTEntities.ElementAt(row).StockQty =
                                                ProcessDocDTEntities.ElementAt(row).Qty;
                                            break;
                                        case WSTransactionType.JobCosting:
                                            ProcessDocDTEntities.ElementAt(row).StockQty =
                                                ProcessDocDTEntities.ElementAt(row).JobQty;
                                            break;
                                        case WSTransactionType.SalesInvoice:
                                            ProcessDocDTEntities.ElementAt(row).StockQty =
                                                ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                                            break;
                                        default:
                                            ProcessDocDTEntities.ElementAt(row).StockQty =
                                                ProcessDocDTEntities.ElementAt(row).Qty;
                                            break;
                                    }
                                }
                                else
                                {
                                    // Every other type is forced to a quantity of 1 "Each". The
                                    // Qty field is written whatever the document type is. On job
                                    // costing and sales invoices, the JobQty or InvoicedQty set
                                    // earlier stays as it was.
                                    _processDocDTEntities.ElementAt(row).Qty = 1;
                                    _processDocDTEntities.ElementAt(row).StockQty = 1;
                                    _processDocDTEntities.ElementAt(row).Unit = "Each";
                                    _processDocDTEntities.ElementAt(row).StockUnit = "Each";
                                }

                                // Lowered only on success, as noted where it was raised.
                                _isNewLine = false;
                            }
                            else
                            {
                                // The part was not found. The row is blanked again and focus
                                // returns to the Number cell.
                                ProcessDocDTEntities[row] = new SalesEntity();
                                FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                                // Unless a discount line is being entered, the inventory picker
                                // opens pre-filtered with the text the user typed.
                                if (!_isDiscountLine)
                                {
                                    AutoSearch = partNo;
                                    PickInventoryItem(row, fieldName, AutoSearch);
                                }
                            }

                            // These run whether the item was found or not, so document totals
                            // reflect the filled or blanked row before focus goes back to the
                            // Number cell.
                            SetDecimal(row);
                            CalculateTotals(row, partNo, isCancelAssign, isBypassDimensionInvoke, fieldName);

                            FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                        }
                        catch (Exception exception)
                        {
                            // Any failure while loading the item leaves a blank row, focuses the
                            // Number cell and shows the error. Returning here skips the
                            // open-quantity and margin steps below, and also the buyout-cost step
                            // after the finally block.
                            ProcessDocDTEntities[row] = new SalesEntity();
                            FocusedGridCell(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                            ErrorDialog.ShowDialog(exception, false);
                            return;
                        }

                        // OpenQty starts equal to the quantity in the field that holds it for the
                        // document type. A row that was blanked because the part was not found
                        // also gets its values here.
                        switch (_transactionType)
                        {
                            case WSTransactionType.Quotation:
                                ProcessDocDTEntities.ElementAt(row).OpenQty = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                            case WSTransactionType.JobCosting:
                                ProcessDocDTEntities.ElementAt(row).OpenQty = ProcessDocDTEntities.ElementAt(row).JobQty;
                                break;
                            case WSTransactionType.SalesInvoice:
                                ProcessDocDTEntities.ElementAt(row).OpenQty = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                                break;
                            default:
                                ProcessDocDTEntities.ElementAt(row).OpenQty = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                        }

                        // The margin is calculated last, once Price, Cost and the quantities are
                        // all final.
                        ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    }
                }
                #endregion
                #region Description
                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Description,
                    true)) == 0)
                {
                    // The description is limited to 500 characters and shortened in place when
                    // longer. A null description throws on the Length check and is handled by the
                    // outer catch.
                    var desc = ProcessDocDTEntities.ElementAt(row).Description;
                    if (ProcessDocDTEntities.ElementAt(row).Description.Length > 500)
                    {
                        desc = desc.Substring(0, 500);
                        ProcessDocDTEntities.ElementAt(row).Description = desc;
                    }
                }
                #endregion
                #region Location
                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true)) == 0)
                {
                    // Changing the location only matters on sales invoices. There, the bins for
                    // the part and location are reloaded and availability is checked again. On
                    // other document types, nothing happens.
                    if (_transactionType == WSTransactionType.SalesInvoice)
                    {
                        GetAllBinItems(ProcessDocDTEntities.ElementAt(row).Number,
                            ProcessDocDTEntities.ElementAt(row).Location, row, DocNumber);
                        CheckQuantityAvailable(row);
                    }
                }
                #endregion
                #region Qty
                else if (string.Compare(fieldName, EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true)) == 0)
                {
                    _isDTLinesChanged = true;
                    // SetDecimal runs before the quantity is read, so the value tested below is
                    // the one it leaves on the row.
                    SetDecimal(row);

                    decimal qty = ProcessDocDTEntities.ElementAt(row).Qty;
                    // Zero or a negative quantity is refused: the quantity is reset to 1, the
                    // new-row record tag is cleared if it is set, and a message is shown.
                    // Returning skips all amount, tax and margin work, so those keep their earlier
                    // values.
                    if (qty <= 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).Qty = decimal.One;

                        if (_recordTag == SystemVariables.RecordTag)
                        {
                            _recordTag = string.Empty;
                        }

                        MessageBox.Show(
                            string.Format(SystemVariables.QuantityCannotZeroMessage,
                                SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation));
                        return;
                    }
                    else
                    {
                        // The stored quantity is rounded to _decPlaces. The unrounded qty is still
                        // used for StockQty and the amount below.
                        ProcessDocDTEntities.ElementAt(row).Qty = Math.Round(qty, _decPlaces);
                        // Non-stock types and buyout items use a factor of 1, so StockQty equals
                        // the entered quantity. Only stock items are converted with SellFromStock
                        // and rounded to _decPlaces.
                        if (ProcessDocDTEntities.ElementAt(row).Type != (int)ItemType.StockItem &&
                            ProcessDocDTEntities.ElementAt(row).Type != (int)ItemType.BuyoutItem)
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty = qty;
                        }
                        else if (ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.BuyoutItem)
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty = qty;
                        }
                        else
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round(qty * ProcessDocDTEntities.ElementAt(row).SellFromStock, _decPlaces);
                        }
                        // StockQty is forced to take the sign of the entered quantity. For
                        // example, qty 3 with a SellFromStock of -2 gives -6, which is flipped to
                        // 6.
                        if (qty > 0 && ProcessDocDTEntities.ElementAt(row).StockQty < 0)
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty =
                            ProcessDocDTEntities.ElementAt(row).StockQty * -1;
                        }
                        if (qty < 0 && ProcessDocDTEntities.ElementAt(row).StockQty > 0)
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty =
                            ProcessDocDTEntities.ElementAt(row).StockQty * -1;
                        }
                        decimal unitQty;

                        // Price is per sell unit for stock and buyout items, so the sell quantity
                        // is multiplied. Every other type is priced per stock unit.
                        if (ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.StockItem ||
                            ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.BuyoutItem)
                        {
                            unitQty = qty;
                        }
                        else
                        {
                            unitQty = ProcessDocDTEntities.ElementAt(row).StockQty;
                        }

                        #region Calculate Amount
                        decimal price = ProcessDocDTEntities.ElementAt(row).Price;
                        decimal discount = 0;
                        // amountTemp is the rounded gross amount on which the discount is based.
                        // For example, a price of 12.50 times 3 units gives 37.50.
                        decimal amountTemp = Math.Round(price * unitQty, 2);

                        // A discount of 100% or more is clamped to 100, and the discount removes
                        // the whole rounded amount.
                        if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage >= 100)
                        {
                            ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 100;
                            ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                            discount = amountTemp * -1;
                        }
                        else if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage < 0)
                        {
                            ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                            ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                            discount = 0;
                        }
                        else
                        {
                            // Otherwise the discount is a negative amount rounded to 2 places.
                            // With 37.50 at 10%, it is -3.75.
                            decimal discPercent = ProcessDocDTEntities.ElementAt(row).DiscountPercentage / 100;
                            discount = Math.Round((amountTemp * discPercent), 2) * -1;
                        }

                        ProcessDocDTEntities.ElementAt(row).Discount = discount;

                        // The net amount uses the unrounded gross plus the discount, rounded to 2
                        // places. In the example above, 37.50 - 3.75 gives an Amount of 33.75.
                        price = Math.Round((price * unitQty) + discount, 2);
                        ProcessDocDTEntities.ElementAt(row).Amount = price;
                        #endregion

                        #region Calculate Tax
                        // Tax is only recalculated when tax codes are set up. Failures are shown
                        // in a dialog, and the margin step still runs after them.
                        if (!TaxCodes.TaxNotSetup)
                        {
                            try
                            {
                                clTaxLine line = (clTaxLine)ProcessDocDTEntities.ElementAt(row).TaxObject;

                                if (line != null)
                                {
                                    // With isIgnoreManualTax set and a manual tax on the line, the
                                    // row's current Tax is written into every detail line, so the
                                    // manual figure is kept instead of being recalculated from the
                                    // new amount. When isIgnoreManualTax is set and the tax is not
                                    // manual, tax is left alone.
                                    if (isIgnoreManualTax && line.ReturnManualTax())
                                    {
                                        for (int i = 0; i < line.Count; i++)
                                        {
                                            line.get_DetailLine(i).EnterTaxAmount = ProcessDocDTEntities.ElementAt(row).Tax;
                                        }

                                        // The row's Tax is only overwritten when the tax line
                                        // reports itself valid. Otherwise the previous Tax stays.
                                        if (!line.LineNotValid)
                                            ProcessDocDTEntities.ElementAt(row).Tax = line.ReturnTotalTax();
                                    }
                                    else if (!isIgnoreManualTax)
                                    {
                                        // In the normal case, the new amount and the row's tax
                                        // code are fed to the tax line, and its total becomes the
                                        // row's Tax.
                                        line.InputLineAmount = ProcessDocDTEntities.ElementAt(row).Amount;
                                        line.InputTaxCode = ProcessDocDTEntities.ElementAt(row).TaxCode;

                                        if (!line.LineNotValid)
                                            ProcessDocDTEntities.ElementAt(row).Tax = line.ReturnTotalTax();
                                    }
                                }
                            }
                            catch (Exception e)
                            {
                                ErrorDialog.ShowDialog(e, false);
                            }
                        }
                        #endregion

                        #region New Margin
                        // The margin is recalculated from the new amount, and the row is passed to
                        // GridAfterEdit under the margin field name with isBypassContractPricing,
                        // so the follow-up margin handling sees the updated values.
                        ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false
                            , false, false, false, true, isBypassContractPricing, false);
                        #endregion
                    }
                }
                #endregion
                #region Job Qty
                else if (string.Compare(fieldName, "JobQty") == 0)
                {
                    // This branch repeats the Qty branch but works on JobQty: the same rejection
                    // of zero or negative values, the same StockQty conversion and sign alignment,
                    // and the same discount and tax rules.
                    _isDTLinesChanged = true;
                    SetDecimal(row);

                    decimal qty = ProcessDocDTEntities.ElementAt(row).JobQty;
                    if (qty <= 0)
                    {
                        ProcessDocDTEntities.ElementAt(row).JobQty = decimal.One;

                        if (_recordTag == SystemVariables.RecordTag)
                        {
                            _recordTag = string.Empty;
                        }

                        MessageBox.Show(
                            string.Format(SystemVariables.QuantityCannotZeroMessage,
                                SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation));
                        return;
                    }
                    else
                    {
                        // JobQty is rounded to _decPlaces, while StockQty and the amount use the
                        // unrounded value, as in the Qty branch.
                        ProcessDocDTEntities.ElementAt(row).JobQty = Math.Round(qty, _decPlaces);
                        if (ProcessDocDTEntities.ElementAt(row).Type != (int)ItemType.StockItem &&
                            ProcessDocDTEntities.ElementAt(row).Type != (int)ItemType.BuyoutItem)
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty = qty;
                        }
                        else if (ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.BuyoutItem)
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty = qty;
                        }
                        else
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty = Math.Round(qty * ProcessDocDTEntities.ElementAt(row).SellFromStock, _decPlaces);
                        }
                        if (qty > 0 && ProcessDocDTEntities.ElementAt(row).StockQty < 0)
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty =
                            ProcessDocDTEntities.ElementAt(row).StockQty * -1;
                        }
                        if (qty < 0 && ProcessDocDTEntities.ElementAt(row).StockQty > 0)
                        {
                            ProcessDocDTEntities.ElementAt(row).StockQty =
                            ProcessDocDTEntities.ElementAt(row).StockQty * -1;
                        }
                        decimal unitQty;

                        if (ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.StockItem ||
                            ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.BuyoutItem)
                        {
                            unitQty = qty;
                        }
                        else
                        {
                            unitQty = ProcessDocDTEntities.ElementAt(row).StockQty;
                        }

                        #region Calculate Amount
                        decimal price = ProcessDocDTEntities.ElementAt(row).Price;
                        decimal discount = 0;
                        decimal amountTemp = Math.Round(price * unitQty, 2);

                        // Discount percentages of 100 or more are clamped to 100 and remove the
                        // whole rounded amount. Negative percentages become 0, and anything in
                        // between is applied to the rounded gross amount.
                        if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage >= 100)
                        {
                            ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 100;
                            ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                            discount = amountTemp * -1;
                        }
                        else if (ProcessDocDTEntities.ElementAt(row).DiscountPercentage < 0)
                        {
                            ProcessDocDTEntities.ElementAt(row).DiscountPercentage = 0;
                            ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                            discount = 0;
                        }
                        else
                        {
                            decimal discPercent = ProcessDocDTEntities.ElementAt(row).DiscountPercentage / 100;
                            discount = Math.Round((amountTemp * discPercent), 2) * -1;
                        }

                        ProcessDocDTEntities.ElementAt(row).Discount = discount;

                        price = Math.Round((price * unitQty) + discount, 2);
                        ProcessDocDTEntities.ElementAt(row).Amount = price;
                        #endregion

                        #region Calculate Tax
                        // Unlike the Qty branch, the manual-tax test here comes before the null
                        // check on the tax line. The null check only guards the normal
                        // recalculation path.
                        if (!TaxCodes.TaxNotSetup)
                        {
                            try
                            {
                                var line = (clTaxLine)ProcessDocDTEntities.ElementAt(row).TaxObject;

                                if (isIgnoreManualTax && line.ReturnManualTax())
                                {
                                    for (int i = 0; i < line.Count; i++)
                                    {
                                        line.get_DetailLine(i).EnterTaxAmount = ProcessDocDTEntities.ElementAt(row).Tax;
                                    }

                                    if (!line.LineNotValid)
                                        ProcessDocDTEntities.ElementAt(row).Tax = line.ReturnTotalTax();
                                }
                                else if (!isIgnoreManualTax && line != null)
                                {
                                    line.InputLineAmount = ProcessDocDTEntities.ElementAt(row).Amount;
                                    line.InputTaxCode = ProcessDocDTEntities.ElementAt(row).TaxCode;

                                    if (!line.LineNotValid)
                                        ProcessDocDTEntities.ElementAt(row).Tax = line.ReturnTotalTax();
                                }
                            }
                            catch (Exception e)
                            {
                                ErrorDialog.ShowDialog(e, false);
                            }
                        }
                        #endregion

                        #region New Margin
                        // As in the Qty branch, the margin is refreshed and handed to
                        // GridAfterEdit. Here the last optional argument is left at its default.
                        ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row, false, false
                            , false, false, false, true, isBypassContractPricing);
                        #endregion
                    }
                }
                #endregion
                #region UsedQty
                else if (string.Compare(fieldName, "UsedQty") == 0)
                {
                    _isDTLinesChanged = true;

                    // The current UsedQty is copied into OldQty before UsedQtyChanged is awaited
                    // with isSerialLot and isCancelAssign.
                    ProcessDocDTEntities.ElementAt(row).OldQty = ProcessDocDTEntities.ElementAt(row).UsedQty;

                    await UsedQtyChanged(row, isCancelAssign, isSerialLot, true);
                }
                #endregion
                #region InvoicedQty
                else if (string.Compare(fieldName, "InvoicedQty") == 0)
                {
                    _isDTLinesChanged = true;
                    // All recalculation for an invoiced-quantity edit happens in
                    // InvoicedQtyChanged. This branch only marks the lines as changed.
                    InvoicedQtyChanged(row, isIgnoreManualTax, isBypassContractPricing);
                }
                #endregion
                #region Unit
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Unit, true))
                {
                    // Units are limited to 15 characters and shortened in place.
                    if (ProcessDocDTEntities.ElementAt(row).Unit.Length > 15)
                    {
                        ProcessDocDTEntities.ElementAt(row).Unit = ProcessDocDTEntities.ElementAt(row).Unit.Substring(0, 15);
                    }
                }
                #endregion
                #region Price
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true))
                {
                    _isDTLinesChanged = true;
                    // A negative price is made positive unless the line is a tax discount line, so
                    // only such lines can keep a negative price.
                    if (ProcessDocDTEntities.ElementAt(row).Price < 0)
                    {
                        if (!ProcessDocDTEntities.ElementAt(row).IsDiscountTAX)
                        {
                            ProcessDocDTEntities.ElementAt(row).Price = ProcessDocDTEntities.ElementAt(row).Price * -1;
                        }
                    }
                    decimal discPercent = ProcessDocDTEntities.ElementAt(row).DiscountPercentage;
                    decimal quantity;
                    // Stock and buyout items multiply the price by the document-type quantity
                    // field. Other types use StockQty, matching the unit rules in the quantity
                    // branches.
                    if (ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.StockItem ||
                          ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.BuyoutItem)
                    {
                        switch (_transactionType)
                        {
                            case WSTransactionType.Quotation:
                                quantity = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                            case WSTransactionType.JobCosting:
                                quantity = ProcessDocDTEntities.ElementAt(row).JobQty;
                                break;
                            case WSTransactionType.SalesInvoice:
                                quantity = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                                break;
                            default:
                                quantity = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                        }
                    }
                    else
                    {
                        quantity = ProcessDocDTEntities.ElementAt(row).StockQty;
                    }

                    decimal amount = ProcessDocDTEntities.ElementAt(row).Price;
                    decimal discount;

                    decimal amountTemp = Math.Round(amount * quantity, 2);

                    // The clamping here only changes the local discPercent and
                    // OrigDiscountPercent. A discount of 100 or more still removes the whole
                    // rounded amount, as in the quantity branches.
                    if (discPercent >= 100)
                    {
                        discPercent = 100;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                        discount = amountTemp * -1;
                    }
                    else if (discPercent < 0)
                    {
                        discPercent = 0;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                        discount = 0;
                    }
                    else
                    {
                        discount = Math.Round(amountTemp * (discPercent / 100), 2) * -1;
                    }
                    ProcessDocDTEntities.ElementAt(row).Discount = discount;

                    amount = Math.Round((amount * quantity) + discount, 2);
                    ProcessDocDTEntities.ElementAt(row).Amount = amount;

                    // Tax discount lines keep their tax as it stands. For other lines the tax line
                    // gets the new amount and code and returns the new total when valid.
                    if (!TaxCodes.TaxNotSetup && !ProcessDocDTEntities.ElementAt(row).IsDiscountTAX)
                    {
                        try
                        {
                            var line = (clTaxLine)ProcessDocDTEntities.ElementAt(row).TaxObject;
                            line.InputLineAmount = ProcessDocDTEntities.ElementAt(row).Amount;
                            line.InputTaxCode = ProcessDocDTEntities.ElementAt(row).TaxCode;

                            if (!line.LineNotValid)
                                ProcessDocDTEntities.ElementAt(row).Tax = line.ReturnTotalTax();
                        }
                        catch (Exception e)
                        {
                            ErrorDialog.ShowDialog(e, false);
                        }
                    }

                    ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    // A price change clears any earlier acceptance of a below-minimum margin, so
                    // the minimum-margin prompt can appear again for this line.
                    ProcessDocDTEntities.ElementAt(row).IsMarginOverride = false;

                    // _isMinMarginPercFailed is set when the user chose to zero the price at the
                    // margin prompt, just before GridAfterEdit is called for the price field. When
                    // control reaches this branch with the flag set, the margin follow-up is
                    // skipped once and the flag is cleared.
                    if (!_isMinMarginPercFailed)
                    {
                        GridAfterEdit(CommonFunctions.GetDescription(SalesFieldName.MarginPercentage), row);
                    }
                    else
                    {
                        _isMinMarginPercFailed = false;
                    }
                    // Update the used quantity when the price changes
                    if (_transactionType == WSTransactionType.SalesInvoice)
                    {
                        // Only on sales invoices is the used quantity recalculated after a price
                        // change, with isCancelAssign, isSerialLot and the last flag all passed as
                        // false.
                        UsedQtyChanged(row, false, false, false);
                    }
                }
                #endregion
                #region Disc %
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.DiscountPercentage, true))
                {
                    _isDTLinesChanged = true;
                    // This branch recalculates the same way as the price branch, but starts from
                    // the edited discount percentage.
                    decimal discPercent = ProcessDocDTEntities.ElementAt(row).DiscountPercentage;
                    decimal quantity;
                    if (ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.StockItem ||
                          ProcessDocDTEntities.ElementAt(row).Type == (int)ItemType.BuyoutItem)
                    {
                        switch (_transactionType)
                        {
                            case WSTransactionType.Quotation:
                                quantity = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                            case WSTransactionType.JobCosting:
                                quantity = ProcessDocDTEntities.ElementAt(row).JobQty;
                                break;
                            case WSTransactionType.SalesInvoice:
                                quantity = ProcessDocDTEntities.ElementAt(row).InvoicedQty;
                                break;
                            default:
                                quantity = ProcessDocDTEntities.ElementAt(row).Qty;
                                break;
                        }
                    }
                    else
                    {
                        quantity = ProcessDocDTEntities.ElementAt(row).StockQty;
                    }

                    decimal amount = ProcessDocDTEntities.ElementAt(row).Price;
                    decimal discount;

                    decimal amountTemp = Math.Round(amount * quantity, 2);

                    // Only percentages above 100 take the clamp path here. Exactly 100 goes
                    // through the percentage formula, which gives the same result: with a gross of
                    // 37.50, the discount is -37.50 either way.
                    if (discPercent > 100)
                    {
                        discPercent = 100;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 100;
                        discount = amountTemp * -1;
                    }
                    else if (discPercent < 0)
                    {
                        discPercent = 0;
                        ProcessDocDTEntities.ElementAt(row).OrigDiscountPercent = 0;
                        discount = 0;
                    }
                    else
                    {
                        discount = Math.Round(amountTemp * (discPercent / 100), 2) * -1;
                    }

                    ProcessDocDTEntities.ElementAt(row).Discount = discount;

                    amount = Math.Round((amount * quantity) + discount, 2);
                    ProcessDocDTEntities.ElementAt(row).Amount = amount;

                    if (!TaxCodes.TaxNotSetup)
                    {
                        try
                        {
                            // The margin refresh, the cost-price override check and the invoice
                            // used-quantity update are all inside this try. They are skipped when
                            // tax codes are not set up or when a tax call throws.
                            var line = (clTaxLine)ProcessDocDTEntities.ElementAt(row).TaxObject;
                            line.InputLineAmount = ProcessDocDTEntities.ElementAt(row).Amount;
                            line.InputTaxCode = ProcessDocDTEntities.ElementAt(row).TaxCode;

                            if (!line.LineNotValid)
                                ProcessDocDTEntities.ElementAt(row).Tax = line.ReturnTotalTax();

                            ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row);
                            // A line that takes its discount from the cost-price default is marked
                            // as overridden once its discount percentage no longer matches
                            // CostPriceValue. A line that is already overridden is left as it is.
                            if (ProcessDocDTEntities.ElementAt(row).IsCostPriceDefault &&
                                !ProcessDocDTEntities.ElementAt(row).IsCostPriceOverride
                                && ProcessDocDTEntities.ElementAt(row).DiscountPercentage !=
                                ProcessDocDTEntities.ElementAt(row).CostPriceValue)
                            {
                                ProcessDocDTEntities.ElementAt(row).IsCostPriceOverride = true;
                            }
                            // Update the used quantity when the discount percentage changes
                            if (_transactionType == WSTransactionType.SalesInvoice)
                            {
                                UsedQtyChanged(row, false, false, false);
                            }
                        }
                        catch (Exception e)
                        {
                            ErrorDialog.ShowDialog(e, false);
                        }
                    }
                }
                #endregion
                #region Margin %
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true))
                {
                    try
                    {
                        decimal minMarginPerc = 0;
                        bool isUseMinMarginPerc = false;
                        // The minimum-margin check only applies to users who may view the margin
                        // percentage, and only to rows whose Type is zero or greater.
                        if (CommonProperties.PL_oCurrentUser.WSViewMarginPercentage)
                        {
                            if (ProcessDocDTEntities.ElementAt(row).Type >= 0)
                            {
                                string linePartNo = ProcessDocDTEntities.ElementAt(row).Number;
                                InvCatEntity invSettingsEntity = new InvCatEntity();
                                // The alert mode defaults to Warning, so a part with no settings
                                // found keeps prompting as long as isUseMinMarginPerc ends up
                                // true.
                                InvAlertOnMinMarginPercEnum invAlertOnMinMarginPerc = InvAlertOnMinMarginPercEnum.Warning;
                                // The first margin check while the new-row record tag is active
                                // loads the margin settings for every part on the document into
                                // the shared InteropHelper.InvSettings cache in one query. Later
                                // checks read from the cache.
                                if (!InteropHelper.IsUsedInvSettings && _recordTag == SystemVariables.RecordTag)
                                {
                                    #region GetItemList

                                    string ids = string.Empty;
                                    foreach (SalesEntity item in this.ProcessDocDTEntities)
                                    {
                                        // Part numbers are joined with a trailing comma, which is
                                        // removed next. For example, rows "A" and "B" give "A,B,"
                                        // and then "A,B".
                                        ids += item.Number + ",";
                                    }
                                    ids = ids.Substring(0, ids.Length - 1);
                                    var invCatList = await _salesDB.GetPartNumberList(ids);
                                    var list = new List<InvCatEntity>(invCatList);
                                    foreach (var invCat in list)
                                    {
                                        // Parts that are already in the cache keep their existing
                                        // settings. Only missing keys are added, which also avoids
                                        // a duplicate-key error on the dictionary.
                                        if (!InteropHelper.InvSettings.ContainsKey(invCat.PartNumber))
                                        {
                                            InvSettingsEntity invSettings = new InvSettingsEntity();
                                            invSettings.IsUseMarginPerc = invCat.IsUseMinMarginPerc;
                                            invSettings.MinMarginPerc = invCat.MinMarginPerc;
                                            invSettings.InvAlertOnMinMarginPerc = invCat.AlertOnMinMarginPerc;
                                            InteropHelper.InvSettings.Add(invCat.PartNumber, invSettings);
                                        }
                                    }
                                    InteropHelper.IsUsedInvSettings = true;
                                    #endregion
                                }
                                // Cached settings are used when they exist. Otherwise the settings
                                // for this one part are fetched. A null result leaves the
                                // defaults: no minimum in use and a minimum of 0.
                                if (InteropHelper.IsUsedInvSettings && InteropHelper.InvSettings.ContainsKey(linePartNo))
                                {
                                    InvSettingsEntity invSettings = InteropHelper.InvSettings[linePartNo];
                                    isUseMinMarginPerc = invSettings.IsUseMarginPerc;
                                    minMarginPerc = invSettings.MinMarginPerc;
                                    invAlertOnMinMarginPerc = (InvAlertOnMinMarginPercEnum)invSettings.InvAlertOnMinMarginPerc;
                                }
                                else
                                {
                                    invSettingsEntity = await _salesDB.GetMarginPercentage(linePartNo);
                                    if (invSettingsEntity != null)
                                    {
                                        isUseMinMarginPerc = invSettingsEntity.IsUseMinMarginPerc;
                                        minMarginPerc = invSettingsEntity.MinMarginPerc;
                                        invAlertOnMinMarginPerc = (InvAlertOnMinMarginPercEnum)invSettingsEntity.AlertOnMinMarginPerc;
                                    }
                                }
                                // The prompt appears only when all of these hold: the minimum
                                // margin is in use, the margin is not bypassed, the margin is
                                // below the minimum, the line is not yet overridden, and the alert
                                // mode is Warning.
                                if (isUseMinMarginPerc && !isBypassMarginAuth && ProcessDocDTEntities.ElementAt(row).MarginPercentage < minMarginPerc
                                    && !ProcessDocDTEntities.ElementAt(row).IsMarginOverride
                                    && invAlertOnMinMarginPerc == InvAlertOnMinMarginPercEnum.Warning)
                                {
                                    // The message is formatted with the row index, the minimum as
                                    // "##0.00" (12.5 shows as "12.50") and the product name. No is
                                    // the default button.
                                    if (MessageBox.Show(string.Format(SystemVariables.ItemBelowMargin,
                                        new object[] { row, minMarginPerc.ToString("##0.00"),
                                    SystemVariables.ApplicationProductName }), SystemVariables.ApplicationProductName,
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == DialogResult.Yes)
                                    {
                                        // Choosing Yes sets the price to zero and runs the price
                                        // edit through GridAfterEdit. The failure flag is raised
                                        // first, so that path skips its margin re-check.
                                        ProcessDocDTEntities.ElementAt(row).Price = 0;
                                        _isMinMarginPercFailed = true;
                                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Price, true), row);
                                    }
                                    else
                                    {
                                        // Choosing No accepts the low margin for this line.
                                        // IsMarginOverride then suppresses the prompt until a
                                        // price edit clears it.
                                        ProcessDocDTEntities.ElementAt(row).IsMarginOverride = true;
                                    }
                                }
                                linePartNo = null;
                            }
                        }
                    }
                    catch (Exception e)
                    {
                        ErrorDialog.ShowDialog(e, false);
                        // A failure during the margin check is treated like a failed margin, so
                        // the next price edit skips its margin follow-up.
                        _isMinMarginPercFailed = true;
                    }
                }
                #endregion
                #region TaxCode
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode, true))
                {
                    _isDTLinesChanged = true;
                    if (!TaxCodes.TaxNotSetup)
                    {
                        // The tax line is cast without a null check. Failures here reach the outer
                        // catch, and no field-level handler runs for them.
                        var line = (clTaxLine)ProcessDocDTEntities.ElementAt(row).TaxObject;

                        // The row's tax code is only given to the tax line when the code exists in
                        // TaxCodes. An unknown code leaves the line's previous code in place.
                        if (TaxCodes.CodeExists(ProcessDocDTEntities.ElementAt(row).TaxCode))
                            line.InputTaxCode = ProcessDocDTEntities.ElementAt(row).TaxCode;

                        // A valid line gives the row its new tax total. An invalid line puts back
                        // the code the tax line last accepted and opens the picker for the tax
                        // code field with an empty search.
                        if (!line.LineNotValid)
                            ProcessDocDTEntities.ElementAt(row).Tax = line.ReturnTotalTax();
                        else
                        {
                            ProcessDocDTEntities.ElementAt(row).TaxCode = line.ReadTaxCode;
                            PickInventoryItem(row, EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode, true), "");
                        }
                    }

                    // The margin is refreshed after a tax code edit whether or not tax codes are
                    // set up.
                    ProcessDocDTEntities.ElementAt(row).MarginPercentage = GetLineMarginPercentage(row);
                    GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.MarginPercentage, true), row);
                }
                #endregion
                else if (fieldName == EnumHelper.GetDescriptionAttribute(SalesFieldName.Amount, true))
                {
                    // Editing the amount only marks the lines as changed. No value on the row is
                    // recalculated.
                    _isDTLinesChanged = true;
                }
                partNo = null;
            }
            catch (Exception ex)
            {
                // Clear focus on add new row
                if (_recordTag == SystemVariables.RecordTag)
                {
                    // An error while a new row is being added clears the record tag before the
                    // error dialog is shown.
                    _recordTag = string.Empty;
                }

                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs after every branch, including the early returns and errors above, so the
                // grid's add-new row is always re-checked.
                ValidateGridAddNewIfNeeded(false, false, false);
            }
            #region Buyout Cost
            // This code sits after the finally block, so any return above skips it. It runs only
            // when this call added a buyout item and the POSAIBC system setting is on.
            if (isBuyoutItemAdded && SystemVariables.PL_POSAIBC)
            {
                this.BuyoutCost();
            }
            #endregion
        }
        #endregion
    }
}
