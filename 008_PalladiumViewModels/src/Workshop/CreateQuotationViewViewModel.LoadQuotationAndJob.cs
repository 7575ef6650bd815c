/*
 * Loads a saved quotation or process job into the view model, using its document number and
 * revision. The view model's header fields, line grid, delivery-cost list and totals are filled
 * from it. Both methods flag off total recalculation and job-template loading, fetch the header
 * through _createQuotationDB and copy its fields, using the foreign-currency amounts when the
 * header is marked foreign. They then fetch the revision's detail rows and sort each row into the
 * discount tax, the delivery-cost list or the sales grid, with a tax object, cost and margin for
 * each sales line. Image counts and a total margin follow, and the form is then locked read-only.
 * LoadQuotation then reloads customer settings, terms, totals and attachments, while
 * LoadProcessJob runs its summary calculations instead.
 */
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;

namespace Palladium.ViewModels.Workshop
{
    using System;
    using System.Collections.Generic;
    using Palladium.CustomControls;
    using Palladium.Entities;
    using Palladium.Common.Helpers;
    using Palladium.Common.Shared;
    using System.Linq;
    using Palladium.Entities.AccountsReceivable;
    using System.Runtime.Serialization;
    using System.Collections.ObjectModel;

    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        //-------------------------------------------------------------------------------------------------------------------
        /// <summary>
        /// Sets the internal properties of the CreateQuotation UserView
        /// </summary>
        /// <param name="docNo">Document number</param>
        /// <param name="revisionNo">REV no</param>
        //-------------------------------------------------------------------------------------------------------------------
        public async void LoadQuotation(string docNo = "", int revisionNo = 0, bool isEditingAllowExternally = false)
        {
            ProcessDocEntity quotationData;
            // Once a stored tax object fails with the Int32-to-string cast message, this stays
            // true and every later line skips deserialization and keeps the freshly built tax
            // line.
            bool isDeserializeException = false;
            // Chooses, for the whole document, between the local amounts and the F-suffixed
            // foreign amounts on the header and on every detail row.
            bool isForeign = false;
            // Captured from the header inside the try but applied only at the end, after customer
            // settings are reloaded; it stays empty when the header is not found or the load
            // throws.
            string terms = String.Empty;
            // Both flags are set before the try, so they stay set even when the fetch or copy
            // fails.
            _isUpdateRecord = true;
            IsStatusTypeEnabled = true;

            try
            {
                // Reset before any header value is assigned, so the loaded DocumentDate and
                // RequiredDate are not overwritten by the reset.
                this.ResetDateCombo();
                // Both flags stay set on a successful load; only the catch block below sets them
                // back to false.
                this._isDontCalcTotals = true;
                this._isDontGetDataFromJobTemplate = true;
                // A new collection replaces the previous grid lines instead of clearing the old
                // one, so lines from an earlier document are not kept.
                ProcessDocDTEntities = new ObservableCollection<SalesEntity>();
                IsPosted = true;

                // A null result skips the whole block below, but customer settings, terms, totals
                // and attachments at the end still run against whatever state the form already
                // holds.
                quotationData = await _createQuotationDB.GetQuotationFromCodeRevNo(docNo, revisionNo);

                if (quotationData != null)
                {
                    this.SelectedServiceableItemCode = quotationData.ServiceableItemCode;
                    this.SelectedServiceableItemName = quotationData.ServiceableItemName;
                    // FirstOrDefault yields null when the header's template ID is not in
                    // JobTemplateCodeList, which clears the selection.
                    this.SelectedJobTemplateCode = this.JobTemplateCodeList.Where(x => x.JobTemplateID == quotationData.JobTemplateID).FirstOrDefault();
                    DocNumber = quotationData.ProcessDocID;
                    _tempGuid = quotationData.ProcessDocID;
                    // Only IDs starting with "WQ" set the type; any other prefix leaves
                    // DocumentType at its previous value.
                    if (quotationData.ProcessDocID.StartsWith("WQ"))
                    {
                        DocumentType = "QUOTE";
                    }
                    DocumentDate = quotationData.DocumentDate;
                    RequiredDate = quotationData.RequiredDate;
                    CustomerName = quotationData.CustomerCode;
                    CustomerDetails = quotationData.CustomerDetails;
                    OwnerName = quotationData.OwnerCode;
                    OwnerDetails = quotationData.OwnerDetails;
                    // The same-as-owner box is ticked only when the owner and customer codes match
                    // exactly.
                    this.IsCheckedSameAsOwner = (OwnerName == CustomerName);
                    isForeign = quotationData.IsForeign;
                    // An empty status code leaves the current selection untouched, while a code
                    // missing from StatusTypeList clears it to null.
                    if (!string.IsNullOrEmpty(quotationData.StatusTypeCode))
                    {
                        SelectedStatusType = StatusTypeList.Contains(quotationData.StatusTypeCode) ? quotationData.StatusTypeCode : default(string);
                    }

                    Reference = quotationData.ReferenceNumber;
                    Notes = quotationData.Notes;

                    // Invokes the subscribed handler, if any, with true; when nothing is
                    // subscribed the step is skipped.
                    if (EventGetJobInstructionDataFromRichEditControl != null)
                    {
                        this.EventGetJobInstructionDataFromRichEditControl(true);
                    }

                    // Same rule as the status: empty keeps the current salesperson, and a name not
                    // in SalesPersonsList clears it.
                    if (!string.IsNullOrEmpty(quotationData.SalesName))
                    {
                        SelectedSalesPerson = SalesPersonsList.Contains(quotationData.SalesName) ? quotationData.SalesName : default(string);
                    }
                    AdditionalInfo = quotationData.AddInfo;
                    // ExchangeValue is later passed to CalcMarginTotals, so it has to be set
                    // before the detail lines are processed.
                    ExchangeValue = Convert.ToDecimal(quotationData.Exchange);
                    terms = quotationData.Term;
                    // Exact match against TechnicianList; a technician not in the list gives null.
                    this.SelectedTechnician = TechnicianList.Where(x => x == quotationData.Technician).FirstOrDefault();
                    // The department is matched on the first four characters of each list entry,
                    // so Dept 1020 matches an entry such as "1020 Workshop". Entries shorter than
                    // four characters are skipped, and if several entries match, the last one
                    // wins. Only a Dept whose text is exactly four characters long can match.
                    if (quotationData.Dept != 0)
                    {
                        if (quotationData.Dept != null)
                        {
                            foreach (string list in this.DepartmentList)
                            {
                                if (list.ToString().Length >= 4)
                                {
                                    if (list.Substring(0, 4) == Convert.ToString(quotationData.Dept))
                                    {
                                        SelectedDepartment = list;
                                    }
                                }
                            }
                        }
                    }
                    // A positive header percentage is applied and marks the discount as not coming
                    // from the customer. Zero or a negative value sets the percentage to 0 and
                    // leaves _isDiscountSetOnCust unchanged.
                    if (quotationData.DiscPerc > 0)
                    {
                        DiscountPercent = quotationData.DiscPerc;
                        _isDiscountSetOnCust = false;
                    }
                    else
                    {
                        DiscountPercent = 0;
                    }

                    Discount = isForeign ? quotationData.DiscAmtF : quotationData.DiscAmt;
                    // The delivery method is only restored when the field is visible and the list
                    // exists; an empty code keeps the current choice, and an unknown code clears
                    // it.
                    if (IsDeliveryMethodVisible && DeliveryMethodList != null)
                    {
                        if (!string.IsNullOrEmpty(quotationData.DelMethodCode))
                        {
                            SelectedDeliveryMethod = DeliveryMethodList.Contains(quotationData.DelMethodCode) ? quotationData.DelMethodCode : default(string);
                        }
                    }

                    // Weights are copied only when the ActivateProcessingDocument option is on;
                    // otherwise Weight and Volumetric keep their previous values.
                    if (_defaultOptions.ActivateProcessingDocument == true)
                    {
                        Weight = quotationData.TotalWeight;
                        Volumetric = quotationData.TotalVolWeight;
                    }

                    DeliveryCost = isForeign ? quotationData.DeliveryCostF : quotationData.DeliveryCost;
                    // The stored totals are copied as saved, in the currency chosen by isForeign,
                    // rather than worked out from the lines.
                    if (!isForeign)
                    {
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

                    // A cleared document disables the remove button; an uncleared one leaves the
                    // button in its previous state.
                    if (quotationData.Cleared == true)
                    {
                        this.IsEnabledRemoveBtn = false;
                    }
                    // The revision list is refreshed first, and the requested revision is selected
                    // only when the refreshed list holds any entries, e.g. revisionNo 2 selects
                    // "2".
                    this.GetRevisionDetails();
                    if (this.RevisionNumbers != null)
                    {
                        if (this.RevisionNumbers.Count > 0)
                        {
                            this.SelectedRevisionNumber = revisionNo.ToString();
                        }
                    }

                    // DocNumber has just been set from the header, so the detail rows belong to
                    // the same document; the GP options decide how the cost field on each row is
                    // supplied.
                    var processDocDT = new ObservableCollection<ProcessDocDTEntity>(await this._createQuotationDB.GetProcessDocREVDTData(DocNumber, revisionNo, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, IsPJBToIJB));

                    if (processDocDT != null)
                    {
                        // Each row is one of three kinds: a discount-tax row, a delivery-cost row,
                        // or a normal sales line for the grid.
                        foreach (var list in processDocDT)
                        {
                            // A discount-tax row only supplies DiscountVAT and adds no grid line;
                            // if several such rows exist, the last one wins.
                            if (list.IsDiscountTax)
                            {
                                DiscountVAT = isForeign ? list.LineTaxAmtF : list.LineTaxAmt;
                                continue;
                            }
                            else
                            {
                                // Delivery-cost rows go to the delivery-cost view model's list
                                // instead of the sales grid, each marked as included.
                                if (list.IsDelCost)
                                {
                                    var delCostData = new DeliveryCostsEntity()
                                    {
                                        IsInclude = true,
                                        PartNumber = list.PartNumber,
                                        PartDescription = list.PartDesc,
                                        BillingMethod = list.BillingMethod,
                                        DeliveryCost = list.PriceEaInc,
                                        TaxCode = list.TaxCode
                                    };
                                    // The initializer always uses the local price, so this line
                                    // replaces it with the foreign price on foreign documents.
                                    delCostData.DeliveryCost = isForeign ? list.EaIncTaxF : list.PriceEaInc;

                                    this._deliveryCostViewModel.DeliveryCostList.Add(delCostData);
                                }
                                else
                                {
                                    // Quantities come from QuotedQty, except OpenQty, which comes
                                    // from QtyRemaining. StockQty is QuotedQty times the
                                    // SellFromStock factor, rounded to 4 places, e.g. 3 × 0.5 =
                                    // 1.5, and StockUnit keeps that factor as text. Serial
                                    // tracking is forced off for returns, and the sales-order
                                    // quantities start at zero.
                                    var salesEntity = new SalesEntity()
                                    {
                                        LineNumber = list.LineNo,
                                        Number = list.PartNumber,
                                        Location = list.Location,
                                        Description = list.PartDesc,
                                        Qty = list.QuotedQty,
                                        SellQty = list.QuotedQty,
                                        OpenQty = list.QtyRemaining,
                                        Unit = list.Unit,
                                        Type = Convert.ToByte(list.ItemType),
                                        TypeDesc = CommonFunctions.GetItemTypeDiscription(list.ItemType),
                                        Price = isForeign ? list.EaIncTaxF : list.PriceEaInc,
                                        OrigPrice = isForeign ? list.EaIncTaxF : list.PriceEaInc,
                                        TaxCode = !string.IsNullOrEmpty(list.TaxCode) ? list.TaxCode : string.Empty,
                                        Tax = isForeign ? list.LineTaxAmtF : list.LineTaxAmt,
                                        Amount = isForeign ? list.TotIncTaxF : list.LineTotInc,
                                        DiscountPercentage = list.LineDiscPerc,
                                        OrigDiscountPercent = list.LineDiscPerc,
                                        Discount = isForeign ? list.LineDiscAmtF : list.LineDiscAmt,
                                        IsDiscountTAX = false,
                                        StockQty = Math.Round(list.QuotedQty * list.SellFromStock, 4),
                                        StockUnit = Convert.ToString(list.SellFromStock),
                                        OrigSOQtyStock = Math.Round((list.QuotedQty * list.SellFromStock), 4),
                                        IsInventorySerial = _transactionType == WSTransactionType.Return ? false : list.IsInvSerialType,
                                        RemainOnSO = list.StockQtyRemain,
                                        SOQty = (decimal)0,
                                        SOQtyRemain = (decimal)0,
                                        Extended = list.PartExtendedDesc,
                                        IsMarginOverride = true,
                                        ItemWeight = list.ItemWeight,
                                        VolumetricWeight = list.VolumetricWeight,
                                        UnitOfMeasureWeight = list.UnitOfMeasure,
                                        IsCostDel = list.IsDelCost,
                                        BillingMethod = list.BillingMethod,
                                    };
                                    // A new, empty exemption set is built for every line, while
                                    // TaxCodes and CustomerExemptions are passed by reference and
                                    // shared by all lines.
                                    clTaxExemptions cusExemps = new clTaxExemptions();
                                    clTaxLine taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref cusExemps);

                                    // The tax input always uses the local line total LineTotInc,
                                    // even on a foreign document.
                                    taxLine.InputTaxCode = list.TaxCode;
                                    taxLine.InputLineAmount = list.LineTotInc;

                                    // After the cast failure has been flagged once,
                                    // deserialization is skipped for the rest of the lines, and
                                    // they fall back to the fresh tax line.
                                    if (!isDeserializeException)
                                    {
                                        if (list.TaxObj != null)
                                        {
                                            try
                                            {
                                                // A SerializationException is swallowed and leaves
                                                // TaxObject null, so the fallback tax line is used;
                                                // other exceptions are swallowed too, and only the
                                                // cast message sets the flag.
                                                salesEntity.TaxObject = modTxFunctions.TaxObjectDeserialize(list.TaxObj);
                                            }
                                            catch (SerializationException)
                                            {

                                            }
                                            catch (Exception exx)
                                            {
                                                if (exx.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                                {
                                                    isDeserializeException = true;
                                                }
                                            }
                                        }
                                    }

                                    // A null ID leaves the line's GUID unset. An empty GUID,
                                    // compared as text, is replaced with a new one, so lines that
                                    // do carry an ID end with a non-empty GUID.
                                    if (list.TransactionFieldID != null)
                                    {

                                        if (list.TransactionFieldID.ToString() != Guid.Empty.ToString())
                                        {
                                            salesEntity.TransactionFieldGUID = list.TransactionFieldID;
                                        }
                                        else
                                        {
                                            salesEntity.TransactionFieldGUID = Guid.NewGuid();
                                        }
                                    }

                                    // Line-level salespeople are restored only when the
                                    // ARSalesPersonLevel option is on. Setting both the current
                                    // and previous values makes the line start unchanged.
                                    if (_defaultOptions.ARSalesPersonLevel == true)
                                    {
                                        if (!string.IsNullOrEmpty(list.SalesName))
                                        {
                                            salesEntity.SalesPerson = list.SalesName;
                                            salesEntity.PreviousSalesperson = list.SalesName;
                                        }
                                    }

                                    // The freshly built tax line is used only when no stored tax
                                    // object was deserialized. It sits before Cost because the
                                    // margin calculation below reads both.
                                    salesEntity.TaxObject = salesEntity.TaxObject ?? taxLine;
                                    // Dealer-exchange items are costed from BuyoutCost; every
                                    // other type uses the GPCalc value fetched with the GP options
                                    // above.
                                    salesEntity.Cost = salesEntity.Type == (int)ItemTypes.DealerExchangeItem ? list.BuyoutCost : list.GPCalc;
                                    // The line is added before its margin is worked out because
                                    // GetLineMarginPercentage reads the grid by index, and Count -
                                    // 1 is this new line.
                                    ProcessDocDTEntities.Add(salesEntity);
                                    salesEntity.MarginPercentage = this.GetLineMarginPercentage(ProcessDocDTEntities.Count - 1);
                                }
                            }
                        }

                        //Clear dimensions when existing data are displayed
                        if (DimensionsList != null)
                        {
                            if (DimensionsList.Count > 0)
                            {
                                DimensionsList.Clear();
                            }
                        }

                        // The result holds one entry for each image, keyed by part number, so a
                        // part listed twice gets an ImageCount of 2.
                        var existingInventory = new List<string>(await _salesDB.GetInventoryImageCount());

                        foreach (SalesEntity item in ProcessDocDTEntities)
                        {
                            item.ImageCount = (Decimal)existingInventory.Where(p => p == item.Number).Count();
                            // IsViewImagesEnabled is overwritten on each pass, so after the loop
                            // it reflects only the last grid line; an empty grid leaves it
                            // unchanged.
                            IsViewImagesEnabled = item.ImageCount > 0;
                        }

                        // The overall margin is worked out from all grid lines, using the shared
                        // tax codes and the exchange value loaded from the header.
                        TotalMarginPercentage = CommonFunctions.CalcMarginTotals(ProcessDocDTEntities.ToList(), TaxCodes, ExchangeValue, true, this._transactionType);
                    }
                    new InvoiceOrderDocDTSerialEntity();


                    // The record is locked after the lines are loaded, and IsPosted is set to true
                    // again after that call.
                    this.LockDownAfterRecord();
                    this.IsPosted = true;

                    // The first row's Location cell is focused only when the grid holds at least
                    // one line.
                    if (ProcessDocDTEntities.Count > 0)
                    {
                        this.FocusedGridCell(0, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true));
                    }
                    // Editing is turned off first, so when the caller allows external editing,
                    // LockDownAfterOpen is the last step to run and gets the final say.
                    this.SetAllowEditing(false);

                    if (isEditingAllowExternally)
                    {
                        this.LockDownAfterOpen();
                    }
                }                              
            }
            catch (Exception ex)
            {
                // On failure the suppression flags are reset, the error is shown, the form is
                // cleared and the revision list is reloaded, then execution falls through to the
                // steps below.
                this._isDontCalcTotals = false;
                this._isDontGetDataFromJobTemplate = false;
                ErrorDialog.ShowDialog(ex);
                this.ClearForm(true);
                this.GetRevisionDetails();                
            }
            // This runs after success, failure or a missing header alike, and it is outside the
            // try, so an exception from here onward is not caught in this method.
            await this.RetrieveCustomerSettings(true);    //4622
            if (this.TermsList != null)
            {
                // Terms are applied only after the customer settings await, and a term missing
                // from TermsList clears the selection to null.
                SelectedTerms = TermsList.Contains(terms) ? terms : default(string);
            }
            // Totals are recalculated at the end, whether or not the document loaded.
            this.CalcTotals(false);

            // After a failed load this uses whatever DocNumber the form holds once ClearForm has
            // run.
            SetAttachedFiles(DocNumber);
        }

