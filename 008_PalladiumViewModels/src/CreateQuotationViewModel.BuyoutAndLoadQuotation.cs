/*
 * Loads a saved quotation into the view model and lets the user edit buyout lines, keeping
 * per-line and total margins current. LoadQuotation fetches the header by DocNumberForNavigate and
 * copies its fields into bound properties. It then turns each detail row into one of three things:
 * the discount tax amount, a delivery cost entry, or a SalesEntity with a tax object and a cost
 * chosen from the costing options. GetLineMarginPercentage reads ProcessDocDTEntities by row
 * index, so a line must already be in the collection before its margin is taken. BuyoutCost
 * collects Type 11 lines into BuyoutCostList, shows the buyout form through an event, and writes
 * the edited values back. The quantity column used throughout follows _transactionType: Qty for
 * quotes, JobQty for jobs, InvoicedQty for invoices.
 */
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Runtime.Serialization;
using System.Threading.Tasks;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// Rebuilds BuyoutCostList from the Type 11 lines and lets the user edit it in the buyout
        /// form. Only if the form reports success are description, quantity and cost copied back
        /// onto the matching grid lines, after which line and total margins are recalculated. Any
        /// exception is shown in the error dialog rather than rethrown.
        /// </summary>
        public void BuyoutCost()
        {
            try
            {
                // The list is replaced before the empty check, so an empty or null grid leaves an
                // empty list rather than the previous call's entries.
                BuyoutCostList = new List<BuyoutCostEntity>();

                if (ProcessDocDTEntities == null || ProcessDocDTEntities.Count == 0)
                {
                    return;
                }

                // This is a deferred query. It is enumerated again in the write-back loop, where
                // lines are found by LineNumber in the same ProcessDocDTEntities collection.
                var itemBuyout = ProcessDocDTEntities.Where(s => s.Type == 11);
                decimal qty = 0;

                foreach (var item in itemBuyout)
                {
                    // Picks the quantity column that the current document stage works with, so a
                    // job shows JobQty and an invoice shows InvoicedQty.
                    switch (_transactionType)
                    {
                        case WSTransactionType.Quote:
                            qty = item.Qty;
                            break;
                        case WSTransactionType.Job:
                            qty = item.JobQty;
                            break;
                        case WSTransactionType.Invoice:
                            qty = item.InvoicedQty;
                            break;
                    }

                    // The quantity shown in the form is never zero, because a qty of 0 is shown as
                    // 1, while ExtendedCost uses the raw qty. For qty 0 and cost 25 the entry
                    // shows Quantity 1 and ExtendedCost 0; for qty 4 and cost 25 it shows 4 and
                    // 100. Index keeps the line number so edits can be matched back.
                    BuyoutCostList.Add(new BuyoutCostEntity
                    {
                        Index = item.LineNumber,
                        PartNumber = item.Number,
                        Description = item.Description,
                        Quantity = (qty == 0) ? 1 : qty,
                        Cost = item.Cost,
                        ExtendedCost = qty * item.Cost
                    });
                }

                // OpenBuyoutCost is true only when the form handler reports success; otherwise the
                // grid lines are left unchanged and any edits in the list are ignored.
                if (OpenBuyoutCost())
                {
                    foreach (var item in BuyoutCostList)
                    {
                        // Form entries are matched to grid lines by LineNumber, so line numbers
                        // must be unique among Type 11 lines for the right line to be updated.
                        var entity = itemBuyout.Where(b => b.LineNumber == item.Index).FirstOrDefault();

                        entity.Description = item.Description;

                        // Writes the edited quantity to the stage's column, rounded to _decPlaces.
                        // With _decPlaces 2, an entry of 3.456 is stored as 3.46. Other
                        // transaction types fall back to Qty.
                        switch (_transactionType)
                        {
                            case WSTransactionType.Quote:
                                entity.Qty = Math.Round(item.Quantity, _decPlaces);
                                break;
                            case WSTransactionType.Job:
                                entity.JobQty = Math.Round(item.Quantity, _decPlaces);
                                break;
                            case WSTransactionType.Invoice:
                                entity.InvoicedQty = Math.Round(item.Quantity, _decPlaces);
                                break;
                            default:
                                entity.Qty = Math.Round(item.Quantity, _decPlaces);
                                break;
                        }

                        entity.Cost = item.Cost;
                        // The row index is Index - 1, which relies on line numbers being one-based
                        // positions in ProcessDocDTEntities. The margin uses the new cost and
                        // quantity, but the line amount as it stands before GridAfterEdit runs.
                        entity.MarginPercentage = GetLineMarginPercentage(item.Index - 1);
                        // GridAfterEdit receives the name of the quantity column that was changed,
                        // so the same recalculation as a manual edit of that cell runs for this
                        // row.
                        switch (_transactionType)
                        {
                            case WSTransactionType.Quote:
                                GridAfterEdit(SalesFieldName.Qty.GetDescription(), item.Index - 1);
                                break;
                            case WSTransactionType.Job:
                                GridAfterEdit("JobQty", item.Index - 1);
                                break;
                            case WSTransactionType.Invoice:
                                GridAfterEdit("InvoicedQty", item.Index - 1);
                                break;
                        }
                        
                    }

                    // The total margin is recomputed once, after every buyout line has been
                    // updated, from the whole collection.
                    TotalMarginPercentage = CommonFunctions.CalcMarginTotals(ProcessDocDTEntities.ToList(), TaxCodes, ExchangeValue, true, _transactionType);

                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #region METHODS

        /// <summary>
        /// This method is used to get the margin percentage of particular Line
        /// </summary>
        /// <param name="row">Grid Row Number</param>
        /// <returns>Return the margin percentage</returns>
        public decimal GetLineMarginPercentage(int row)
        {
            decimal lineTot = 0;
            decimal stdCost;
            decimal qty;
            decimal marginPerc = 0;

            // A null or empty collection returns 0. A row outside the collection makes ElementAt
            // throw.
            if (ProcessDocDTEntities != null &&
                ProcessDocDTEntities.Count > 0)
            {
                // A margin is only computed for lines of Type 1, 4 or 11; any other type reports
                // 100.
                if (ProcessDocDTEntities.ElementAt(row).Type != 1 &&
                    ProcessDocDTEntities.ElementAt(row).Type != 4 && 
                    ProcessDocDTEntities.ElementAt(row).Type != 11)
                {
                    return 100;
                }

                // With tax set up and a tax object on the line, the total comes from the tax
                // line's subtotal; otherwise it comes from Amount. The cast tax line is also left
                // in _taxLine as a side effect.
                if (!TaxCodes.TaxNotSetup && ProcessDocDTEntities.ElementAt(row).TaxObject != null)
                {
                    _taxLine = (clTaxLine)ProcessDocDTEntities.ElementAt(row).TaxObject;
                    lineTot = _taxLine.ReturnSubTotal();
                }
                else
                {
                    lineTot = ProcessDocDTEntities.ElementAt(row).Amount;
                }

                // The line total is multiplied by ExchangeValue while Cost is used as stored. For
                // example, an Amount of 100 with ExchangeValue 2 gives 200 to compare with cost.
                lineTot = lineTot * ExchangeValue;
                stdCost = ProcessDocDTEntities.ElementAt(row).Cost;
                // The quantity is taken as an absolute value, so a negative line still gives a
                // positive cost of qty times Cost.
                switch (_transactionType)
                {
                    case WSTransactionType.Quote:
                        qty = Math.Abs(ProcessDocDTEntities.ElementAt(row).Qty);
                        break;
                    case WSTransactionType.Job:
                        qty = Math.Abs(ProcessDocDTEntities.ElementAt(row).JobQty);
                        break;
                    case WSTransactionType.Invoice:
                        qty = Math.Abs(ProcessDocDTEntities.ElementAt(row).InvoicedQty);
                        break;
                    default:
                        qty = Math.Abs(ProcessDocDTEntities.ElementAt(row).Qty);
                        break;
                }

                // A margin is only computed for a positive total, which also avoids dividing by
                // zero; a zero or negative total gives 0. Example: total 200, cost 30 and qty 5
                // give (200 - 150) / 200 * 100 = 25.
                if (lineTot > 0)
                {
                    marginPerc = ((lineTot - (stdCost * qty)) / lineTot) * 100;
                }

            }
            // Rounded to two places, so 33.3333 becomes 33.33.
            return Math.Round(marginPerc,2);
        }

        /// <summary>
        /// This method is used to open the BuyoutCostForm
        /// </summary>
        /// <returns>Return the open status</returns>
        private bool OpenBuyoutCost()
        {
            // With no subscriber the null-conditional yields null, which does not equal true, so
            // the result is false and the caller skips the write-back.
            return EventOpenBuyoutCostForm?.Invoke() == true;
        }

        /// <summary>
        /// Row/Col change on Iss work
        /// </summary>
        public async void RowColChange()
        {
            // For a saved job, issue work is enabled only when a quotation exists for DocNumber,
            // and this lookup runs on every row or column change. The second check also rejects
            // whitespace-only numbers.
            if (_transactionType == WSTransactionType.Job && !string.IsNullOrEmpty(DocNumber) &&
                !string.IsNullOrWhiteSpace(DocNumber))
            {
                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                {
                    // Because the method is async void, callers cannot await it. Everything after
                    // this await, including clearing WarehouseInfo and the selection updates, runs
                    // only after the lookup completes.
                    var quote = await _createQuotationDB.GetQuotationFromCode(DocNumber);
                    IsEnabledIssueWork = quote != null;
                }
            }

            // Clear warehouse info.
            WarehouseInfo = string.Empty;

            // Selection-dependent flags are only refreshed when a row is selected; otherwise they
            // keep their previous values while WarehouseInfo stays cleared.
            if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count != 0 && SelectedProcessDocDTEntity != null)
            {
                IsViewImagesEnabled = SelectedProcessDocDTEntity.ImageCount > 0;
                // Item enquiries require all three of these: a line Type other than 5, the current
                // user's InvBrowser permission, and a part number on the first line of the grid.
                IsItemEnquiriesEnabled = (SelectedProcessDocDTEntity.Type != 5) &&
                                         (CommonProperties.PL_oCurrentUser.InvBrowser &&
                                          !string.IsNullOrEmpty(ProcessDocDTEntities[0].Number));

                // Warehouse details are looked up by the selected line's position in the
                // collection, not by its LineNumber.
                GetWarehouseDetails(ProcessDocDTEntities.IndexOf(SelectedProcessDocDTEntity));

                EventGetIndexOfCell?.Invoke();
            }
        }

        /// <summary>
        /// Returns whether any Type 11 line exists and, as a side effect, stores how many there are
        /// in _buyoutItemSelected, which is reset to 0 on each call. Two Type 11 lines among five
        /// give true and 2. A null or empty grid gives false and 0.
        /// </summary>
        public bool GridContainsBuyout()
        {
            bool containsBuyout = false;
            _buyoutItemSelected = 0;

            if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
            {
                foreach (var obj in ProcessDocDTEntities)
                {
                    if (obj.Type == 11)
                    {
                        containsBuyout = true;
                        _buyoutItemSelected++;
                    }
                }
            }

            return containsBuyout;
        }

        /// <summary>
        /// Method to get the quotation data
        /// </summary>
        /// <returns>Return the task</returns>
        public async Task LoadQuotation(bool isEditingAllowExternally = false)
        {
            bool isDeserializeException = false;
            bool isForeign = false;
            string terms = String.Empty;
            // These flags are set before the try, so they hold even if loading fails.
            // IsLoadingQutation stays true until the end of the method, after totals and
            // attachments are done.
            _isOverDueMessage = false;
            _isUpdateRecord = true;
            IsStatusTypeEnabled = true;
            IsLoadingQutation = true;

            try
            {
                ResetDateCombo();

                _isDontCalcTotals = true; //Avoids ItemCode combo calling CalcTotals when loading document
                _isDontGetDataFromJobTemplate = true; //Avoids ItemCode combo calling JobTemplates when loading document
                // The grid collection is replaced rather than cleared, and loaded lines are then
                // added to it one at a time below.
                ProcessDocDTEntities = new ObservableCollection<SalesEntity>();
                IsPosted = true;
                // A null result skips all header and line loading, but customer settings, totals
                // and attachments after the try still run.
                var quotationData = await _createQuotationDB.GetQuotationFromCode(DocNumberForNavigate);

                if (quotationData != null)
                {
                    // Where FirstOrDefault finds no list entry matching the stored name or
                    // template ID, the selection is left null.
                    this.SelectedServiceableItemCode = quotationData.ServiceableItemCode;
                    this.SelectedServiceableItemName =
                        _serviceableItemsEntity.Where(x => x.ServiceableItemName == quotationData.ServiceableItemName)
                            .FirstOrDefault();
                    this.SelectedJobTemplateCode =
                        JobTemplateCodeList.Where(x => x.JobTemplateID == quotationData.JobTemplateID).FirstOrDefault();
                    // DocNumber and _tempGuid both take the stored ProcessDocID. DocNumber is
                    // later used to fetch the detail rows and the attached files.
                    DocNumber = quotationData.ProcessDocID;
                    _tempGuid = quotationData.ProcessDocID;

                    // Only IDs with this prefix set DocumentType; otherwise it keeps its current
                    // value.
                    if (quotationData.ProcessDocID.StartsWith("WQ"))
                    {
                        DocumentType = "QUOTE";
                    }

                    DocumentDate = quotationData.DocumentDate;
                    RequiredDate = quotationData.RequiredDate;

                    CustomerName = quotationData.CustomerCode;
                    CustomerDetails = quotationData.CustomerDetails;
                    OwnerName = quotationData.OwnerCode;

                    // When the stored owner details are blank, they are rebuilt from the owner's
                    // location instead of copied.
                    if (string.IsNullOrWhiteSpace(quotationData.OwnerDetails))
                    {
                        // something is wrong, OwnerDetails editing has screwed up something
                        RetrieveOwnerLocation();
                    }
                    else
                    {
                        OwnerDetails = quotationData.OwnerDetails;
                    }

                    ShipDescription = quotationData.ShipTo;

                    IsCheckedSameAsCustomer = OwnerName == CustomerName;

                    // isForeign decides, for each amount below, whether the base field or the
                    // matching F-suffixed field is used.
                    isForeign = quotationData.IsForeign;
                    if (!string.IsNullOrEmpty(quotationData.StatusTypeCode))
                    {
                        // A stored code that is missing from the current list clears the selection
                        // instead of setting an unknown value. Sales person, delivery method and
                        // terms follow the same rule.
                        SelectedStatusType =
                            StatusTypeList.Contains(quotationData.StatusTypeCode) ? quotationData.StatusTypeCode : null;
                    }

                    Reference = quotationData.ReferenceNumber;
                    Notes = quotationData.Notes;
                    EventGetJobInstructionDataFromRichEditControl?.Invoke(true);
                    if (!string.IsNullOrEmpty(quotationData.SalesName))
                    {
                        SelectedSalesPerson = SalesPersonsList.Contains(quotationData.SalesName)
                            ? quotationData.SalesName
                            : null;
                    }

                    AdditionalInfo = quotationData.AddInfo;

                    ExchangeValue = Convert.ToDecimal(quotationData.Exchange);
                    terms = quotationData.Term;
                    SelectedTechnician = TechnicianList.Where(x => x == quotationData.Technician).FirstOrDefault();
                    // Departments are matched by comparing their first four characters with Dept
                    // as text, so Dept 1234 selects an entry starting with "1234". Entries shorter
                    // than four characters are skipped, a Dept whose text is not four characters
                    // long cannot match, and if several entries match the last one wins. Dept 0
                    // leaves the selection unchanged.
                    if (quotationData.Dept != 0)
                    {
                        foreach (var item in DepartmentList)
                        {
                            if (item.ToString().Length >= 4)
                            {
                                var code = item.Substring(0, 4);
                                if (code == Convert.ToString(quotationData.Dept))
                                {
                                    SelectedDepartment = item;
                                }
                            }
                        }
                    }


                    // A positive stored percentage marks the discount as not coming from the
                    // customer; a zero or negative percentage is stored as 0.
                    if (quotationData.DiscPerc > 0)
                    {
                        this.DiscountPercent = quotationData.DiscPerc;
                        _isDiscountSetOnCust = false;
                    }
                    else
                    {
                        this.DiscountPercent = 0;
                    }

                    if (!isForeign)
                    {
                        this.Discount = quotationData.DiscAmt;
                    }
                    else
                    {
                        this.Discount = quotationData.DiscAmtF;
                    }

                    VATNoText = quotationData.VATNo;

                    if (IsDeliveryMethodVisible && DeliveryMethodList != null && !string.IsNullOrEmpty(quotationData.DelMethodCode))
                    {
                        SelectedDeliveryMethod =
                            DeliveryMethodList.Contains(quotationData.DelMethodCode)
                                ? quotationData.DelMethodCode
                                : null;
                    }

                    // Weight totals are only loaded when ActivateProcessingDocument is on.
                    if (_defaultOptions.ActivateProcessingDocument)
                    {
                        this.Weight = quotationData.TotalWeight;
                        this.Volumetric = quotationData.TotalVolWeight;
                    }

                    if (!isForeign)
                    {
                        this.DeliveryCost = quotationData.DeliveryCost;
                    }
                    else
                    {
                        this.DeliveryCost = quotationData.DeliveryCostF;
                    }

                    if (!isForeign)
                    {
                        // Header totals are first loaded as stored; CalcTotals runs again at the
                        // end of the method.
                        SubTotal = quotationData.SubTotal;
                        VAT = quotationData.VAT;
                        Total = quotationData.Total;
                    }
                    else
                    {
                        SubTotal = quotationData.SubTotalF;
                        VAT = quotationData.VATF;
                        Total = quotationData.TotalF;
                    }

                    if (quotationData.Cleared)
                    {
                        // A cleared quotation disables the remove button; an uncleared one leaves
                        // the button's state as it was.
                        IsEnabledRemoveBtn = false;
                    }

                    // Revision details are reloaded, and the last entry in the list is selected.
                    GetRevisionDetails();

                    if (RevisionNumbers != null && RevisionNumbers.Count > 0)
                    {
                        SelectedRevisionNumber = RevisionNumbers.LastOrDefault();
                    }

                    // Detail rows are fetched with the costing level, cost basis and default
                    // inventory location, which fill the cost fields chosen from below.
                    var entity =
                        await _createQuotationDB.GetProcessDocDTData(DocNumber, _defaultOptions.GPCalcInvLevel,
                                                                     _defaultOptions.GPCalcLPP, IsPJBToIJB,
                                                                     DefaultInvLocation);

                    var quoteData = new ObservableCollection<ProcessDocDTEntity>(entity);

                    foreach (var item in quoteData)
                    {
                        // Decimal settings are applied for row LineNo - 1 before the row is added,
                        // which relies on one-based line numbers.
                        SetDecimal(item.LineNo - 1, item.PartNumber);

                        // Each detail row becomes one of three things. A discount tax row only
                        // sets DiscountVAT, and a later such row overwrites an earlier one. A
                        // delivery cost row goes to the delivery cost list. Every other row
                        // becomes a grid line.
                        if (item.IsDiscountTax)
                        {
                            if (!isForeign)
                            {
                                DiscountVAT = item.LineTaxAmt;
                            }
                            else
                            {
                                DiscountVAT = item.LineTaxAmtF;
                            }
                        }
                        else if (item.IsDelCost)
                        {
                            var entityData = new DeliveryCostsEntity
                            {
                                IsInclude = true,
                                PartNumber = item.PartNumber,
                                PartDescription = item.PartDesc,
                                BillingMethod = item.BillingMethod,
                                DeliveryCost = item.PriceEaInc,
                                TaxCode = item.TaxCode,
                            };

                            // The DeliveryCost set in the initializer is overwritten here with the
                            // foreign tax-inclusive price when the document is foreign.
                            if (!isForeign)
                            {
                                entityData.DeliveryCost = item.PriceEaInc;
                            }
                            else
                            {
                                entityData.DeliveryCost = item.EaIncTaxF;
                            }

                            _deliveryCostViewModel.DeliveryCostList.Add(entityData);
                        }
                        else
                        {
                            // Price and OrigPrice, Qty and SellQty, and DiscountPercentage and
                            // OrigDiscountPercent all start from the same stored values. StockQty
                            // converts the quoted quantity with SellFromStock, rounded to four
                            // places, so 3 units with SellFromStock 2.5 give 7.5. Serial tracking
                            // is only switched on outside quotes.
                            var salesEntity = new SalesEntity
                            {
                                LineNumber = item.LineNo,
                                Number = item.PartNumber,
                                Location = item.Location,
                                Description = item.PartDesc,
                                Qty = item.QuotedQty,
                                SellQty = item.QuotedQty,
                                OpenQty = item.QtyRemaining,
                                Unit = item.Unit,
                                Type = Convert.ToByte(item.ItemType),
                                TypeDesc = CommonFunctions.GetItemTypeDiscription(item.ItemType),
                                Price = (!isForeign) ? item.PriceEaInc : item.EaIncTaxF,
                                OrigPrice = (!isForeign) ? item.PriceEaInc : item.EaIncTaxF,
                                TaxCode = !string.IsNullOrEmpty(item.TaxCode) ? item.TaxCode : string.Empty,
                                Tax = (!isForeign) ? item.LineTaxAmt : item.LineTaxAmtF,
                                Amount = (!isForeign) ? item.LineTotInc : item.TotIncTaxF,
                                DiscountPercentage = item.LineDiscPerc,
                                OrigDiscountPercent = item.LineDiscPerc,
                                Discount = (!isForeign) ? item.LineDiscAmt : item.LineDiscAmtF,
                                IsDiscountTAX = false,
                                StockQty = Math.Round(item.QuotedQty * item.SellFromStock, 4),
                                StockUnit = Convert.ToString(item.SellFromStock),
                                OrigSOQtyStock = Math.Round(item.QuotedQty * item.SellFromStock, 4),
                                IsInventorySerial = _transactionType != WSTransactionType.Quote && item.IsInvSerialType,
                                RemainOnSO = item.StockQtyRemain,
                                SOQty = 0,
                                SOQtyRemain = 0,
                                Extended = item.PartExtendedDesc,
                                IsMarginOverride = true,
                                ItemWeight = item.ItemWeight,
                                VolumetricWeight = item.VolumetricWeight,
                                UnitOfMeasureWeight = item.UnitOfMeasure,
                                IsCostDel = item.IsDelCost,
                                BillingMethod = item.BillingMethod,
                                DocLineNumber = item.LineNo
                            };

                            // A fresh tax line is built from the line's tax code and tax-inclusive
                            // total. It is only kept if no stored tax object is deserialized.
                            var lineExemptions = new clTaxExemptions();
                            var taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref lineExemptions);

                            taxLine.InputTaxCode = item.TaxCode;
                            taxLine.InputLineAmount = item.LineTotInc;

                            // Once a deserialization fails with the CastInt32ToStringError
                            // message, all later lines skip deserialization and use freshly built
                            // tax lines. Other exceptions are swallowed for that line only, which
                            // then also falls back to the new tax line.
                            if (!isDeserializeException)
                            {
                                //Check and continue retrieving existent TAX info
                                if (item.TaxObj != null)
                                {
                                    try
                                    {
                                        // 1. try to deserialize object
                                        salesEntity.TaxObject = modTxFunctions.TaxObjectDeserialize(item.TaxObj);
                                    }
                                    catch (SerializationException) // No specific Handling needed
                                    {
                                        // don't do anything, let the code create an instance
                                    }
                                    catch (Exception ex)
                                    {
                                        if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                        {
                                            isDeserializeException = true;
                                        }
                                    }
                                }
                            }
                            //Check and obtain Document TransactionFieldGUID
                            if (item.TransactionFieldID != null)
                            {
                                // A default GUID is replaced with a newly generated one. A null ID
                                // leaves TransactionFieldGUID unset.
                                if (item.TransactionFieldID.ToString() != new System.Guid().ToString())
                                {
                                    salesEntity.TransactionFieldGUID = item.TransactionFieldID;
                                }
                                else
                                {
                                    salesEntity.TransactionFieldGUID = System.Guid.NewGuid();
                                }
                            }
                            // Line-level sales persons are only copied when the ARSalesPersonLevel
                            // option is on and the line carries a name.
                            if (_defaultOptions.ARSalesPersonLevel &&
                             !string.IsNullOrEmpty(item.SalesName))
                            {
                                salesEntity.SalesPerson = item.SalesName;
                                salesEntity.PreviousSalesperson = item.SalesName;
                            }

                            // Falls back to the freshly built tax line when deserialization was
                            // skipped, failed or gave null.
                            salesEntity.TaxObject = salesEntity.TaxObject ?? taxLine;

                            // Type 11 lines take BuyoutCost directly. Other lines use GPCalc
                            // unless they are auto-built, in which case the cost comes from the
                            // auto-build fields chosen by the options below.
                            if (salesEntity.Type == 11)
                            {
                                salesEntity.Cost = item.BuyoutCost;
                            }
                            else
                            {
                                decimal costVal = 0;
                                if (!item.IsAutoBuild)
                                {
                                    costVal = item.GPCalc;
                                }
                                else
                                {
                                    // Auto-built Type 4 lines use AutoBuildSC whatever GPCalcLPP
                                    // holds.
                                    if (salesEntity.Type == 4)
                                    {
                                        costVal = item.AutoBuildSC;
                                    }
                                    else
                                    {
                                        // GPCalcLPP 0 selects AutoBuildLRC and 1 selects
                                        // AutoBuildSC. Values 2 and 3 work against an MA figure
                                        // chosen by GPCalcInvLevel. Any other value falls back to
                                        // AutoBuildLRC.
                                        switch (_defaultOptions.GPCalcLPP)
                                        {
                                            case 0:
                                                costVal = item.AutoBuildLRC;
                                                break;

                                            case 1:
                                                costVal = item.AutoBuildSC;
                                                break;

                                            case 2: //Last Inward Receipt Cost (Inc. Markups)
                                                switch (_defaultOptions.GPCalcInvLevel)
                                                {
                                                    case 0: //Location
                                                        // At location level the MA figure is
                                                        // AutoBuildMALocDef, unless IsAutoBuildSameLoc is
                                                        // set, in which case AutoBuildMALocation is used. In
                                                        // this case the larger of LRC and the MA figure
                                                        // wins: LRC 10 with MA 12 gives 12, and LRC 15 with
                                                        // MA 12 gives 15.
                                                        if (!item.IsAutoBuildSameLoc)
                                                        {
                                                            if (item.AutoBuildLRC > item.AutoBuildMALocDef)
                                                            {
                                                                costVal = item.AutoBuildLRC;
                                                            }
                                                            else if (item.AutoBuildLRC < item.AutoBuildMALocDef)
                                                            {
                                                                costVal = item.AutoBuildMALocDef;
                                                            }
                                                            else
                                                            {
                                                                // Reached only when LRC equals the MA figure, so
                                                                // both branches of the conditional give the same
                                                                // number.
                                                                costVal = item.AutoBuildMALocDef == 0
                                                                    ? item.AutoBuildLRC
                                                                    : item.AutoBuildMALocDef;
                                                            }
                                                        }

                                                        else
                                                        {
                                                            if (item.AutoBuildLRC > item.AutoBuildMALocation)
                                                            {
                                                                costVal = item.AutoBuildLRC;
                                                            }
                                                            else if (item.AutoBuildLRC < item.AutoBuildMALocation)
                                                            {
                                                                costVal = item.AutoBuildMALocation;
                                                            }
                                                            else
                                                            {
                                                                costVal = item.AutoBuildMALocation == 0
                                                                    ? item.AutoBuildLRC
                                                                    : item.AutoBuildMALocation;
                                                            }
                                                        }

                                                        break;

                                                    case 1: //Main
                                                        // Main level compares LRC with AutoBuildMAMain using
                                                        // the same larger-value rule.
                                                        if (item.AutoBuildLRC > item.AutoBuildMAMain)
                                                        {
                                                            costVal = item.AutoBuildLRC;
                                                        }
                                                        else if (item.AutoBuildLRC < item.AutoBuildMAMain)
                                                        {
                                                            costVal = item.AutoBuildMAMain;
                                                        }
                                                        else
                                                        {
                                                            costVal = item.AutoBuildMAMain == 0
                                                                ? item.AutoBuildLRC
                                                                : item.AutoBuildMAMain;
                                                        }

                                                        break;

                                                    default:
                                                        costVal = item.AutoBuildLRC;
                                                        break;
                                                }

                                                break;

                                            case 3: //Margin % of cost above LRC
                                                switch (_defaultOptions.GPCalcInvLevel)
                                                {
                                                    case 0: //Location
                                                        // Here nothing is compared: the MA figure is used
                                                        // when it is non-zero, and LRC only when it is 0. MA
                                                        // 0 with LRC 8 gives 8; MA 9 with LRC 8 gives 9.
                                                        if (!item.IsAutoBuildSameLoc)
                                                        {
                                                            costVal = item.AutoBuildMALocDef == 0
                                                                ? item.AutoBuildLRC
                                                                : item.AutoBuildMALocDef;
                                                        }

                                                        else
                                                        {
                                                            costVal = item.AutoBuildMALocation == 0
                                                                ? item.AutoBuildLRC
                                                                : item.AutoBuildMALocation;
                                                        }

                                                        break;

                                                    case 1: //Main
                                                        costVal = item.AutoBuildMAMain == 0
                                                            ? item.AutoBuildLRC
                                                            : item.AutoBuildMAMain;
                                                        break;

                                                    default:
                                                        costVal = item.AutoBuildLRC;
                                                        break;
                                                }

                                                break;

                                            default:
                                                costVal = item.AutoBuildLRC;
                                                break;
                                        }
                                    }
                                }

                                salesEntity.Cost = costVal;
                            }

                            if (_defaultOptions.ARSalesPersonLevel &&
                                !string.IsNullOrEmpty(item.SalesName))
                            {
                                salesEntity.SalesPerson = item.SalesName;
                                salesEntity.PreviousSalesperson = item.SalesName;
                            }

                            // The line is added before its margin is computed, because
                            // GetLineMarginPercentage reads it back by index, here the last
                            // position.
                            ProcessDocDTEntities.Add(salesEntity);
                            
                            salesEntity.MarginPercentage = GetLineMarginPercentage(ProcessDocDTEntities.Count - 1);
                        
                        }
                    }

                    if (DimensionsList != null && DimensionsList.Count > 0)
                    {
                        DimensionsList.Clear();
                    }

                    // A line's ImageCount is the number of entries in the image list equal to its
                    // Number. IsViewImagesEnabled is overwritten for each line, so after the loop
                    // it follows the last line.
                    var images = new List<string>( await _salesDB.GetInventoryImageCount());

                    foreach (var itemEntity in ProcessDocDTEntities)
                    {
                        itemEntity.ImageCount =  images.Where(p => p == itemEntity.Number).Count();
                        IsViewImagesEnabled = itemEntity.ImageCount > 0;
                    }

                    // The total margin is computed once, after every grid line has its cost and
                    // line margin.
                    TotalMarginPercentage = CommonFunctions.CalcMarginTotals(ProcessDocDTEntities.ToList(), TaxCodes, ExchangeValue, true, _transactionType);

                    #region Switch off editing

                    // The loaded record is locked; when the caller passes
                    // isEditingAllowExternally, LockDownAfterOpen is also run after editing is
                    // switched off.
                    LockDownAfterRecord();

                    IsPosted = true;

                    if (ProcessDocDTEntities.Count > 0)
                    {
                        //Used to focus the First Row.
                        FocusedGridCell(0, SalesFieldName.Location.GetDescriptionAttribute());
                    }

                    #endregion
                    // Any JobStatus other than 1 sets IsJobClosedFromIR to true.
                    IsJobClosedFromIR = quotationData.JobStatus == 1 ? false : true;

                    SetAllowEditing(false);

                    if (isEditingAllowExternally)
                    {
                        LockDownAfterOpen();
                    }

                }
            }
            catch (Exception ex)
            {
                // On failure the loading guards are released, the error is shown and the form is
                // cleared, and execution then continues to the shared steps below.
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;
                ErrorDialog.ShowDialog(ex);
                await ClearForm();
                GetRevisionDetails();
            }

            // This runs whether or not loading succeeded; terms holds the stored term only when
            // the header was read.
            await RetrieveCustomerSettings(true);
            if (TermsList != null)
            {
                SelectedTerms = TermsList.Contains(terms) ? terms : null;
            }

            // Totals are recalculated from the loaded lines last, after customer settings and
            // terms are in place.
            await CalcTotals(false);

            SetAttachedFiles(DocNumber);

            // Cleared only here, so any code checking it sees loading in progress until totals and
            // attached files are done.
            IsLoadingQutation = false;
        }

        #endregion
    }
}
