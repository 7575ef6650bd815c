/*
 * Loads an existing order document, picked in the document picker, into the sales invoice view
 * model so that it can be saved as a new document. The header is read first and copied into the
 * bound properties. The line rows then become SalesEntity items with their price, tax object and
 * cost, while discount tax rows and delivery cost rows feed DiscountVAT and the delivery cost list
 * instead. Later passes over the finished list add dimension profiles, credit note stock checks,
 * image counts, margin totals and serial or lot data. Last, the document gets a new number,
 * customer settings, a delivery location and edit permissions, and each of the three stages has
 * its own catch that shows the error.
 */
using Palladium.Common.Enums;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Common;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using NorreLio.Palladium.Common.Tax;
using System.Linq.Expressions;
using Palladium.Reports;
using GrapeCity.ActiveReports;
using System.IO.Ports;
using Palladium.Common.Helpers;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, System.ComponentModel.IDataErrorInfo
    {
        /*#4140,#4139-#18.4 ARSalesController - New Invoice - Convert SQ changes//#5123*/
        private async void LoadDocumentForConversion(string docNumber,SalesDocPickerViewModel salesDocPickerViewModel, ARSalesType TransType)
        {
            // The method is async void, so its caller cannot await it and carries on at the first
            // await; every failure has to be handled by the catch blocks below. The flag is
            // cleared at the start of each load so that a failed tax deserialization from an
            // earlier load does not skip deserialization for this document.
            _isDeserializeExceptionForDocConversion = false;
            bool isForeign = false;
            string storeNumber = string.Empty;
            IsLoadingOrConverting = true;
            _existingSOSQNumber = docNumber;
            string term = string.Empty;
            string delMethod = string.Empty;
            // Maps source line number to the quantity the user chose to invoice in the picker.
            // Lines that are not in the map fall back to their remaining quantity when the line
            // entities are built.
            Dictionary<int, decimal> LineNumbersQty = new Dictionary<int, decimal>();            
            string LineNosCommaSeparated = string.Empty;
            // Stays true while header and line fields are assigned. It is set back to false in the
            // first catch and again at the start of the second stage.
            _isDontCalcTotals = true;
            // IsPosted is true for the whole load and is set to false once the new document number
            // has been taken.
            IsPosted = true;
            try
            {
                // Picked lines are only read when the picker's transaction type matches this view
                // model's type. Otherwise the map stays empty and an empty line filter is passed
                // to the line query.
                if (TransType == _transactionType)
                {
                    if (salesDocPickerViewModel.DetailsList != null && salesDocPickerViewModel.DetailsList.Count > 0)
                    {
                        foreach (ConvertSalesOrderDTDetails selectedLineDetail in salesDocPickerViewModel.DetailsList)
                        {
                            if (selectedLineDetail.blnSelected)
                            {                                
                                // Dictionary.Add throws on a repeated line number, and the outer
                                // catch then clears the form.
                                LineNumbersQty.Add(selectedLineDetail.intLineNo, Convert.ToDecimal(selectedLineDetail.decInvoiceQty));
                                LineNosCommaSeparated += selectedLineDetail.intLineNo + ",";
                            }
                        }
                    }
                } 
                SalesEntities = new ObservableCollection<SalesEntity>();
                OrderDocEntity orderDocEntity = new OrderDocEntity();

                // The header is read by the source document number kept in _existingSOSQNumber,
                // which is also used by the line and serial queries further down.
                orderDocEntity = await _salesDB.GetOrderDoc(_existingSOSQNumber);
                if(LineNumbersQty != null && LineNumbersQty.Count > 0)
                {
                    // This only runs when at least one line was picked, so the string is certain
                    // to contain a comma and Remove gets a valid index.
                    LineNosCommaSeparated = LineNosCommaSeparated.Remove(LineNosCommaSeparated.LastIndexOf(","));
                }
                // Line rows come back already costed using the configured GP cost level, cost type
                // and default inventory location. Discount tax and delivery cost rows are ordered
                // after the product rows, so SalesEntities and grid share the index i.
                ObservableCollection<OrderDocDTEntity> grid = new ObservableCollection<OrderDocDTEntity>((await _salesDB.GetOrderDocDTForLoadDoc(_existingSOSQNumber, LineNosCommaSeparated, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, DefaultInvLocation)).OrderBy(x => x.DiscountTax || x.DelCost));
               
                // When no header comes back, the header fields are left as they were, but the line
                // rows are still processed below.
                if (orderDocEntity != null)
                {
                    isForeign = orderDocEntity.IsForeign;
                    DocNumber = orderDocEntity.DocumentNumber;
                    // _tempGuid receives the source document number, while DocNumber keeps it only
                    // until a new number is assigned in the second stage.
                    _tempGuid = orderDocEntity.DocumentNumber;

                    if (orderDocEntity.DocumentNumber != null)
                    {
                        // A source number starting with "CR" marks a credit request conversion.
                        // That zeroes the SO quantities on each line and hides the bookmark
                        // checkbox further down.
                        _isCreditRequestConvert = orderDocEntity.DocumentNumber.StartsWith("CR") ? true : false;
                    }

                    // If assigning the date throws, the allowed range is widened to include it and
                    // the assignment is tried again. The maximum is only raised when it is earlier
                    // than the date, while the minimum is always set to it. A second failure falls
                    // through to the outer catch.
                    try
                    {
                        RequiredDatePicker = orderDocEntity.Required;
                    }
                    catch (Exception)
                    {
                        if (MaxRequiredDate < orderDocEntity.Required)
                        {
                            MaxRequiredDate = orderDocEntity.Required;
                        }
                        MinRequiredDate = orderDocEntity.Required;
                        RequiredDatePicker = orderDocEntity.Required;
                    }
                    CustName = orderDocEntity.CustomerName;
                    CustDesc = orderDocEntity.SoldTo;
                    ShipDescription = orderDocEntity.ShipTo;
                    // An empty or null reference falls back to the source document number.
                    Reference = string.IsNullOrEmpty(orderDocEntity.Reference) ? _existingSOSQNumber : orderDocEntity.Reference;
                    // Foreign documents take the foreign currency totals, and the same choice is
                    // made for discount, delivery cost and each line amount further down.
                    if (!isForeign)
                    {
                        SubTotal = orderDocEntity.SubTotal;
                        VAT = orderDocEntity.VAT;
                        Total = orderDocEntity.Total;
                    }
                    else
                    {
                        SubTotal = orderDocEntity.SubTotalForeign;
                        VAT = orderDocEntity.VATForeign;
                        Total = orderDocEntity.TotalForeign;
                    }
                    Notes = orderDocEntity.Notes;
                    SelectedSalesPerson = !string.IsNullOrEmpty(orderDocEntity.SalesName) ? orderDocEntity.SalesName : string.Empty;
                    AdditionalInfo = orderDocEntity.AdditionalInfo;
                    ExchangeValue = orderDocEntity.ExchangeRate;

                    term = orderDocEntity.Term;
                    
                    // The department is the first list entry whose text contains the header's
                    // department. With no department on the header, the first list entry is used.
                    // When nothing matches, FirstOrDefault gives null.
                    if (DepartmentList != null && DepartmentList.Count > 0)
                    {
                        SelectedDepartment = orderDocEntity.Dept != null ? DepartmentList.Where(x => x.Contains(orderDocEntity.Dept.ToString())).FirstOrDefault() : DepartmentList[0];
                    }
                    // Each of the first twelve fields keeps its value only when the matching
                    // FieldDataList entry contains it; otherwise the field is set to null.
                    // FieldDataList needs at least twelve entries, or the index throws and the
                    // outer catch clears the form.
                    OptionalField0 = FieldDataList[0].Contains(orderDocEntity.Field1) ? orderDocEntity.Field1 : null;
                    OptionalField1 = FieldDataList[1].Contains(orderDocEntity.Field2) ? orderDocEntity.Field2 : null;
                    OptionalField2 = FieldDataList[2].Contains(orderDocEntity.Field3) ? orderDocEntity.Field3 : null;
                    OptionalField3 = FieldDataList[3].Contains(orderDocEntity.Field4) ? orderDocEntity.Field4 : null;
                    OptionalField4 = FieldDataList[4].Contains(orderDocEntity.Field5) ? orderDocEntity.Field5 : null;
                    OptionalField5 = FieldDataList[5].Contains(orderDocEntity.Field6) ? orderDocEntity.Field6 : null;
                    OptionalField6 = FieldDataList[6].Contains(orderDocEntity.Field7) ? orderDocEntity.Field7 : null;
                    OptionalField7 = FieldDataList[7].Contains(orderDocEntity.Field8) ? orderDocEntity.Field8 : null;
                    OptionalField8 = FieldDataList[8].Contains(orderDocEntity.Field9) ? orderDocEntity.Field9 : null;
                    OptionalField9 = FieldDataList[9].Contains(orderDocEntity.Field10) ? orderDocEntity.Field10 : null;
                    OptionalField10 = FieldDataList[10].Contains(orderDocEntity.Field11) ? orderDocEntity.Field11 : null;
                    OptionalField11 = FieldDataList[11].Contains(orderDocEntity.Field12) ? orderDocEntity.Field12 : null;
                    // Fields 13 and 14 are copied without checking against a list.
                    OptionalField12 = orderDocEntity.Field13;
                    OptionalField13 = orderDocEntity.Field14;
                    // _isDiscountSetOnCust is true only for the duration of the DiscountPercent
                    // assignment, and that assignment is skipped when the percentage is zero.
                    // _overAllDisc is still set either way.
                    if (orderDocEntity.DiscountPercentage > 0)
                    {
                        _isDiscountSetOnCust = true;
                        DiscountPercent = orderDocEntity.DiscountPercentage;
                        _isDiscountSetOnCust = false;
                    }
                    _overAllDisc = orderDocEntity.DiscountPercentage;
                    Discount = !isForeign ? orderDocEntity.DiscountAmount : orderDocEntity.DiscountAmountForeign;
                    SalesFQDocNumber = orderDocEntity.OrdFQDocID != null ? orderDocEntity.OrdFQDocID : string.Empty;
                    // The status type is the first list entry containing the code. An empty code
                    // sets an empty string, and a code with no match gives null.
                    SelectedStatusType = !string.IsNullOrEmpty(orderDocEntity.StatusTypeCode) ? StatusTypeList.Where(x => x.Contains(orderDocEntity.StatusTypeCode.ToString())).FirstOrDefault() : string.Empty;
                    IsBookmarkChecked = orderDocEntity.Bookmark;
                    SelectedCreditNote = !string.IsNullOrEmpty(orderDocEntity.CNReasonCode) ? orderDocEntity.CNReasonCode : string.Empty;

                    // Weights are only copied when processing documents are active; lines follow
                    // the same rule and get zero otherwise.
                    if (_defaultOptions.ActivateProcessingDocument)
                    {
                        Weight = orderDocEntity.TotalWeight;
                        Volumetric = orderDocEntity.TotalVolWeight;
                    }
                    DeliveryCost = !isForeign ? orderDocEntity.DeliveryCost : orderDocEntity.DeliveryCostForeign;
                    // Any error while choosing the delivery location is ignored here, because the
                    // location is chosen again from the saved store number after the customer's
                    // locations are reloaded in the second stage.
                    try
                    {
                        if (!string.IsNullOrEmpty(orderDocEntity.StoreNumber))
                        {
                            storeNumber = orderDocEntity.StoreNumber;
                            DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == orderDocEntity.StoreNumber).FirstOrDefault();
                        }
                        else
                        {
                            DeliveryLocationSelected = null;
                        }
                    }
                    catch (Exception)
                    {

                    }
                    // A null or empty EDI value is stored as an empty string.
                    if (!string.IsNullOrEmpty(orderDocEntity.EDI))
                    {
                        EDI = orderDocEntity.EDI;
                    }
                    else 
                    {
                        EDI = string.Empty;
                    }
                }
                // The rows are in order with product rows first, so the loop meets the discount
                // tax and delivery cost rows only after every product row has been added to
                // SalesEntities.
                if (grid != null && grid.Count > 0)
                {
                    for (int i = 0; i < grid.Count; i++)
                    {

                        if (grid[i].DiscountTax)
                        {
                            // A discount tax row becomes no entity. Its tax amount goes to
                            // DiscountVAT instead, and if several such rows exist, the last one
                            // wins.
                            DiscountVAT = !isForeign ? grid[i].LineTaxAmt : grid[i].LineTaxAmtF;
                        }
                        else if (grid[i].DelCost)
                        {
                            if (!isForeign)
                            {
                                // Each delivery cost row becomes an included entry in the delivery
                                // cost list, priced per unit including tax in the document's
                                // currency.
                                _deliveryCostList.Add(new DeliveryCostsEntity() { IsInclude = true, PartNumber = grid[i].PartNumber, PartDescription = grid[i].PartDesc,
                                    DeliveryCost = grid[i].PriceEaInc, TaxCode = grid[i].TaxCode, BillingMethod = grid[i].BillingMethod });
                            }
                            else
                            {
                                _deliveryCostList.Add(new DeliveryCostsEntity()
                                {
                                    IsInclude = true, PartNumber = grid[i].PartNumber, PartDescription = grid[i].PartDesc,
                                    DeliveryCost = grid[i].EaIncTaxF, TaxCode = grid[i].TaxCode, BillingMethod = grid[i].BillingMethod
                                });
                            }
                        }
                        else
                        {
                            // The warning flag is overwritten for each product row, so after the
                            // loop it reflects only the last product row's zero price check.
                            if (!isForeign)                            
                                _isShowWarning = grid[i].PriceEaInc == 0 ? true : false;
                            else
                                _isShowWarning = grid[i].EaIncTaxF == 0 ? true : false;
                            // Product rows reset DiscountVAT to zero. This is harmless because any
                            // discount tax row is sorted after them and sets the value again.
                            DiscountVAT = 0;
                            clTaxExemptions taxExemption = new clTaxExemptions();

                            // Starts from a default tax line built from the tax codes and customer
                            // exemptions. It is replaced only when the row carries a serialized
                            // tax object that deserializes without error.
                            clTaxLine taxLineObject = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref taxExemption);

                            // Once one row has failed with the int-to-string cast error,
                            // deserialization is skipped for every remaining row of this load.
                            // Those rows keep the default tax line.
                            if (!_isDeserializeExceptionForDocConversion)
                            {
                                if (grid[i].TaxObj != null)
                                {
                                    try
                                    {
                                        taxLineObject = modTxFunctions.TaxObjectDeserialize(grid[i].TaxObj);
                                    }
                                    catch (System.Runtime.Serialization.SerializationException)
                                    {
                                        //TaxObj is empty when loading Doc I.E. SO / SO
                                        //This is a valid scenario. so cached and continued.
                                    }
                                    catch (Exception exp)
                                    {
                                        // Other exceptions are swallowed and the row keeps the
                                        // default tax line; only this specific message sets the
                                        // skip flag.
                                        if (exp.Message.Equals(Common.Shared.ExceptionMessage.CastInt32ToStringError))
                                        {
                                            _isDeserializeExceptionForDocConversion = true;
                                        }
                                    }
                                }
                            }

                            bool _isDimensionExists = false;
                            
                            // The dimension flag depends on the transaction type. Credit notes use
                            // the row's dimension flag, invoices and cash sales use the inventory
                            // serial type, and every other type leaves it false.
                            if ((_transactionType == ARSalesType.INVOICE || _transactionType == ARSalesType.CASH_SALE || _transactionType == ARSalesType.CREDIT_NOTE))
                            {
                                if (_transactionType == ARSalesType.CREDIT_NOTE)
                                {
                                    if (grid[i].IsDimensionExist)
                                    {
                                        _isDimensionExists = grid[i].IsDimensionExist;
                                    }
                                    else
                                    {
                                        _isDimensionExists = false;
                                    }

                                }
                                else
                                {
                                    _isDimensionExists = grid[i].IsInvSerialType;
                                }
                            }

                            // The placeholder is added first and then fetched again by index i. It
                            // lines up with grid[i] because the product rows come first.
                            SalesEntity salesEntityItem = new SalesEntity();
                            SalesEntities.Add(salesEntityItem);
                            salesEntityItem = new SalesEntity();
                                                       

                            // From here on the code edits the entity stored at SalesEntities[i].
                            salesEntityItem = SalesEntities[i];
                            salesEntityItem.LineNumber = grid[i].LineNo;
                            salesEntityItem.Number = grid[i].PartNumber;
                            salesEntityItem.Location = grid[i].Location;
                            salesEntityItem.Description = grid[i].PartDesc;
                            salesEntityItem.Qty = LineNumbersQty.TryGetValue(grid[i].LineNo, out decimal pickedQty) ? pickedQty : grid[i].QtyRemaining;
                            salesEntityItem.OrigQtyRemain = grid[i].QtyRemaining;
                            salesEntityItem.Unit = grid[i].Unit;
                            salesEntityItem.Type = grid[i].Type;
                            // Price and OrigPrice start out equal, both being the tax-inclusive
                            // unit price in the document's currency.
                            salesEntityItem.Price = !isForeign ? grid[i].PriceEaInc : grid[i].EaIncTaxF;
                            salesEntityItem.OrigPrice = !isForeign ? grid[i].PriceEaInc : grid[i].EaIncTaxF;
                            // A null tax code is stored as an empty string.
                            salesEntityItem.TaxCode = !string.IsNullOrEmpty(grid[i].TaxCode) ? grid[i].TaxCode : string.Empty;
                            salesEntityItem.Tax = !isForeign ? grid[i].LineTaxAmt : grid[i].LineTaxAmtF;
                            salesEntityItem.Amount = !isForeign ? grid[i].LineTotInc : grid[i].TotIncTaxF;
                            salesEntityItem.TaxObject = taxLineObject;
                            salesEntityItem.Inv1 = grid[i].InvField1;
                            salesEntityItem.Inv2 = grid[i].InvField2;
                            salesEntityItem.Inv3 = grid[i].InvField3;
                            salesEntityItem.Inv4 = grid[i].InvField4;
                            salesEntityItem.Inv5 = grid[i].InvField5;
                            salesEntityItem.Inv6 = grid[i].InvField6;
                            salesEntityItem.Line1 = grid[i].LineField1;
                            salesEntityItem.Line2 = grid[i].LineField2;
                            salesEntityItem.Line3 = grid[i].LineField3;
                            salesEntityItem.Line4 = grid[i].LineField4;
                            salesEntityItem.Line5 = grid[i].LineField5;
                            salesEntityItem.Line6 = grid[i].LineField6;
                            salesEntityItem.Line7 = grid[i].LineField7;
                            salesEntityItem.Line8 = grid[i].LineField8;
                            salesEntityItem.Line9 = grid[i].LineField9;
                            salesEntityItem.Line10 = grid[i].LineField10;
                            salesEntityItem.Line11 = grid[i].LineField11;
                            salesEntityItem.Line12 = grid[i].LineField12;
                            salesEntityItem.DiscountPercentage = grid[i].LineDiscPerc;
                            salesEntityItem.OrigDiscountPercent = grid[i].LineDiscPerc;
                            salesEntityItem.Discount = !isForeign ? grid[i].LineDiscAmt : grid[i].LineDiscAmtF;
                            salesEntityItem.IsDiscountTAX = grid[i].DiscountTax;
                            salesEntityItem.ProjectName = grid[i].ProjNumber;
                            salesEntityItem.StockQty = grid[i].StockQtyRemain;
                            salesEntityItem.StockUnit = grid[i].StockUnit;
                            salesEntityItem.OrigSOQtyStock = grid[i].StockQty;
                            salesEntityItem.IsInventorySerial = _isDimensionExists; //#3762
                            salesEntityItem.RemainOnSO = grid[i].StockQtyRemain;
                            // Buy out items use their buy out cost as the sell from stock value;
                            // every other type uses the GP calculation cost that the line query
                            // returned.
                            salesEntityItem.SellFromStock = grid[i].Type == (int)SalesTypeEnum.BuyOut_Item ? grid[i].BuyoutCost : grid[i].GPCalc;
                            // A salesperson is only kept on lines when salespersons are set at
                            // line level. Otherwise both the current and previous salesperson are
                            // empty.
                            salesEntityItem.SalesPerson = IsSPLineLevel ? !string.IsNullOrEmpty(grid[i].SalesName) ? grid[i].SalesName : string.Empty : string.Empty;
                            salesEntityItem.PreviousSalesperson = IsSPLineLevel ? !string.IsNullOrEmpty(grid[i].SalesName) ? grid[i].SalesName : string.Empty : string.Empty;
                            // The margin is requested by index i, so it is read after the entity
                            // has been placed at position i.
                            salesEntityItem.MarginPercentage = GetLineMarginPercentage(i);
                            salesEntityItem.IsVoucherEnabled = grid[i].IsVoucherEnabled;
                            salesEntityItem.VoucherCode = grid[i].VoucherCode;
                            salesEntityItem.DimensionProfile = grid[i].DimProCode;
                            // A credit request conversion starts with zero SO quantities; other
                            // conversions carry over the ordered and remaining quantities.
                            salesEntityItem.SOQty = _isCreditRequestConvert ? 0 : grid[i].Qty;
                            salesEntityItem.SOQtyRemain = _isCreditRequestConvert ? 0 : grid[i].QtyRemaining;
                            salesEntityItem.Extended = grid[i].PartExtendedDesc;
                            // Any source ID containing "SO" counts as an order, and any other ID
                            // counts as a quotation. For example "SO1001" sets SODocNum and
                            // IsSOToSI, while "SQ2002" sets SQDocNum and IsSQToSI.
                            salesEntityItem.IsSOToSI = grid[i].OrdDocID.Contains("SO") ? true : false;
                            salesEntityItem.IsSQToSI = grid[i].OrdDocID.Contains("SO") ? false : true;
                            salesEntityItem.SODocNum = grid[i].OrdDocID.Contains("SO") ? grid[i].OrdDocID : string.Empty;
                            salesEntityItem.SQDocNum = grid[i].OrdDocID.Contains("SO") ? string.Empty : grid[i].OrdDocID;
                            // The margin override flag is set on every converted line.
                            salesEntityItem.IsMarginOverride = true;
                            salesEntityItem.ItemWeight = _defaultOptions.ActivateProcessingDocument ? grid[i].ItemWeight : 0;
                            salesEntityItem.VolumetricWeight = _defaultOptions.ActivateProcessingDocument ? grid[i].VolumetricWeight : 0;
                            salesEntityItem.UnitOfMeasureWeight = grid[i].UnitOfMeasure;
                            salesEntityItem.IsContainerItem = grid[i].ContainerItem;
                            salesEntityItem.IsUpsellItem = false;
                            salesEntityItem.IsUpsellItemLaunched = false;
                            salesEntityItem.IsCostDel = grid[i].DelCost;
                            salesEntityItem.BillingMethod = grid[i].BillingMethod;
                            salesEntityItem.IsSerialDimension = grid[i].IsDimensionExist;
                            salesEntityItem.TransactionFieldGUID = Convert.ToString(grid[i].TransactionFieldGUID) != "00000000-0000-0000-0000-000000000000" ? grid[i].TransactionFieldGUID : Guid.NewGuid();
                            // A null container GUID stays null, and any other value is copied.
                            salesEntityItem.ContainerItemGUID = grid[i].ContainerItemGUID == null ? (Guid?)default : grid[i].ContainerItemGUID;

                            // Buy out items cost at their buy out cost.
                            if (salesEntityItem.Type == (int)SalesTypeEnum.BuyOut_Item) // Buy Out Item
                            {
                                salesEntityItem.Cost = grid[i].BuyoutCost;
                                    
                            }
                            else if (salesEntityItem.Type == (int)SalesTypeEnum.BuyOut_Item) // Special
                            {
                                salesEntityItem.Cost = grid[i].StandardCost;
                            }
                            else
                            {
                                // For all other line types, non-auto-build items use the GP
                                // calculation cost. Auto-build service items use AutoBuildSC, and
                                // other auto-build items pick a cost from the configured cost type
                                // and inventory level below.
                                decimal gpCalcValue = 0;

                                if (!grid[i].IsAutoBuild)
                                {
                                    gpCalcValue = grid[i].GPCalc;
                                }
                                else
                                {
                                    if (salesEntityItem.Type == (int)SalesTypeEnum.ServiceItem)
                                    {
                                        gpCalcValue = grid[i].AutoBuildSC;
                                    }
                                    else
                                    {
                                        //# 3808 start
                                        switch (_defaultOptions.GPCalcLPP)
                                        {
                                            // LCC and SC map straight to the matching auto-build
                                            // cost. Any cost type not listed falls back to
                                            // AutoBuildLRC.
                                            case (int)CostsType.LCC:
                                                gpCalcValue = grid[i].AutoBuildLRC;
                                                break;
                                            case (int)CostsType.SC:
                                                gpCalcValue = grid[i].AutoBuildSC;
                                                break;
                                            case (int)CostsType.MAIN:
                                                // For MAIN, the result is the larger of AutoBuildLRC
                                                // and the moving average cost for the configured
                                                // level. Example: SameLocation with
                                                // IsAutoBuildSameLoc false, LRC 12.50 and MALocDef
                                                // 11.00 gives 12.50. When the two values are equal,
                                                // either gives the same result, and a zero average
                                                // falls back to LRC.
                                                switch (_defaultOptions.GPCalcInvLevel)
                                                {
                                                    case (int)MALocationExLC.SameLocation:
                                                        // Without the same-location flag, the location
                                                        // default average is compared; with it, the
                                                        // location's own average is compared.
                                                        if (!grid[i].IsAutoBuildSameLoc)
                                                        {
                                                            if (grid[i].AutoBuildLRC > grid[i].AutoBuildMALocDef)
                                                            {
                                                                gpCalcValue = grid[i].AutoBuildLRC;
                                                            }
                                                            else if (grid[i].AutoBuildLRC < grid[i].AutoBuildMALocDef)
                                                            {
                                                                gpCalcValue = grid[i].AutoBuildMALocDef;
                                                            }
                                                            else
                                                            {
                                                                if (grid[i].AutoBuildMALocDef == 0)
                                                                {
                                                                    gpCalcValue = grid[i].AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    gpCalcValue = grid[i].AutoBuildMALocDef;
                                                                }
                                                            }
                                                        }
                                                        else
                                                        {
                                                            if (grid[i].AutoBuildLRC > grid[i].AutoBuildMALocation)
                                                            {
                                                                gpCalcValue = grid[i].AutoBuildLRC;
                                                            }
                                                            else if (grid[i].AutoBuildLRC < grid[i].AutoBuildMALocation)
                                                            {
                                                                gpCalcValue = grid[i].AutoBuildMALocation;
                                                            }
                                                            else
                                                            {
                                                                if (grid[i].AutoBuildMALocation == 0)
                                                                {
                                                                    gpCalcValue = grid[i].AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    gpCalcValue = grid[i].AutoBuildMALocation;
                                                                }
                                                            }
                                                        }
                                                        break;
                                                    // For MainLocation, the main location average is
                                                    // compared with LRC in the same way.
                                                    case (int)MALocationExLC.MainLocation:
                                                        if (grid[i].AutoBuildLRC > grid[i].AutoBuildMAMain)
                                                        {
                                                            gpCalcValue = grid[i].AutoBuildLRC;
                                                        }
                                                        else if (grid[i].AutoBuildLRC < grid[i].AutoBuildMAMain)
                                                        {
                                                            gpCalcValue = grid[i].AutoBuildMAMain;
                                                        }
                                                        else
                                                        {
                                                            if (grid[i].AutoBuildMAMain == 0)
                                                            {
                                                                gpCalcValue = grid[i].AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                gpCalcValue = grid[i].AutoBuildMAMain;
                                                            }
                                                        }
                                                        break;
                                                    // An inventory level that is not listed uses
                                                    // AutoBuildLRC.
                                                    default:
                                                        gpCalcValue = grid[i].AutoBuildLRC;
                                                        break;
                                                }
                                                break;
                                            // For MP, the average for the configured level is used
                                            // as it stands, with no comparison. Only a zero
                                            // average falls back to LRC. Example: MainLocation
                                            // with AutoBuildMAMain 0 and LRC 8.00 gives 8.00.
                                            case (int)CostsType.MP:
                                                switch (_defaultOptions.GPCalcInvLevel)
                                                {
                                                    case (int)MALocationExLC.SameLocation:
                                                        if (!grid[i].IsAutoBuildSameLoc)
                                                        {
                                                            if (grid[i].AutoBuildMALocDef == 0)
                                                            {
                                                                gpCalcValue = grid[i].AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                gpCalcValue = grid[i].AutoBuildMALocDef;
                                                            }
                                                        }
                                                        else
                                                        {
                                                            if (grid[i].AutoBuildMALocation == 0)
                                                            {
                                                                gpCalcValue = grid[i].AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                gpCalcValue = grid[i].AutoBuildMALocation;
                                                            }
                                                        }
                                                        break;
                                                    case (int)MALocationExLC.MainLocation:
                                                        if (grid[i].AutoBuildMAMain == 0)
                                                        {
                                                            gpCalcValue = grid[i].AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            gpCalcValue = grid[i].AutoBuildMAMain;
                                                        }
                                                        break;
                                                    default:
                                                        gpCalcValue = grid[i].AutoBuildLRC;
                                                        break;
                                                }
                                                break;
                                            default:
                                                gpCalcValue = grid[i].AutoBuildLRC;
                                                break;
                                        }
                                        //# 3808 end
                                    }
                                }
                                // Cost is set after the margin percentage was already read at the
                                // earlier step.
                                salesEntityItem.Cost = gpCalcValue;
                            }                         
                        }
                    }
                }

                // Profiles from an earlier load are cleared before the profiles for this document
                // are added.
                if (DimensionsList != null && DimensionsList.Count > 0)
                    DimensionsList.Clear();

                // DocNumber still holds the source document number at this point, so this query
                // has to run before the new number is assigned in the second stage.
                IEnumerable<InvoiceDocDimensionsEntity> ienumerbaleDimetList = await _salesDB.GetDimensionList(DocNumber);

                ObservableCollection<InvoiceDocDimensionsEntity> dimensionList = new ObservableCollection<InvoiceDocDimensionsEntity>(ienumerbaleDimetList);

                // This pass runs over the finished entity list, so it only sees product lines and
                // skips the discount tax and delivery cost rows.
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    //#4066
                    if (_transactionType == ARSalesType.CREDIT_NOTE && _soUnavailableOnHand != SOUnavailableEnum.Allow && SalesEntities[i].Type == (int)LineType.ProductStuff)
                    {
                        // Credit note product lines are checked against stock on hand unless the
                        // unavailable stock setting is Allow. If the stock lookup fails, it counts
                        // as zero stock available.
                        decimal stockAvail = 0;
                        try
                        {
                            stockAvail = await _salesDB.GetStockAvail(SalesEntities[i].Number, SalesEntities[i].Location, false);
                        }
                        catch
                        {
                            stockAvail = 0;
                        }

                        // Under RestrictDocument, a shortfall throws. Example: 5 available against
                        // a stock quantity of 8 gives -3, and the outer catch then shows the
                        // message and clears the form. Other settings only carry on.
                        if ((stockAvail - SalesEntities[i].StockQty) < 0 && _soUnavailableOnHand == SOUnavailableEnum.RestrictDocument)
                        {
                            if (_transactionType == ARSalesType.LAY_BY)
                            {
                                throw new Common.Helpers.InvalidUserOperationException(string.Format(Common.Shared.ExceptionMessage.SystemAdminTransactionCancelled, SalesEntities[i].Number, "Lay-By"));
                            }
                            else
                            {
                                throw new Common.Helpers.InvalidUserOperationException(string.Format(Common.Shared.ExceptionMessage.SystemAdminTransactionCancelled, SalesEntities[i].Number, "Sales Order"));
                            }
                        }
                    }
                    // This makes one image count query per line.
                    int imageCount =  await _salesDB.GetInvImageCount(SalesEntities[i].Number);                        
                    SalesEntities[i].ImageCount = imageCount;
                    // The flag is overwritten for each line, so it ends up reflecting only the
                    // last line's image count.
                    IsViewImagesEnabled = imageCount > 0;

                    // Every dimension row for each line is copied. The line gets a new
                    // GUID so that its profile is linked to this new document.
                    InvoiceDocDimensionsEntity invoiceDocDimensionsEntity = dimensionList.Where(x => x.DocLineNo == SalesEntities[i].LineNumber).FirstOrDefault();
                    // Lines without dimension rows keep the TransactionFieldGUID they were given
                    // when built.
                    if (dimensionList != null && dimensionList.Count > 0 && invoiceDocDimensionsEntity != null)
                    {
                        // The same new GUID is stored on the line and on its profile, and this
                        // pairing is what ties the profile to the line.
                        SalesEntities[i].TransactionFieldGUID = Guid.NewGuid();
                        LineDimensionProfileEntity lineDimProfile = new LineDimensionProfileEntity();
                        lineDimProfile.DocGUID = SalesEntities[i].TransactionFieldGUID;

                        // Rows are matched by the source document line number, which is the same
                        // key used to find the first row above.
                        foreach (InvoiceDocDimensionsEntity dimRow in dimensionList.Where(x => x.DocLineNo == SalesEntities[i].LineNumber))
                        {
                            DimensionsEntity dimEntity = new DimensionsEntity();
                            dimEntity.LineNo = dimRow.DimLineNo;
                            dimEntity.ColNo = dimRow.DimColNo;
                            dimEntity.Value = dimRow.Value;
                            dimEntity.ColHeading = dimRow.DimColHeading;
                            dimEntity.Visible = dimRow.IsVisible;
                            dimEntity.AllowEditing = dimRow.IsAllowEditing;

                            lineDimProfile.ProfileItems.Add(dimEntity);
                        }
                        DimensionsList.Add(lineDimProfile);
                    }
                }

                // Margin totals are worked out once, after every line has its cost and price.
                TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue, false, WSTransactionType.Forward);

                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    // Serial and lot rows are requested by the source line number. The list is
                    // rebuilt for each line and attached to that line as UserData.
                    ObservableCollection<OrderDocDTSerialEntity> grdSns = new ObservableCollection<OrderDocDTSerialEntity>(await _salesDB.GetOrderDocDTSerialDataForLoadDocConversion(_existingSOSQNumber, SalesEntities[i].LineNumber));
                    // A fresh list is made for each line, so no two lines share the same UserData
                    // list.
                    _serialNumbers = new List<SerialNumberEntity>();
                    for (int j = 0; j < grdSns.Count; j++)
                    {
                        SerialNumberEntity sn = new SerialNumberEntity();
                        // This stores the line's list index i, not the source document line
                        // number.
                        sn.LineNumber = i;
                        sn.SerialNumber = grdSns[j].SerialNumber;
                        sn.Location = SalesEntities[i].Location;
                        sn.Quantity = grdSns[j].Qty;
                        sn.Unit = grdSns[j].Unit;
                        sn.IsExpiryDateExists = grdSns[j].IsExpiryDate;

                        // The expiry date is only copied for rows that carry one. A null date
                        // stays null.
                        if (grdSns[j].IsExpiryDate)
                        {
                            sn.ExpiryDate = grdSns[j].ExpiryDate == null ? (DateTime?)default : grdSns[j].ExpiryDate;
                        }
                        sn.SerialLotType = grdSns[j].SerialLotType;
                        sn.IsDimensionExists = grdSns[j].IsDimensionExist;
                        sn.Dimension = grdSns[j].Dimension;
                        _serialNumbers.Add(sn);
                    }
                    // Lines with serial or lot rows are marked Assigned. Inventory serial lines
                    // without any rows are marked Unassigned, and all other lines keep their
                    // current value.
                    if (_serialNumbers.Count > 0)
                    {
                        SalesEntities[i].UserData = _serialNumbers;
                        SalesEntities[i].SerialOrLot = "Assigned";
                    }
                    else
                    {
                        if (SalesEntities[i].IsInventorySerial == true)
                        {
                            SalesEntities[i].SerialOrLot = "Unassigned";
                        }
                    }
                }
            }
            catch (Exception exp)
            {
                // After the error is shown and the form is cleared, execution still goes on to the
                // second stage below.
                _isDontCalcTotals = false;
                CustomControls.ErrorDialog.ShowDialog(exp, false);
                await ClearForm(true, true);
                GetRevisionDetails();
            }
            try
            {
                // The second stage turns the loaded copy into a new unposted document: totals
                // calculation is allowed again, and the source number is replaced by the next free
                // number.
                _isDontCalcTotals = false;
                IsPosted = false;
                DocNumber = await GetNextDocNumber(0);
                // The term saved from the source header is applied after the customer settings are
                // retrieved, so it is the last value set here.
                await RetrieveCustomerSettings(true);
                SelectedTerms = term;
                RetrieveCustomerLocation();
                // The delivery method is only applied when the method selector is visible, after
                // the customer's methods have been filled in.
                await PopulateCustomerDeliveryMethods();
                if (IsDeliveryMethodVisible)
                {
                    SelectedDeliveryMethod = delMethod;
                }
                // The store saved from the header is looked up again in the delivery location list
                // that was just refreshed. When the header had no store, the selection is cleared.
                if(storeNumber != string.Empty)
                {
                    DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == storeNumber).FirstOrDefault();
                }else
                {
                    DeliveryLocationSelected = null;
                }                
                SetVATNumber();
                // Payment terms are only fetched when payments are enabled, and they are looked up
                // by the customer name taken from the header.
                if (IsPaymentEnabled)
                {
                    FetchPaymentTerms(CustName);
                }
                IsDeliveryLocationEnabled = true;
                IsShipDescriptionReadOnly = false;
                // Editing the delivery method depends on the current user's permission. The
                // customer search stays disabled, so the customer cannot be changed on a converted
                // document.
                IsDeliverMethodEnabled = HelperClasses.CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
                IsCustomerSearchEnabled = false;
                // Credit request conversions hide the bookmark checkbox.
                IsBookMarkChkVisible = _isCreditRequestConvert ? false : true;

                LoadHiddenColumns();
            }
            catch (Exception exp)
            {                
                CustomControls.ErrorDialog.ShowDialog(exp, false);
                await ClearForm(true, true);
                GetRevisionDetails();
            }

            try
            {
                // Terms can only be edited by users with credit control rights.
                IsTermsEnabled = HelperClasses.CommonProperties.PL_oCurrentUser.ARCreditControl;
                // Departments are editable only when they are enabled system-wide and the user may
                // change departments. For example, with departments enabled and ARChangeDept
                // false, the result is false.
                if (!Common.Shared.SystemVariables.PL_DepartmentsEnabled)
                {
                    IsDepartmentEnabled = Common.Shared.SystemVariables.PL_DepartmentsEnabled;
                }
                else
                {
                    IsDepartmentEnabled = !HelperClasses.CommonProperties.PL_oCurrentUser.ARChangeDept ? HelperClasses.CommonProperties.PL_oCurrentUser.ARChangeDept : Common.Shared.SystemVariables.PL_DepartmentsEnabled;
                }

                // Grid editing, line deletion, fields, exchange rate and conversion are switched
                // on for the new document.
                IsExchangeSpinEditEnabled = true;
                IsExchangeEnabled = true;
                IsFieldEnabled = true;
                IsFieldDateEnabled = true;
                _isAllowDeleting = true;
                IsAllowEditingGridCol = true;
                IsConvertingDocEnabled = true;
                IsBookmarkEnabled = true;

                // Pick tickets are requested last, once all edit states have been set.
                CallForPickTickets();
            }
            catch (Exception exp)
            {

                // Failures in this last stage only show the error. Unlike the earlier stages, the
                // form is not cleared.
                CustomControls.ErrorDialog.ShowDialog(exp, false);
            }
        }
    }
}