        /// <summary>
        /// Same flow as LoadQuotation, but with these differences: it sets the type only for "PJB"
        /// IDs, takes line quantities from JobQty rounded to _decPlaces, and records the row count.
        /// It does not reload customer settings, terms or attachments, and it ends with summary
        /// calculations instead of CalcTotals.
        /// </summary>
        public async void LoadProcessJob(string docNo = "", int revisionNo = 0)
        {
            // The outer try only sees exceptions from the summary calculations, because the inner
            // catch handles errors raised during the load itself.
            try
            {
                ProcessDocEntity processData;
                bool isDeserializeException = false;
                bool isForeign = false;
                _isUpdateRecord = true;
                IsStatusTypeEnabled = true;

                try
                {

                    this.ResetDateCombo();
                    this._isDontCalcTotals = true;
                    this._isDontGetDataFromJobTemplate = true;
                    ProcessDocDTEntities = new ObservableCollection<SalesEntity>();
                    IsPosted = true;

                    // The same header query as for quotations is used; a null result skips
                    // straight to the summary calculations.
                    processData = await _createQuotationDB.GetQuotationFromCodeRevNo(docNo, revisionNo);

                    if (processData != null)
                    {
                        this.SelectedServiceableItemCode = processData.ServiceableItemCode;
                        this.SelectedServiceableItemName = processData.ServiceableItemName;
                        this.SelectedJobTemplateCode = this.JobTemplateCodeList.Where(x => x.JobTemplateID == processData.JobTemplateID).FirstOrDefault();
                        DocNumber = processData.ProcessDocID;
                        _tempGuid = processData.ProcessDocID;
                        // Only "PJB" IDs set the type, taken from ProcessJobTitle in upper case;
                        // other prefixes leave DocumentType at its previous value.
                        if (processData.ProcessDocID.StartsWith("PJB"))
                        {
                            DocumentType = SystemVariables.ProcessJobTitle.ToUpper();
                        }
                        DocumentDate = processData.DocumentDate;
                        RequiredDate = processData.RequiredDate;
                        CustomerName = processData.CustomerCode;
                        CustomerDetails = processData.CustomerDetails;
                        OwnerName = processData.OwnerCode;
                        OwnerDetails = processData.OwnerDetails;
                        this.IsCheckedSameAsOwner = (OwnerName == CustomerName);
                        isForeign = processData.IsForeign;
                        if (!string.IsNullOrEmpty(processData.StatusTypeCode))
                        {
                            SelectedStatusType = StatusTypeList.Contains(processData.StatusTypeCode) ? processData.StatusTypeCode : default(string);
                        }

                        Reference = processData.ReferenceNumber;
                        Notes = processData.Notes;

                        if (EventGetJobInstructionDataFromRichEditControl != null)
                        {
                            this.EventGetJobInstructionDataFromRichEditControl(true);
                        }

                        if (!string.IsNullOrEmpty(processData.SalesName))
                        {
                            SelectedSalesPerson = SalesPersonsList.Contains(processData.SalesName) ? processData.SalesName : default(string);
                        }
                        AdditionalInfo = processData.AddInfo;
                        ExchangeValue = Convert.ToDecimal(processData.Exchange);
                        this.SelectedTechnician = TechnicianList.Where(x => x == processData.Technician).FirstOrDefault();
                        if (processData.Dept != 0)
                        {
                            if (processData.Dept != null)
                            {
                                foreach (string list in this.DepartmentList)
                                {
                                    if (list.ToString().Length >= 4)
                                    {
                                        if (list.Substring(0, 4) == Convert.ToString(processData.Dept))
                                        {
                                            SelectedDepartment = list;
                                        }
                                    }
                                }
                            }
                        }
                        if (processData.DiscPerc > 0)
                        {
                            DiscountPercent = processData.DiscPerc;
                            _isDiscountSetOnCust = false;
                        }
                        else
                        {
                            DiscountPercent = 0;
                        }

                        Discount = isForeign ? processData.DiscAmtF : processData.DiscAmt;
                        if (IsDeliveryMethodVisible && DeliveryMethodList != null)
                        {
                            if (!string.IsNullOrEmpty(processData.DelMethodCode))
                            {
                                SelectedDeliveryMethod = DeliveryMethodList.Contains(processData.DelMethodCode) ? processData.DelMethodCode : default(string);
                            }
                        }

                        if (_defaultOptions.ActivateProcessingDocument == true)
                        {
                            Weight = processData.TotalWeight;
                            Volumetric = processData.TotalVolWeight;
                        }

                        DeliveryCost = isForeign ? processData.DeliveryCostF : processData.DeliveryCost;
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

                        // Unlike LoadQuotation, the remove button is set both ways here: disabled
                        // when cleared and enabled otherwise.
                        IsEnabledRemoveBtn = processData.Cleared ? false : true;

                        this.GetRevisionDetails();
                        if (this.RevisionNumbers != null)
                        {
                            if (this.RevisionNumbers.Count > 0)
                            {
                                this.SelectedRevisionNumber = revisionNo.ToString();
                            }
                        }

                        var processDocDT = new ObservableCollection<ProcessDocDTEntity>(await this._createQuotationDB.GetProcessDocREVDTData(DocNumber, revisionNo, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, IsPJBToIJB));

                        if (processDocDT != null)
                        {
                            // Counts every fetched row, including discount-tax and delivery-cost
                            // rows, not only the lines that reach the grid.
                            _recordedDocDTDataCount = processDocDT.Count;
                            foreach (var list in processDocDT)
                            {
                                if (list.IsDiscountTax)
                                {
                                    DiscountVAT = isForeign ? list.LineTaxAmtF : list.LineTaxAmt;
                                    continue;
                                }
                                else
                                {
                                    if (list.IsDelCost)
                                    {
                                        var delCostData = new DeliveryCostsEntity()
                                        {
                                            IsInclude = true,
                                            PartNumber = list.PartNumber,
                                            PartDescription = list.PartDesc,
                                            BillingMethod = list.BillingMethod,
                                            DeliveryCost = list.PriceEaInc,
                                            TaxCode = list.TaxCode
                                        };
                                        delCostData.DeliveryCost = isForeign ? list.EaIncTaxF : list.PriceEaInc;

                                        this._deliveryCostViewModel.DeliveryCostList.Add(delCostData);
                                    }
                                    else
                                    {
                                        // Qty comes from QuotedQty, while JobQty, SellQty and
                                        // OpenQty come from JobQty, all rounded to _decPlaces,
                                        // e.g. 2.456 becomes 2.46 with two places. StockQty uses
                                        // JobQty, but OrigSOQtyStock still uses QuotedQty. Lines
                                        // start with IsNewInAdjust false.
                                        var salesEntity = new SalesEntity()
                                        {
                                            LineNumber = list.LineNo,
                                            Number = list.PartNumber,
                                            Location = list.Location,
                                            Description = list.PartDesc,
                                            Qty = Math.Round(list.QuotedQty, _decPlaces),
                                            JobQty = Math.Round(list.JobQty, _decPlaces),
                                            SellQty = Math.Round(list.JobQty, _decPlaces),
                                            OpenQty = Math.Round(list.JobQty, _decPlaces),
                                            Unit = list.Unit,
                                            Type = Convert.ToByte(list.ItemType),
                                            TypeDesc = CommonFunctions.GetItemTypeDiscription(list.ItemType),
                                            Price = isForeign ? list.EaIncTaxF : list.PriceEaInc,
                                            OrigPrice = isForeign ? list.EaIncTaxF : list.PriceEaInc,
                                            TaxCode = !string.IsNullOrEmpty(list.TaxCode) ? list.TaxCode : string.Empty,
                                            Tax = isForeign ? list.LineTaxAmtF : list.LineTaxAmt,
                                            Amount = isForeign ? list.TotIncTaxF : list.LineTotInc,
                                            DiscountPercentage = list.LineDiscPerc,
                                            OrigDiscountPercent = list.LineDiscPerc,
                                            Discount = isForeign ? list.LineDiscAmtF : list.LineDiscAmt,
                                            IsDiscountTAX = false,
                                            StockQty = Math.Round(list.JobQty * list.SellFromStock, 4),
                                            StockUnit = Convert.ToString(list.SellFromStock),
                                            OrigSOQtyStock = Math.Round((list.QuotedQty * list.SellFromStock), 4),
                                            IsInventorySerial = _transactionType == WSTransactionType.Return ? false : list.IsInvSerialType,
                                            RemainOnSO = list.StockQtyRemain,
                                            SOQty = (decimal)0,
                                            SOQtyRemain = (decimal)0,
                                            Extended = list.PartExtendedDesc,
                                            IsMarginOverride = true,
                                            ItemWeight = list.ItemWeight,
                                            VolumetricWeight = list.VolumetricWeight,
                                            UnitOfMeasureWeight = list.UnitOfMeasure,
                                            IsCostDel = list.IsDelCost,
                                            BillingMethod = list.BillingMethod,

                                            IsNewInAdjust = false
                                        };

                                        clTaxExemptions cusExemps = new clTaxExemptions();
                                        clTaxLine taxLine = new clTaxLine(ref this.TaxCodes, ref this.CustomerExemptions, ref cusExemps);

                                        // Here the tax-line inputs are also set inside the flag
                                        // check, so after a cast failure the fallback tax line
                                        // carries no input code or amount.
                                        if (!isDeserializeException)
                                        {
                                            taxLine.InputTaxCode = list.TaxCode;
                                            taxLine.InputLineAmount = list.LineTotInc;

                                            if (list.TaxObj != null)
                                            {
                                                try
                                                {
                                                    salesEntity.TaxObject = modTxFunctions.TaxObjectDeserialize(list.TaxObj);
                                                }
                                                catch (SerializationException)
                                                {

                                                }
                                                catch (Exception exx)
                                                {
                                                    if (exx.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                                    {
                                                        isDeserializeException = true;
                                                    }
                                                }
                                            }
                                        }

                                        // Same GUID rule as for quotations: null leaves it unset,
                                        // and an empty GUID is replaced with a new one.
                                        if (list.TransactionFieldID != null)
                                        {

                                            if (list.TransactionFieldID.ToString() != Guid.Empty.ToString())
                                            {
                                                salesEntity.TransactionFieldGUID = list.TransactionFieldID;
                                            }
                                            else
                                            {
                                                salesEntity.TransactionFieldGUID = Guid.NewGuid();
                                            }
                                        }
                                        if (_defaultOptions.ARSalesPersonLevel == true)
                                        {
                                            if (!string.IsNullOrEmpty(list.SalesName))
                                            {
                                                salesEntity.SalesPerson = list.SalesName;
                                                salesEntity.PreviousSalesperson = list.SalesName;
                                            }
                                        }
                                        // The fresh tax line is kept only when no stored tax
                                        // object was deserialized.
                                        salesEntity.TaxObject = salesEntity.TaxObject ?? taxLine;
                                        salesEntity.Cost = salesEntity.Type == (int)ItemTypes.DealerExchangeItem ? list.BuyoutCost : list.GPCalc;
                                        ProcessDocDTEntities.Add(salesEntity);
                                        // The margin is read after Add, so Count - 1 points at
                                        // this line.
                                        salesEntity.MarginPercentage = this.GetLineMarginPercentage(ProcessDocDTEntities.Count - 1);
                                    }
                                }
                            }

                            //Clear dimensions when existing data are displayed
                            if (DimensionsList != null)
                            {
                                if (DimensionsList.Count > 0)
                                {
                                    DimensionsList.Clear();
                                }
                            }

                            // Image counts are matched by part number in the same way as for
                            // quotations; the last line decides IsViewImagesEnabled.
                            var existingInventory = new List<string>(await _salesDB.GetInventoryImageCount());

                            foreach (SalesEntity item in ProcessDocDTEntities)
                            {
                                item.ImageCount = (Decimal)existingInventory.Where(p => p == item.Number).Count();
                                IsViewImagesEnabled = item.ImageCount > 0;
                            }

                            TotalMarginPercentage = CommonFunctions.CalcMarginTotals(ProcessDocDTEntities.ToList(), TaxCodes, ExchangeValue, true, this._transactionType);
                        }
                        new InvoiceOrderDocDTSerialEntity();


                        // As with quotations, the record is locked and marked posted, and the grid
                        // is made read-only.
                        this.LockDownAfterRecord();
                        this.IsPosted = true;

                        if (ProcessDocDTEntities.Count > 0)
                        {
                            this.FocusedGridCell(0, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true));
                        }
                        this.SetAllowEditing(false);
                    }
                }
                catch (Exception ex)
                {
                    // The inner catch only shows the error: it neither clears the form nor resets
                    // the suppression flags, and the summary steps below still run.
                    ErrorDialog.ShowDialog(ex);
                }

                // The fixed-quantity summary runs before the amount summary, whether the load
                // succeeded, failed or found no header.
                this.SummaryCalculationForFixedQty();  // PAL-3481
                this.CalculateSummaryAmount();           // PAL-3481
            }
            catch (Exception exOuter)
            {
                // The suppression flags are reset only when the summary steps themselves throw.
                this._isDontCalcTotals = false;
                this._isDontGetDataFromJobTemplate = false;
                ErrorDialog.ShowDialog(exOuter);
            }
        }
    }
}
