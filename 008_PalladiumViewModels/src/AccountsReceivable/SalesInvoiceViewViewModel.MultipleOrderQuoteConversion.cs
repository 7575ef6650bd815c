/*
 * Fills the sales invoice view from one or more stored order documents so their lines can be
 * converted into an invoice. LoadMultipleSOSQsForConversion collects the selected picker rows into
 * per-document quantities. It then fetches the document header and detail rows and turns each
 * qualifying row into a SalesEntity, working out its cost, serial numbers and dimension profile.
 * After that it recalculates margins and grid values, locks the record down and hands off to
 * LastDocNumber_PickTickets_ShowResult. That method steps through the comma-separated document
 * numbers one per call. It keeps its position, the split list and the original string in three
 * fields between calls, and seeds them from _existingSOSQNumber, which must already hold the
 * combined number when it first runs.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using Palladium.Entities;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region METHODS
        #region SOSQ/SO Pick Ticket Note
        /// <summary>
        /// Being async void, the caller cannot await it; any exception, including from the awaited
        /// database calls, is only reported through the outer catch and ErrorDialog. docNumber goes
        /// unchanged to both fetches and is later split at commas, with single quotes removed, by
        /// the stepping method.
        /// </summary>
        private async void LoadMultipleSOSQsForConversion(string docNumber, SalesDocPickerViewModel salesDocPickerViewModel, ARSalesType TransType)
        {
            // The header's term is held here and applied only after RetrieveCustomerSettings has
            // run, when it is looked up in TermsList.
            string term = String.Empty;
            // Once set, no further tax objects are deserialized for the remaining lines, which
            // keep a bare placeholder object instead.
            bool isDeserializeException = false;
            try
            {
                // Must be assigned before LastDocNumber_PickTickets_ShowResult first runs, because
                // that method seeds its document list from this field.
                this._existingSOSQNumber = docNumber;
                this._reName = string.Empty;

                // Keyed by the picker row's position in DetailsList, so keys are unique; later
                // lookups ignore the key and match on OrdDocID instead.
                Dictionary<int, OrderDocSalesDocPicker> LineNumbersQtyList = new Dictionary<int, OrderDocSalesDocPicker>();
                // When the picker's transaction type differs or it has no rows, the dictionary
                // stays empty. Under multiple selection no detail row then passes the filter
                // below; under single selection every row loads with a quantity of 0.
                if (TransType == _transactionType && salesDocPickerViewModel.DetailsList != null && salesDocPickerViewModel.DetailsList.Count > 0)
                {
                    foreach (var item in salesDocPickerViewModel.DetailsList)
                    {
                        // Only ticked picker rows contribute a line number, invoice quantity and
                        // document ID.
                        if (item.blnSelected)
                        {
                            var doc = new OrderDocSalesDocPicker();
                            doc.LineNo = Convert.ToInt16(item.intLineNo);
                            doc.Qty = Convert.ToDecimal(item.decInvoiceQty);
                            doc.OrdDocID = item.strOrdDocID;
                            LineNumbersQtyList.Add((salesDocPickerViewModel.DetailsList.IndexOf(item)), doc);
                        }
                    }
                }
                _isDontCalcTotals = true;
                IsPosted = true;
                // Replacing the collection discards any lines from a previous load before the new
                // ones are added; delivery location and method are cleared alongside.
                this.SalesEntities = new ObservableCollection<SalesEntity>();
                this.DeliveryLocationSelected = null;
                this.SelectedDeliveryMethod = null;

                // Left empty and passed as is to the detail fetch below.
                string LineNosCommaSeparated = string.Empty;

                // Header first, then detail rows for the same document number, with the
                // gross-profit options and default inventory location passed through to the detail
                // query.
                var response = await this._salesDB.GetOrderDocument(this._existingSOSQNumber);
                OrderDocEntity orderDocEntity = response;
                var responsey = await _salesDB.GetOrderDocDTForLoadDoc(_existingSOSQNumber, LineNosCommaSeparated, this._defaultOptions.GPCalcInvLevel, this._defaultOptions.GPCalcLPP, this.DefaultInvLocation);
                var orderDocDTEntity = new ObservableCollection<OrderDocDTEntity>(responsey);

                // isForeign picks the foreign-currency columns everywhere below: header totals,
                // discount, delivery cost, and each line's price, tax, amount and discount.
                bool isForeign = orderDocEntity.IsForeign;
                this.CustName = orderDocEntity.CustomerNumber;
                this.CustDesc = orderDocEntity.SoldTo;
                this.ShipDescription = orderDocEntity.ShipTo;
                this.Reference = orderDocEntity.Reference;

                if (!isForeign)
                {
                    this.SubTotal = orderDocEntity.SubTotal;
                    this.VAT = orderDocEntity.VAT;
                    this.Total = orderDocEntity.Total;
                }
                else
                {
                    this.SubTotal = orderDocEntity.SubTotalForeign;
                    this.VAT = orderDocEntity.VATForeign;
                    this.Total = orderDocEntity.TotalForeign;
                }

                this.Notes = orderDocEntity.Notes;
                this.SelectedSalesPerson = !string.IsNullOrEmpty(orderDocEntity.SalesName) ? orderDocEntity.SalesName : string.Empty;
                this.AdditionalInfo = orderDocEntity.AdditionalInfo;
                this.ExchangeValue = orderDocEntity.ExchangeRate;
                term = orderDocEntity.Term;

                // With a Dept value, the selection is the list entry equal to its string form, or
                // null if none matches; without one, the first entry is chosen. A null or empty
                // list leaves the selection unchanged.
                if (this.DepartmentList != null && this.DepartmentList.Count > 0)
                {
                    this.SelectedDepartment = orderDocEntity.Dept.HasValue
                         ? this.DepartmentList.Where(d => d == Convert.ToString(orderDocEntity.Dept)).FirstOrDefault()
                         : this.DepartmentList[0];
                }

                //Field Data
                SelectedFieldDataList[0] = FieldDataList[0].Contains(orderDocEntity.Field1) ? orderDocEntity.Field1 : null;
                // Fields 1 to 12 are kept only when the value appears in the matching option list;
                // otherwise that slot is set to null.
                SelectedFieldDataList[1] = FieldDataList[1].Contains(orderDocEntity.Field2) ? orderDocEntity.Field2 : null;
                SelectedFieldDataList[2] = FieldDataList[2].Contains(orderDocEntity.Field3) ? orderDocEntity.Field3 : null;
                SelectedFieldDataList[3] = FieldDataList[3].Contains(orderDocEntity.Field4) ? orderDocEntity.Field4 : null;
                SelectedFieldDataList[4] = FieldDataList[4].Contains(orderDocEntity.Field5) ? orderDocEntity.Field5 : null;
                SelectedFieldDataList[5] = FieldDataList[5].Contains(orderDocEntity.Field6) ? orderDocEntity.Field6 : null;
                SelectedFieldDataList[6] = FieldDataList[6].Contains(orderDocEntity.Field7) ? orderDocEntity.Field7 : null;
                SelectedFieldDataList[7] = FieldDataList[7].Contains(orderDocEntity.Field8) ? orderDocEntity.Field8 : null;
                SelectedFieldDataList[8] = FieldDataList[8].Contains(orderDocEntity.Field9) ? orderDocEntity.Field9 : null;
                SelectedFieldDataList[9] = FieldDataList[9].Contains(orderDocEntity.Field10) ? orderDocEntity.Field10 : null;
                SelectedFieldDataList[10] = FieldDataList[10].Contains(orderDocEntity.Field11) ? orderDocEntity.Field11 : null;
                SelectedFieldDataList[11] = FieldDataList[11].Contains(orderDocEntity.Field12) ? orderDocEntity.Field12 : null;
                // Fields 13 and 14 are copied as strings without checking against any option list.
                SelectedFieldDataList[12] = Convert.ToString(orderDocEntity.Field13);
                SelectedFieldDataList[13] = Convert.ToString(orderDocEntity.Field14);

                this.DiscountPercent = orderDocEntity.DiscountPercentage;

                this.Discount = !isForeign ? orderDocEntity.DiscountAmount : orderDocEntity.DiscountAmountForeign;

                // SalesFQDocNumber is overwritten only when the header carries one; otherwise it
                // keeps its earlier value.
                if (!string.IsNullOrEmpty(orderDocEntity.OrdFQDocID))
                {
                    this.SalesFQDocNumber = orderDocEntity.OrdFQDocID;
                }
                this.SelectedStatusType = !string.IsNullOrEmpty(orderDocEntity.StatusTypeCode) ? orderDocEntity.StatusTypeCode : string.Empty;
                IsBookmarkEnabled = orderDocEntity.Bookmark;
                // The delivery method code is only stored in _delMethodForMulSOSQDoc here;
                // SelectedDeliveryMethod stays null from the reset above.
                if (!string.IsNullOrEmpty(orderDocEntity.DelMethodCode))
                    _delMethodForMulSOSQDoc = orderDocEntity.DelMethodCode;
                DeliveryCost = !isForeign ? orderDocEntity.DeliveryCost : orderDocEntity.DeliveryCostForeign;
                // Cleared so that only dimension profiles from this load are present; the list is
                // recreated lazily at the first line that has dimension data.
                DimensionsList = null;
                bool isDelCostExist = false;
                var IsDimensionExist = false;
                var taxObj = new object();
                for (int i = 0; i < orderDocDTEntity.Count; i++)
                {
                    // Reset per row; true when some selected picker entry has the same OrdDocID as
                    // this detail row.
                    IsDimensionExist = false;
                    if (LineNumbersQtyList.Count > 0)
                    {
                        IsDimensionExist = !string.IsNullOrEmpty(LineNumbersQtyList.Where(lnq => lnq.Value.OrdDocID == orderDocDTEntity[i].OrdDocID).Select(lnq => lnq.Value.OrdDocID).FirstOrDefault());
                    }

                    // Without multiple selection every row is considered; with it, only rows whose
                    // document matches a selected picker entry. The & on two bools gives the same
                    // result as &&.
                    if (!salesDocPickerViewModel.MultipleSelection || (salesDocPickerViewModel.MultipleSelection & IsDimensionExist))
                    {
                        // Placeholder kept when deserialization is skipped or fails with an
                        // unrecognised exception. A SerializationException stores null instead,
                        // and an exception with the CastInt32ToStringError message stops attempts
                        // for all later rows.
                        taxObj = new object();
                        if (!isDeserializeException && orderDocDTEntity[i].TaxObj != null)
                        {
                            try
                            {
                                taxObj = NorreLio.Palladium.Common.Tax.modTxFunctions.TaxObjectDeserialize(orderDocDTEntity[i].TaxObj);
                            }
                            catch (System.Runtime.Serialization.SerializationException)
                            {
                                taxObj = null;
                            }
                            catch (Exception ex)
                            {
                                if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                {
                                    isDeserializeException = true;
                                }
                            }
                        }
                        // Example: three rows with DelCost true, true, false become two lines, the
                        // first and the third, because the flag is raised after the first
                        // delivery-cost line is added.
                        if (!orderDocDTEntity[i].DelCost || (orderDocDTEntity[i].DelCost && !isDelCostExist))  //isDelCostExist to ensure 1 delivery cost is only allowed per transaction
                        {

                            // Qty comes from the first selected picker entry with this row's
                            // OrdDocID, or 0 when none matches. IsSOToSI and IsSQToSI are
                            // opposites: an ID containing "SO" fills SODocNum and leaves SQDocNum
                            // empty, and any other ID does the reverse.
                            SalesEntity entity = new SalesEntity()
                            {
                                LineNumber = orderDocDTEntity[i].LineNo,
                                Number = orderDocDTEntity[i].PartNumber,
                                Location = orderDocDTEntity[i].Location,
                                Description = orderDocDTEntity[i].PartDesc,
                                Qty = LineNumbersQtyList.Where(lnq => lnq.Value.OrdDocID == orderDocDTEntity[i].OrdDocID).Select(lnq => lnq.Value.Qty).FirstOrDefault(),
                                Unit = orderDocDTEntity[i].Unit,
                                StockQty = orderDocDTEntity[i].StockQtyRemain,
                                OrigSOQtyStock = orderDocDTEntity[i].StockQty, //to capture the deducted sisqty amount in si when soqty is updated
                                RemainOnSO = orderDocDTEntity[i].StockQtyRemain,
                                StockUnit = orderDocDTEntity[i].StockUnit,
                                Type = orderDocDTEntity[i].Type,
                                SalesPerson = !string.IsNullOrEmpty(orderDocDTEntity[i].SalesName) ? orderDocDTEntity[i].SalesName : string.Empty,
                                Price = !isForeign ? orderDocDTEntity[i].PriceEaInc : orderDocDTEntity[i].EaIncTaxF,
                                TaxCode = !string.IsNullOrEmpty(orderDocDTEntity[i].TaxCode) ? orderDocDTEntity[i].TaxCode : string.Empty,
                                Tax = !isForeign ? orderDocDTEntity[i].LineTaxAmt : orderDocDTEntity[i].LineTaxAmtF,
                                Amount = !isForeign ? orderDocDTEntity[i].LineTotInc : orderDocDTEntity[i].TotIncTaxF,
                                TaxObject = taxObj,
                                Inv1 = orderDocDTEntity[i].InvField1,
                                Inv2 = orderDocDTEntity[i].InvField2,
                                Inv3 = orderDocDTEntity[i].InvField3,
                                Inv4 = orderDocDTEntity[i].InvField4,
                                Inv5 = orderDocDTEntity[i].InvField5,
                                Inv6 = orderDocDTEntity[i].InvField6,
                                Line1 = orderDocDTEntity[i].LineField1,
                                Line2 = orderDocDTEntity[i].LineField2,
                                Line3 = orderDocDTEntity[i].LineField3,
                                Line4 = orderDocDTEntity[i].LineField4,
                                Line5 = orderDocDTEntity[i].LineField5,
                                Line6 = orderDocDTEntity[i].LineField6,
                                Line7 = orderDocDTEntity[i].LineField7,
                                Line8 = orderDocDTEntity[i].LineField8,
                                Line9 = orderDocDTEntity[i].LineField9,
                                Line10 = orderDocDTEntity[i].LineField10,
                                Line11 = orderDocDTEntity[i].LineField11,
                                Line12 = orderDocDTEntity[i].LineField12,
                                DiscountPercentage = orderDocDTEntity[i].LineDiscPerc,
                                Discount = !isForeign ? orderDocDTEntity[i].LineDiscAmt : orderDocDTEntity[i].LineDiscAmtF,
                                IsDiscountTAX = false,
                                ProjectName = orderDocDTEntity[i].ProjNumber,
                                IsInventorySerial = orderDocDTEntity[i].IsInvSerialType,
                                SellFromStock = orderDocDTEntity[i].Type == Convert.ToInt32(StockType.Service) ? orderDocDTEntity[i].BuyoutCost : orderDocDTEntity[i].GPCalc,
                                MarginPercentage = this.GetLineMarginPercentage(0),
                                DimensionProfile = orderDocDTEntity[i].DimProCode,
                                Extended = orderDocDTEntity[i].PartExtendedDesc,
                                IsSOToSI = orderDocDTEntity[i].OrdDocID.Contains("SO") ? true : false,
                                IsSQToSI = orderDocDTEntity[i].OrdDocID.Contains("SO") ? false : true,
                                SODocNum = orderDocDTEntity[i].OrdDocID.Contains("SO") ? orderDocDTEntity[i].OrdDocID : String.Empty,
                                SQDocNum = orderDocDTEntity[i].OrdDocID.Contains("SO") ? String.Empty : orderDocDTEntity[i].OrdDocID,
                                ItemWeight = orderDocDTEntity[i].ItemWeight,
                                VolumetricWeight = orderDocDTEntity[i].VolumetricWeight,
                                UnitOfMeasureWeight = orderDocDTEntity[i].UnitOfMeasure,
                                IsContainerItem = orderDocDTEntity[i].ContainerItem,
                                IsUpsellItem = false,
                                IsUpsellItemLaunched = false,
                                IsCostPriceDefault = orderDocDTEntity[i].DelCost,
                                IsSerialDimension = orderDocDTEntity[i].IsDimensionExist

                            };
                            entity.TransactionFieldGUID = orderDocDTEntity[i].TransactionFieldGUID;
                            // Copies ContainerItemGUID as is; the null check gives the same value
                            // as a plain assignment.
                            entity.ContainerItemGUID = orderDocDTEntity[i].ContainerItemGUID != null ? orderDocDTEntity[i].ContainerItemGUID : null;
                            // Service lines cost their buyout cost, the same value SellFromStock
                            // received. Other lines use the auto-build rules below, or GPCalc when
                            // not auto-built.
                            if (entity.Type == Convert.ToInt32(StockType.Service))
                            {
                                entity.Cost = orderDocDTEntity[i].BuyoutCost;
                            }
                            else
                            {
                                // Every branch below assigns LPPCost, so the 0 is never the final
                                // cost.
                                decimal LPPCost = 0;
                                if (orderDocDTEntity[i].IsAutoBuild)
                                {
                                    // Auto-built kits always use AutoBuildSC, regardless of the
                                    // GPCalcLPP option.
                                    if (entity.Type == Convert.ToInt32(StockType.Kit))
                                        LPPCost = orderDocDTEntity[i].AutoBuildSC;
                                    else
                                    {
                                        var gpCalcLPP = this._defaultOptions.GPCalcLPP;
                                        // GPCalcLPP 0 takes AutoBuildLRC, 1 takes AutoBuildSC, 2
                                        // takes the larger of LRC and a moving average, 3 prefers
                                        // the moving average, and any other value falls back to
                                        // LRC.
                                        switch (gpCalcLPP)
                                        {
                                            case 0: LPPCost = orderDocDTEntity[i].AutoBuildLRC; break;
                                            case 1: LPPCost = orderDocDTEntity[i].AutoBuildSC; break;
                                            // Option 2 takes the higher of AutoBuildLRC and the
                                            // moving average at the level GPCalcInvLevel picks.
                                            // Example: LRC 12.50 and average 11.00 give 12.50; LRC
                                            // 9 and average 11 give 11. When the two are equal the
                                            // same value results either way.
                                            case 2: var gpCalc = this._defaultOptions.GPCalcInvLevel;
                                                switch (gpCalc)
                                                {
                                                    // Level 0 chooses the average column by
                                                    // IsAutoBuildSameLoc: false uses AutoBuildMALocDef
                                                    // and true uses AutoBuildMALocation.
                                                    case 0:
                                                        {
                                                            if (!orderDocDTEntity[i].IsAutoBuildSameLoc)
                                                            {
                                                                if (orderDocDTEntity[i].AutoBuildLRC > orderDocDTEntity[i].AutoBuildMALocDef)
                                                                    LPPCost = orderDocDTEntity[i].AutoBuildLRC;
                                                                else if (orderDocDTEntity[i].AutoBuildLRC < orderDocDTEntity[i].AutoBuildMALocDef)
                                                                    LPPCost = orderDocDTEntity[i].AutoBuildMALocDef;
                                                                else if (orderDocDTEntity[i].AutoBuildMALocDef == 0)
                                                                    LPPCost = orderDocDTEntity[i].AutoBuildLRC;
                                                                else
                                                                    LPPCost = orderDocDTEntity[i].AutoBuildMALocDef;
                                                            }
                                                            else
                                                            {
                                                                if (orderDocDTEntity[i].AutoBuildLRC > orderDocDTEntity[i].AutoBuildMALocation)
                                                                    LPPCost = orderDocDTEntity[i].AutoBuildLRC;
                                                                else if (orderDocDTEntity[i].AutoBuildLRC < orderDocDTEntity[i].AutoBuildMALocation)
                                                                    LPPCost = orderDocDTEntity[i].AutoBuildMALocation;
                                                                else if (orderDocDTEntity[i].AutoBuildMALocation == 0)
                                                                    LPPCost = orderDocDTEntity[i].AutoBuildLRC;
                                                                else
                                                                    LPPCost = orderDocDTEntity[i].AutoBuildMALocation;
                                                            }
                                                        }
                                                        break;
                                                    // Level 1 compares against the main-location average
                                                    // AutoBuildMAMain.
                                                    case 1:
                                                        {
                                                            if (orderDocDTEntity[i].AutoBuildLRC > orderDocDTEntity[i].AutoBuildMAMain)
                                                                LPPCost = orderDocDTEntity[i].AutoBuildLRC;
                                                            else if (orderDocDTEntity[i].AutoBuildLRC < orderDocDTEntity[i].AutoBuildMAMain)
                                                                LPPCost = orderDocDTEntity[i].AutoBuildMAMain;
                                                            else if (orderDocDTEntity[i].AutoBuildMAMain == 0)
                                                                LPPCost = orderDocDTEntity[i].AutoBuildLRC;
                                                            else
                                                                LPPCost = orderDocDTEntity[i].AutoBuildMAMain;
                                                        }
                                                        break;
                                                    // An unrecognised inventory level uses AutoBuildLRC.
                                                    default: LPPCost = orderDocDTEntity[i].AutoBuildLRC; break;
                                                }
                                                break;
                                            // Option 3 does no comparison: it takes the moving
                                            // average at the chosen level unless that is 0, then
                                            // LRC. Example: average 11 and LRC 12.50 give 11;
                                            // average 0 and LRC 8 give 8.
                                            case 3: var gpCalcPC = this._defaultOptions.GPCalcInvLevel;
                                                switch (gpCalcPC)
                                                {
                                                    case 0:
                                                        {
                                                            if (!orderDocDTEntity[i].IsAutoBuildSameLoc)
                                                            {
                                                                if (orderDocDTEntity[i].AutoBuildMALocDef == 0)
                                                                    LPPCost = orderDocDTEntity[i].AutoBuildLRC;
                                                                else
                                                                    LPPCost = orderDocDTEntity[i].AutoBuildMALocDef;
                                                            }
                                                            else
                                                            {
                                                                if (orderDocDTEntity[i].AutoBuildMALocation == 0)
                                                                    LPPCost = orderDocDTEntity[i].AutoBuildLRC;
                                                                else
                                                                    LPPCost = orderDocDTEntity[i].AutoBuildMALocation;
                                                            }
                                                        }
                                                        break;
                                                    case 1:
                                                        {
                                                            if (orderDocDTEntity[i].AutoBuildMAMain == 0)
                                                                LPPCost = orderDocDTEntity[i].AutoBuildLRC;
                                                            else
                                                                LPPCost = orderDocDTEntity[i].AutoBuildMAMain;
                                                        }
                                                        break;
                                                    default: LPPCost = orderDocDTEntity[i].AutoBuildLRC; break;
                                                }
                                                break;
                                            // Any GPCalcLPP value outside 0 to 3 uses
                                            // AutoBuildLRC.
                                            default: LPPCost = orderDocDTEntity[i].AutoBuildLRC; break;
                                        }
                                    }
                                }
                                else
                                {
                                    // Lines that are not auto-built use GPCalc, the same value
                                    // given to SellFromStock.
                                    LPPCost = orderDocDTEntity[i].GPCalc;
                                }
                                entity.Cost = LPPCost;
                            }

                            // The entity is added before the serial and dimension steps, which
                            // reach it afterwards as SalesEntities[i].
                            SalesEntities.Add(entity);

                            // Raised only after the first delivery-cost line is added, so any
                            // later delivery-cost rows fail the check above.
                            if (orderDocDTEntity[i].DelCost && !isDelCostExist)
                                isDelCostExist = true;

                            // Dimension rows are fetched per included line by document ID, whether
                            // or not the line is serial-tracked; the first row whose DocLineNo
                            // matches this line is used further down.
                            var dimension = await _salesDB.GetDimensionList(orderDocDTEntity[i].OrdDocID);
                            var dimensionList = new ObservableCollection<InvoiceDocDimensionsEntity>(dimension);
                            if (orderDocDTEntity[i].IsInvSerialType)
                            {
                                int LineNo = orderDocDTEntity[i].LineNo;

                                // Serial rows are fetched by document ID and line number, so each
                                // line only sees its own serials.
                                var ispdto = await _salesDB.GetOrderDocDTSerialForMulSOSQConversion(orderDocDTEntity[i].OrdDocID, LineNo);
                                var serials = new ObservableCollection<InvoiceOrderDocDTSerialEntity>(ispdto);


                                // A fresh list per serial line, so the list later stored in
                                // UserData belongs to that line alone.
                                _serialNumbers = new List<SerialNumberEntity>();
                                // When the query returns no serial rows, the entity's SerialOrLot
                                // is left as it was.
                                if (serials != null && serials.Count > 0)
                                {
                                    for (var j = 0; j < serials.Count; j++)
                                    {
                                        SerialNumberEntity Serial = new SerialNumberEntity();
                                        // Status is parsed only for SerialLotType 0 with a
                                        // non-empty status. It needs at least three characters and
                                        // a leading digit; otherwise Substring or Convert throws
                                        // and the outer catch ends the load.
                                        if (serials[j].SerialLotType == 0)
                                        {
                                            if (!string.IsNullOrEmpty(serials[j].Status))
                                            {
                                                // Example: a status "4XY12" gives Status "4XY", Doc
                                                // "XY12", LastStatus1 4 and, when LastDoc is set,
                                                // LastDoc "XY".
                                                string Status = serials[j].Status.Substring(0, 3);
                                                string Doc = serials[j].Status.Substring(1);
                                                int LastStatus1 = Convert.ToInt32(Status.Substring(0, 1));
                                                if (!string.IsNullOrEmpty(Status))
                                                {
                                                    Int32 intOutbound = 0;
                                                    intOutbound = Convert.ToInt32(NorreLio.Palladium.Common.Settings.mEntEnums.PL_SerialNumberStatus.Outbound);
                                                    // LastDoc is recorded unless the serial is outbound
                                                    // and its document part equals this line's OrdDocID.
                                                    if ((LastStatus1 != intOutbound)
                                                     || String.Compare(Doc, orderDocDTEntity[i].OrdDocID) != 0)
                                                        Serial.LastDoc = Status.Substring(1, 2);
                                                }
                                                Serial.LastStatus = LastStatus1;
                                            }
                                        }

                                        Serial.LineNumber = LineNo;
                                        Serial.SerialNumber = serials[j].SerialNumber;
                                        Serial.Quantity = serials[j].Qty;
                                        Serial.Unit = serials[j].Unit;
                                        Serial.IsExpiryDateExists = serials[j].IsExpiryDate;
                                        // ExpiryDate is converted only when the row flags an
                                        // expiry date; otherwise it keeps the entity's default.
                                        if (serials[j].IsExpiryDate)
                                            Serial.ExpiryDate = Convert.ToDateTime(serials[j].ExpiryDate);
                                        Serial.SerialLotType = serials[j].SerialLotType;
                                        Serial.IsDimensionExists = serials[j].IsDimensionExist;
                                        Serial.Dimension = serials[j].Dimension;
                                        this._serialNumbers.Add(Serial);
                                    }



                                    if (this._serialNumbers.Count > 0)
                                    {
                                        // The whole per-line list is attached to the entity, and
                                        // SerialOrLot is marked Assigned.
                                        this.SalesEntities[i].UserData = this._serialNumbers;
                                        this.SalesEntities[i].SerialOrLot = "Assigned";
                                    }
                                    else
                                        this.SalesEntities[i].SerialOrLot = "Unassigned";
                                }
                            }

                            // Only the first matching dimension row is used, so each line gets at
                            // most one profile item.
                            var dimesionData = dimensionList.Where(d => d.DocLineNo == orderDocDTEntity[i].LineNo).FirstOrDefault();
                            if (dimesionData != null)
                            {
                                // A new GUID links the sales line to its
                                // LineDimensionProfileEntity through DocGUID.
                                this.SalesEntities[i].DimensionGUID = Guid.NewGuid();
                                LineDimensionProfileEntity lineDimentionProfile = new LineDimensionProfileEntity();
                                lineDimentionProfile.DocGUID = this.SalesEntities[i].DimensionGUID;
                                DimensionsEntity dimProfileData = new DimensionsEntity();
                                dimProfileData.LineNo = dimesionData.DimLineNo;
                                dimProfileData.ColNo = dimesionData.DimColNo;
                                dimProfileData.Value = dimesionData.Value;
                                dimProfileData.ColHeading = dimesionData.DimColHeading;
                                dimProfileData.Visible = dimesionData.IsVisible;
                                dimProfileData.AllowEditing = dimesionData.IsAllowEditing;
                                lineDimentionProfile.ProfileItems.Add(dimProfileData);
                                if (this.DimensionsList == null)
                                    this.DimensionsList = new List<LineDimensionProfileEntity>();
                                this.DimensionsList.Add(lineDimentionProfile);
                            }
                        }
                    }

                    // These steps sit inside the detail-row loop, so they run once per detail row,
                    // after that row's entity has been added. An empty detail result skips them
                    // entirely, along with the stepping call at the end.
                    TotalMarginPercentage = Common.Helpers.CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue, false, WSTransactionType.Sales);

                    GetImageCount();
                    // Awaited before terms are resolved, so TermsList is looked up only after the
                    // customer settings call completes; an unmatched term leaves SelectedTerms
                    // null.
                    await RetrieveCustomerSettings(true);
                    this.SelectedTerms = TermsList.Where(t => t == term).FirstOrDefault();

                    // Only foreign documents reload the exchange rate; local ones keep the
                    // ExchangeValue copied from the header.
                    if (isForeign)
                        LoadExchangeRate();

                    // Each line with a part number replays a quantity edit through GridAfterEdit.
                    // Lines without one are removed, and lineIndex is stepped back so the line
                    // that shifts into the slot is still visited. Example: lines [A, null, B] edit
                    // A, remove the null line, then edit B at index 1.
                    for (int lineIndex = 0; lineIndex < SalesEntities.Count; lineIndex++)
                    {
                        if (SalesEntities[lineIndex].Number != null)
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), lineIndex, true, false, false, false, false, false, false, false);
                        if (SalesEntities[lineIndex].Number == null)
                        {
                            SalesEntities.Remove(SalesEntities[lineIndex]);
                            lineIndex--;
                        }
                    }
                    LockDownAfterRecord();
                    // With line-level sales persons and no person chosen from the header, the
                    // default sales person name is applied.
                    if (IsSPLineLevel && SalesPersonsList.Count > 0 && string.IsNullOrEmpty(SelectedSalesPerson))
                    {
                        this.SelectedSalesPerson = this._defaultSalesPersonName;
                    }
                    IsSalesPersonEnabled = true;
                    AfterLockDownAfterRecord();
                    var isAssign = true;
                    // Advances the document stepper; only this first hop passes isAssign true.
                    LastDocNumber_PickTickets_ShowResult(isFromMulSOSQsForConversion: true, isAssign: isAssign);
                }
            }
            catch (Exception ex)
            {
                // Any exception from the load, including those from awaited calls, is shown to the
                // user here rather than rethrown.
                CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Starts at -1 so the first increment yields index 0; it keeps its value between calls.
        /// </summary>
        private int _mulSOSQDocCount = -1;
        /// <summary>
        /// Empty until the first stepping call fills it with the split document numbers.
        /// </summary>
        private List<string> _mulSOSQNumbers = new List<string>();
        /// <summary>
        /// Holds the combined, unsplit number so it can be put back into _existingSOSQNumber once
        /// the list is exhausted.
        /// </summary>
        private string _mulSOSQTemporaryNumber = string.Empty;

        /// <summary>
        /// This walks the comma-separated document numbers one index at a time. Numbers containing
        /// "QU" are passed over by calling the method again. When the index reaches the end of the
        /// list, the original number is restored and the method finishes through
        /// SNLotCancelled_PaymentTerm. The list and index are kept between calls.
        /// </summary>
        private void LastDocNumber_PickTickets_ShowResult(bool isFromMulSOSQsForConversion = false, bool isAssign = false)
        {
            string originalDocNumber = _mulSOSQTemporaryNumber;
            int Index = _mulSOSQDocCount;
            List<string> docNumbers = new List<string>();
            List<string> docNumberList = _mulSOSQNumbers;
            // The list is seeded only when it is still null or empty, normally on the first call.
            if (docNumberList == null || docNumberList.Count == 0)
            {
                // Quotes are stripped before splitting, e.g. "'A1','B2'" becomes ["A1", "B2"]; any
                // spaces around the commas remain part of the entries.
                docNumbers.AddRange(_existingSOSQNumber.Replace("'", "").Split(new[] { ',' }));
                docNumberList = new List<string>(docNumbers);
                originalDocNumber = _existingSOSQNumber;
                _mulSOSQNumbers = docNumberList;
                _mulSOSQTemporaryNumber = originalDocNumber;
            }
            // The advanced index is stored before branching, so a recursive call continues from
            // the next entry.
            Index++;
            _mulSOSQDocCount = Index;
            // Example with three entries where the middle one contains "QU": the first call
            // handles index 0, the next call skips index 1 and recurses to index 2, and a further
            // call reaches 3, restores the combined number and finishes through
            // SNLotCancelled_PaymentTerm.
            if (Index == docNumberList.Count)
            {
                _existingSOSQNumber = originalDocNumber;
                this.SNLotCancelled_PaymentTerm(false);
                return;
            }
            else
            {
                _existingSOSQNumber = docNumberList[Index];
                // Entries containing "QU" are skipped by recursing. On the conversion path the
                // recursive call keeps isFromMulSOSQsForConversion but drops isAssign to false;
                // consecutive such entries deepen the recursion by one call each.
                if (_existingSOSQNumber.Contains("QU"))
                {
                    if (isFromMulSOSQsForConversion)
                    {
                        this.LastDocNumber_PickTickets_ShowResult(true, false);
                    }
                    else
                    {
                        this.LastDocNumber_PickTickets_ShowResult();
                    }
                    return;
                }
            }
            // A non-skipped entry is handed on with the full list and both flags;
            // _existingSOSQNumber now holds just this entry.
            CallForPickTicketsForMulSOSQDocs(docNumberList, isFromMulSOSQsForConversion, isAssign);
        }
        #endregion
        #endregion
    }
}
