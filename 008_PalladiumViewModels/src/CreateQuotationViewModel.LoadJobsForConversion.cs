/*
 * Loads a saved document by DocNumber into the quotation view model so that it can be converted
 * into a new document. Header values are copied to the form's properties. Each detail line becomes
 * one of three things: a grid row, a delivery-cost entry or the discount tax amount. The flags
 * IsQuoteToPJB and IsPJBToIJB and the transaction type decide how quantities, tax, serials and
 * bins are filled. For Job transactions, posted requisition quantities are also read. When loading
 * ends, the form gets the number from GetNextDocNumber(0), the customer settings and the loaded
 * term are reapplied, and edit permissions are set. Any error is shown through ErrorDialog and
 * clears the form.
 */
using GrapeCity.ActiveReports;
using Newtonsoft.Json;
using OpenPop.Mime;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.Inventory;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Runtime.Serialization;
using System.Windows.Forms.VisualStyles;

using static Palladium.Common.Shared.SystemVariables;
using static NorreLio.Palladium.Common.Settings.mSysVariables;
using static NorreLio.Palladium.Common.Settings.mEntEnums;
using static NorreLio.Palladium.Common.Tax.modTxFunctions;

using GalaSoft.MvvmLight.Messaging;
using GalaSoft.MvvmLight.Command;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel
    {
        #region Datacontext Objects

        #region Methods

        /// <summary>
        /// Because this method is async void, callers cannot await it. Control returns to the
        /// caller at the first await, and the loading then continues, so callers must not rely on
        /// the grid being filled when the call returns.
        /// </summary>
        private async void LoadJobsForConversion()
        {
            // Starts as an empty entity. The awaited lookup below replaces it, and that lookup may
            // return null.
            ProcessDocEntity processDocEntity = new ProcessDocEntity();
            // Decides, everywhere below, whether the foreign-currency fields (the ones ending in
            // F) or the local ones are read. It stays false when no header is found.
            bool isForeign = false;
            // Holds the loaded term until the final block. That block applies it only after the
            // customer settings have been retrieved.
            string terms = string.Empty;

            // These flags stop totals from being recalculated and job-template data from being
            // pulled in while the fields below are set one by one. IsPosted is held true until the
            // load finishes. The first try-catch clears all of these on failure, and the second
            // block releases IsPosted and both flags afterwards.
            _isDontCalcTotals = true;
            _isDontGetDataFromJobTemplate = true;
            IsPosted = true;
            // Clears the summary before anything is loaded. Totals come only from the stored
            // header values or from the later summary recalculation.
            ClearSummary();
            try
            {
                // Attached files and the search below use DocNumber as it was on entry. DocNumber
                // is overwritten later from the header.
                SetAttachedFiles(DocNumber);
                SalesDB salesDB = new SalesDB();
                FreehandQuotesDB fvalue = new FreehandQuotesDB();
                DocumentEntity inputDoc = new DocumentEntity { DocumentNumber = DocNumber };
                var documents = new List<DocumentEntity>(await fvalue.DocumentsSearch(inputDoc));
                // Saves the documents found for this number under _tempGuid. _tempGuid still has
                // its value from before this call here, and it changes to the header's
                // ProcessDocID below.
                await salesDB.SaveDocumentData(documents, _tempGuid);

                // Replaces the grid collection before any row is built. Rows from a previous load
                // therefore never mix with this one.
                ProcessDocDTEntities = new ObservableCollection<SalesEntity>();
                processDocEntity = await _createQuotationDB.GetQuotationFromCode(DocNumber);
                // With no header, every header field keeps its current value. The detail lines are
                // still queried below using DocNumber.
                if (processDocEntity != null)
                {
                    // The picker is enabled before the customer is set. The serviceable item list
                    // is then reloaded for that customer, and the stored code is selected from it.
                    IsEnabledSIPicker = true;
                    this.CustomerName = processDocEntity.CustomerCode;
                    LoadServiceableItemCodeList();
                    this.QuoteDocNumber = processDocEntity.QuoteDocID;
                    if (!string.IsNullOrEmpty(QuoteDocNumber))
                    {
                        IsViewQuoteEnabled = true;
                        ViewQuoteLabel = "View Quotation";
                    }
                    this.SelectedServiceableItemCode = processDocEntity.ServiceableItemCode;
                    // The name entry is the first serviceable item whose Code equals the stored
                    // code. It is null when none matches.
                    this.SelectedServiceableItemName = _serviceableItemsEntity.Where(Value => Value.Code == processDocEntity.ServiceableItemCode).FirstOrDefault();

                    // The direct cast to bool throws if IsInternalAsset has no value. The outer
                    // catch then shows the error and clears the form.
                    IsVisibleInternalAssetLabel = (bool)processDocEntity.IsInternalAsset;
                    InternalAssetInfo.IsInternalAsset = (bool)processDocEntity.IsInternalAsset;
                    InternalAssetInfo.AssetNumber = processDocEntity.AssetNumber;
                    InternalAssetInfo.AssetServiceCostAccount = processDocEntity.AssetServiceCostAccount;

                    // _isDontGetDataFromJobTemplate is still true at this point, so choosing the
                    // template does not pull template data over the values being loaded.
                    SelectedJobTemplateCode = JobTemplateCodeList.Where(Value => Value.Code == processDocEntity.TemplateCode).FirstOrDefault();
                    isForeign = processDocEntity.IsForeign;
                    // From here on, DocNumber and _tempGuid both hold the header's ProcessDocID.
                    // The detail, serial and bin queries below use this value.
                    DocNumber = processDocEntity.ProcessDocID;
                    _tempGuid = processDocEntity.ProcessDocID;
                    if (IsPJBToIJB)
                    {
                        // Only the IsPJBToIJB conversion records the source document number in
                        // _quoteDocID.
                        _quoteDocID = DocNumber;
                    }
                    // The new document is dated with the session date, not the saved document's
                    // date.
                    DocumentDate = mSysVariables.dteSessionDate;
                    // Assigning RequiredDate can throw when the stored date lies outside the
                    // allowed range.
                    try
                    {
                        this.RequiredDate = processDocEntity.RequiredDate;
                    }
                    catch (Exception)
                    {
                        // On failure, the range is widened so that it contains the stored date.
                        // The maximum is raised only when it lies before that date, and the
                        // minimum becomes that date. The assignment is then repeated. For example,
                        // if the maximum is the 10th and the stored date is the 15th, both the
                        // maximum and the minimum become the 15th.
                        if (this.MaxRequiredDate < processDocEntity.RequiredDate)
                        {
                            this.MaxRequiredDate = processDocEntity.RequiredDate;
                        }
                        this.MinRequiredDate = processDocEntity.RequiredDate;
                        this.RequiredDate = processDocEntity.RequiredDate;
                    }
                    CustomerDetails = processDocEntity.CustomerDetails;
                    OwnerName = processDocEntity.OwnerCode;
                    // A blank owner detail makes the owner location be looked up again instead of
                    // being left empty.
                    if (string.IsNullOrWhiteSpace(processDocEntity.OwnerDetails))
                        RetrieveOwnerLocation();
                    else
                        OwnerDetails = processDocEntity.OwnerDetails;

                    ShipDescription = processDocEntity.ShipTo;
                    // The same-as-customer box is ticked only when the owner code and the customer
                    // code are equal.
                    IsCheckedSameAsCustomer = processDocEntity.OwnerCode == processDocEntity.CustomerCode ? true : false;
                    // When no reference number is stored, the source document's ProcessDocID is
                    // used as the reference.
                    Reference = string.IsNullOrEmpty(processDocEntity.ReferenceNumber) ? processDocEntity.ProcessDocID : processDocEntity.ReferenceNumber;
                    Notes = processDocEntity.Notes;
                    // Asks any subscriber to pull the job instruction data from the rich edit
                    // control. Nothing happens when no handler is attached.
                    if (EventGetJobInstructionDataFromRichEditControl != null)
                        EventGetJobInstructionDataFromRichEditControl(true);
                    // Picks the status only on an exact match in StatusTypeList, which gives null
                    // when the code is absent. An empty stored code gives an empty string instead.
                    SelectedStatusType = !string.IsNullOrEmpty(processDocEntity.StatusTypeCode) ? StatusTypeList.Where(Value => Value == processDocEntity.StatusTypeCode).FirstOrDefault() : string.Empty;
                    // A stored sales person that is not in SalesPersonsList clears the selection
                    // to null. An empty stored name leaves the selection untouched.
                    if (!string.IsNullOrEmpty(processDocEntity.SalesName))
                        SelectedSalesPerson = SalesPersonsList.Contains(processDocEntity.SalesName) ? processDocEntity.SalesName : null;
                    // The technician is restored only for the IsPJBToIJB conversion, and only when
                    // it is in TechnicianList.
                    if (IsPJBToIJB)
                        SelectedTechnician = TechnicianList.Contains(processDocEntity.Technician) ? processDocEntity.Technician : null;
                    AdditionalInfo = processDocEntity.AddInfo;
                    ExchangeValue = Convert.ToDecimal(processDocEntity.Exchange);
                    terms = processDocEntity.Term;
                    // Maps Dept to a description through the position of the byte value in
                    // LookupEntities.DepartmentList. That position is used to index
                    // DepartmentDescList. A null Dept selects the first department.
                    SelectedDepartment = processDocEntity.Dept != null ? DepartmentList.Where(Value => Value == LookupEntities.DepartmentDescList[LookupEntities.DepartmentList.IndexOf((byte)processDocEntity.Dept)]).FirstOrDefault() : DepartmentList.FirstOrDefault();
                    // Then any department whose first four characters equal Dept as text replaces
                    // that choice. The loop does not stop at a match, so the last matching item
                    // wins. For Dept 1234, the last entry starting with "1234" is selected.
                    if (processDocEntity.Dept != 0)
                    {
                        if (processDocEntity.Dept != null)
                            foreach (string item in DepartmentList)
                            {
                                if (item.ToString().Length >= 4 && item.Substring(0, 4) == Convert.ToString(processDocEntity.Dept))
                                    SelectedDepartment = item;
                            }
                    }
                    // _isDiscountSetOnCust is true only while a positive percentage is assigned,
                    // and false again straight afterwards. A zero or negative stored percentage
                    // loads as 0.
                    if (processDocEntity.DiscPerc > 0)
                    {
                        _isDiscountSetOnCust = true;
                        DiscountPercent = processDocEntity.DiscPerc;
                        _isDiscountSetOnCust = false;
                    }
                    else
                    {
                        DiscountPercent = 0;
                    }
                    // The discount amount is taken from the foreign or the local field, matching
                    // isForeign.
                    Discount = isForeign ? processDocEntity.DiscAmtF : processDocEntity.DiscAmt;
                    VATNoText = processDocEntity.VATNo;
                    // The delivery method is changed only when the method is visible, the list
                    // exists and a code is stored. An unknown code sets the selection to null.
                    if (IsDeliveryMethodVisible)
                        if (DeliveryMethodList != null)
                            if (!string.IsNullOrEmpty(processDocEntity.DelMethodCode))
                                SelectedDeliveryMethod = DeliveryMethodList.Contains(processDocEntity.DelMethodCode) ? processDocEntity.DelMethodCode : null;
                    // Weight and volumetric weight are restored only when
                    // ActivateProcessingDocument is on. Otherwise they keep their current values.
                    if (_defaultOptions.ActivateProcessingDocument)
                    {
                        Weight = processDocEntity.TotalWeight;
                        Volumetric = processDocEntity.TotalVolWeight;
                    }

                    DeliveryCost = isForeign ? processDocEntity.DeliveryCostF : processDocEntity.DeliveryCost;
                    // The stored totals are written directly while _isDontCalcTotals is true.
                    // Setting them therefore does not start a recalculation partway through the
                    // load.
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
                // Revision details are read even when no header was found. The last revision
                // number is selected whenever the list has any entries.
                GetRevisionDetails();
                if (this.RevisionNumbers != null && RevisionNumbers.Count > 0)
                    this.SelectedRevisionNumber = this.RevisionNumbers.LastOrDefault();
                var processDocDTList = new ObservableCollection<ProcessDocDTEntity>();
                // The detail query is passed the GP calculation options, the conversion direction
                // and the default inventory location, besides the ProcessDocID-based DocNumber.
                IEnumerable<ProcessDocDTEntity> getProcessDocData = await _createQuotationDB.GetProcessDocDTData(DocNumber, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, IsPJBToIJB, DefaultInvLocation);
                processDocDTList = new ObservableCollection<ProcessDocDTEntity>(getProcessDocData);
                if (processDocDTList != null)
                    if (processDocDTList.Count > 0)
                    {
                        // Requisition data is loaded only for Job transactions, from
                        // _existingJobNumber. For any other type, the collection stays empty, and
                        // every later requisition-based step is skipped.
                        ObservableCollection<WorkshopWIPCompDTEntity> inventoryRequisitionEntities = new ObservableCollection<WorkshopWIPCompDTEntity>();
                        if (WSTransactionType.Job == _transactionType)
                        {
                            IEnumerable<WorkshopWIPCompDTEntity> getWIPCompSerialData = await _inventoryRequisitionDB.LoadSelectedProcessJobNumberData(_existingJobNumber);
                            inventoryRequisitionEntities = new ObservableCollection<WorkshopWIPCompDTEntity>(getWIPCompSerialData);
                        }
                        // Counts only the lines that become grid rows. A line dropped by the stock
                        // check below has already been counted, so the RowId values after it skip
                        // one number.
                        int rowCount = 0;
                        for (int i = 0; i < processDocDTList.Count; i++)
                        {
                            // A discount-tax line does not become a grid row. It only sets
                            // DiscountVAT. On a foreign document, the line's foreign tax
                            // amount is used.
                            if (processDocDTList[i].IsDiscountTax)
                            {
                                DiscountVAT = isForeign ? processDocDTList[i].LineTaxAmtF : processDocDTList[i].LineTaxAmt;
                            }
                            else if (processDocDTList[i].IsDelCost)
                            {
                                // A delivery-cost line is added to the delivery cost view model's
                                // list, marked as included, instead of becoming a grid row. Its
                                // cost is the unit price including tax, foreign or local.
                                DeliveryCostsEntity Job = new DeliveryCostsEntity();
                                if (!isForeign)
                                {
                                    Job = new DeliveryCostsEntity
                                    {
                                        IsInclude = true,
                                        PartNumber = processDocDTList[i].PartNumber,
                                        PartDescription = processDocDTList[i].PartDesc,
                                        BillingMethod = processDocDTList[i].BillingMethod,
                                        DeliveryCost = processDocDTList[i].PriceEaInc,
                                        TaxCode = processDocDTList[i].TaxCode
                                    };
                                }
                                else
                                {
                                    Job = new DeliveryCostsEntity
                                    {
                                        IsInclude = true,
                                        PartNumber = processDocDTList[i].PartNumber,
                                        PartDescription = processDocDTList[i].PartDesc,
                                        BillingMethod = processDocDTList[i].BillingMethod,
                                        DeliveryCost = processDocDTList[i].EaIncTaxF,
                                        TaxCode = processDocDTList[i].TaxCode
                                    };
                                }
                                Job.DeliveryCost = !isForeign ? processDocDTList[i].PriceEaInc : processDocDTList[i].EaIncTaxF;
                                _deliveryCostViewModel.DeliveryCostList.Add(Job);
                            }
                            else
                            {
                                rowCount++;
                                // A default tax line is built from the line's tax code and its
                                // total including tax. It is used whenever the stored tax object
                                // is missing or cannot be deserialized.
                                clTaxExemptions clstaxExemptions = new clTaxExemptions();
                                clTaxLine JobParts = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref clstaxExemptions);
                                JobParts.InputTaxCode = processDocDTList[i].TaxCode;
                                JobParts.InputLineAmount = processDocDTList[i].LineTotInc;

                                // Once a deserialize error carrying the message
                                // ExceptionMessage.CastInt32ToStringError has set
                                // _isDeserializeExceptionForDocConversion, every later line skips
                                // deserialization and keeps the default tax line. That flag is a
                                // field, so it persists beyond this call.
                                if (!_isDeserializeExceptionForDocConversion && processDocDTList[i].TaxObj != null)
                                {
                                    try
                                    {
                                        JobParts = TaxObjectDeserialize(processDocDTList[i].TaxObj);
                                    }
                                    catch (SerializationException e)
                                    {
                                    }
                                    catch (Exception ex)
                                    {
                                        if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                            _isDeserializeExceptionForDocConversion = true;
                                    }
                                }

                                // Runs with the zero-based line position LineNo - 1 before the row
                                // initializer below, which rounds quantities to _decPlaces.
                                SetDecimal(processDocDTList[i].LineNo - 1, processDocDTList[i].PartNumber);

                                // Price and OrigPrice start equal, as do DiscountPercentage and
                                // OrigDiscountPercent. Serial tracking is never set for Quote or
                                // Estimate transactions. SODocNum keeps the source ProcessDocID
                                // only when that ID contains "PJB". UsedQty takes the PostedQty of
                                // the first requisition component with the same part number, or 0
                                // when there is none.
                                SalesEntity job = new SalesEntity()
                                {
                                    RowId = rowCount,
                                    UsedQty = Math.Round(inventoryRequisitionEntities.FirstOrDefault(Value => Value.CompCode == processDocDTList[i].PartNumber)?.PostedQty ?? 0, _decPlaces),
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
                                    Price = !isForeign ? processDocDTList[i].PriceEaInc : processDocDTList[i].EaIncTaxF,
                                    OrigPrice = !isForeign ? processDocDTList[i].PriceEaInc : processDocDTList[i].EaIncTaxF,
                                    TaxCode = !string.IsNullOrEmpty(processDocDTList[i].TaxCode) ? processDocDTList[i].TaxCode : string.Empty,
                                    Tax = !isForeign ? processDocDTList[i].LineTaxAmt : processDocDTList[i].LineTaxAmtF,
                                    TaxObject = (object)JobParts,
                                    Amount = !isForeign ? processDocDTList[i].LineTotInc : processDocDTList[i].TotIncTaxF,
                                    DiscountPercentage = processDocDTList[i].LineDiscPerc,
                                    OrigDiscountPercent = processDocDTList[i].LineDiscPerc,
                                    Discount = !isForeign ? processDocDTList[i].LineDiscAmt : processDocDTList[i].LineDiscAmtF,
                                    IsDiscountTAX = false,
                                    ProjectName = processDocDTList[i].ProjNumber,
                                    StockUnit = Convert.ToString(processDocDTList[i].SellFromStock),
                                    IsInventorySerial = _transactionType != WSTransactionType.Quote && _transactionType != WSTransactionType.Estimate && processDocDTList[i].IsInvSerialType ? true : false,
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
                                    SODocNum = processDocDTList[i].ProcessDocID.Contains("PJB") ? processDocDTList[i].ProcessDocID : string.Empty,
                                    DocLineNumber = processDocDTList[i].LineNo
                                };
                                // A Block item takes its cost from BuyoutCost, and none of the GP
                                // calculation options below apply to it.
                                if (job.Type == (byte)ProductType.Block)
                                {
                                    job.Cost = processDocDTList[i].BuyoutCost;
                                }
                                else
                                {
                                    decimal cost = 0;
                                    // A line that is not auto-built uses the GPCalc value returned
                                    // by the detail query.
                                    if (!processDocDTList[i].IsAutoBuild)
                                    {
                                        cost = processDocDTList[i].GPCalc;
                                    }
                                    else
                                    {
                                        // A SellingPriceChange auto-build line always uses
                                        // AutoBuildSC, whatever the GP options are.
                                        if (job.Type == (byte)ProductType.SellingPriceChange)
                                        {
                                            cost = processDocDTList[i].AutoBuildSC;
                                        }
                                        else
                                        {
                                            // For the remaining auto-build lines, the GPCalcLPP
                                            // option chooses the cost field. Any value not handled
                                            // here falls back to AutoBuildLRC.
                                            switch (_defaultOptions.GPCalcLPP)
                                            {
                                                case (int)EnumGPCalcLPP.Average_Cost:
                                                    cost = processDocDTList[i].AutoBuildLRC;
                                                    break;
                                                case (int)EnumGPCalcLPP.Standard_Cost:
                                                    cost = processDocDTList[i].AutoBuildSC;
                                                    break;
                                                case (int)EnumGPCalcLPP.Current_Cost:
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        // At Location level, IsAutoBuildSameLoc chooses the
                                                        // figure that AutoBuildLRC is compared against. When
                                                        // it is false, that figure is AutoBuildMALocDef;
                                                        // when it is true, it is AutoBuildMALocation. The
                                                        // higher of the two values becomes the cost. For
                                                        // example, LRC 12.50 against 10.00 gives 12.50, and
                                                        // LRC 8.00 against 10.00 gives 10.00.
                                                        case (int)EnumGPCalcInvLevel.Location:
                                                            if (processDocDTList[i].IsAutoBuildSameLoc == false)
                                                            {
                                                                if (processDocDTList[i].AutoBuildLRC > processDocDTList[i].AutoBuildMALocDef)
                                                                    cost = processDocDTList[i].AutoBuildLRC;
                                                                else if (processDocDTList[i].AutoBuildLRC < processDocDTList[i].AutoBuildMALocDef)
                                                                    cost = processDocDTList[i].AutoBuildMALocDef;
                                                                else if (processDocDTList[i].AutoBuildMALocDef == 0)
                                                                    cost = processDocDTList[i].AutoBuildLRC;
                                                                else
                                                                    cost = processDocDTList[i].AutoBuildMALocDef;
                                                            }
                                                            else
                                                            {
                                                                if (processDocDTList[i].AutoBuildLRC > processDocDTList[i].AutoBuildMALocation)
                                                                    cost = processDocDTList[i].AutoBuildLRC;
                                                                else if (processDocDTList[i].AutoBuildLRC < processDocDTList[i].AutoBuildMALocation)
                                                                    cost = processDocDTList[i].AutoBuildMALocation;
                                                                else if (processDocDTList[i].AutoBuildMALocation == 0)
                                                                    cost = processDocDTList[i].AutoBuildLRC;
                                                                else
                                                                    cost = processDocDTList[i].AutoBuildMALocation;
                                                            }
                                                            break;
                                                        // At Node level, the same higher-of rule compares
                                                        // AutoBuildLRC with AutoBuildMAMain. Equal values
                                                        // give that same value either way.
                                                        case (int)EnumGPCalcInvLevel.Node:
                                                            if (processDocDTList[i].AutoBuildLRC > processDocDTList[i].AutoBuildMAMain)
                                                                cost = processDocDTList[i].AutoBuildLRC;
                                                            else if (processDocDTList[i].AutoBuildLRC < processDocDTList[i].AutoBuildMAMain)
                                                                cost = processDocDTList[i].AutoBuildMAMain;
                                                            else if (processDocDTList[i].AutoBuildMAMain == 0)
                                                                cost = processDocDTList[i].AutoBuildLRC;
                                                            else
                                                                cost = processDocDTList[i].AutoBuildMAMain;
                                                            break;
                                                        default:
                                                            cost = processDocDTList[i].AutoBuildLRC;
                                                            break;
                                                    }
                                                    break;
                                                // For Previous_Cost, the comparison figure
                                                // (AutoBuildMALocDef, AutoBuildMALocation or
                                                // AutoBuildMAMain) is used whenever it is nonzero.
                                                // AutoBuildLRC is used only when that figure is 0.
                                                case (int)EnumGPCalcLPP.Previous_Cost:
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        case (int)EnumGPCalcInvLevel.Location:
                                                            if (processDocDTList[i].IsAutoBuildSameLoc == false)
                                                            {
                                                                if (processDocDTList[i].AutoBuildMALocDef == 0)
                                                                    cost = processDocDTList[i].AutoBuildLRC;
                                                                else
                                                                    cost = processDocDTList[i].AutoBuildMALocDef;
                                                            }
                                                            else
                                                            {
                                                                if (processDocDTList[i].AutoBuildMALocation == 0)
                                                                    cost = processDocDTList[i].AutoBuildLRC;
                                                                else
                                                                    cost = processDocDTList[i].AutoBuildMALocation;
                                                            }
                                                            break;
                                                        case (int)EnumGPCalcInvLevel.Node:
                                                            if (processDocDTList[i].AutoBuildMAMain == 0)
                                                                cost = processDocDTList[i].AutoBuildLRC;
                                                            else
                                                                cost = processDocDTList[i].AutoBuildMAMain;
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
                                    }
                                    job.Cost = cost;
                                }
                                // For IsQuoteToPJB, the ordered quantities come from QuotedQty,
                                // and InvoicedQty comes from JobQty. StockQty is QuotedQty times
                                // SellFromStock, rounded to 4 places. For example, QuotedQty 3 and
                                // SellFromStock 12 give a StockQty of 36.
                                if (IsQuoteToPJB)
                                {
                                    job.Qty = Math.Round(processDocDTList[i].QuotedQty, _decPlaces);
                                    job.JobQty = Math.Round(processDocDTList[i].QuotedQty, _decPlaces);
                                    job.InvoicedQty = Math.Round(processDocDTList[i].JobQty, _decPlaces);
                                    job.StockQty = Math.Round(processDocDTList[i].QuotedQty * processDocDTList[i].SellFromStock, 4);
                                    job.OrigSOQtyStock = Math.Round(processDocDTList[i].QuotedQty * processDocDTList[i].SellFromStock, 4);
                                    decimal decStockAvail = 0;
                                    try
                                    {
                                        // A failed availability lookup leaves decStockAvail at 0,
                                        // so any positive StockQty is then treated as short.
                                        decStockAvail = await _commonAccessDB.GetAvailFromInvExt(job.Number, job.Location);
                                    }
                                    catch (Exception ex) { }
                                    // When stock is short, the setting decides what happens. With
                                    // a warning, "Yes" keeps the line and writes the available
                                    // quantity (or 1 when none is available) to the grid row
                                    // being built. "No" drops the line. With a
                                    // plain message, the line is always dropped. A dropped line is
                                    // never added to the grid.
                                    if (decStockAvail - job.StockQty < 0)
                                    {
                                        if (SOUnavailableOnHand == PL_SOUnavailable.ShowWarning)
                                        {
                                            if (System.Windows.Forms.MessageBox.Show("There is No Stock Available for Item (" + processDocDTList.ElementAt(i).PartNumber + ")." + Environment.NewLine + "Available Stock: " + decStockAvail.ToString() + Environment.NewLine + Environment.NewLine + PL_MessageDisplay, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                                            {
                                                // Only StockQty is changed, and Qty and JobQty keep
                                                // QuotedQty. With StockQty 10 and 4 available, "Yes"
                                                // sets StockQty to 4. With 0 or a negative amount
                                                // available, it sets StockQty to 1.
                                                if (decStockAvail <= 0)
                                                    job.StockQty = 1;
                                                else
                                                    job.StockQty = decStockAvail;
                                            }
                                            else
                                                continue;
                                        }
                                        else if (SOUnavailableOnHand == PL_SOUnavailable.DisplayMessage)
                                        {
                                            System.Windows.Forms.MessageBox.Show("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Sales Order." + Environment.NewLine + "Item (" + processDocDTList.ElementAt(i).PartNumber + ")", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                            continue;
                                        }
                                    }
                                }
                                else if (IsPJBToIJB)
                                {
                                    // For IsPJBToIJB, a JobQty of 0 falls back to QuotedQty for
                                    // InvoicedQty and the stock quantities. For example, QuotedQty
                                    // 5, JobQty 0 and SellFromStock 2 give an InvoicedQty of 5 and
                                    // a StockQty of 10.
                                    job.Qty = Math.Round(processDocDTList[i].QuotedQty, _decPlaces);
                                    job.JobQty = Math.Round(processDocDTList[i].JobQty, _decPlaces);
                                    job.InvoicedQty = Math.Round(processDocDTList[i].JobQty == 0 ? processDocDTList[i].QuotedQty : processDocDTList[i].JobQty, _decPlaces);
                                    job.StockQty = Math.Round((processDocDTList[i].JobQty == 0 ? processDocDTList[i].QuotedQty : processDocDTList[i].JobQty) * processDocDTList[i].SellFromStock, 4);
                                    job.OrigSOQtyStock = Math.Round((processDocDTList[i].JobQty == 0 ? processDocDTList[i].QuotedQty : processDocDTList[i].JobQty) * processDocDTList[i].SellFromStock, 4);
                                    // GET TAX INFO
                                    if (string.IsNullOrEmpty(job.TaxCode))
                                    {
                                        clTaxExemptions itemExemption = new clTaxExemptions();
                                        // When tax is set up and the line has no tax code, the
                                        // item's tax names become exemptions and the line is given
                                        // _taxCode. Its tax object is rebuilt from those values,
                                        // replacing the default or deserialized one. When tax is
                                        // not set up, the code stays empty.
                                        if (!this.TaxCodes.TaxNotSetup)
                                        {
                                            var value = await _commonAccessDB.GetTaxInvName(job.Number);
                                            _taxNamesList = new List<string>(value);
                                            foreach (string item in _taxNamesList)
                                            {
                                                itemExemption.Add(item);
                                            }
                                            job.TaxCode = _taxCode;
                                            clTaxLine taxLine = new clTaxLine(ref this.TaxCodes, ref this.CustomerExemptions, ref itemExemption);
                                            taxLine.InputTaxCode = _taxCode;
                                            job.TaxObject = (object)taxLine;
                                        }
                                        else
                                        {
                                            job.TaxCode = string.Empty;
                                        }
                                    }
                                    // END GET TAX INFO
                                }
                                // Bin details are copied only when this is an IsPJBToIJB
                                // conversion and requisition data was loaded. The requisition data
                                // is loaded only for Job transactions.
                                if (IsPJBToIJB && inventoryRequisitionEntities != null && inventoryRequisitionEntities.Count > 0)
                                {
                                    job.OldLocation = processDocDTList[i].Location;
                                    job.BinLocation = processDocDTList[i].BinCode;
                                    // A comma-separated BinCode is shown as "<Multiple>". The full
                                    // list stays in BinLocation, where the bin step after the loop
                                    // splits it.
                                    if (processDocDTList[i].BinCode.Contains(","))
                                        job.BinCode = "<Multiple>";
                                    else
                                        job.BinCode = processDocDTList[i].BinCode;

                                    // A null or empty BinId is stored as an empty string. The bin
                                    // step after the loop then treats it as bin "0".
                                    if (processDocDTList[i].BinId != null && !string.IsNullOrEmpty((processDocDTList[i].BinId).ToString()))
                                        job.BinId = processDocDTList[i].BinId;
                                    else
                                        job.BinId = string.Empty;
                                }

                                // This flag is overwritten for every row that reaches this point,
                                // so it ends up reflecting the part on the last row added.
                                int imageCount = await salesDB.GetInvImageCount(processDocDTList[i].PartNumber);
                                IsViewImagesEnabled = imageCount > 0;

                                // The margin total is computed before the new row is added, so it
                                // covers only the rows already in the grid. The line margin is
                                // then set on the row just appended, found by its index Count - 1.
                                TotalMarginPercentage = Common.Helpers.CommonFunctions.CalcMarginTotals(this.ProcessDocDTEntities.ToList(), TaxCodes, ExchangeValue, true, _transactionType);
                                ProcessDocDTEntities.Add(job);
                                ProcessDocDTEntities[ProcessDocDTEntities.Count - 1].MarginPercentage = this.GetLineMarginPercentage(ProcessDocDTEntities.Count - 1);

                                //CHANGES FOR loading stock qty stock avail in convert from SI TO WC
                                if (_transactionType == WSTransactionType.Job && inventoryRequisitionEntities != null && inventoryRequisitionEntities.Count > 0)
                                {
                                    // Matches requisition components by both DocLineNumber and
                                    // part number. This can correct the UsedQty taken earlier from
                                    // a match on part number alone.
                                    var requestionValue = inventoryRequisitionEntities.Where(Value => processDocDTList[i].DocLineNumber == Value.DocLineNumber);
                                    WorkshopWIPCompDTEntity getValue = requestionValue.FirstOrDefault(Value => Value.CompCode == processDocDTList[i].PartNumber);
                                    if (getValue != null)
                                    {
                                        ProcessDocDTEntities[ProcessDocDTEntities.Count - 1].QtyFromReqvisition = getValue.PostedQty;
                                        ProcessDocDTEntities[ProcessDocDTEntities.Count - 1].UsedQty = getValue.PostedQty;
                                        ProcessDocDTEntities[ProcessDocDTEntities.Count - 1].OldQty = getValue.PostedQty;
                                        ProcessDocDTEntities[ProcessDocDTEntities.Count - 1].InvoicedQty = getValue.PostedQty;
                                        // When nothing has been posted but the line has a job
                                        // quantity, InvoicedQty falls back to JobQty, rounded to
                                        // _decPlaces, instead of 0.
                                        if (getValue.PostedQty == 0 && processDocDTList[i].JobQty != 0)
                                        {
                                            ProcessDocDTEntities[ProcessDocDTEntities.Count - 1].QtyFromReqvisition = 0;
                                            ProcessDocDTEntities[ProcessDocDTEntities.Count - 1].UsedQty = getValue.PostedQty;
                                            ProcessDocDTEntities[ProcessDocDTEntities.Count - 1].InvoicedQty = Math.Round(processDocDTList[i].JobQty, _decPlaces);
                                        }
                                    }
                                }
                            }
                        }
                        // Serial data is queried by each grid row's line number on the source
                        // document.
                        for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                        {
                            if (ProcessDocDTEntities[i].IsInventorySerial)
                            {
                                ObservableCollection<OrderDocDTSerialEntity> OrderDocDataEntity = new ObservableCollection<OrderDocDTSerialEntity>(await _createQuotationDB.GetWSWIPCompSerialDataForLoadDocConversion(DocNumber, ProcessDocDTEntities[i].LineNumber));
                                _serialNumbers = new List<SerialNumberEntity>();
                                for (int d = 0; d < OrderDocDataEntity.Count; d++)
                                {
                                    SerialNumberEntity newItem = new SerialNumberEntity();
                                    // A serial entry's LineNumber is the row's grid position plus
                                    // one. This is not the source line number that the query used.
                                    newItem.LineNumber = i + 1;
                                    newItem.SerialNumber = OrderDocDataEntity[d].SerialNumber;
                                    newItem.Location = ProcessDocDTEntities[i].Location;
                                    newItem.Quantity = OrderDocDataEntity[d].Qty;
                                    newItem.Unit = OrderDocDataEntity[d].Unit;
                                    newItem.IsExpiryDateExists = OrderDocDataEntity[d].IsExpiryDate;
                                    if (OrderDocDataEntity[d].IsExpiryDate)
                                        newItem.ExpiryDate = OrderDocDataEntity[d].ExpiryDate ?? null;
                                    newItem.SerialLotType = OrderDocDataEntity[d].SerialLotType;
                                    newItem.IsDimensionExists = OrderDocDataEntity[d].IsDimensionExist;
                                    newItem.Dimension = OrderDocDataEntity[d].Dimension;
                                    // A serial row with no bin ID is stored with bin ID 0.
                                    newItem.BinId = !OrderDocDataEntity[d].BinID.HasValue ? 0 : OrderDocDataEntity[d].BinID;
                                    newItem.Bin = OrderDocDataEntity[d].BinCode;
                                    _serialNumbers.Add(newItem);
                                }
                                // When serials are found, the same list is stored as both the
                                // requisition data and the user data, and the row is marked
                                // "Assigned". When none are found, the row stays "Unassigned".
                                if (_serialNumbers.Count > 0)
                                {
                                    ProcessDocDTEntities[i].UserDataFromRequisition = _serialNumbers;
                                    ProcessDocDTEntities[i].UserData = _serialNumbers;
                                    ProcessDocDTEntities[i].SerialOrLot = "Assigned";
                                }
                                else
                                {
                                    if (ProcessDocDTEntities[i].IsInventorySerial)
                                        ProcessDocDTEntities[i].SerialOrLot = "Unassigned";
                                }
                            }
                        }
                        if (IsPJBToIJB && inventoryRequisitionEntities != null && inventoryRequisitionEntities.Count() > 0)
                        {
                            List<InvDocDTBinEntity> entity = new List<InvDocDTBinEntity>(await _createQuotationDB.GetInventoryRequisionList(DocNumber));
                            for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                            {
                                // Labour rows do not get their bin items loaded, but they still
                                // pass through the bin quantity assignment below.
                                if (ProcessDocDTEntities[i].Type != (byte)ProductType.Labour)
                                {
                                    GetAllBinItems(ProcessDocDTEntities[i].Number, ProcessDocDTEntities[i].Location, ProcessDocDTEntities[i].RowId, DocNumber);
                                }
                                string binLocationstrings = ProcessDocDTEntities[i].BinLocation;
                                string binIds = string.Empty;
                                // An empty BinId is treated as bin "0" so that the Int64
                                // conversions below receive a number.
                                if (!string.IsNullOrEmpty(Convert.ToString(ProcessDocDTEntities.ElementAt(i).BinId)))
                                {
                                    binIds = Convert.ToString(ProcessDocDTEntities.ElementAt(i).BinId);
                                }
                                else
                                {
                                    binIds = "0";
                                }
                                // A comma-separated bin list is assigned one bin at a time,
                                // pairing each position with the ID at the same position in the
                                // BinId list. For BinId "5,7", there are two calls, for bins 5 and
                                // 7. Each call takes the quantity and bin code from the first
                                // requisition bin entry with that ActualBinID, or 0 and null when
                                // none matches.
                                if (binLocationstrings.Contains(","))
                                {
                                    string[] splitString = binLocationstrings.Split(',');
                                    string[] binId = binIds.Split(',');
                                    for (int binSplitString = 0; binSplitString < splitString.Length; binSplitString++)
                                    {
                                        decimal qtyValue = entity.Where(Value => Value.ActualBinID == Convert.ToInt64(binId[binSplitString])).Select(Value => Value.BinQty).FirstOrDefault();
                                        string getBinCode = entity.Where(Value => Value.ActualBinID == Convert.ToInt64(binId[binSplitString])).Select(Value => Value.BinCode).FirstOrDefault();
                                        UpdateBinQtyAssignList(i, ProcessDocDTEntities[i].Number, getBinCode, qtyValue, Convert.ToInt64(binId[binSplitString]), true);
                                    }
                                }
                                else
                                {
                                    // For a single bin, the row's own BinLocation text is passed
                                    // as the bin code, and only the quantity comes from the
                                    // requisition bin list.
                                    decimal qtyValue = entity.Where(Value => Value.ActualBinID == Convert.ToInt64(binIds)).Select(Value => Value.BinQty).FirstOrDefault();
                                    UpdateBinQtyAssignList(i, ProcessDocDTEntities[i].Number, binLocationstrings, qtyValue, Convert.ToInt64(binIds), true);
                                }
                            }
                        }
                        else if (_transactionType == WSTransactionType.Job)
                        {
                            // For Job transactions without that bin data, bin items are loaded and
                            // then availability is checked for each row, by grid index.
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
                                // For all other cases, bin codes are cleared so that no bin from
                                // the source document carries over.
                                ProcessDocDTEntities[i].BinCode = string.Empty;
                            }
                        }
                        ValidateGridAddNewIfNeeded();
                        foreach (var item in ProcessDocDTEntities)
                        {
                            if (_transactionType == WSTransactionType.Job)
                            {
                                // For Job transactions, the invoiced-quantity handler is called
                                // with the row index LineNumber - 1, followed by summary
                                // recalculation. All of this is repeated once for each grid row.
                                InvoicedQtyChanged((item.LineNumber - 1), false, false, true);
                            }
                            SummaryCalculationForFixedQty();
                            CalculateSummaryAmount();
                            if (_transactionType == WSTransactionType.Job)
                            {
                                // Payment terms are fetched again for every row, but only for Job
                                // transactions with payments enabled.
                                if (IsPaymentEnabled)
                                    FetchPaymentTerms(CustomerName);
                            }
                        }
                    }
            }
            catch (Exception ex)
            {
                // Only the two recalculation flags are cleared here. IsPosted is released in the
                // next block, which also runs after this failure.
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;
                ErrorDialog.ShowDialog(ex, false);
                ClearForm(true);
                GetRevisionDetails();
            }
            try
            {
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;
                IsPosted = false;
                // The loaded number was needed only to read the source document. The form now
                // receives the next document number instead.
                DocNumber = GetNextDocNumber(0);
                await RetrieveCustomerSettings(true);
                // SelectedTerms is set after the awaited customer-settings call. The term read
                // from the loaded document is therefore the last value written here.
                SelectedTerms = terms;
                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
                LoadHiddenColumns();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                ClearForm(true);
                GetRevisionDetails();
            }
            try
            {
                IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;
                // Departments can be edited only when they are enabled system-wide and the user
                // has ARChangeDept. In the enabled branch, the expression reduces to the
                // ARChangeDept value.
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
                // Editing is switched on even if an earlier block failed and cleared the form.
                SetAllowEditing(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            // Runs after all three blocks, including after failures, and repeats the grid check
            // already made after the rows were built.
            ValidateGridAddNewIfNeeded();
        }

        #endregion Methods
    }

    #endregion Datacontext Objects
}
