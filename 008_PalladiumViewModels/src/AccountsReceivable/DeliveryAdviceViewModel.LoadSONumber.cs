/*
 * Loads a sales order into the delivery advice form so it can become a new delivery document.
 * LoadSONumber reads the order header into the view model, using the foreign-currency amounts when
 * the order is foreign. It then reads the order lines, moves delivery-cost lines into the delivery
 * cost list, and prepares each remaining line for the grid with display prices, tax object,
 * dimensions and serial numbers. After a credit-hold check and a per-line recalculation through
 * GridAfterEdit, it sets the form's enabled state and rebuilds each line's tax object with the
 * part's inventory exemptions. Any exception shows an error dialog and clears the form, so the new
 * document number, delivery method and CallForPickTickets steps only run after a complete load.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Runtime.Serialization;
using System.Threading.Tasks;
using Palladium.CustomControls;
using Palladium.Common;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Common.Helpers;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class DeliveryAdviceViewModel : BaseViewModel
    {
        /// <summary>
        /// DocNo is the sales order number; it also keys the line, dimension and serial queries
        /// below.
        /// </summary>
        private async Task LoadSONumber(string DocNo)
        {
            // Stays false when no header is found, so the line loops then use the local-currency
            // amounts.
            bool isForeign = false;
            // Each non-delivery-cost line overwrites this flag below, so after loading it reflects
            // the last such line.
            _isShowWarning = false;
            string deliveryMethod = string.Empty;
            // SONumber is assigned before the try block because the header query below reads it.
            SONumber = DocNo;

            try
            {
                // Both flags stay set for the whole load; only the success path at the end sets
                // Posted back to false, while DontCalcTotals is cleared on both paths.
                DontCalcTotals = true;
                Posted = true;
                // The empty entity is replaced by the query result at once, so OrderDocData can
                // still be null afterwards.
                OrderDocData = new OrderDocEntity();
                OrderDocData = await _deliveryAdviceDB.GetOrderDocLoadSO(SONumber, TempGuid);
                // Without a header, the header fields keep their earlier values, and the line
                // loading below still runs.
                if (OrderDocData != null)
                {
                    isForeign = OrderDocData.IsForeign;
                    RequestedDate = OrderDocData.Required;
                    CustNumber = OrderDocData.CustomerName;
                    CustInfo = OrderDocData.SoldTo;
                    ShipDescription = OrderDocData.ShipTo;
                    Reference = OrderDocData.Reference;
                    // Foreign orders show SubTotalF, VATF and TotalF, so Total is in the order's
                    // own currency for the credit-hold check below.
                    if (!isForeign)
                    {
                        SubTotal = OrderDocData.SubTotal;
                        VAT = OrderDocData.VAT;
                        Total = OrderDocData.Total;
                    }
                    else
                    {
                        SubTotal = OrderDocData.SubTotalF;
                        VAT = OrderDocData.VATF;
                        Total = OrderDocData.TotalF;
                    }
                    Notes = OrderDocData.Notes;
                    SalesName = OrderDocData.SalesName ?? string.Empty;
                    AdditionalInfo = OrderDocData.AdditionalInfo;
                    ExchangeRate = OrderDocData.ExchangeRate;
                    DocumentTerms = OrderDocData.Term;
                    // A missing department becomes 0.
                    DocumentDepartment = OrderDocData.Dept ?? 0;

                    // For the first twelve optional fields, the order's value is kept only if the
                    // list at the same index contains it, otherwise the field is null; for
                    // example, list 0 holding "A" and "B" with Field1 "C" gives OptionalField0
                    // null. Fields 13 and 14 are copied without a check. FieldDataList needs at
                    // least twelve entries here, or the index error ends the load through the
                    // catch below.
                    if (FieldDataList != null)
                    {
                        OptionalField0 = FieldDataList[0] == null ? null : FieldDataList[0].Contains(OrderDocData.Field1) ? OrderDocData.Field1 : null;
                        OptionalField1 = FieldDataList[1] == null ? null : FieldDataList[1].Contains(OrderDocData.Field2) ? OrderDocData.Field2 : null;
                        OptionalField2 = FieldDataList[2] == null ? null : FieldDataList[2].Contains(OrderDocData.Field3) ? OrderDocData.Field3 : null;
                        OptionalField3 = FieldDataList[3] == null ? null : FieldDataList[3].Contains(OrderDocData.Field4) ? OrderDocData.Field4 : null;
                        OptionalField4 = FieldDataList[4] == null ? null : FieldDataList[4].Contains(OrderDocData.Field5) ? OrderDocData.Field5 : null;
                        OptionalField5 = FieldDataList[5] == null ? null : FieldDataList[5].Contains(OrderDocData.Field6) ? OrderDocData.Field6 : null;
                        OptionalField6 = FieldDataList[6] == null ? null : FieldDataList[6].Contains(OrderDocData.Field7) ? OrderDocData.Field7 : null;
                        OptionalField7 = FieldDataList[7] == null ? null : FieldDataList[7].Contains(OrderDocData.Field8) ? OrderDocData.Field8 : null;
                        OptionalField8 = FieldDataList[8] == null ? null : FieldDataList[8].Contains(OrderDocData.Field9) ? OrderDocData.Field9 : null;
                        OptionalField9 = FieldDataList[9] == null ? null : FieldDataList[9].Contains(OrderDocData.Field10) ? OrderDocData.Field10 : null;
                        OptionalField10 = FieldDataList[10] == null ? null : FieldDataList[10].Contains(OrderDocData.Field11) ? OrderDocData.Field11 : null;
                        OptionalField11 = FieldDataList[11] == null ? null : FieldDataList[11].Contains(OrderDocData.Field12) ? OrderDocData.Field12 : null;
                        OptionalField12 = OrderDocData.Field13;
                        OptionalField13 = OrderDocData.Field14;
                    }

                    DiscountPerc = OrderDocData.DiscountPercentage;
                    // Like the totals, the discount amount follows the order's currency.
                    Discount = isForeign ? OrderDocData.DiscountAmountForeign : OrderDocData.DiscountAmount;
                    OrdFQDocID = OrderDocData.OrdFQDocID ?? string.Empty;
                    StatusTypeCode = OrderDocData.StatusTypeCode ?? string.Empty;
                    Bookmark = OrderDocData.Bookmark;
                    Reference = OrderDocData.Reference;
                    // Kept local until the success path, where it is matched against
                    // DeliveryMethodList.
                    deliveryMethod =        OrderDocData.DelMethodCode ?? string.Empty;

                    // Weight and volumetric totals are only taken when processing documents are
                    // active.
                    if (IsActivateProcessingDoc)
                    {
                        WeightCL = OrderDocData.TotalWeight;
                        VolumetricCL = OrderDocData.TotalVolWeight;
                    }
                    DeliveryCost = isForeign? OrderDocData.DeliveryCostForeign : OrderDocData.DeliveryCost;
                    StoreNumber = OrderDocData.StoreNumber ?? string.Empty;
                    EDI = OrderDocData.EDI ?? string.Empty;
                }


                // OrderDocDADTData is the live grid collection. The copy keeps the rows as loaded,
                // so the loops below read the original values while the live collection is edited.
                // Delivery-cost rows are dropped from both, so an index names the same line in each.
                IEnumerable<OrderDocDADTEntity> ordDADT = await _deliveryAdviceDB.GetOrderDocDADTForLoadSO(DocNo);
                OrderDocDADTData = new ObservableCollection<OrderDocDADTEntity>(ordDADT);
                ObservableCollection<OrderDocDADTEntity> orderDocDADTDataCopy = new ObservableCollection<OrderDocDADTEntity>(OrderDocDADTData);
                if (orderDocDADTDataCopy != null && orderDocDADTDataCopy.Count > 0)
                {
                    // When a delivery-cost row is removed, i is decremented so the next pass
                    // re-reads the same index; with rows A, D (delivery cost), B, removing D at i
                    // = 1 sets i back to 0, the loop moves it to 1, and B is then processed.
                    for (int i = 0; i < orderDocDADTDataCopy.Count; i++)
                    {
                        /*Begin - Handle Delivery Cost */
                        if (orderDocDADTDataCopy[i].IsDelCost)
                        {
                            // Local orders take the delivery cost from PriceEaInc, foreign orders
                            // from PriceEaExcF.
                            if (!isForeign)
                            {
                                _deliveryCostList.Add(new DeliveryCostsEntity { PartNumber = orderDocDADTDataCopy[i].PartNumber,
                                    Location = orderDocDADTDataCopy[i].Location, PartDescription = orderDocDADTDataCopy[i].PartDesc,
                                    Unit = orderDocDADTDataCopy[i].Unit, StockUnit = orderDocDADTDataCopy[i].StockUnit,
                                    DeliveryCost = orderDocDADTDataCopy[i].PriceEaInc, TaxCode = orderDocDADTDataCopy[i].TaxCode,
                                    Type = orderDocDADTDataCopy[i].Type, BillingMethod = orderDocDADTDataCopy[i].BillingMethod });
                            }
                            else
                            {
                                _deliveryCostList.Add(new DeliveryCostsEntity { PartNumber = orderDocDADTDataCopy[i].PartNumber,
                                    Location = orderDocDADTDataCopy[i].Location, PartDescription = orderDocDADTDataCopy[i].PartDesc,
                                    Unit = orderDocDADTDataCopy[i].Unit, StockUnit = orderDocDADTDataCopy[i].StockUnit,
                                    DeliveryCost = orderDocDADTDataCopy[i].PriceEaExcF, TaxCode = orderDocDADTDataCopy[i].TaxCode,
                                    Type = orderDocDADTDataCopy[i].Type, BillingMethod = orderDocDADTDataCopy[i].BillingMethod });
                            }
                            // Removing the row from both collections keeps index i pointing at the
                            // same line in each.
                            OrderDocDADTData.RemoveAt(i);
                            orderDocDADTDataCopy.RemoveAt(i--);
                        }
                        else
                        {
                            // The grid line starts at the quantity still remaining on the order,
                            // and OldQty below records the same value.
                            OrderDocDADTData[i].Qty = orderDocDADTDataCopy[i].QtyRemaining;
                            OrderDocDADTData[i].DisplayEaIncPrice = isForeign ? orderDocDADTDataCopy[i].EaIncTaxF : orderDocDADTDataCopy[i].PriceEaInc;
                            // Flags a line whose displayed unit price, local or foreign, is zero.
                            _isShowWarning = isForeign ? orderDocDADTDataCopy[i].EaIncTaxF == decimal.Zero : orderDocDADTDataCopy[i].PriceEaInc == decimal.Zero;
                            OrderDocDADTData[i].TaxCode = OrderDocDADTData[i].TaxCode ?? string.Empty;
                            OrderDocDADTData[i].DisplayLineTaxAmt = isForeign ? orderDocDADTDataCopy[i].LineTaxAmtF : orderDocDADTDataCopy[i].LineTaxAmt;
                            OrderDocDADTData[i].DisplayLineTot = isForeign ? orderDocDADTDataCopy[i].TotIncTaxF : orderDocDADTDataCopy[i].LineTotInc;
                            // A plain object is the fallback tax object when there is no TaxObj,
                            // deserialization is skipped, or it throws.
                            var ordDADTItem = new object();
                            // Once the flag below is set, deserialization is skipped for every
                            // later line.
                            if (!_isDeserializeExceptionForDocConversion && orderDocDADTDataCopy[i].TaxObj != null)
                            {
                                try
                                {
                                    ordDADTItem = modTxFunctions.TaxObjectDeserialize(orderDocDADTDataCopy[i].TaxObj);
                                }
                                catch (SerializationException)
                                {
                                    //Do nothing
                                }
                                catch(Exception ex)
                                {
                                    // Only an exception whose message equals
                                    // CastInt32ToStringError sets the flag; SerializationException
                                    // and any other exception leave the fallback object and move
                                    // on.
                                    if(ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                    {
                                        _isDeserializeExceptionForDocConversion = true;
                                    }
                                }
                            }
                            // When tax is set up, the final loop replaces this with a freshly
                            // built clTaxLine.
                            OrderDocDADTData[i].TaxObject = ordDADTItem;
                            // Serial-type lines start as "Unassigned"; the serial loop below can
                            // change this to "Assigned".
                            if (OrderDocDADTData[i].IsInvSerialType)
                            {
                                OrderDocDADTData[i].SerialOrLot = "Unassigned";
                            }
                            else
                            {
                                OrderDocDADTData[i].IsInvSerialType = false;
                            }

                            // Each load gives every line a new TransactionFieldID, and RowId takes
                            // the order's line number.
                            OrderDocDADTData[i].TransactionFieldID = Guid.NewGuid();
                            OrderDocDADTData[i].RowId = orderDocDADTDataCopy[i].LineNo;
                            // Bin details start empty; GetAllBinItems is called for each line
                            // later.
                            OrderDocDADTData[i].BinId = 0;
                            OrderDocDADTData[i].BinLocation = string.Empty;
                            OrderDocDADTData[i].BinCode = string.Empty;
                            OrderDocDADTData[i].OldQty = orderDocDADTDataCopy[i].QtyRemaining;
                            OrderDocDADTData[i].OldLocation = orderDocDADTDataCopy[i].Location;
                        }
                    }
                }

                // Clearing the list keeps profiles from an earlier load from staying next to this
                // order's lines.
                if (DimensionsList != null && DimensionsList.Count > 0)
                {
                    DimensionsList.Clear();
                }

                if (orderDocDADTDataCopy != null && orderDocDADTDataCopy.Count > 0)
                {
                    // All dimension rows for the order are read once and then filtered per line by
                    // part number and order line number.
                    ObservableCollection<InvoiceDocDimensionsEntity> else1DimensionData = new ObservableCollection<InvoiceDocDimensionsEntity>(await _salesDB.GetDimensionList(DocNo));
                    for (int j = 0; j < orderDocDADTDataCopy.Count; j++)
                    {
                        ObservableCollection<InvoiceDocDimensionsEntity> dimList = new ObservableCollection<InvoiceDocDimensionsEntity>(else1DimensionData.Where(x => x.PartNumber == orderDocDADTDataCopy[j].PartNumber && x.DocLnNumber == orderDocDADTDataCopy[j].LineNo));
                        if (dimList != null && dimList.Count > 0)
                        {
                            // The new Dimensionguid links the line to its profile through DocGUID.
                            orderDocDADTDataCopy[j].Dimensionguid = System.Guid.NewGuid();
                            LineDimensionProfileEntity dimProfile = new LineDimensionProfileEntity();
                            dimProfile.DocGUID = orderDocDADTDataCopy[j].Dimensionguid;
                            foreach (InvoiceDocDimensionsEntity dim in dimList)
                            {
                                // Each matching dimension row becomes one item in the line's
                                // profile.
                                dimProfile.ProfileItems.Add(new DimensionsEntity
                                {
                                    LineNo = dim.DimLineNo,
                                    ColNo = dim.DimColNo,
                                    Value = dim.Value,
                                    ColHeading = dim.DimColHeading,
                                    Visible = dim.IsVisible,
                                    AllowEditing = dim.IsAllowEditing
                                });

                            }
                            DimensionsList.Add( dimProfile);
                        }
                    }
                }
                if (orderDocDADTDataCopy != null && orderDocDADTDataCopy.Count > 0)
                {
                    // Serials are only loaded for serial-type lines whose StockQty equals
                    // StockQtyRemain.
                    for (int q = 0; q < orderDocDADTDataCopy.Count; q++)
                    {
                        if (orderDocDADTDataCopy[q].IsInvSerialType && orderDocDADTDataCopy[q].StockQty == orderDocDADTDataCopy[q].StockQtyRemain)
                        {
                            // Serial rows are queried per line, using the order's line number
                            // rather than the grid index.
                            ObservableCollection<OrderDocDTSerialEntity> orderDocDTSerialEntities = new ObservableCollection<OrderDocDTSerialEntity>(await _salesDB.GetOrderDocDTSerialDataForLoadDocConversion(DocNo, orderDocDADTDataCopy[q].LineNo));

                            // A new collection is made for each qualifying line, so afterwards it
                            // holds only the last such line's serials, while each line keeps its
                            // own list through ToList below.
                            SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();
                            if (orderDocDTSerialEntities != null && orderDocDTSerialEntities.Count > 0)
                            {
                                for (int w = 0; w < orderDocDTSerialEntities.Count; w++)
                                {
                                    SerialNumberEntity serialNumberEntities = new SerialNumberEntity();
                                    // Only Serial-type rows have their NewType parsed for a last
                                    // status and document.
                                    if (orderDocDTSerialEntities[w].SerialLotType == (byte)SerialOrLotType.Serial)
                                    {
                                        if (orderDocDTSerialEntities[w].NewType.Length > 0)
                                        {
                                            // NewType "312345" gives a status part "312", a last
                                            // status 3 and a document part "12345". A NewType
                                            // shorter than three characters, or one whose first
                                            // character is not a digit, throws here, and the catch
                                            // below clears the form.
                                            string strLastType_Status = orderDocDTSerialEntities[w].NewType.Substring(0, 3);
                                            string strLastType_Doc = orderDocDTSerialEntities[w].NewType.Substring(1, orderDocDTSerialEntities[w].NewType.Length - 1);
                                            int lastStatus = Convert.ToInt32(strLastType_Status.Substring(0, 1));
                                            if (strLastType_Status.Length > 0)
                                            {
                                                int docID = 2;
                                                // LastDoc is set unless the last status is 2 and the
                                                // document part equals DocNo; for "312345" it
                                                // becomes "12".
                                                if (lastStatus != docID || string.Compare(DocNo, strLastType_Doc) != 0)
                                                {
                                                    serialNumberEntities.LastDoc = strLastType_Status.Substring(1, 2);
                                                }
                                            }
                                            serialNumberEntities.LastStatus = lastStatus;
                                        }
                                    }
                                    // LineNumber is the grid index after the delivery-cost rows
                                    // were removed, not the order's line number.
                                    serialNumberEntities.LineNumber = q;
                                    serialNumberEntities.SerialNumber = orderDocDTSerialEntities[w].SerialNumber;
                                    serialNumberEntities.Location = orderDocDADTDataCopy[q].Location;
                                    serialNumberEntities.Quantity = orderDocDTSerialEntities[w].Qty;
                                    serialNumberEntities.Unit = orderDocDTSerialEntities[w].Unit;
                                    serialNumberEntities.IsExpiryDateExists = orderDocDTSerialEntities[w].IsExpiryDate;
                                    // ExpiryDate is only copied when the row says an expiry date
                                    // exists.
                                    if (orderDocDTSerialEntities[w].IsExpiryDate)
                                    {
                                        serialNumberEntities.ExpiryDate = orderDocDTSerialEntities[w].ExpiryDate;
                                    }

                                    serialNumberEntities.SerialLotType = orderDocDTSerialEntities[w].SerialLotType;
                                    serialNumberEntities.IsDimensionExists = orderDocDTSerialEntities[w].IsDimensionExist;
                                    serialNumberEntities.Dimension = orderDocDTSerialEntities[w].Dimension;
                                    SerialNumbersEntities.Add(serialNumberEntities);
                                }
                            }
                            // _isSerialNumberAssigned is only ever set to true here, never
                            // cleared.
                            if (SerialNumbersEntities.Count > 0)
                            {
                                OrderDocDADTData[q].UserData = SerialNumbersEntities.ToList();
                                OrderDocDADTData[q].SerialOrLot = "Assigned";
                                _isSerialNumberAssigned = true;
                            }
                            else if (OrderDocDADTData[q].IsInvSerialType)
                            {
                                OrderDocDADTData[q].SerialOrLot = "Unassigned";
                            }
                        }
                    }
                }

                // CreditHold is read only after RetrieveCustomerSettings has run.
                RetrieveCustomerSettings();

                // A customer on credit hold stops the load when Total is positive, or when Total
                // is zero and the first line's Qty is positive; Total 0 with Qty 5 throws, Total 0
                // with Qty 0 goes on. The exception reaches the outer catch, which clears the
                // form.
                if (CreditHold)
                {
                    decimal qty = default(decimal);
                    if (orderDocDADTDataCopy != null && orderDocDADTDataCopy.Count > 0)
                    {
                        qty = orderDocDADTDataCopy[0].Qty;
                    }
                    if (Total > decimal.Zero || (Total == decimal.Zero && qty > decimal.Zero))
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.CustomerOnCreditHold);
                    }
                }

                // Each line is recalculated as if its quantity had just been edited.
                for (int z = 0; z < OrderDocDADTData.Count; z++)
                {
                    GridAfterEdit(DAFieldName.Qty.GetDescriptionAttribute(), z, false, true, false, false, false, false, false, false);
                }

                // After the lock-down, the header, notes, reference and document date are reopened
                // for editing, while removing, adjusting and moving between customers stay off.
                LockDownAfterRecord();
                IsFieldEnabled = IsFieldDateEnabled = true;
                IsRemoveEnable = IsFileRemovedEnable = IsNavPreviousCustomerEnabled = IsNavNextCustomerEnabled = false;
                IsDocDateEnable = true;
                IsAdjustEnable = false;
                IsRecordEnable = true;
                SetAllowEditing(true);
                IsAddInfoReadOnly = IsReferenceReadOnly = IsNotesReadOnly = false;
                IsChkPrintEnable = true;

                if (orderDocDADTDataCopy != null && orderDocDADTDataCopy.Count > 0)
                {
                    // Bounded by both counts, which are equal once the delivery-cost rows are gone.
                    for (int h = 0; h < orderDocDADTDataCopy.Count && h < OrderDocDADTData.Count; h++)
                    {
                        // The row argument is one-based, and DocNumber is still the value from
                        // before the new number is taken at the end.
                        GetAllBinItems(OrderDocDADTData[h].PartNumber, OrderDocDADTData[h].Location, h + 1, DocNumber);

                        // A part with no inventory record throws and the whole load is abandoned
                        // through the catch below.
                        var inv = await _salesDB.GetInventoryDataForPartNumber(OrderDocDADTData[h].PartNumber);
                        if (inv != null)
                        {
                            OrderDocDADTData[h].SellFromStock = inv.SellFromStock;
                        }
                        else
                        {
                            throw new InventoryNotFoundException(String.Format(SystemVariables.ItemNotFound, OrderDocDADTData[h].PartNumber));
                        }

                        if (!TaxCodes.TaxNotSetup)
                        {
                            // Exemptions are gathered from the part's inventory tax exemptions and
                            // passed by ref along with the document's tax codes and the customer's
                            // exemptions.
                            var exemptions = new clTaxExemptions();
                            ObservableCollection<string> invTaxExemptions = new ObservableCollection<string>(await _invJournalCodesDB.GetInvExempts(OrderDocDADTData[h].PartNumber));
                            if (invTaxExemptions != null && invTaxExemptions.Count > 0)
                            {
                                foreach (string code in invTaxExemptions)
                                {
                                    exemptions.Add(code);
                                }
                            }

                            var objTax = new clTaxLine(ref this.TaxCodes, ref this.CustomerExemptions, ref exemptions);
                            objTax.InputTaxCode = OrderDocDADTData[h].TaxCode;
                            objTax.InputLineAmount = OrderDocDADTData[h].DisplayLineTot;
                            OrderDocDADTData[h].TaxObject = objTax;
                            // When the line has exactly one tax detail and a nonzero loaded tax
                            // amount, that amount is entered into the detail, and the display
                            // value is then read back from ReturnTotalTax; otherwise the tax is
                            // computed from the tax code and line total alone.
                            if (objTax.Count == 1 && OrderDocDADTData[h].DisplayLineTaxAmt != decimal.Zero)
                            {
                                objTax.get_DetailLine(0).EnterTaxAmount = OrderDocDADTData[h].DisplayLineTaxAmt;
                                OrderDocDADTData[h].DisplayLineTaxAmt = objTax.ReturnTotalTax();
                            }
                            else
                            {
                                OrderDocDADTData[h].DisplayLineTaxAmt = objTax.ReturnTotalTax();
                            }
                            exemptions = null;
                        }
                        else
                        {
                            // With no tax set up, lines carry no tax code.
                            OrderDocDADTData[h].TaxCode = string.Empty;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Totals are switched back on before the dialog and ClearForm run, and the return
                // skips the number, delivery method and pick-ticket steps.
                DontCalcTotals = false;
                ErrorDialog.ShowDialog(ex, false);
                ClearForm(true);
                return;
            }

            // A new document number is only taken once the whole order has loaded.
            DocNumber = GetNextDocNumber(0);
            DontCalcTotals = false;
            Posted = false;
            // The order's delivery method is selected only when the field is visible and the list
            // has entries; a code not in the list leaves the selection empty.
            if (IsDeliveryMethodVisible)
            {
                if (DeliveryMethodList != null && DeliveryMethodList.Count > 0)
                {
                    SelectedDeliveryMethod = (DeliveryMethodList.Contains(deliveryMethod)) ? deliveryMethod : string.Empty;
                }
            }

            // The not-picked warning is reset before CallForPickTickets runs.
            _isShowNotPickedWarning = false;

            CallForPickTickets();
        }
    }
}
