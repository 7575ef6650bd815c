/*
 * Loads an existing sales document, and optionally a chosen subset of its lines, into the sales
 * view model so it can be saved as a new document of the current transaction type. The first phase
 * reads the header and line rows from _salesDB and copies them into view-model properties and
 * SalesEntities. It then adds dimension profiles, stock checks, image counts and serial
 * assignments, each keyed back to the source line number. Any failure in that phase shows an
 * error, clears the form and returns. A second phase gives the form a fresh document number,
 * reapplies customer settings and re-enables the editing controls. _isDontCalcTotals and IsPosted
 * stay set through the first phase and are reset at the start of the second or in the first catch.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;

using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using NorreLio.Palladium.Common.Tax;

using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {

        /// <summary>
        /// The logic to load document required for doc conversion
        /// </summary>
        /// <param name="docNumber"></param>
        private async void LoadDocumentForConversion(string docNumber, SalesDocPickerViewModel salesDocPickerViewModel, ARSalesType TransType)
        {

            #region File Attachments
            // Attached files are set from the source number before anything else, so they are in
            // place even if the load below fails and the form is cleared.
            SetAttachedFiles(docNumber);
            #endregion

            #region Initialization
            // The deserialize flag is reset for each load, so a tax-object cast failure in an
            // earlier conversion does not stop tax objects from being read for this document.
            _isDeserializeExceptionForDocConversion = false;
            bool isForeign = false;
            string storeNumber = string.Empty, term = string.Empty, delMethod = string.Empty;
            Dictionary<int, decimal> LineNumbersQty = new Dictionary<int, decimal>();
            string LineNosCommaSeparated = string.Empty;
            IsLoadingOrConverting = true;
            // _isDontCalcTotals stays true while fields are copied in one by one; it is set back
            // to false either by the first catch or at the start of the tax and totals block.
            _isDontCalcTotals = true;
            IsPosted = true;
            // _existingSOSQNumber keeps the source document number for the header, line and serial
            // queries. DocNumber is later replaced by a new number, so those queries must use this
            // field instead.
            _existingSOSQNumber = docNumber;
            #endregion

            try
            {
                #region Set Documents from Document Details
                // Picker selections are used only when the picker was opened for the same
                // transaction type as this view model; otherwise LineNumbersQty stays empty and
                // every remaining line is loaded.
                if (TransType == _transactionType && salesDocPickerViewModel.DetailsList != null && salesDocPickerViewModel.DetailsList.Count > 0)
                {
                    foreach (ConvertSalesOrderDTDetails line in salesDocPickerViewModel.DetailsList)
                    {
                        if (line.blnSelected == true)
                        {
                            // Each selected line maps its line number to the quantity to invoice.
                            // A line number that appears twice makes Add throw ArgumentException,
                            // which the outer catch reports before clearing the form.
                            LineNumbersQty.Add(line.intLineNo, Convert.ToDecimal(line.decInvoiceQty));
                            LineNosCommaSeparated += line.intLineNo + ",";
                        }
                    }
                }
                #endregion

                #region Set OrderDoctEntities
                SalesEntities = new ObservableCollection<SalesEntity>();

                OrderDocEntity orderDocEntity = new OrderDocEntity();
                // GetOrderDoc may give null; each header section below checks orderDocEntity for
                // null on its own, so a missing header leaves those fields as they were while the
                // lines still load.
                orderDocEntity = await _salesDB.GetOrderDoc(_existingSOSQNumber);

                if (LineNumbersQty != null && LineNumbersQty.Count > 0)
                {
                    // Drops the trailing comma added in the loop, for example "3,7," becomes
                    // "3,7". With no selection the string stays empty and is passed to the line
                    // query as is.
                    LineNosCommaSeparated = LineNosCommaSeparated.Remove(LineNosCommaSeparated.LastIndexOf(","));
                }

                // The gross-profit calculation options and the default inventory location are
                // passed to the query along with the source number and line list; the cost
                // branches below read the cost columns it returns.
                IEnumerable<OrderDocDTEntity> orderDocDTObj = await _salesDB.GetOrderDocDTForLoadDoc(_existingSOSQNumber, LineNosCommaSeparated, DefaultOptions.GPCalcInvLevel, DefaultOptions.GPCalcLPP, DefaultInvLocation);
                // OrderBy on a bool puts false before true and keeps the original order within
                // each group. Ordinary sales rows therefore come first, and discount-tax and
                // delivery-cost rows follow in their loaded order.
                ObservableCollection<OrderDocDTEntity> orderDocDTEntity = new ObservableCollection<OrderDocDTEntity>(orderDocDTObj.OrderBy(x => x.DiscountTax || x.DelCost));
                #endregion

                #region Set Conversion Document Number
                if (orderDocEntity != null)
                {
                    isForeign = orderDocEntity.IsForeign;
                    DocNumber = orderDocEntity.DocumentNumber;
                    // convertDocNum keeps the source number after DocNumber is replaced by the
                    // next document number in the second phase.
                    convertDocNum = orderDocEntity.DocumentNumber;
                    DocumentEntity objDocumentEntity = new DocumentEntity();
                    objDocumentEntity.DocumentNumber = orderDocEntity.DocumentNumber;

                    // The source document's records are looked up by number and saved under
                    // _tempGuid, tying them to this editing session.
                    List<DocumentEntity> lDocument = new List<DocumentEntity>(await _freehandQuotesDB.DocumentsSearch(objDocumentEntity));
                    await _salesDB.SaveDocumentData(lDocument, _tempGuid);
                    if (orderDocEntity.DocumentNumber != null)
                    {
                        // A source number starting with "CR" marks a credit-request conversion.
                        // That flag later zeroes SOQty and SOQtyRemain on each line and hides the
                        // bookmark check box.
                        _isCreditRequestConvert = orderDocEntity.DocumentNumber.StartsWith("CR");
                    }
                }
                #endregion

                #region Set Date and Amounts
                if (orderDocEntity != null)
                {
                    // If assigning the required date throws, the catch widens the range so that it
                    // contains the date: MaxRequiredDate is raised when it is earlier,
                    // MinRequiredDate is set to the date, and the assignment is tried again.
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

                    // An empty reference on the source falls back to the source document number,
                    // so the converted document still points back to where it came from.
                    if (string.IsNullOrEmpty(orderDocEntity.Reference))
                    {
                        Reference = _existingSOSQNumber;
                    }
                    else
                    {
                        Reference = orderDocEntity.Reference;
                    }
                    // Foreign documents take the foreign-currency columns for subtotal, VAT and
                    // total; the same isForeign choice is made for discount, delivery cost,
                    // prices, tax and line amounts below.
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

                    // With a department on the source, this picks the first list entry whose text
                    // contains that department number, which is null when none does; with no
                    // department it takes the first entry in the list.
                    if (DepartmentList != null && DepartmentList.Count > 0)
                    {
                        SelectedDepartment = orderDocEntity.Dept.HasValue ? DepartmentList.Where(x => x.Contains(orderDocEntity.Dept.ToString())).FirstOrDefault() : DepartmentList[0];
                    }

                }
                #endregion

                #region Set Optional Fields

                if (orderDocEntity != null)
                {
                    // Optional fields 0 to 11 are kept only when the value appears in the matching
                    // FieldDataList entry, otherwise they are cleared to null; 12 and 13 are
                    // copied without a check. FieldDataList needs at least 12 entries here, or
                    // indexing throws.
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
                    OptionalField12 = orderDocEntity.Field13;
                    OptionalField13 = orderDocEntity.Field14;
                }

                #endregion

                #region Set Total Discount and Delivery Cost

                if (orderDocEntity != null)
                {
                    if (orderDocEntity.DiscountPercentage > 0)
                    {
                        // _isDiscountSetOnCust is true only for the DiscountPercent assignment and
                        // is cleared right after it; the percentage is applied only when it is
                        // above zero.
                        _isDiscountSetOnCust = true;
                        DiscountPercent = orderDocEntity.DiscountPercentage;
                        _isDiscountSetOnCust = false;
                    }
                    // _overAllDisc always receives the source percentage, zero included, while
                    // DiscountPercent above was set only for positive values.
                    _overAllDisc = orderDocEntity.DiscountPercentage;
                    Discount = !isForeign ? orderDocEntity.DiscountAmount : orderDocEntity.DiscountAmountForeign;

                    SalesFQDocNumber = orderDocEntity.OrdFQDocID != null ? orderDocEntity.OrdFQDocID : string.Empty;
                    // A status code with no match in StatusTypeList leaves SelectedStatusType
                    // null, the same as having no code at all.
                    SelectedStatusType = !string.IsNullOrEmpty(orderDocEntity.StatusTypeCode) ? StatusTypeList.Where(a => a.StatusTypeCode == orderDocEntity.StatusTypeCode).FirstOrDefault() : null;
                    IsBookmarkChecked = orderDocEntity.Bookmark;
                    SelectedCreditNote = !string.IsNullOrEmpty(orderDocEntity.CNReasonCode) ? orderDocEntity.CNReasonCode : string.Empty;
                    if (DefaultOptions.ActivateProcessingDocument)
                    {
                        Weight = orderDocEntity.TotalWeight;
                        Volumetric = orderDocEntity.TotalVolWeight;
                    }
                    DeliveryCost = !isForeign ? orderDocEntity.DeliveryCost : orderDocEntity.DeliveryCostForeign;
                    // Any failure while choosing the delivery location is swallowed here.
                    // storeNumber is still recorded first, so the second phase applies the same
                    // store again after the customer locations are reloaded.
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
                    if (!string.IsNullOrEmpty(orderDocEntity.EDI))
                    {
                        EDI = orderDocEntity.EDI;
                    }
                    else
                    {
                        EDI = string.Empty;
                    }
                }

                #endregion

                #region Set OrderDoctEntity
                // index counts only ordinary sales rows and becomes their 1-based RowId. For rows
                // [sale, sale, discount-tax] the RowIds are 1 and 2, and the discount-tax row gets
                // none.
                int index = 0;
                if (orderDocDTEntity != null && orderDocDTEntity.Count > 0)
                {
                    for (int i = 0; i < orderDocDTEntity.Count; i++)
                    {
                        // Discount-tax rows set DiscountVAT only, and delivery-cost rows go to
                        // DeliveryCostList; neither adds a SalesEntity. Each sales row resets
                        // DiscountVAT to 0, and because of the ordering above the discount-tax
                        // value is written after every reset and stays.
                        if (orderDocDTEntity[i].DiscountTax)
                        {
                            DiscountVAT = !isForeign ? orderDocDTEntity[i].LineTaxAmt : orderDocDTEntity[i].LineTaxAmtF; 
                        }
                        else if (orderDocDTEntity[i].DelCost)
                        {
                            if (!isForeign)
                            {
                                DeliveryCostList.Add(new DeliveryCostsEntity() { IsInclude = true, PartNumber = orderDocDTEntity[i].PartNumber, PartDescription = orderDocDTEntity[i].PartDesc, DeliveryCost = orderDocDTEntity[i].PriceEaInc, TaxCode = orderDocDTEntity[i].TaxCode, BillingMethod = orderDocDTEntity[i].BillingMethod });
                            }
                            else
                            {
                                DeliveryCostList.Add(new DeliveryCostsEntity() { IsInclude = true, PartNumber = orderDocDTEntity[i].PartNumber, PartDescription = orderDocDTEntity[i].PartDesc, DeliveryCost = orderDocDTEntity[i].EaIncTaxF, TaxCode = orderDocDTEntity[i].TaxCode, BillingMethod = orderDocDTEntity[i].BillingMethod });
                            }
                        }
                        else
                        {
                            index++;
                            if (!isForeign)
                            {
                                // The zero-price warning flag is true when the loaded unit price
                                // is 0. Each sales row overwrites it, so after the loop it holds
                                // the result for the last sales row.
                                _isShowWarning = orderDocDTEntity[i].PriceEaInc == 0 ? true : false;
                            }
                            else
                            {
                                _isShowWarning = orderDocDTEntity[i].EaIncTaxF == 0 ? true : false;
                            }
                            DiscountVAT = 0;
                            clTaxExemptions ExemptionsColl = new clTaxExemptions();
                            // A new tax line is built for each row from the current TaxCodes and
                            // CustomerExemptions with its own empty exemptions collection. It
                            // stays on the line unless a stored tax object deserializes without
                            // error.
                            clTaxLine TaxLineObj = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref ExemptionsColl);

                            // A SerializationException keeps the new tax line for this row. A cast
                            // error with the known message sets the flag, so deserialization is
                            // skipped for every later row in this load.
                            if (!_isDeserializeExceptionForDocConversion && orderDocDTEntity[i].TaxObj != null)
                            {
                                try
                                {
                                    TaxLineObj = modTxFunctions.TaxObjectDeserialize(orderDocDTEntity[i].TaxObj);
                                }
                                catch (SerializationException)
                                {

                                }
                                catch (Exception error)
                                {
                                    if (error.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                    {
                                        _isDeserializeExceptionForDocConversion = true;
                                    }
                                }
                            }


                            bool isSerialDimension = false;
                            // The serial flag depends on the target type: QuickInvoice and LayBy
                            // use IsDimensionExist, Invoice and POSInvoice use IsInvSerialType,
                            // and every other type leaves it false.
                            if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.POSInvoice || _transactionType == ARSalesType.QuickInvoice || _transactionType == ARSalesType.LayBy)
                            {
                                if (_transactionType == ARSalesType.QuickInvoice || _transactionType == ARSalesType.LayBy)
                                {
                                    if (orderDocDTEntity[i].IsDimensionExist)
                                    {
                                        isSerialDimension = orderDocDTEntity[i].IsDimensionExist;
                                    }
                                    else
                                    {
                                        isSerialDimension = false;
                                    }
                                }
                                else
                                {
                                    isSerialDimension = orderDocDTEntity[i].IsInvSerialType;
                                }
                            }

                            // SalesEntities is indexed by i, the position in orderDocDTEntity, so
                            // the two lists stay aligned only while every earlier row also added
                            // an entry. Discount-tax and delivery-cost rows add nothing here, so
                            // they are ordered after all sales rows when the rows are loaded.
                            SalesEntities.Add(new SalesEntity());
                            SalesEntities[i].LineNumber = orderDocDTEntity[i].LineNo;
                            SalesEntities[i].RowId = index;
                            SalesEntities[i].Number = orderDocDTEntity[i].PartNumber;
                            SalesEntities[i].Location = orderDocDTEntity[i].Location;
                            SalesEntities[i].OldLocation = orderDocDTEntity[i].Location;
                            SalesEntities[i].Description = orderDocDTEntity[i].PartDesc;

                            // When picker selections exist, quantity comes from the selected
                            // invoice quantity; otherwise from the quantity remaining. If a
                            // returned row's LineNo was not selected, the lookup throws
                            // KeyNotFoundException, which goes to the outer catch.
                            if (LineNumbersQty.Count > 0)
                            {
                                SalesEntities[i].Qty = LineNumbersQty[orderDocDTEntity[i].LineNo];
                                SalesEntities[i].OldQty = LineNumbersQty[orderDocDTEntity[i].LineNo];
                            }
                            else
                            {
                                SalesEntities[i].Qty = orderDocDTEntity[i].QtyRemaining;
                                SalesEntities[i].OldQty = orderDocDTEntity[i].QtyRemaining;
                            }
                            SalesEntities[i].OrigQtyRemain = orderDocDTEntity[i].QtyRemaining;
                            SalesEntities[i].Unit = orderDocDTEntity[i].Unit;
                            SalesEntities[i].Type = orderDocDTEntity[i].Type;
                            SalesEntities[i].Price = !isForeign ? orderDocDTEntity[i].PriceEaInc : orderDocDTEntity[i].EaIncTaxF;
                            SalesEntities[i].OrigPrice = !isForeign ? orderDocDTEntity[i].PriceEaInc : orderDocDTEntity[i].EaIncTaxF;
                            SalesEntities[i].TaxCode = !string.IsNullOrEmpty(orderDocDTEntity[i].TaxCode) ? orderDocDTEntity[i].TaxCode : string.Empty;
                            SalesEntities[i].Tax = !isForeign ? orderDocDTEntity[i].LineTaxAmt : orderDocDTEntity[i].LineTaxAmtF;
                            SalesEntities[i].Amount = !isForeign ? orderDocDTEntity[i].LineTotInc : orderDocDTEntity[i].TotIncTaxF;
                            SalesEntities[i].TaxObject = TaxLineObj;
                            SalesEntities[i].Inv1 = orderDocDTEntity[i].InvField1;
                            SalesEntities[i].Inv2 = orderDocDTEntity[i].InvField2;
                            SalesEntities[i].Inv3 = orderDocDTEntity[i].InvField3;
                            SalesEntities[i].Inv4 = orderDocDTEntity[i].InvField4;
                            SalesEntities[i].Inv5 = orderDocDTEntity[i].InvField5;
                            SalesEntities[i].Inv6 = orderDocDTEntity[i].InvField6;
                            SalesEntities[i].Line1 = orderDocDTEntity[i].LineField1;
                            SalesEntities[i].Line2 = orderDocDTEntity[i].LineField2;
                            SalesEntities[i].Line3 = orderDocDTEntity[i].LineField3;
                            SalesEntities[i].Line4 = orderDocDTEntity[i].LineField4;
                            SalesEntities[i].Line5 = orderDocDTEntity[i].LineField5;
                            SalesEntities[i].Line6 = orderDocDTEntity[i].LineField6;
                            SalesEntities[i].Line7 = orderDocDTEntity[i].LineField7;
                            SalesEntities[i].Line8 = orderDocDTEntity[i].LineField8;
                            SalesEntities[i].Line9 = orderDocDTEntity[i].LineField9;
                            SalesEntities[i].Line10 = orderDocDTEntity[i].LineField10;
                            SalesEntities[i].Line11 = orderDocDTEntity[i].LineField11;
                            SalesEntities[i].Line12 = orderDocDTEntity[i].LineField12;
                            SalesEntities[i].DiscountPercentage = orderDocDTEntity[i].LineDiscPerc;
                            SalesEntities[i].OrigDiscountPercent = orderDocDTEntity[i].LineDiscPerc;
                            SalesEntities[i].Discount = !isForeign ? orderDocDTEntity[i].LineDiscAmt : orderDocDTEntity[i].LineDiscAmtF;
                            SalesEntities[i].IsDiscountTAX = orderDocDTEntity[i].DiscountTax;
                            SalesEntities[i].ProjectName = orderDocDTEntity[i].ProjNumber;
                            SalesEntities[i].StockQty = orderDocDTEntity[i].StockQtyRemain;
                            SalesEntities[i].StockUnit = orderDocDTEntity[i].StockUnit;
                            SalesEntities[i].OrigSOQtyStock = orderDocDTEntity[i].StockQty;
                            SalesEntities[i].IsInventorySerial = isSerialDimension;
                            SalesEntities[i].RemainOnSO = orderDocDTEntity[i].StockQtyRemain;
                            // Buy-out lines take BuyoutCost as the sell-from-stock value; all
                            // other types take GPCalc.
                            SalesEntities[i].SellFromStock = orderDocDTEntity[i].Type == Convert.ToInt32(PalladiumEnums.NonInvLineType.BuyOut) ? orderDocDTEntity[i].BuyoutCost : orderDocDTEntity[i].GPCalc;
                            // Salesperson and previous salesperson are copied only when
                            // salespeople are kept at line level; otherwise both are empty.
                            SalesEntities[i].SalesPerson = IsSPLineLevel ? !string.IsNullOrEmpty(orderDocDTEntity[i].SalesName) ? orderDocDTEntity[i].SalesName : string.Empty : string.Empty;
                            SalesEntities[i].PreviousSalesperson = IsSPLineLevel ? !string.IsNullOrEmpty(orderDocDTEntity[i].SalesName) ? orderDocDTEntity[i].SalesName : string.Empty : string.Empty;
                            // GetLineMarginPercentage receives the grid index i, so the entry at i
                            // must already be in SalesEntities; Cost is assigned further down in
                            // this row.
                            SalesEntities[i].MarginPercentage = GetLineMarginPercentage(i);
                            SalesEntities[i].IsVoucherEnabled = orderDocDTEntity[i].IsVoucherEnabled;
                            SalesEntities[i].VoucherCode = orderDocDTEntity[i].VoucherCode;

                            SalesEntities[i].DimensionProfile = orderDocDTEntity[i].DimProCode;
                            SalesEntities[i].SOQty =        _isCreditRequestConvert ? 0 : orderDocDTEntity[i].Qty; 
                            SalesEntities[i].SOQtyRemain = _isCreditRequestConvert ? 0 : orderDocDTEntity[i].QtyRemaining; 
                            SalesEntities[i].Extended = orderDocDTEntity[i].PartExtendedDesc;
                            // The source kind is found by substring, not prefix: an OrdDocID
                            // containing "SO", "LB" or "CR" anywhere marks a sales-order-type
                            // source and fills SODocNum, and any other ID is treated as a quote
                            // and fills SQDocNum. OrdDocID must not be null here.
                            SalesEntities[i].IsSOToSI = orderDocDTEntity[i].OrdDocID.Contains("SO") || orderDocDTEntity[i].OrdDocID.Contains("LB") || orderDocDTEntity[i].OrdDocID.Contains("CR") ? true : false;
                            SalesEntities[i].IsSQToSI = orderDocDTEntity[i].OrdDocID.Contains("SO") || orderDocDTEntity[i].OrdDocID.Contains("LB") || orderDocDTEntity[i].OrdDocID.Contains("CR") ? false : true;
                            SalesEntities[i].SODocNum = (orderDocDTEntity[i].OrdDocID.Contains("SO") || orderDocDTEntity[i].OrdDocID.Contains("LB") || orderDocDTEntity[i].OrdDocID.Contains("CR") ? orderDocDTEntity[i].OrdDocID : string.Empty);
                            SalesEntities[i].SQDocNum = (orderDocDTEntity[i].OrdDocID.Contains("SO") || orderDocDTEntity[i].OrdDocID.Contains("LB") || orderDocDTEntity[i].OrdDocID.Contains("CR") ? string.Empty : orderDocDTEntity[i].OrdDocID);
                            SalesEntities[i].IsMarginOverride = true;
                            SalesEntities[i].ItemWeight = DefaultOptions.ActivateProcessingDocument ? orderDocDTEntity[i].ItemWeight : 0;
                            SalesEntities[i].VolumetricWeight = DefaultOptions.ActivateProcessingDocument ? orderDocDTEntity[i].VolumetricWeight : 0;
                            SalesEntities[i].UnitOfMeasureWeight = orderDocDTEntity[i].UnitOfMeasure;
                            SalesEntities[i].IsContainerItem = orderDocDTEntity[i].ContainerItem;
                            SalesEntities[i].IsUpsellItem = false;
                            SalesEntities[i].IsUpsellItemLaunched = false;
                            SalesEntities[i].IsCostDel = orderDocDTEntity[i].DelCost;
                            SalesEntities[i].BillingMethod = orderDocDTEntity[i].BillingMethod;
                            SalesEntities[i].IsSerialDimension = orderDocDTEntity[i].IsDimensionExist;
                            // A stored all-zero GUID is replaced with a new one, so each line ends
                            // up with a non-empty TransactionFieldGUID; lines that have dimensions
                            // get another new GUID later.
                            SalesEntities[i].TransactionFieldGUID = (Convert.ToString(orderDocDTEntity[i].TransactionFieldGUID)) != "00000000-0000-0000-0000-000000000000" ? orderDocDTEntity[i].TransactionFieldGUID : Guid.NewGuid();
                            SalesEntities[i].ContainerItemGUID = orderDocDTEntity[i].ContainerItemGUID == null ? (Guid?)null : orderDocDTEntity[i].ContainerItemGUID;

                            #region Set Cost
                            // Cost rules: buy-out lines use BuyoutCost, lines not auto-built use
                            // GPCalc, auto-built serialable lines use AutoBuildSC, and other
                            // auto-built lines are chosen by the GPCalcLPP and GPCalcInvLevel
                            // options below.
                            if (SalesEntities[i].Type == Convert.ToInt32(PalladiumEnums.NonInvLineType.BuyOut))
                            {
                                SalesEntities[i].Cost = orderDocDTEntity[i].BuyoutCost;
                            }
                            else
                            {
                                decimal LineCost = 0;
                                if (!orderDocDTEntity[i].IsAutoBuild)
                                {
                                    LineCost = orderDocDTEntity[i].GPCalc;
                                }
                                else
                                {
                                    if (SalesEntities[i].Type == Convert.ToInt32(PalladiumEnums.NonInvLineType.Serialable))
                                    {
                                        LineCost = orderDocDTEntity[i].AutoBuildSC;
                                    }
                                    else
                                    {
                                        switch (DefaultOptions.GPCalcLPP)
                                        {
                                            case 0: //LRC
                                                LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                break;
                                            case 1: //SC
                                                LineCost = orderDocDTEntity[i].AutoBuildSC;
                                                break;
                                            case 2: // WA LOC_DEF
                                                switch (DefaultOptions.GPCalcInvLevel)
                                                {
                                                    case 0: // LOC
                                                        // Mode 2 takes the larger of AutoBuildLRC and the
                                                        // moving average for the inventory level. For
                                                        // example, LRC 12 and average 10 gives 12, and LRC 8
                                                        // and average 10 gives 10. When both are equal the
                                                        // equal value is taken, including 0.
                                                        // IsAutoBuildSameLoc chooses between the
                                                        // location-default and location averages.
                                                        if (!orderDocDTEntity[i].IsAutoBuildSameLoc)
                                                        {
                                                            if (orderDocDTEntity[i].AutoBuildLRC > orderDocDTEntity[i].AutoBuildMALocDef)
                                                            {
                                                                LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                            }
                                                            else if (orderDocDTEntity[i].AutoBuildLRC < orderDocDTEntity[i].AutoBuildMALocDef)
                                                            {
                                                                LineCost = orderDocDTEntity[i].AutoBuildMALocDef;
                                                            }
                                                            else if (orderDocDTEntity[i].AutoBuildMALocDef == 0)
                                                            {
                                                                LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                LineCost = orderDocDTEntity[i].AutoBuildMALocDef;
                                                            }
                                                        }
                                                        else
                                                        {
                                                            if (orderDocDTEntity[i].AutoBuildLRC > orderDocDTEntity[i].AutoBuildMALocation)
                                                            {
                                                                LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                            }
                                                            else if (orderDocDTEntity[i].AutoBuildLRC < orderDocDTEntity[i].AutoBuildMALocation)
                                                            {
                                                                LineCost = orderDocDTEntity[i].AutoBuildMALocation;
                                                            }
                                                            else if (orderDocDTEntity[i].AutoBuildMALocation == 0)
                                                            {
                                                                LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                LineCost = orderDocDTEntity[i].AutoBuildMALocation;
                                                            }
                                                        }
                                                        break;
                                                    case 1: // MAIN
                                                        if (orderDocDTEntity[i].AutoBuildLRC > orderDocDTEntity[i].AutoBuildMAMain)
                                                        {
                                                            LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                        }
                                                        else if (orderDocDTEntity[i].AutoBuildLRC < orderDocDTEntity[i].AutoBuildMAMain)
                                                        {
                                                            LineCost = orderDocDTEntity[i].AutoBuildMAMain;
                                                        }
                                                        else if (orderDocDTEntity[i].AutoBuildMAMain == 0)
                                                        {
                                                            LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            LineCost = orderDocDTEntity[i].AutoBuildMAMain;
                                                        }
                                                        break;
                                                    default:
                                                        LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                        break;
                                                }
                                                break;
                                            case 3: // Non WA LOC_DEF
                                                switch (DefaultOptions.GPCalcInvLevel)
                                                {
                                                    case 0: // LOC
                                                        // Mode 3 uses the moving average for the inventory
                                                        // level unless it is 0, in which case it falls back
                                                        // to AutoBuildLRC. For example, average 0 and LRC 5
                                                        // gives 5, and average 7 and LRC 5 gives 7.
                                                        if (!orderDocDTEntity[i].IsAutoBuildSameLoc)
                                                        {
                                                            if (orderDocDTEntity[i].AutoBuildMALocDef == 0)
                                                            {
                                                                LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                LineCost = orderDocDTEntity[i].AutoBuildMALocDef;
                                                            }
                                                        }
                                                        else
                                                        {
                                                            if (orderDocDTEntity[i].AutoBuildMALocation == 0)
                                                            {
                                                                LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                LineCost = orderDocDTEntity[i].AutoBuildMALocation;
                                                            }
                                                        }
                                                        break;
                                                    case 1: // MAIN
                                                        if (orderDocDTEntity[i].AutoBuildMAMain == 0)
                                                        {
                                                            LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            LineCost = orderDocDTEntity[i].AutoBuildMAMain;
                                                        }
                                                        break;
                                                    default:
                                                        LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                        break;
                                                }
                                                break;
                                            default:
                                                // Unknown GPCalcLPP values, like unknown inventory
                                                // levels inside modes 2 and 3, fall back to
                                                // AutoBuildLRC.
                                                LineCost = orderDocDTEntity[i].AutoBuildLRC;
                                                break;
                                        }
                                    }
                                }
                                SalesEntities[i].Cost = LineCost;
                            }
                            #endregion

                        }
                    }
                }
                #endregion

                #region Set Dimension
                if (DimensionsList != null && DimensionsList.Count > 0)
                {
                    // Dimension profiles from any earlier load are cleared, so only this
                    // document's lines are listed.
                    DimensionsList.Clear();
                }
                // DocNumber still holds the source document number here, as set from the header;
                // it is replaced by the next number only in the second phase.
                IEnumerable<InvoiceDocDimensionsEntity> dimensionList = await _salesDB.GetDimensionList(DocNumber);
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    #region Check for Available Qty
                    // The stock check runs only for QuickInvoice and LayBy inventory lines when
                    // SOUnavailable is nonzero. A failed lookup counts as 0 available. Only
                    // SOUnavailable 2 stops the load: for example, 3 available against StockQty 5
                    // gives -2 and throws, and the outer catch reports it and clears the form.
                    if (_transactionType == ARSalesType.QuickInvoice || _transactionType == ARSalesType.LayBy)
                    {
                        if (DefaultOptions.SOUnavailable != 0 && SalesEntities[i].Type == Convert.ToInt32(PalladiumEnums.NonInvLineType.Inventory))
                        {
                            decimal availQty = 0;
                            try
                            {
                                availQty = await _salesDB.GetStockAvail(SalesEntities[i].Number, SalesEntities[i].Location, true);
                            }
                            catch
                            {
                                availQty = 0;
                            }
                            if ((availQty - SalesEntities[i].StockQty) < 0 && DefaultOptions.SOUnavailable == 2)
                            {
                                var sourceName = _transactionType == ARSalesType.QuickInvoice ? "Sales Order" : "Lay-By";
                                throw new InvalidUserOperationException(string.Format(ExceptionMessage.SystemAdminTransactionCancelled, SalesEntities[i].Number, sourceName));
                            }
                        }

                    }
                    #endregion
                    int resultCount = await _salesDB.GetInvImageCount(SalesEntities[i].Number);
                    SalesEntities[i].ImageCount = resultCount;
                    // IsViewImagesEnabled is overwritten for every line, so after the loop it
                    // reflects the image count of the last line only.
                    IsViewImagesEnabled = resultCount > 0 ? true : false;
                    // Each line takes every dimension row with its line number. The line then
                    // gets a new GUID, and the dimension profile is tied to that GUID rather than
                    // to the loaded one.
                    var value = dimensionList.Where(x => x.DocLineNo == SalesEntities[i].LineNumber).FirstOrDefault();

                    // Lines with no dimension rows keep their GUID and add no profile. Count()
                    // enumerates the dimension rows again for every line.
                    if (dimensionList != null && dimensionList.Count() > 0 && value != null)
                    {
                        SalesEntities[i].TransactionFieldGUID = Guid.NewGuid();
                        LineDimensionProfileEntity lineDimension = new LineDimensionProfileEntity();
                        lineDimension.DocGUID = SalesEntities[i].TransactionFieldGUID;
                        foreach (var dimRow in dimensionList.Where(x => x.DocLineNo == SalesEntities[i].LineNumber))
                        {
                            DimensionsEntity dimension = new DimensionsEntity();
                            dimension.LineNo = dimRow.DimLineNo;
                            dimension.ColNo = dimRow.DimColNo;
                            dimension.Value = dimRow.Value;
                            dimension.ColHeading = dimRow.DimColHeading;
                            dimension.Visible = dimRow.IsVisible;
                            dimension.AllowEditing = dimRow.IsAllowEditing;
                            lineDimension.ProfileItems.Add(dimension);
                        }
                        DimensionsList.Add(lineDimension);
                    }
                }

                #endregion

                #region Set Per Sales Total Margin
                // Margin totals are worked out once, after every line has its price, cost and tax
                // object.
                TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue, false, WSTransactionType.SellStock);
                #endregion


                #region Set Serial Numbers
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    // Serials are requested by the line's LineNumber, while serial.LineNumber
                    // uses the grid position i.
                    IEnumerable<OrderDocDTSerialEntity> serialdata = await _salesDB.GetOrderDocDTForConversion(_existingSOSQNumber, SalesEntities[i].LineNumber);
                    ObservableCollection<OrderDocDTSerialEntity> orderDocDTSerialEntity = new ObservableCollection<OrderDocDTSerialEntity>(serialdata);
                    // A new list is made for each line, so each line's UserData holds only its own
                    // serials.
                    _serialNumbers = new List<SerialNumberEntity>();

                    for (int j = 0; j < orderDocDTSerialEntity.Count; j++)
                    {
                        SerialNumberEntity serial = new SerialNumberEntity();
                        serial.LineNumber = i;
                        serial.SerialNumber = orderDocDTSerialEntity[j].SerialNumber;
                        serial.Location = SalesEntities[i].Location;
                        serial.Quantity = orderDocDTSerialEntity[j].Qty;
                        serial.Unit = orderDocDTSerialEntity[j].Unit;
                        serial.IsExpiryDateExists = orderDocDTSerialEntity[j].IsExpiryDate;
                        if (orderDocDTSerialEntity[j].IsExpiryDate)
                        {
                            serial.ExpiryDate = orderDocDTSerialEntity[j].ExpiryDate == null ? (DateTime?)null : orderDocDTSerialEntity[j].ExpiryDate;
                        }
                        serial.SerialLotType = orderDocDTSerialEntity[j].SerialLotType;
                        serial.IsDimensionExists = orderDocDTSerialEntity[j].IsDimensionExist;
                        serial.Dimension = orderDocDTSerialEntity[j].Dimension;
                        // A missing bin id becomes 0, while the bin code is copied as is.
                        serial.BinId = orderDocDTSerialEntity[j].BinID == null ? 0 : orderDocDTSerialEntity[j].BinID;
                        serial.Bin = orderDocDTSerialEntity[j].BinCode;
                        _serialNumbers.Add(serial);
                    }

                    // Lines with serial rows are marked "Assigned". Serial-type lines with none
                    // are marked "Unassigned", and other lines keep SerialOrLot unchanged.
                    if (_serialNumbers.Count > 0)
                    {
                        SalesEntities[i].UserData = _serialNumbers;
                        SalesEntities[i].SerialOrLot = "Assigned";
                    }
                    else if (SalesEntities[i].IsInventorySerial)
                    {
                        SalesEntities[i].SerialOrLot = "Unassigned";
                    }

                }
                #endregion
            }
            catch (Exception error)
            {
                // Any failure in the load resets the totals suppression, shows the error, clears
                // the form and reloads revision details. The return skips the tax, totals and
                // enabling steps below.
                _isDontCalcTotals = false;
                ErrorDialog.ShowDialog(error, false);
                await ClearForm(true, true);
                GetRevisionDetails();
                return;
            }

            #region Set Tax, Totals

            try
            {
                // Totals calculation is switched back on and the form is marked unposted before
                // the next document number replaces the source number, so the converted document
                // saves as a new one.
                _isDontCalcTotals = false;
                IsPosted = false;
                string docNum = await GetNextDocNumber(0);
                DocNumber = docNum;

                await RetrieveCustomerSettings(true, false);

                // SelectedTerms is set after the customer settings are retrieved, so the source
                // document's term is the last value written here.
                SelectedTerms = term;

                RetrieveCustomerLocation();
                await PopulateCustomerDeliveryMethods();
                if (IsDeliveryMethodVisible)
                {
                    SelectedDeliveryMethod = delMethod;
                }

                // The store is applied again after RetrieveCustomerLocation, which can replace
                // DeliveryLocationList, so the selection refers to the reloaded list.
                if (storeNumber != string.Empty)
                {
                    DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == storeNumber).FirstOrDefault();
                }
                else
                {
                    DeliveryLocationSelected = null;
                }

                SetVATNumber(false);

                if (IsPaymentEnabled)
                {
                    FetchPaymentTerms(CustName);
                }

                IsDeliveryLocationEnabled = true;
                IsShipDescriptionReadOnly = false;
                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
                IsCustomerSearchEnabled = false;
                IsBookMarkChkVisible = _isCreditRequestConvert ? false : true;
                LoadHiddenColumns(true, false, true);
            }
            catch (Exception error)
            {
                // Unlike the load catch, this one does not return, so the enabling block below
                // still runs after the form is cleared.
                ErrorDialog.ShowDialog(error, false);
                await ClearForm(true, true);
                GetRevisionDetails();
            }
            try
            {
                IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;
                // Departments are enabled only when the system has departments on and the current
                // user may change them. For example, departments on with ARChangeDept false gives
                // false, and both true gives true.
                if (!SystemVariables.PL_DepartmentsEnabled)
                    {
                        IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                    }
                    else
                    {
                        IsDepartmentEnabled = !CommonProperties.PL_oCurrentUser.ARChangeDept ? CommonProperties.PL_oCurrentUser.ARChangeDept : SystemVariables.PL_DepartmentsEnabled;
                    }
                IsExchangeSpinEditEnabled = true;
                IsExchangeEnabled = true;
                IsFieldEnabled = true;
                IsFieldDateEnabled = true;
                _isAllowDeleting = true;
                SetAllowEditing(true);
                IsAllowEditingGridCol = true;
                IsConvertingDocEnabled = true;
                IsBookmarkEnabled = true;
                // Pick tickets are requested last, after every control has been enabled for the
                // converted document.
                CallForPickTickets();
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
            
            #endregion

        }
    }
}
