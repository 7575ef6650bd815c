/*
 * Turns a saved quotation, found by its document number, into a new unsaved document held in this
 * view model. The quote header is copied into the form's properties, with local or foreign amounts
 * picked by IsForeign. Its detail rows become SalesEntity grid lines, while discount-tax and
 * delivery-cost rows go to DiscountVAT and the delivery cost list instead. Each line then gets its
 * cost, its quantities for the transaction type, serial numbers, bin assignments and summary
 * totals. The quote ID sits in DocNumber for the detail queries and is replaced by a fresh number
 * at the end, with the quote number kept in Reference.
 */
using DevExpress.Mvvm;
using Palladium.BusinessService;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using GrapeCity.ActiveReports.Export.Pdf.Extensibility;
using Palladium.Entities.AccountsReceivable;
using GrapeCity.ActiveReports;
using System.ComponentModel;
using Palladium.CustomControls;
using Newtonsoft.Json;
using DevExpress.Xpf.Printing;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// Being async void, this cannot be awaited, so a caller cannot tell when the load has
        /// finished. It reports its own failures through ErrorDialog in three separate try blocks,
        /// and a failure in one block does not stop the next block from running.
        /// </summary>
        public async void CovertQuoteToDocument(string DoucmentNumber)
        {
            ProcessDocEntity processDocEntity = new ProcessDocEntity();
            // Both are declared outside the first try. isForeign drives the currency choice for
            // every amount in the load, and terms carries the quote's payment terms past
            // RetrieveCustomerSettings so they can be assigned last in the second block.
            bool isForeign = false;
            string terms = string.Empty;

            // These flags stay raised for the whole load and are lowered again both in the error
            // handler and at the start of the second block. fromQuoteConversion is set here and is
            // not reset anywhere in this method.
            _isDontCalcTotals = true;
            _isDontGetDataFromJobTemplate = true;
            IsPosted = true;
            ClearSummary();
            fromQuoteConversion = true;
            try
            {
                // The grid collection starts empty, so the Nth real line added below sits at index
                // N - 1. The rowCount - 1 indexing later in the loop depends on this.
                ProcessDocDTEntities = new ObservableCollection<SalesEntity>();
                // If no quotation matches, the header block is skipped. The detail query below
                // then runs with whatever DocNumber already held.
                processDocEntity = await _createQuotationDB.GetQuotationFromCode(DoucmentNumber);
                if (processDocEntity != null)
                {
                    SelectedServiceableItemCode = processDocEntity.ServiceableItemCode;
                    // FirstOrDefault leaves the selection null when the quote's serviceable item
                    // code is not in _serviceableItemsEntity. The same applies to the job template
                    // lookup below.
                    SelectedServiceableItemName = _serviceableItemsEntity.
                        Where(a => a.ServiceableItemCode == processDocEntity.ServiceableItemCode).FirstOrDefault();
                    // The explicit cast throws if IsInternalAsset holds no value, and that ends
                    // the load in the outer catch, which clears the form.
                    IsVisibleInternalAssetLabel = (bool)processDocEntity.IsInternalAsset;
                    InternalAssetInfo.IsInternalAsset = (bool)processDocEntity.IsInternalAsset;
                    InternalAssetInfo.AssetNumber = processDocEntity.AssetNumber;
                    InternalAssetInfo.AssetServiceCostAccount = processDocEntity.AssetServiceCostAccount;
                    SelectedJobTemplateCode = JobTemplateCodeList.Where(a => a.JobTemplateCode == processDocEntity.JobTemplateCode).FirstOrDefault();
                    isForeign = processDocEntity.IsForeign;
                    // The quote's ID is placed in DocNumber so that the detail, serial and bin
                    // queries below read the quote's rows. It is kept in _tempGuid and _quoteDocID
                    // as well, because DocNumber is overwritten with GetNextDocNumber(0) after the
                    // load.
                    DocNumber = processDocEntity.ProcessDocID;
                    _tempGuid = processDocEntity.ProcessDocID;
                    _quoteDocID = DocNumber;
                    // The new document is dated on the session date, not on the quote's own date.
                    DocumentDate = mSysVariables.dteSessionDate;

                    // A first plain assignment of the required date.
                    try
                    {
                        RequiredDate = processDocEntity.RequiredDate;
                    }
                    catch (Exception)
                    {
                        if (MaxRequiredDate < processDocEntity.RequiredDate)
                        {
                            MaxRequiredDate = processDocEntity.RequiredDate;
                        }

                        MinRequiredDate = processDocEntity.RequiredDate;
                        RequiredDate = processDocEntity.RequiredDate;
                    }


                    CustomerName = processDocEntity.CustomerCode;
                    CustomerDetails = processDocEntity.CustomerDetails;
                    OwnerName = processDocEntity.OwnerCode;
                    // When the quote stored no owner details, they are looked up through
                    // RetrieveOwnerLocation instead of being left blank.
                    if (string.IsNullOrWhiteSpace(processDocEntity.OwnerDetails))
                    {
                        RetrieveOwnerLocation();
                    }
                    else
                    {
                        OwnerDetails = processDocEntity.OwnerDetails;
                    }
                    // The "same as customer" box follows a plain code comparison. It is checked
                    // only when the owner code equals the customer code.
                    IsCheckedSameAsCustomer = OwnerName == CustomerName ? true : false;
                    Reference = processDocEntity.ReferenceNumber;
                    Notes = processDocEntity.Notes;
                    // The null-conditional invoke does nothing when no handler is attached.
                    EventGetJobInstructionDataFromRichEditControl?.Invoke(true);
                    // An empty status code selects string.Empty. A code that is not in
                    // StatusTypeList selects null through FirstOrDefault.
                    SelectedStatusType = !string.IsNullOrEmpty(processDocEntity.StatusTypeCode) ?
                        StatusTypeList.Where(a => a == processDocEntity.StatusTypeCode).FirstOrDefault() : string.Empty;

                    if (!string.IsNullOrEmpty(processDocEntity.SalesName))
                    {
                        // The salesperson is only selected when the name is in SalesPersonsList;
                        // otherwise the selection is cleared to null. The technician below follows
                        // the same rule, but only when TechnicianList has entries.
                        SelectedSalesPerson = SalesPersonsList.Contains(processDocEntity.SalesName) ? processDocEntity.SalesName : null;
                    }
                    if (TechnicianList != null && TechnicianList.Count > 0)
                    {
                        SelectedTechnician = TechnicianList.Contains(processDocEntity.Technician) ? processDocEntity.Technician : null;
                    }
                    AdditionalInfo = processDocEntity.AddInfo;

                    // A null Exchange converts to 0.
                    ExchangeValue = Convert.ToDecimal(processDocEntity.Exchange);
                    terms = processDocEntity.Term;

                    // First pass: an exact match of the department number's text against
                    // DepartmentList, or the first entry when Dept is null. With Dept = 0, the
                    // exact search looks for "0" and may find nothing.
                    SelectedDepartment = processDocEntity.Dept != null ? DepartmentList.Where(a => a == Convert.ToString(processDocEntity.Dept)).FirstOrDefault() : DepartmentList.FirstOrDefault();

                    // Second pass: for a non-zero department, any entry whose first four
                    // characters equal the number's text overrides the exact match. Example: Dept
                    // 1200 matches an entry starting with "1200". The loop does not break, so the
                    // last matching entry wins. A number shorter than four digits never matches
                    // here.
                    if (processDocEntity.Dept != 0 && processDocEntity.Dept != null)
                    {
                        foreach (string department in DepartmentList)
                        {
                            if (department.ToString().Length >= 4 && department.Substring(0, 4) == Convert.ToString(processDocEntity.Dept))
                            {
                                SelectedDepartment = department;
                            }
                        }
                    }

                    // _isDiscountSetOnCust is raised only around this one assignment. A zero or
                    // negative stored percentage is replaced by 0.
                    if (processDocEntity.DiscPerc > 0)
                    {
                        _isDiscountSetOnCust = true;
                        DiscountPercent = processDocEntity.DiscPerc;
                        _isDiscountSetOnCust = false;
                    }
                    else
                        DiscountPercent = 0;
                    // The header discount amount is taken in the same currency as the totals
                    // below.
                    Discount = !isForeign ? processDocEntity.DiscAmt : processDocEntity.DiscAmtF;
                    VATNoText = processDocEntity.VATNo;

                    // The delivery method is only restored when the field is shown, the list
                    // exists and the quote has a code. A code that is not in the list clears the
                    // selection to null.
                    if (IsDeliveryMethodVisible && DeliveryMethodList != null && !string.IsNullOrEmpty(processDocEntity.DelMethodCode))
                    {
                        SelectedDeliveryMethod = DeliveryMethodList.Contains(processDocEntity.DelMethodCode) ? processDocEntity.DelMethodCode : null;
                    }

                    // Weights are copied only when processing documents are activated in the
                    // default options.
                    if (_defaultOptions.ActivateProcessingDocument)
                    {
                        Weight = processDocEntity.TotalWeight;
                        Volumetric = processDocEntity.TotalVolWeight;
                    }

                    DeliveryCost = !isForeign ? processDocEntity.DeliveryCost : processDocEntity.DeliveryCostF;

                    // The stored totals are copied as they are, in local or foreign currency,
                    // rather than recalculated from the lines at this point.
                    if (!isForeign)
                    {
                        SubTotal = processDocEntity.SubTotal;
                        VAT = processDocEntity.VAT;
                        Total = processDocEntity.Total;
                    }
                    else
                    {
                        SubTotal = processDocEntity.SubTotalF;
                        VAT = processDocEntity.VATF;
                        Total = processDocEntity.TotalF;
                    }
                }
                // The revision list is loaded after the header, and the last revision in it is
                // selected when there is one.
                GetRevisionDetails();

                if (RevisionNumbers != null && RevisionNumbers.Count > 0)
                {
                    SelectedRevisionNumber = RevisionNumbers.LastOrDefault();
                }
                ObservableCollection<ProcessDocDTEntity> processDocDTList = new ObservableCollection<ProcessDocDTEntity>();
                // The GPCalcInvLevel and GPCalcLPP options passed to the query are the same ones
                // the cost switch below branches on, so the returned cost fields match the
                // configured costing method.
                IEnumerable<ProcessDocDTEntity> processDocDTEntities = await _createQuotationDB.GetProcessDocDTData(DocNumber, _defaultOptions.GPCalcInvLevel,
                                            _defaultOptions.GPCalcLPP, false, DefaultInvLocation);
                processDocDTList = new ObservableCollection<ProcessDocDTEntity>(processDocDTEntities);
                // All line, serial, bin and summary work happens only when the quote has detail
                // rows. With none, the form keeps only the header.
                if (processDocDTList != null && processDocDTList.Count > 0)
                {
                    // _existingJobNumber falls back to the converted document's number. It is the
                    // key used for the requisition lookup below.
                    if (string.IsNullOrEmpty(_existingJobNumber))
                    {
                        _existingJobNumber = DoucmentNumber;
                    }
                    // Requisition data is only loaded for TakeJobs. For every other transaction
                    // type, this collection stays empty, so each later "Count > 0" check on it
                    // fails and the bin handling takes the other branches.
                    ObservableCollection<WorkshopWIPCompDTEntity> inventoryRequisitionEntities = new ObservableCollection<WorkshopWIPCompDTEntity>();
                    if (WSTransactionType.TakeJobs == _transactionType)
                    {
                        IEnumerable<WorkshopWIPCompDTEntity> workshopTransactionDTEntities =
                               await _inventoryRequisitionDB.LoadSelectedProcessJobNumberData(_existingJobNumber);

                        inventoryRequisitionEntities = new ObservableCollection<WorkshopWIPCompDTEntity>(workshopTransactionDTEntities);
                    }

                    // rowCount counts only real grid lines. Discount-tax and delivery-cost rows
                    // are skipped before it is incremented, so RowId runs 1, 2, 3 … with no gaps.
                    int rowCount = 0;
                    for (int i = 0; i < processDocDTList.Count; i++)
                    {
                        if (processDocDTList[i].IsDiscountTax)
                        {
                            // The tax of a discount-tax row becomes DiscountVAT, and the row adds
                            // no grid line. If several such rows exist, the last one's amount
                            // stays.
                            DiscountVAT = !isForeign ? processDocDTList[i].LineTaxAmt : processDocDTList[i].LineTaxAmtF;
                            continue;
                        }
                        else if (processDocDTList[i].IsDelCost)
                        {
                            // A delivery-cost row becomes an included entry in the delivery cost
                            // view model's list instead of a grid line. Its cost is the unit price
                            // including tax, in the document's currency.
                            DeliveryCostsEntity delCosts = new DeliveryCostsEntity();
                            if (!isForeign)
                                delCosts = new DeliveryCostsEntity
                                {
                                    IsInclude = true,
                                    PartNumber = processDocDTList[i].PartNumber,
                                    PartDescription = processDocDTList[i].PartDesc,
                                    BillingMethod = processDocDTList[i].BillingMethod,
                                    DeliveryCost = processDocDTList[i].PriceEaInc,
                                    TaxCode = processDocDTList[i].TaxCode
                                };
                            else
                                delCosts = new DeliveryCostsEntity
                                {
                                    IsInclude = true,
                                    PartNumber = processDocDTList[i].PartNumber,
                                    PartDescription = processDocDTList[i].PartDesc,
                                    BillingMethod = processDocDTList[i].BillingMethod,
                                    DeliveryCost = processDocDTList[i].EaIncTaxF,
                                    TaxCode = processDocDTList[i].TaxCode
                                };
                            delCosts.DeliveryCost = !isForeign ? processDocDTList[i].PriceEaInc : processDocDTList[i].EaIncTaxF;

                            _deliveryCostViewModel.DeliveryCostList.Add(delCosts);
                            continue;
                        }
                        // Only rows that reach this point are counted and shown in the grid.
                        rowCount++;
                        // A default tax line is built from the line's tax code and its total
                        // including tax, with empty line exemptions. It is kept unless the stored
                        // tax object can be read below.
                        clTaxExemptions lineExemption = new clTaxExemptions();
                        clTaxLine taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref lineExemption);
                        taxLine.InputTaxCode = processDocDTList[i].TaxCode;
                        taxLine.InputLineAmount = processDocDTList[i].LineTotInc;

                        // Once a deserialization has failed with the cast error message, the field
                        // stays set. Every later row, in this and later conversions, then keeps
                        // the default tax line. A SerializationException only affects the current
                        // row, and any other exception is ignored.
                        if (!_isDeserializeExceptionForDocConversion)
                        {
                            if (processDocDTList[i].TaxObj != null)
                            {
                                try
                                {
                                    taxLine = modTxFunctions.TaxObjectDeserialize(processDocDTList[i].TaxObj);
                                }
                                catch (System.Runtime.Serialization.SerializationException) { }
                                catch (Exception ex)
                                {
                                    if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError)) { _isDeserializeExceptionForDocConversion = true; }
                                }
                            }
                        }

                        // The line is mapped in the document's currency. Price is zero for an
                        // internal asset in TakeJobs, but OrigPrice keeps the real price. UsedQty
                        // is the posted requisition quantity for the same part and line number, or
                        // 0 when there is none. Serial handling is off for Quotation and
                        // CustomerOrder. SODocNum carries the line's document ID only when that ID
                        // contains the literal "PJB".
                        SalesEntity salesEntity = new SalesEntity
                        {
                            RowId = rowCount,
                            UsedQty = Math.Round(inventoryRequisitionEntities.Where(a => a.PartNumber == processDocDTList[i].PartNumber
                            && a.LineNo == processDocDTList[i].LineNo).FirstOrDefault()?.PostedQty ?? 0, _decPlaces),
                            ProcessDocDTID = processDocDTList[i].ProcessDocDTID,
                            LineNumber = processDocDTList[i].LineNo,
                            Number = processDocDTList[i].PartNumber,
                            Location = processDocDTList[i].Location,
                            OldLocation = processDocDTList[i].Location,
                            Description = processDocDTList[i].PartDesc,
                            OpenQty = processDocDTList[i].QtyRemaining,
                            Unit = processDocDTList[i].Unit,
                            Type = Convert.ToByte(processDocDTList[i].ItemType),
                            TypeDesc = CommonFunctions.GetItemTypeDiscription(processDocDTList[i].ItemType),
                            Price = processDocEntity.IsInternalAsset == true && _transactionType == WSTransactionType.TakeJobs ? 0 :
                                            !isForeign ? processDocDTList[i].PriceEaInc : processDocDTList[i].EaIncTaxF,
                            OrigPrice = !isForeign ? processDocDTList[i].PriceEaInc : processDocDTList[i].EaIncTaxF,
                            TaxCode = !string.IsNullOrEmpty(processDocDTList[i].TaxCode) ? processDocDTList[i].TaxCode : string.Empty,
                            Tax = !isForeign ? processDocDTList[i].LineTaxAmt : processDocDTList[i].LineTaxAmtF,
                            TaxObject = taxLine,
                            Amount = !isForeign ? processDocDTList[i].LineTotInc : processDocDTList[i].TotIncTaxF,
                            DiscountPercentage = processDocDTList[i].LineDiscPerc,
                            OrigDiscountPercent = processDocDTList[i].LineDiscPerc,
                            Discount = !isForeign ? processDocDTList[i].LineDiscAmt : processDocDTList[i].LineDiscAmtF,
                            IsDiscountTAX = false,
                            StockUnit = Convert.ToString(processDocDTList[i].SellFromStock),
                            IsInventorySerial = _transactionType == WSTransactionType.Quotation
                            || _transactionType == WSTransactionType.CustomerOrder || !processDocDTList[i].IsInvSerialType ? false : true,
                            RemainOnSO = processDocDTList[i].StockQtyRemain,
                            SOQty = 0,
                            SOQtyRemain = 0,
                            Extended = processDocDTList[i].PartExtendedDesc,
                            IsMarginOverride = true,
                            ItemWeight = processDocDTList[i].ItemWeight,
                            VolumetricWeight = processDocDTList[i].VolumetricWeight,
                            UnitOfMeasureWeight = processDocDTList[i].UnitOfMeasure,
                            IsCostDel = processDocDTList[i].IsDelCost,
                            BillingMethod = processDocDTList[i].BillingMethod,
                            TransactionFieldGUID = processDocDTList[i].TransactionFieldID,
                            SerialOrLot = processDocDTList[i].IsInvSerialType ? "Unassigned" : string.Empty,
                            IsNewInConvert = false,
                            SODocNum = processDocDTList[i].ProcessDocID.Contains("PJB") ? processDocDTList[i].ProcessDocID : string.Empty
                        };

                        // sales refers to the same object as salesEntity, so the cost and quantity
                        // changes below land on the line that is added to the grid.
                        SalesEntity sales = salesEntity;
                        // Buyout and standard items use their fixed cost fields. Every other item
                        // type goes through the auto-build rules below.
                        if (sales.Type == (int)InventoryType.BUYOUT)
                        {
                            sales.Cost = processDocDTList[i].BuyoutCost;
                        }
                        else if (sales.Type == (int)InventoryType.STANDARD)
                        {
                            sales.Cost = processDocDTList[i].StandardCost;
                        }
                        else
                        {
                            decimal cost = 0;

                            // An item that is not auto-built uses GPCalc, the cost the query
                            // already worked out with the costing options. An auto-built assembly
                            // always uses its standard cost.
                            if (!processDocDTList[i].IsAutoBuild)
                            {
                                cost = processDocDTList[i].GPCalc;
                            }
                            else if (sales.Type == (byte)InventoryType.ASSEMBLY)
                            {
                                cost = processDocDTList[i].AutoBuildSC;
                            }
                            else
                            {
                                // For other auto-built items, the cost follows the configured
                                // costing method: 0 last purchase, 1 standard, 2 moving average, 3
                                // variable moving average. Any other value falls back to the last
                                // purchase cost (AutoBuildLRC).
                                switch (_defaultOptions.GPCalcLPP)
                                {
                                    case 0: // Last Purchase Cost
                                        cost = processDocDTList[i].AutoBuildLRC;
                                        break;
                                    case 1: // Standard Cost
                                        cost = processDocDTList[i].AutoBuildSC;
                                        break;
                                    case 2: // Moving Average Cost
                                        // Moving average takes the larger of the last purchase
                                        // cost and the average at the configured level. Example:
                                        // LRC 12.50 against an average of 11.80 gives 12.50. When
                                        // the two are equal, the average is used unless it is 0.
                                        switch (_defaultOptions.GPCalcInvLevel)
                                        {
                                            case 0: // Location Level
                                                // At location level, the default-location average
                                                // (AutoBuildMALocDef) is compared unless the build
                                                // is in the same location, in which case
                                                // AutoBuildMALocation is compared.
                                                if (!processDocDTList[i].IsAutoBuildSameLoc)
                                                {
                                                    if (processDocDTList[i].AutoBuildLRC > processDocDTList[i].AutoBuildMALocDef)
                                                    {
                                                        cost = processDocDTList[i].AutoBuildLRC;
                                                    }
                                                    else if (processDocDTList[i].AutoBuildLRC < processDocDTList[i].AutoBuildMALocDef)
                                                    {
                                                        cost = processDocDTList[i].AutoBuildMALocDef;
                                                    }
                                                    else
                                                    {
                                                        if (processDocDTList[i].AutoBuildMALocDef == 0)
                                                        {
                                                            cost = processDocDTList[i].AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            cost = processDocDTList[i].AutoBuildMALocDef;
                                                        }
                                                    }
                                                }
                                                else
                                                {
                                                    if (processDocDTList[i].AutoBuildLRC > processDocDTList[i].AutoBuildMALocation)
                                                    {
                                                        cost = processDocDTList[i].AutoBuildLRC;
                                                    }
                                                    else if (processDocDTList[i].AutoBuildLRC < processDocDTList[i].AutoBuildMALocation)
                                                    {
                                                        cost = processDocDTList[i].AutoBuildMALocation;
                                                    }
                                                    else
                                                    {
                                                        if (processDocDTList[i].AutoBuildMALocation == 0)
                                                        {
                                                            cost = processDocDTList[i].AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            cost = processDocDTList[i].AutoBuildMALocation;
                                                        }
                                                    }
                                                }

                                                break;

                                            case 1: // Main
                                                // At main level, the main average (AutoBuildMAMain)
                                                // is the value compared with the last purchase cost.
                                                if (processDocDTList[i].AutoBuildLRC > processDocDTList[i].AutoBuildMAMain)
                                                {
                                                    cost = processDocDTList[i].AutoBuildLRC;
                                                }
                                                else if (processDocDTList[i].AutoBuildLRC < processDocDTList[i].AutoBuildMAMain)
                                                {
                                                    cost = processDocDTList[i].AutoBuildMAMain;
                                                }
                                                else
                                                {
                                                    if (processDocDTList[i].AutoBuildMAMain == 0)
                                                    {
                                                        cost = processDocDTList[i].AutoBuildLRC;
                                                    }
                                                    else
                                                    {
                                                        cost = processDocDTList[i].AutoBuildMAMain;
                                                    }
                                                }

                                                break;

                                            default:
                                                cost = processDocDTList[i].AutoBuildLRC;
                                                break;
                                        }

                                        break;
                                    case 3: // Variable Moving Average Cost
                                        // Variable moving average does not compare values. It uses
                                        // the average for the level, falling back to the last
                                        // purchase cost only when that average is 0. Example:
                                        // average 0 and LRC 9.40 gives 9.40.
                                        switch (_defaultOptions.GPCalcInvLevel)
                                        {
                                            case 0: // Location Level
                                                if (!processDocDTList[i].IsAutoBuildSameLoc)
                                                {
                                                    if (processDocDTList[i].AutoBuildMALocDef == 0)
                                                    {
                                                        cost = processDocDTList[i].AutoBuildLRC;
                                                    }
                                                    else
                                                    {
                                                        cost = processDocDTList[i].AutoBuildMALocDef;
                                                    }
                                                }
                                                else
                                                {
                                                    if (processDocDTList[i].AutoBuildMALocation == 0)
                                                    {
                                                        cost = processDocDTList[i].AutoBuildLRC;
                                                    }
                                                    else
                                                    {
                                                        cost = processDocDTList[i].AutoBuildMALocation;
                                                    }
                                                }
                                                break;

                                            case 1: // Main
                                                if (processDocDTList[i].AutoBuildMAMain == 0)
                                                {
                                                    cost = processDocDTList[i].AutoBuildLRC;
                                                }
                                                else
                                                {
                                                    cost = processDocDTList[i].AutoBuildMAMain;
                                                }
                                                break;

                                            default:
                                                cost = processDocDTList[i].AutoBuildLRC;
                                                break;
                                        }

                                        break;

                                    default:
                                        cost = processDocDTList[i].AutoBuildLRC;
                                        break;
                                }
                            }

                            // This cost is what GetLineMarginPercentage and CalcMarginTotals work
                            // from once the line is in the grid.
                            sales.Cost = cost;
                        }

                        // For a customer order, the quoted quantity fills both Qty and JobQty,
                        // while InvoicedQty takes the job quantity. Stock quantity is the quoted
                        // quantity times the sell-from-stock factor, rounded to 4 places: 3 × 12
                        // gives 36.
                        if (_transactionType == WSTransactionType.CustomerOrder)
                        {
                            sales.Qty = Math.Round(processDocDTList[i].QuotedQty, _decPlaces);
                            sales.JobQty = Math.Round(processDocDTList[i].QuotedQty, _decPlaces);
                            sales.InvoicedQty = Math.Round(processDocDTList[i].JobQty, _decPlaces);
                            sales.StockQty = Math.Round(processDocDTList[i].QuotedQty * processDocDTList[i].SellFromStock, 4);
                            sales.OrigSOQtyStock = Math.Round(processDocDTList[i].QuotedQty * processDocDTList[i].SellFromStock, 4);
                        }
                        else if (_transactionType == WSTransactionType.TakeJobs)
                        {
                            sales.Qty = Math.Round(processDocDTList[i].QuotedQty, _decPlaces);
                            sales.JobQty = Math.Round(processDocDTList[i].JobQty, _decPlaces);
                            sales.InvoicedQty = Math.Round(processDocDTList[i].QuotedQty, _decPlaces);
                            sales.StockQty = Math.Round(processDocDTList[i].JobQty * processDocDTList[i].SellFromStock, 4);
                            sales.OrigSOQtyStock = Math.Round(processDocDTList[i].JobQty * processDocDTList[i].SellFromStock, 4);
                            // A TakeJobs line without a tax code gets the default _taxCode, with
                            // the item's tax names from the database as exemptions. When tax is
                            // not set up, the code stays empty. This runs one database call per
                            // such line.
                            if (string.IsNullOrEmpty(sales.TaxCode))
                            {
                                clTaxExemptions itemExemption = new clTaxExemptions();

                                if (!TaxCodes.TaxNotSetup)
                                {
                                    var taxInfo = await _commonAccessDB.GetTaxInvName(sales.Number);
                                    _taxNamesList = new List<string>(taxInfo);

                                    foreach (string taxName in _taxNamesList)
                                    {
                                        itemExemption.Add(taxName);
                                    }

                                    sales.TaxCode = _taxCode;
                                    clTaxLine newTaxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemExemption);
                                    newTaxLine.InputTaxCode = _taxCode;
                                    sales.TaxObject = newTaxLine;
                                }
                                else
                                {
                                    sales.TaxCode = string.Empty;
                                }
                            }
                        }
                        // Bin data is copied only when requisition rows were loaded. BinLocation
                        // keeps the full comma-separated list for the split below, while BinCode
                        // shows "<Multiple>" when more than one bin is listed.
                        if (inventoryRequisitionEntities != null && inventoryRequisitionEntities.Count > 0)
                        {
                            sales.OldLocation = processDocDTList[i].Location;
                            sales.BinLocation = processDocDTList[i].BinCode;
                            if (processDocDTList[i].BinCode.Contains(","))
                            {
                                sales.BinCode = "<Multiple>";
                            }
                            else
                            {
                                sales.BinCode = processDocDTList[i].BinCode;
                            }
                            // A null or empty BinId becomes string.Empty. The bin pass below then
                            // reads that as bin "0".
                            if ((processDocDTList[i].BinId != null) && (!string.IsNullOrEmpty(processDocDTList[i].BinId.ToString())))
                            {
                                sales.BinId = processDocDTList[i].BinId;
                            }
                            else
                            {
                                sales.BinId = string.Empty;
                            }
                        }

                        // Each line overwrites IsViewImagesEnabled, so after the loop it reflects
                        // only the last grid line's image count.
                        int binCount = await _salesDB.GetInvImageCount(processDocDTList[i].PartNumber);
                        IsViewImagesEnabled = binCount > 0;

                        // The total margin is worked out over the lines already in the grid,
                        // before the current line is appended.
                        TotalMarginPercentage = CommonFunctions.CalcMarginTotals(ProcessDocDTEntities.ToList(), TaxCodes, ExchangeValue, true, _transactionType);



                        ProcessDocDTEntities.Add(sales);
                        // This indexes by rowCount - 1, the line's grid position, since skipped
                        // delivery-cost and discount-tax rows are not counted.
                        ProcessDocDTEntities[rowCount - 1].MarginPercentage = GetLineMarginPercentage(rowCount - 1);





                        // Requisition data is matched here by line number alone, unlike UsedQty
                        // above, which also matches the part number. A found row sets the used,
                        // old, invoiced and from-requisition quantities to its posted quantity.
                        if (WSTransactionType.TakeJobs == _transactionType && inventoryRequisitionEntities != null && inventoryRequisitionEntities.Count > 0)
                        {
                            WorkshopWIPCompDTEntity iret = inventoryRequisitionEntities
                                 .Where(a => a.LineNo == processDocDTList[i].LineNo).FirstOrDefault();
                            if (iret != null)
                            {
                                ProcessDocDTEntities[rowCount - 1].QtyFromReqvisition = iret.PostedQty;
                                ProcessDocDTEntities[rowCount - 1].UsedQty = iret.PostedQty;
                                ProcessDocDTEntities[rowCount - 1].OldQty = iret.PostedQty;
                                ProcessDocDTEntities[rowCount - 1].InvoicedQty = iret.PostedQty;

                                // If nothing has been posted yet but the job has a quantity,
                                // InvoicedQty falls back to the job quantity. Example: posted 0
                                // and JobQty 2.5 give UsedQty 0 and InvoicedQty 2.5.
                                if (iret.PostedQty == 0 && processDocDTList[i].JobQty != 0)
                                {
                                    ProcessDocDTEntities[rowCount - 1].QtyFromReqvisition = 0;
                                    ProcessDocDTEntities[rowCount - 1].UsedQty = iret.PostedQty;
                                    ProcessDocDTEntities[rowCount - 1].InvoicedQty = Math.Round(processDocDTList[i].JobQty, _decPlaces);
                                }
                            }
                        }
                    }
                    // Serial numbers are fetched with the grid position plus one as the line
                    // number. This assumes the grid order matches the stored line numbering.
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        if (ProcessDocDTEntities[i].IsInventorySerial)
                        {
                            ObservableCollection<OrderDocDTSerialEntity> workshopTransactionDTSerialList = new ObservableCollection<OrderDocDTSerialEntity>(
                                   await _createQuotationDB.GetWSWIPCompSerialDataForLoadDocConversion(DocNumber, i + 1));
                            // _serialNumbers is replaced for every serial line. The same new list
                            // is stored both as the requisition data and as the user data of that
                            // line.
                            _serialNumbers = new List<SerialNumberEntity>();
                            for (int j = 0; j < workshopTransactionDTSerialList.Count; j++)
                            {
                                SerialNumberEntity tempSerial = new SerialNumberEntity();
                                tempSerial.LineNumber = i + 1;
                                tempSerial.SerialNumber = workshopTransactionDTSerialList[j].SerialNumber;
                                tempSerial.Location = ProcessDocDTEntities[i].Location;
                                tempSerial.Quantity = workshopTransactionDTSerialList[j].Qty;
                                tempSerial.Unit = workshopTransactionDTSerialList[j].Unit;

                                tempSerial.IsExpiryDateExists = workshopTransactionDTSerialList[j].IsExpiryDate;
                                if (workshopTransactionDTSerialList[j].IsExpiryDate)
                                {
                                    tempSerial.ExpiryDate = workshopTransactionDTSerialList[j].ExpiryDate ?? null;
                                }
                                tempSerial.SerialLotType = workshopTransactionDTSerialList[j].SerialLotType;
                                tempSerial.IsDimensionExists = workshopTransactionDTSerialList[j].IsDimensionExist;
                                tempSerial.Dimension = workshopTransactionDTSerialList[j].Dimension;
                                // A serial entry without a bin is given bin ID 0.
                                tempSerial.BinId = !workshopTransactionDTSerialList[j].BinID.HasValue ? 0 :
                                    workshopTransactionDTSerialList[j].BinID;
                                tempSerial.Bin = workshopTransactionDTSerialList[j].BinCode;
                                _serialNumbers.Add(tempSerial);
                            }
                            // A line shows "Assigned" only when at least one serial was returned
                            // for it. Otherwise it stays or becomes "Unassigned".
                            if (_serialNumbers.Count > 0)
                            {
                                ProcessDocDTEntities[i].UserDataFromRequisition = _serialNumbers;
                                ProcessDocDTEntities[i].UserData = _serialNumbers;
                                ProcessDocDTEntities[i].SerialOrLot = "Assigned";
                            }
                            else if (ProcessDocDTEntities[i].IsInventorySerial)
                            {
                                ProcessDocDTEntities[i].SerialOrLot = "Unassigned";
                            }
                        }
                    }

                    if (inventoryRequisitionEntities != null && inventoryRequisitionEntities.Count() > 0)
                    {
                        // The bin records for the document are loaded once and searched by bin ID
                        // for each line. An ID with no record gives a quantity of 0 and a null
                        // location.
                        List<InvDocDTBinEntity> _invDocDTBinsList = new
                             List<InvDocDTBinEntity>(await _createQuotationDB.GetInventoryRequisionList(DocNumber));

                        for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                        {
                            // Service lines skip GetAllBinItems, but their bin quantities are
                            // still pushed to UpdateBinQtyAssignList below.
                            if (ProcessDocDTEntities[i].Type != (byte)InventoryType.SERVICE)
                            {
                                GetAllBinItems(ProcessDocDTEntities[i].Number, ProcessDocDTEntities[i].Location, ProcessDocDTEntities[i].RowId, DocNumber);
                            }
                            string binLocations = ProcessDocDTEntities[i].BinLocation;
                            var binLocation = new string[] { };
                            var binId = new string[] { };
                            string binIds = string.Empty;

                            if (!string.IsNullOrEmpty(Convert.ToString(ProcessDocDTEntities.ElementAt(i).BinId)))
                            {
                                binIds = Convert.ToString(ProcessDocDTEntities.ElementAt(i).BinId);
                            }
                            else
                            {
                                binIds = "0";
                            }

                            // Comma lists are paired by position. Example: BinLocation "A1,B2" and
                            // BinId "15,22" give two calls, for bins 15 and 22, each with the
                            // location taken from the bin records. A BinId that is not a number
                            // makes Convert.ToInt64 throw into the outer catch.
                            if (binLocations.Contains(','))
                            {
                                binLocation = binLocations.Split(',');
                                binId = binIds.Split(',');
                                for (int j = 0; j < binLocation.Length; j++)
                                {
                                    decimal qtyAssigned = (from n in _invDocDTBinsList
                                                           where n.BinID == Convert.ToInt64(binId[j])
                                                           select n.QtyAssigned).FirstOrDefault();
                                    string loc = (from n in _invDocDTBinsList
                                                  where n.BinID == Convert.ToInt64(binId[j])
                                                  select n.Location).FirstOrDefault();
                                    UpdateBinQtyAssignList(i, ProcessDocDTEntities[i].Number, loc, qtyAssigned, Convert.ToInt64(binId[j]), true);
                                }
                            }
                            else
                            {
                                // With a single bin, the location passed on is the BinLocation
                                // text itself, not one read from the bin records.
                                decimal qtyAssigned = (from n in _invDocDTBinsList
                                                       where n.BinID == Convert.ToInt64(binIds)
                                                       select n.QtyAssigned).FirstOrDefault();
                                UpdateBinQtyAssignList(i, ProcessDocDTEntities[i].Number, binLocations, qtyAssigned, Convert.ToInt64(binIds), true);
                            }
                        }
                    }
                    else if (_transactionType == WSTransactionType.TakeJobs)
                    {
                        // For TakeJobs without requisition data, bins are loaded for every line,
                        // services included, and each line's available quantity is then checked by
                        // index.
                        for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                        {
                            GetAllBinItems(ProcessDocDTEntities.ElementAt(i).Number, ProcessDocDTEntities.ElementAt(i).Location, ProcessDocDTEntities.ElementAt(i).RowId, DocNumber);
                            CheckQuantityAvailable(i);
                        }
                    }
                    else
                    {
                        for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                        {
                            // For other transaction types, bin codes copied from the quote are
                            // cleared.
                            ProcessDocDTEntities[i].BinCode = string.Empty;
                        }
                    }


                    ValidateGridAddNewIfNeeded();
                    // The summary calculations and the payment-terms fetch run once per grid line,
                    // so with N lines they run N times. The values left are those from the last
                    // pass. InvoicedQtyChanged takes LineNumber - 1 as the grid index.
                    foreach (SalesEntity processDocDT in ProcessDocDTEntities)
                    {
                        if (_transactionType == WSTransactionType.TakeJobs)
                        {
                            InvoicedQtyChanged(processDocDT.LineNumber - 1, false, false);

                        }
                        SummaryCalculationForFixedQty();
                        CalculateSummaryAmount();

                        if (_transactionType == WSTransactionType.TakeJobs && IsPaymentEnabled)
                        {
                            FetchPaymentTerms(CustomerName);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
                GetRevisionDetails();
            }
            try
            {
                // The flags are lowered before the new number and the customer settings are
                // applied.
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;
                IsPosted = false;

                // The quote's ID is swapped for the next document number here. The source number
                // is kept in Reference, which replaces whatever reference the quote held.
                DocNumber = GetNextDocNumber(0);
                Reference = DoucmentNumber;
                await RetrieveCustomerSettings(true);
                // The quote's terms are assigned after RetrieveCustomerSettings has been awaited,
                // so they are the last value set here.
                SelectedTerms = terms;
                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
                LoadHiddenColumns();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
                GetRevisionDetails();
            }
            try
            {

                IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;
                // Department editing is enabled only when both the system departments setting and
                // the user's change-department right are true. Otherwise the first value that is
                // not true is used. Example: system true and user false give false.
                IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled != true ? SystemVariables.PL_DepartmentsEnabled : CommonProperties.PL_oCurrentUser.ARChangeDept != true ? CommonProperties.PL_oCurrentUser.ARChangeDept : SystemVariables.PL_DepartmentsEnabled;
                // Exchange fields and grid editing are switched on for the new document, whatever
                // the load outcome.
                IsExchangeSpinEditEnabled = true;
                IsExchangeEnabled = true;
                SetAllowEditing(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            // The grid's new-row check runs once more outside any try, after all earlier blocks,
            // whether or not they failed.
            ValidateGridAddNewIfNeeded();
        }
    }
}
