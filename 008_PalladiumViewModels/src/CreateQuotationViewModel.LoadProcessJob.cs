/*
 * Loads a saved process job, found by DocNumberForNavigate, into the quotation view model, first
 * copying its header onto the bound properties and then turning its detail rows into grid lines.
 * The detail rows are split three ways: discount-tax rows set DiscountVAT, delivery-cost rows go
 * to the delivery cost view model, and all others become SalesEntity lines. Each of those lines
 * gets a tax object and a cost picked from the GP calculation options. After the rows, image
 * counts, margin totals, lock-down and read-only editing are applied, and summary totals are
 * recalculated at the end. Flags such as _isDontCalcTotals and IsLoadingJob are raised first so
 * other handlers can tell a load is in progress, and any exception is shown through
 * ErrorDialog.ShowDialog.
 */
using System;
using System.ComponentModel;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Transactions;
using System.Windows;
using DevExpress.Xpf.Editors;
using GalaSoft.MvvmLight.CommandWpf;
using DevExpress.XtraRichEdit.API.Native;
using DevExpress.XtraRichEdit.Localization;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.ViewModels.AccountsReceivable;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// load job for selected job
        /// </summary>
        public async void LoadProcessJob()
        {
            // The outer try only catches failures outside the inner block, such as in the summary
            // calculations at the end, and resets the two suppression flags before showing the
            // error.
            try
            {
                // Shared across every detail row of this load: once one row hits the cast error
                // while deserializing, later rows skip tax input and deserialization altogether.
                var isDeserializeException = false;
                // Taken from the header below; when true, every amount is read from the
                // foreign-currency field (the F-suffixed one) instead of the local one.
                var isForeign = false;
                // Resets per-load state before anything is fetched, so leftovers from a previously
                // shown document do not leak into this one.
                _isOverDueMessage = false;
                _isUpdateRecord = true;
                IsStatusTypeEnabled = true;
                IsLoadingJob = true;
                IsViewQuoteEnabled = true;
                ViewQuoteLabel = "View Quotation";
                try
                {
                    ResetDateCombo();
                    // Both suppression flags are set here and set back to false only in the outer
                    // catch, so setting totals and the job template below does not trigger
                    // recalculation or template lookups.
                    _isDontCalcTotals = true;
                    _isDontGetDataFromJobTemplate = true;
                    // A fresh collection on each load drops any grid lines from a previously
                    // loaded document.
                    ProcessDocDTEntities = new ObservableCollection<SalesEntity>();
                    IsPosted = true;
                    // Fetches the header by DocNumberForNavigate; if it is null, nothing is copied
                    // and control goes straight to the summary calculations after the inner try.
                    var processData = await _createQuotationDB.GetQuotationFromCode(DocNumberForNavigate);
                    if (processData != null)
                    {
                        // A non-empty quote document id means a quotation already exists, so the
                        // button label becomes "View Quotation"; an empty one switches it to
                        // "Create Quotation".
                        QuoteDocNumber = processData.QuoteDocID;
                        if (!string.IsNullOrEmpty(QuoteDocNumber))
                        {
                            IsViewQuoteEnabled = true;
                            ViewQuoteLabel = "View Quotation";
                        }
                        else
                        {
                            IsViewQuoteEnabled = true;
                            ViewQuoteLabel = "Create Quotation";
                        }
                        SelectedServiceableItemCode = processData.ServiceableItemCode;
                        // Matches by name against the loaded serviceable items; if no item has
                        // that name, FirstOrDefault leaves the selection null.
                        SelectedServiceableItemName =
                            _serviceableItemsEntity
                                .Where(x => x.ServiceableItemName == processData.ServiceableItemName).FirstOrDefault();
                        // Looks up the template by id in JobTemplateCodeList, giving null when it
                        // is not in the list.
                        SelectedJobTemplateCode =
                            JobTemplateCodeList.Where(x => x.JobTemplateID == processData.JobTemplateID).FirstOrDefault();
                        DocNumber = processData.ProcessDocID;
                        // The document id is kept in _tempGuid as well as in DocNumber, and
                        // DocNumber is what the detail query below uses.
                        _tempGuid = processData.ProcessDocID;
                        // The document type title is only set for ids starting with "PJB"; any
                        // other prefix leaves DocumentType as it was.
                        if (processData.ProcessDocID.StartsWith("PJB"))
                        {
                            DocumentType = Common.Shared.SystemVariables.ProcessJobTitle.ToUpper();
                        }
                        DocumentDate = processData.DocumentDate;
                        RequiredDate = processData.RequiredDate;
                        CustomerName = processData.CustomerCode;
                        CustomerDetails = processData.CustomerDetails;
                        OwnerName = processData.OwnerCode;
                        // When the stored owner details are blank they are rebuilt through
                        // RetrieveOwnerLocation rather than left empty.
                        if (string.IsNullOrWhiteSpace(processData.OwnerDetails))
                        {
                            RetrieveOwnerLocation();
                        }
                        else
                        {
                            OwnerDetails = processData.OwnerDetails;
                        }
                        ShipDescription = processData.ShipTo;
                        // Compares the owner and customer codes, so the same code on both sides
                        // ticks the "same as customer" box.
                        IsCheckedSameAsCustomer = OwnerName == CustomerName;
                        isForeign = processData.IsForeign;
                        // An empty status code leaves SelectedStatusType untouched; a code missing
                        // from StatusTypeList clears the selection to null.
                        if (!string.IsNullOrEmpty(processData.StatusTypeCode))
                        {
                            SelectedStatusType = StatusTypeList.Contains(processData.StatusTypeCode)
                                ? processData.StatusTypeCode
                                : null;
                        }
                        Reference = processData.ReferenceNumber;
                        Notes = processData.Notes;
                        if (EventGetJobInstructionDataFromRichEditControl != null)
                        {
                            // Raised with true only when a handler is attached, so the rich edit
                            // control can sync the job instruction content.
                            EventGetJobInstructionDataFromRichEditControl.Invoke(true);
                        }

                        // Same rule as the status: kept only if present in SalesPersonsList,
                        // otherwise null, and skipped when empty.
                        if (!string.IsNullOrEmpty(processData.SalesName))
                        {
                            SelectedSalesPerson = SalesPersonsList.Contains(processData.SalesName)
                                ? processData.SalesName
                                : null;
                        }

                        AdditionalInfo = processData.AddInfo;
                        ExchangeValue = Convert.ToDecimal(processData.Exchange);
                        // Picks the technician only if it appears in TechnicianList, otherwise the
                        // selection becomes null.
                        SelectedTechnician = TechnicianList.Where(x => x == processData.Technician).FirstOrDefault();
                        // Selects the department whose first four characters equal the stored
                        // number. For example, Dept 1020 matches an entry such as "1020 Workshop".
                        // The length check stops Substring from throwing on shorter entries, and
                        // because the loop does not break, the last matching entry wins.
                        if (processData.Dept != 0)
                        {
                            if (processData.Dept != null)
                                foreach (var item in DepartmentList)
                                    if (item.ToString().Length >= 4 && item.Substring(0, 4) == Convert.ToString(processData.Dept))
                                        SelectedDepartment = item;
                        }

                        // A positive stored percent is applied and _isDiscountSetOnCust is
                        // cleared; zero or negative sets the percent to 0 and leaves that flag as
                        // it was.
                        if (processData.DiscPerc > 0)
                        {
                            DiscountPercent = processData.DiscPerc;
                            _isDiscountSetOnCust = false;
                        }
                        else
                        {
                            DiscountPercent = 0;
                        }
                        Discount = !isForeign ? processData.DiscAmt : processData.DiscAmtF;
                        VATNoText = processData.VATNo;
                        // The delivery method is only restored when the field is visible, the list
                        // is loaded and a code exists; a code not in the list clears the
                        // selection.
                        if (IsDeliveryMethodVisible && DeliveryMethodList != null && !string.IsNullOrEmpty(processData.DelMethodCode))
                        {
                            SelectedDeliveryMethod = DeliveryMethodList.Contains(processData.DelMethodCode)
                                ? processData.DelMethodCode
                                : null;
                        }

                        // Weights are only copied when the processing-document option is active,
                        // otherwise the current Weight and Volumetric stay.
                        if (_defaultOptions.ActivateProcessingDocument)
                        {
                            Weight = processData.TotalWeight;
                            Volumetric = processData.TotalVolWeight;
                        }
                        // Delivery cost and the three totals follow the same currency rule as the
                        // discount: local fields when not foreign, F-suffixed fields when foreign.
                        DeliveryCost = !isForeign ? processData.DeliveryCost : processData.DeliveryCostF;
                        if (!isForeign)
                        {
                            SubTotal = processData.SubTotal;
                            VAT = processData.VAT;
                            Total = processData.Total;
                        }
                        else
                        {
                            SubTotal = processData.SubTotalF;
                            VAT = processData.VATF;
                            Total = processData.TotalF;
                        }
                        // A cleared document disables the remove button.
                        IsEnabledRemoveBtn = !processData.Cleared;
                        // After the revision details are fetched, the newest revision (the last
                        // one in RevisionNumbers) is selected when any exist.
                        GetRevisionDetails();
                        if (RevisionNumbers != null && RevisionNumbers.Count > 0)
                        {
                            SelectedRevisionNumber = RevisionNumbers.LastOrDefault();
                        }
                        //loading process document details

                        var processDocDTData = new ObservableCollection<ProcessDocDTEntity>(
                            await _createQuotationDB.GetProcessDocDTData(DocNumber,
                                _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, IsPJBToIJB,
                                DefaultInvLocation));
                        // All line building and the closing UI setup below run only inside this
                        // block.
                        if (processDocDTData != null)
                        {
                            // Loading selected job serial number
                            var selectedJobnumber =
                                new ObservableCollection<WorkshopWIPCompDTEntity>(
                                    await _inventoryRequisitionDB
                                        .LoadSelectedProcessJobNumberData(DocNumberForNavigate));

                            // Counts every fetched row, including discount-tax and delivery-cost
                            // rows that do not become grid lines.
                            _recordedDocDTDataCount = processDocDTData.Count;
                            foreach (var item in processDocDTData)
                            {
                                // Get decimal places

                                SetDecimal(item.LineNo - 1, item.PartNumber);
                                // Each row takes exactly one branch; if several discount-tax rows
                                // exist, DiscountVAT keeps the last one's tax amount.
                                if (item.IsDiscountTax)
                                {
                                    // Discount/tax line
                                    DiscountVAT = !isForeign ? item.LineTaxAmt : item.LineTaxAmtF;
                                }
                                else if (item.IsDelCost)
                                {
                                    // Delivery cost

                                    var x = new DeliveryCostsEntity
                                    {
                                        IsInclude = true,
                                        PartNumber = item.PartNumber,
                                        PartDescription = item.PartDesc,
                                        BillingMethod = item.BillingMethod,
                                        DeliveryCost = item.PriceEaInc,
                                        TaxCode = item.TaxCode
                                    };
                                    // Overrides the initializer's local price with the foreign
                                    // price when the document is foreign.
                                    x.DeliveryCost = !isForeign ? item.PriceEaInc : item.EaIncTaxF;

                                    // Delivery-cost rows are appended to the delivery cost view
                                    // model's list and never appear in ProcessDocDTEntities.
                                    _deliveryCostViewModel.DeliveryCostList.Add(x);
                                }
                                else
                                {
                                    // Other lines
                                    var line = new SalesEntity
                                    {
                                        LineNumber = item.LineNo,
                                        Number = item.PartNumber,
                                        Location = item.Location,
                                        Description = item.PartDesc,
                                        Qty = Math.Round(item.QuotedQty, _decPlaces),
                                        JobQty = Math.Round(item.JobQty, _decPlaces),
                                        SellQty = Math.Round(item.JobQty, _decPlaces),
                                        OpenQty = Math.Round(item.JobQty, _decPlaces),
                                        UsedQty = Math.Round(selectedJobnumber.FirstOrDefault(x => x.PartNumber == item.PartNumber && x.Location == item.Location && x.LineNo == item.LineNo &&
                                                x.ProcessDocDTID == item.ProcessDocDTID)?.PostedQty ?? 0, _decPlaces),
                                        Unit = item.Unit,
                                        Type = Convert.ToByte(item.ItemType),
                                        TypeDesc = CommonFunctions.GetItemTypeDiscription(item.ItemType),
                                        Price = !isForeign ? item.PriceEaInc : item.EaIncTaxF,
                                        OrigPrice = !isForeign ? item.PriceEaInc : item.EaIncTaxF,
                                        TaxCode = !string.IsNullOrEmpty(item.TaxCode) ? item.TaxCode : string.Empty,
                                        Tax = !isForeign ? item.LineTaxAmt : item.LineTaxAmtF,
                                        Amount = !isForeign ? item.LineTotInc : item.TotIncTaxF,
                                        DiscountPercentage = item.LineDiscPerc,
                                        OrigDiscountPercent = item.LineDiscPerc,
                                        Discount = !isForeign ? item.LineDiscAmt : item.LineDiscAmtF,
                                        IsDiscountTAX = false,
                                        ProjectName = item.ProjNumber,
                                        StockQty = Math.Round((item.JobQty * item.SellFromStock), 4),
                                        StockUnit = Convert.ToString(item.SellFromStock),
                                        OrigSOQtyStock = Math.Round((item.QuotedQty * item.SellFromStock), 4),
                                        IsInventorySerial = _transactionType != WSTransactionType.QuickInvoice && item.IsInvSerialType,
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
                                        IsNewInAdjust = false,
                                        DocLineNumber = item.LineNo
                                    };

                                    // Each line gets its own tax line object built over the shared
                                    // tax codes and customer exemptions; it becomes the line's tax
                                    // object only if deserialization below leaves TaxObject null.
                                    var clExemptions = new clTaxExemptions();
                                    var taxObj = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref clExemptions);
                                    {
                                        // The stored inputs and the saved tax object are used only
                                        // while no earlier row has hit the cast error.
                                        if (!isDeserializeException)
                                        {
                                            taxObj.InputTaxCode = item.TaxCode;
                                            taxObj.InputLineAmount = item.LineTotInc;
                                            if (item.TaxObj != null)
                                            {
                                                try
                                                {
                                                    // A SerializationException is swallowed, leaving
                                                    // TaxObject null. Any other exception is swallowed
                                                    // too, but only one whose message equals
                                                    // ExceptionMessage.CastInt32ToStringError sets the
                                                    // flag that stops deserialization for the remaining
                                                    // rows.
                                                    line.TaxObject = modTxFunctions.TaxObjectDeserialize(item.TaxObj);
                                                }
                                                catch (System.Runtime.Serialization.SerializationException)
                                                {

                                                }
                                                catch (Exception ex)
                                                {
                                                    if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                                        isDeserializeException = true;
                                                }
                                            }
                                        }

                                        // An empty Guid on the row is replaced by a new one, so
                                        // every line ends up with a non-empty
                                        // TransactionFieldGUID; any other id is kept.
                                        if (item.TransactionFieldID.ToString() != new Guid().ToString())
                                            line.TransactionFieldGUID = item.TransactionFieldID;
                                        else
                                            line.TransactionFieldGUID = Guid.NewGuid();
                                        // The per-line salesperson is only restored when
                                        // salesperson-level AR is on and the row has a name.
                                        if (_defaultOptions.ARSalesPersonLevel && !string.IsNullOrEmpty(item.SalesName))
                                        {
                                            line.SalesPerson = item.SalesName;
                                            line.PreviousSalesperson = item.SalesName;
                                        }
                                        if (line.TaxObject == null)
                                            line.TaxObject = taxObj;

                                        // Cost choice: misc items use BuyoutCost and service items
                                        // use StandardCost. Other items use GPCalc unless they are
                                        // auto-built, in which case the cost comes from the
                                        // auto-build fields chosen by GPCalcLPP and
                                        // GPCalcInvLevel.
                                        if (line.Type == (int)ItemDiscriptions.MiscItem)
                                            line.Cost = item.BuyoutCost;
                                        else if (line.Type == (int)ItemType.ServiceItem)
                                            line.Cost = item.StandardCost;
                                        else
                                        {
                                            decimal cost = 0;
                                            if (!item.IsAutoBuild)
                                                cost = item.GPCalc;
                                            else
                                            {
                                                // An auto-built process item always takes the
                                                // auto-build standard cost, whatever the GP option.
                                                if (line.Type == (int)ItemType.Process)
                                                    cost = item.AutoBuildSC;
                                                else
                                                {
                                                    // Option 0 uses the last received cost, 1 uses the
                                                    // standard cost, 2 and 3 use the moving average per
                                                    // GPCalcInvLevel, and any other value falls back to
                                                    // the last received cost.
                                                    switch (_defaultOptions.GPCalcLPP)
                                                    {
                                                        //last received cost
                                                        case 0:
                                                            cost = item.AutoBuildLRC;
                                                            break;
                                                        //standard cost
                                                        case 1:
                                                            cost = item.AutoBuildSC;
                                                            break;
                                                        //Moving Average
                                                        case 2:
                                                            // Under option 2 each branch in effect takes the
                                                            // larger of the last received cost and the moving
                                                            // average. For example, LRC 10 and MA 12 give 12,
                                                            // LRC 15 and MA 12 give 15, and when both are 0 the
                                                            // result is 0.
                                                            switch (_defaultOptions.GPCalcInvLevel)
                                                            {
                                                                case 0: //Location level: MA Ware House
                                                                    // At location level, IsAutoBuildSameLoc chooses
                                                                    // between the default-location average and the
                                                                    // line-location average.
                                                                    if (!item.IsAutoBuildSameLoc)
                                                                    {
                                                                        if (item.AutoBuildLRC > item.AutoBuildMALocDef)
                                                                            cost = item.AutoBuildLRC;
                                                                        else if (item.AutoBuildLRC < item.AutoBuildMALocDef)
                                                                            cost = item.AutoBuildMALocDef;
                                                                        else if (item.AutoBuildMALocDef == 0)
                                                                            cost = item.AutoBuildLRC;
                                                                        else
                                                                            cost = item.AutoBuildMALocDef;
                                                                    }
                                                                    else
                                                                    {
                                                                        if (item.AutoBuildLRC > item.AutoBuildMALocation)
                                                                            cost = item.AutoBuildLRC;
                                                                        else if (item.AutoBuildLRC < item.AutoBuildMALocation)
                                                                            cost = item.AutoBuildMALocation;
                                                                        else if (item.AutoBuildMALocation == 0)
                                                                            cost = item.AutoBuildLRC;
                                                                        else
                                                                            cost = item.AutoBuildMALocation;
                                                                    }
                                                                    break;
                                                                //Main Stock Only: MA Main Stock
                                                                case 1:
                                                                    if (item.AutoBuildLRC > item.AutoBuildMAMain)
                                                                        cost = item.AutoBuildLRC;
                                                                    else if (item.AutoBuildLRC < item.AutoBuildMAMain)
                                                                        cost = item.AutoBuildMAMain;
                                                                    //'If the average is 0
                                                                    else if (item.AutoBuildMAMain == 0)
                                                                        cost = item.AutoBuildLRC;
                                                                    //'If the value equals to the average set as main stock
                                                                    else
                                                                        cost = item.AutoBuildMAMain;
                                                                    break;
                                                                // Any inventory level other than 0 or 1 falls back
                                                                // to the last received cost.
                                                                default:
                                                                    cost = item.AutoBuildLRC;
                                                                    break;
                                                            }

                                                            break;

                                                        // Under option 3 the moving average is used unless
                                                        // it is 0, in which case the last received cost
                                                        // replaces it. For example, MA 0 and LRC 8 give 8,
                                                        // and MA 9 gives 9 whatever LRC is.
                                                        case 3: //Begining of Day Value: Use MA
                                                            switch (_defaultOptions.GPCalcInvLevel)
                                                            {
                                                                case 0: //Location level: MA Ware House
                                                                    if (!item.IsAutoBuildSameLoc)
                                                                    {
                                                                        if (item.AutoBuildMALocDef == 0)
                                                                            cost = item.AutoBuildLRC;
                                                                        else
                                                                            cost = item.AutoBuildMALocDef;
                                                                    }
                                                                    else
                                                                    {
                                                                        if (item.AutoBuildMALocation == 0)
                                                                            cost = item.AutoBuildLRC;
                                                                        else
                                                                            cost = item.AutoBuildMALocation;
                                                                    }
                                                                    break;
                                                                //Main Stock Only: MA Main Stock
                                                                case 1:
                                                                    if (item.AutoBuildMAMain == 0)
                                                                        cost = item.AutoBuildLRC;
                                                                    else
                                                                        cost = item.AutoBuildMAMain;
                                                                    break;
                                                                default:
                                                                    cost = item.AutoBuildLRC;
                                                                    break;
                                                            }
                                                            break;
                                                        default:
                                                            cost = item.AutoBuildLRC;
                                                            break;
                                                    }
                                                }

                                            }

                                            // Only the auto-build and GPCalc paths reach here;
                                            // misc and service items got their cost in the
                                            // branches above.
                                            line.Cost = cost;
                                        }
                                        if (_defaultOptions.ARSalesPersonLevel && !string.IsNullOrEmpty(item.SalesName))
                                        {
                                            line.SalesPerson = item.SalesName;
                                            line.PreviousSalesperson = item.SalesName;
                                        }
                                        // The line is added before its margin is computed because
                                        // GetLineMarginPercentage takes an index, and Count - 1 is
                                        // this line's position.
                                        ProcessDocDTEntities.Add(line);
                                        line.MarginPercentage = GetLineMarginPercentage(ProcessDocDTEntities.Count - 1);
                                    }
                                }
                            }
                            // Any dimensions held from earlier are cleared once all lines are
                            // built.
                            if (DimensionsList != null && DimensionsList.Count > 0)
                            {
                                DimensionsList.Clear();
                            }

                            // set number of images
                            var iInventoryImageCounts =
                                new List<string>(await _salesDB.GetInventoryImageCount());
                            foreach (var item in ProcessDocDTEntities)
                            {
                                item.ImageCount =
                                    iInventoryImageCounts.Where(p => p == item.Number).Count();
                                IsViewImagesEnabled = item.ImageCount > 0;
                            }


                            // The overall margin is computed from a list copy of all grid lines,
                            // using the current tax codes and ExchangeValue.
                            TotalMarginPercentage = CommonFunctions.CalcMarginTotals(ProcessDocDTEntities.ToList(),
                                TaxCodes, ExchangeValue, true, _transactionType);
                            new InvoiceOrderDocDTSerialEntity();
                            // The document is locked down and editing is turned off only after all
                            // lines and totals have been set.
                            LockDownAfterRecord();
                            IsPosted = true;
                            // The first grid row's Location cell is focused only when at least one
                            // sales line was built.
                            if (ProcessDocDTEntities.Count > 0)
                            {
                                // Focus on Location Column
                                FocusedGridCell(0, SalesFieldName.Location.GetDescriptionAttribute());
                            }

                            SetAllowEditing(false);

                            // Only an open job status leaves IsJobClosedFromIR false; every other
                            // status sets it to true.
                            if (processData.JobStatus == (int)JobStatus.Open)
                            {
                                IsJobClosedFromIR = false;
                            }
                            else
                            {
                                IsJobClosedFromIR = true;
                            }
                        }
                    }

                }
                catch (Exception ex)
                {
                    // Errors while loading are shown here, and execution still continues to the
                    // summary calculations below.
                    ErrorDialog.ShowDialog(ex);
                }

                // These run on every path out of the inner try, including a null header or a shown
                // error, and IsLoadingJob is lowered only afterwards.
                SummaryCalculationForFixedQty();
                CalculateSummaryAmount();
                IsLoadingJob = false;
            }
            catch (Exception ex)
            {
                // Clears the suppression flags so later edits recalculate totals and consult the
                // job template again.
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
