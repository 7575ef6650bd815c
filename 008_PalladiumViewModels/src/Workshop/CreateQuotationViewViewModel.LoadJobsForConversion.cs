/*
 * Rebuilds this view model from an existing process document so that the document can be carried
 * into a new one. LoadJobsForConversion reads the stored header and then its lines. It turns
 * ordinary lines into grid rows, sends delivery-cost lines to the delivery cost list and takes
 * discount tax from discount-tax lines. It then fills serial and bin data and runs the summary
 * calculations. Only after every read of the source document does it take the next document number
 * and apply customer settings, terms and permissions. FetchPaymentTerms and LoadHiddenColumns are
 * started without being awaited, so their results can arrive after the load has returned.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows;
using DevExpress.Mvvm;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Messaging;
using DevExpress.Xpf.Grid;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using DevExpress.Xpo.DB.Helpers;
using System.Net.Mail;
using System.Windows.Controls;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.LayoutControl;
using DevExpress.Xpf.Grid.Native;
using DevExpress.XtraRichEdit.API.Native;
using System.Collections.Concurrent;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region Functions

        /// <summary>
        /// To load jobs for convert/ vj convert
        /// </summary>
        private async void LoadJobsForConversion()
        {
            // This placeholder is replaced by the query result. The row-building code later reads
            // its IsInternalAsset flag for every line.
            ProcessDocEntity selectedJobProcessDoc = new ProcessDocEntity();
            bool isForeign = false;
            string terms = string.Empty;
            // Both flags stay raised while the stored values are copied into properties. They are
            // lowered again in the outer catch and at the start of the second block, so the load
            // always clears them.
            _isDontCalcTotals = true;
            _isDontGetDataFromJobTemplate = true;
            // IsPosted stays true for the whole load and is set back to false only once the new
            // document number has been assigned.
            IsPosted = true;
            ClearSummary();
            try
            {
                // A fresh collection is used so that no rows from a previously loaded document
                // remain. Rows are indexed by line number further down, so the collection must
                // start empty.
                ProcessDocDTEntities = new ObservableCollection<SalesEntity>();
                // The lookup uses whatever DocNumber holds on entry. DocNumber is then overwritten
                // with the stored ProcessDocID, and every later source query uses that value.
                var res = await _createQuotationDB.GetQuotationFromCode(DocNumber);
                selectedJobProcessDoc = res;
                if (selectedJobProcessDoc != null)
                {
                    SelectedServiceableItemCode = selectedJobProcessDoc.ServiceableItemCode;
                    SelectedServiceableItemName = selectedJobProcessDoc.ServiceableItemName;
                    IsVisibleInternalAssetLabel = selectedJobProcessDoc.IsInternalAsset.Value;
                    InternalAssetInfo.IsInternalAsset = selectedJobProcessDoc.IsInternalAsset.Value;
                    InternalAssetInfo.AssetNumber = selectedJobProcessDoc.AssetNumber;
                    InternalAssetInfo.AssetServiceCostAccount = selectedJobProcessDoc.AssetServiceCostAccount;
                    // FirstOrDefault leaves the template selection null when no template in the
                    // list has this JobTemplateID.
                    SelectedJobTemplateCode = JobTemplateCodeList.Where(x => x.JobTemplateID == selectedJobProcessDoc.JobTemplateID).FirstOrDefault();

                    isForeign = selectedJobProcessDoc.IsForeign;
                    DocNumber = selectedJobProcessDoc.ProcessDocID;
                    // _tempGuid keeps the source ID, because DocNumber itself is replaced by the
                    // next document number near the end of the load.
                    _tempGuid = selectedJobProcessDoc.ProcessDocID;
                    if (IsPJBToIJB)
                    {
                        // The source document ID is kept in _quoteDocID only for a PJB to IJB
                        // conversion.
                        _quoteDocID = DocNumber;
                    }
                    DocumentDate = selectedJobProcessDoc.DocumentDate;
                    try
                    {
                        // If this assignment throws, the catch widens the allowed range so that
                        // the stored date fits. MaxRequiredDate is raised only when it is earlier
                        // than the date, and MinRequiredDate is always set to the date. The
                        // assignment is then retried outside any inner try, so a second failure
                        // goes to the outer catch.
                        RequiredDate = selectedJobProcessDoc.RequiredDate;
                    }
                    catch (Exception)
                    {
                        if (this.MaxRequiredDate < selectedJobProcessDoc.RequiredDate)
                        {
                            this.MaxRequiredDate = selectedJobProcessDoc.RequiredDate;
                        }
                        this.MinRequiredDate = selectedJobProcessDoc.RequiredDate;
                        RequiredDate = selectedJobProcessDoc.RequiredDate;
                    }
                    CustomerName = selectedJobProcessDoc.CustomerCode;
                    CustomerDetails = selectedJobProcessDoc.CustomerDetails;
                    OwnerName = selectedJobProcessDoc.OwnerCode;
                    OwnerDetails = selectedJobProcessDoc.OwnerDetails;


                    // The box is ticked whenever the owner code equals the customer code, and two
                    // null codes also count as equal.
                    IsCheckedSameAsOwner = OwnerName == CustomerName ? true : false;

                    Reference = selectedJobProcessDoc.ReferenceNumber;
                    Notes = selectedJobProcessDoc.Notes;
                    // The event is raised only when a handler is attached; with no subscriber
                    // nothing happens.
                    EventGetJobInstructionDataFromRichEditControl?.Invoke(true);
                    if (!string.IsNullOrEmpty(selectedJobProcessDoc.StatusTypeCode))
                    {
                        // Matching uses Contains, so the first list entry whose text includes the
                        // stored code is chosen. If no entry contains it, SelectedStatusType
                        // becomes null rather than empty.
                        SelectedStatusType = StatusTypeList.Where(x => x.Contains(selectedJobProcessDoc.StatusTypeCode.ToString())).FirstOrDefault();
                    }
                    else
                    {
                        SelectedStatusType = string.Empty;
                    }

                    if (!string.IsNullOrEmpty(selectedJobProcessDoc.SalesName))
                    {
                        // A salesperson who is not in SalesPersonsList gives null. An empty
                        // SalesName leaves the current selection untouched.
                        SelectedSalesPerson = SalesPersonsList.Contains(selectedJobProcessDoc.SalesName) ? selectedJobProcessDoc.SalesName : null;
                    }

                    if (IsPJBToIJB)
                    {
                        // The stored technician is applied only for PJB to IJB, and only if it is
                        // in TechnicianList; otherwise the selection is null.
                        SelectedTechnician = TechnicianList.Contains(selectedJobProcessDoc.Technician) ? selectedJobProcessDoc.Technician : null;
                    }
                    AdditionalInfo = selectedJobProcessDoc.AddInfo;
                    ExchangeValue = Convert.ToDecimal(selectedJobProcessDoc.Exchange);
                    // The terms are kept in a local and assigned only after
                    // RetrieveCustomerSettings has run near the end, so the document's terms are
                    // the last value written to SelectedTerms.
                    terms = selectedJobProcessDoc.Term;



                    // A null department selects the first list entry. Otherwise the first entry
                    // whose text contains the number is taken, and the loop below can refine that
                    // choice.
                    SelectedDepartment = selectedJobProcessDoc.Dept == null ? DepartmentList.FirstOrDefault() : DepartmentList.Where(x => x.Contains(selectedJobProcessDoc.Dept.ToString())).FirstOrDefault();
                    // The prefix check picks an entry whose first four characters equal the
                    // department number, and the last such entry wins. For example, Dept 1001
                    // matches "1001…". Dept 100 converts to "100", and no four-character prefix
                    // can equal a three-character string, so the Contains choice stays. Dept 0
                    // skips this step entirely.
                    if (selectedJobProcessDoc.Dept != 0 && selectedJobProcessDoc.Dept != null)
                    {
                        foreach (string str in DepartmentList)
                        {
                            if (str.ToString().Length >= 4)
                            {
                                if (str.Substring(0, 4) == Convert.ToString(selectedJobProcessDoc.Dept))
                                {
                                    SelectedDepartment = str;
                                }
                            }
                        }

                    }

                    if (selectedJobProcessDoc.DiscPerc > 0)
                    {
                        // The flag is raised only around this one assignment, so whatever the
                        // DiscountPercent setter does with it applies to the loaded percentage
                        // alone.
                        _isDiscountSetOnCust = true;
                        DiscountPercent = selectedJobProcessDoc.DiscPerc;
                        _isDiscountSetOnCust = false;
                    }
                    else
                    {
                        DiscountPercent = 0;
                    }

                    // Foreign documents read the F-suffixed amounts throughout this method:
                    // discount, delivery cost, totals and every line amount.
                    Discount = !isForeign ? selectedJobProcessDoc.DiscAmt : selectedJobProcessDoc.DiscAmtF;

                    // The stored delivery method is applied only when the field is visible, the
                    // list is loaded and a code is stored. A code that is missing from the list
                    // gives null, and any other case leaves the selection unchanged.
                    if (IsDeliveryMethodVisible == true && DeliveryMethodList != null && !string.IsNullOrEmpty(selectedJobProcessDoc.DelMethodCode))
                    {
                        if (DeliveryMethodList.Contains(selectedJobProcessDoc.DelMethodCode))
                        {
                            SelectedDeliveryMethod = selectedJobProcessDoc.DelMethodCode;
                        }
                        else
                        {
                            SelectedDeliveryMethod = null;
                        }
                    }

                    // Weights are copied only when processing documents are active; otherwise
                    // Weight and Volumetric keep their values.
                    if (_defaultOptions.ActivateProcessingDocument)
                    {
                        Weight = selectedJobProcessDoc.TotalWeight;
                        Volumetric = selectedJobProcessDoc.TotalVolWeight;
                    }

                    DeliveryCost = !isForeign ? selectedJobProcessDoc.DeliveryCost : selectedJobProcessDoc.DeliveryCostF;

                    // The stored totals are copied as they are. The summary methods run later,
                    // once per loaded line, after all rows exist.
                    if (!isForeign)
                    {
                        SubTotal = selectedJobProcessDoc.SubTotal;
                        VAT = selectedJobProcessDoc.VAT;
                        Total = selectedJobProcessDoc.Total;
                    }
                    else
                    {
                        SubTotal = selectedJobProcessDoc.SubTotalF;
                        VAT = selectedJobProcessDoc.VATF;
                        Total = selectedJobProcessDoc.TotalF;
                    }
                }

                // Revisions are loaded even when no document was found, and the last revision in
                // the list is then selected.
                GetRevisionDetails();

                if (RevisionNumbers != null && RevisionNumbers.Count > 0)
                {
                    SelectedRevisionNumber = RevisionNumbers.LastOrDefault();
                }

                var processDocDTList = new ObservableCollection<ProcessDocDTEntity>();
                // to get the data from ProcessDocDTEntity
                var resDTData = await _createQuotationDB.GetProcessDocDTData(DocNumber, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, IsPJBToIJB, DefaultInvLocation);
                // An empty line list skips all of the line, serial, bin and summary work below,
                // and only the settings and permission blocks run.
                processDocDTList = new ObservableCollection<ProcessDocDTEntity>(resDTData);

                if (processDocDTList != null && processDocDTList.Count > 0)
                {
                    var inventoryRequisitionEntities = new ObservableCollection<WorkshopWIPCompDTEntity>();
                    // Requisition data is fetched only for job cards, by _existingJobNumber. The
                    // PJB to IJB bin steps below require this list to be non-empty, so they only
                    // run on job cards too.
                    if (WSTransactionType.JobCard == _transactionType)
                    {
                        var resInventory = await _inventoryRequisitionDB.LoadSelectedProcessJobNumberData(_existingJobNumber);
                        inventoryRequisitionEntities = new ObservableCollection<WorkshopWIPCompDTEntity>(resInventory);
                    }

                    // rowCount supplies each row's RowId. It grows only for ordinary lines, so
                    // discount-tax and delivery-cost lines take no RowId.
                    int rowCount = 0;
                    foreach (ProcessDocDTEntity procItem in processDocDTList)
                    {
                        if (procItem.IsDiscountTax)
                        {
                            // When there are several discount-tax lines, the last one sets
                            // DiscountVAT. No grid row is made for them.
                            DiscountVAT = !isForeign ? procItem.LineTaxAmt : procItem.LineTaxAmtF;
                        }
                        else if (procItem.IsDelCost)
                        {
                            var newDeliveryCost = new DeliveryCostsEntity();
                            if (!isForeign)
                            {
                                // Delivery-cost lines go to the delivery cost view model's list
                                // and not into the grid.
                                newDeliveryCost = new DeliveryCostsEntity { IsInclude = true, PartNumber = procItem.PartNumber, PartDescription = procItem.PartDesc, BillingMethod = procItem.BillingMethod, DeliveryCost = procItem.PriceEaInc, TaxCode = procItem.TaxCode };
                            }
                            else
                            {
                                newDeliveryCost = new DeliveryCostsEntity { IsInclude = true, PartNumber = procItem.PartNumber, PartDescription = procItem.PartDesc, BillingMethod = procItem.BillingMethod, DeliveryCost = procItem.EaIncTaxF, TaxCode = procItem.TaxCode };
                            }
                            newDeliveryCost.DeliveryCost = !isForeign ? procItem.PriceEaInc : procItem.EaIncTaxF;
                            _deliveryCostViewModel.DeliveryCostList.Add(newDeliveryCost);
                        }
                        else
                        {
                            var clTaxExemptionsEntity = new clTaxExemptions();
                            // A tax line is first built from the current tax codes and customer
                            // exemptions, with the line's code and amount. It is the fallback
                            // whenever no stored tax object is used.
                            var clTaxLine = new clTaxLine(ref this.TaxCodes, ref this.CustomerExemptions, ref clTaxExemptionsEntity);
                            clTaxLine.InputTaxCode = procItem.TaxCode;
                            clTaxLine.InputLineAmount = procItem.LineTotInc;
                            // A stored tax object replaces the built line unless an earlier
                            // deserialization failed with the cast error. That failure sets a
                            // field, so deserialization is skipped for all later lines and for
                            // later loads. A SerializationException keeps the built line.
                            if (!_isDeserializeExceptionForDocConversion && procItem.TaxObj != null)
                            {
                                try
                                {
                                    clTaxLine = modTxFunctions.TaxObjectDeserialize(procItem.TaxObj);
                                }
                                catch (System.Runtime.Serialization.SerializationException)
                                {

                                }
                                catch (Exception ex)
                                {
                                    if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                    {
                                        _isDeserializeExceptionForDocConversion = true;
                                    }
                                }
                            }

                            // Price is zero for an internal asset on a job card, while OrigPrice
                            // keeps the stored price. Lines are serial-tracked except on quotation
                            // and works order transactions. External services are costed at
                            // BuyoutCost, and every other item type at GPCalc.
                            SalesEntity salesItem = new SalesEntity
                            {
                                RowId = rowCount,
                                UsedQty = Math.Round(procItem.JobQty, _decPlaces),
                                ProcessDocDTID = procItem.ProcessDocDTID,
                                LineNumber = procItem.LineNo,
                                Number = procItem.PartNumber,
                                Location = procItem.Location,
                                OldLocation = procItem.Location,
                                Description = procItem.PartDesc,
                                OpenQty = procItem.QtyRemaining,
                                Unit = procItem.Unit,
                                Type = Convert.ToByte(procItem.ItemType),
                                TypeDesc = CommonFunctions.GetItemTypeDiscription(procItem.ItemType),
                                //if Is Internal Asset is true and transaction type is JobCard, price should be zero
                                Price = selectedJobProcessDoc.IsInternalAsset.Value && _transactionType == WSTransactionType.JobCard ? 0 : (!isForeign ? procItem.PriceEaInc : procItem.EaIncTaxF),
                                OrigPrice = !isForeign ? procItem.PriceEaInc : procItem.EaIncTaxF,
                                TaxCode = !string.IsNullOrEmpty(procItem.TaxCode) ? procItem.TaxCode : string.Empty,
                                Tax = !isForeign ? procItem.LineTaxAmt : procItem.LineTaxAmtF,
                                TaxObject = clTaxLine,
                                Amount = !isForeign ? procItem.LineTotInc : procItem.TotIncTaxF,
                                DiscountPercentage = procItem.LineDiscPerc,
                                OrigDiscountPercent = procItem.LineDiscPerc,
                                Discount = !isForeign ? procItem.LineDiscAmt : procItem.LineDiscAmtF,
                                IsDiscountTAX = false,
                                StockUnit = Convert.ToString(procItem.SellFromStock),
                                IsInventorySerial = _transactionType != WSTransactionType.QuotationWorkshop && _transactionType != WSTransactionType.WorksOrderWorkshop && procItem.IsInvSerialType,
                                RemainOnSO = procItem.StockQtyRemain,
                                SOQty = 0,
                                SOQtyRemain = 0,
                                Extended = procItem.PartExtendedDesc,
                                IsMarginOverride = true,
                                ItemWeight = procItem.ItemWeight,
                                VolumetricWeight = procItem.VolumetricWeight,
                                UnitOfMeasureWeight = procItem.UnitOfMeasure,
                                IsCostDel = procItem.IsDelCost,
                                BillingMethod = procItem.BillingMethod,
                                TransactionFieldGUID = procItem.TransactionFieldID,
                                Cost = procItem.ItemType == (int)SysItemType.eServicesExternal ? procItem.BuyoutCost : procItem.GPCalc,
                                SerialOrLot = procItem.IsInvSerialType ? "Unassigned" : string.Empty,
                                IsNewInConvert = false
                            };

                            // Quantities are set only for Quote to PJB or PJB to IJB; in any other
                            // conversion Qty, JobQty and StockQty are not set here. Stock quantity
                            // is the quantity times SellFromStock, rounded to four places. For
                            // example, QuotedQty 3 with SellFromStock 12 gives 36.
                            if (IsQuoteToPJB)
                            {
                                //In Quote to pJB, because JobQty will always be 0
                                salesItem.Qty = Math.Round(procItem.QuotedQty, _decPlaces);
                                salesItem.JobQty = Math.Round(procItem.QuotedQty, _decPlaces);
                                salesItem.InvoicedQty = Math.Round(procItem.JobQty, _decPlaces);

                                //In Quote to pJB, because it is PJB, JobQty will be always 0, So the StockQty must be calculated by using the QuotedQty
                                salesItem.StockQty = Math.Round(procItem.QuotedQty * procItem.SellFromStock, 4);
                                salesItem.OrigSOQtyStock = Math.Round(procItem.QuotedQty * procItem.SellFromStock, 4);

                            }
                            else if (IsPJBToIJB)
                            {
                                //we are going to convert from PJB to IJB, so we need to use the QuotedQty to convert
                                salesItem.Qty = Math.Round(procItem.QuotedQty, _decPlaces);
                                // Here JobQty comes from the job and not the quote, while Qty
                                // still takes QuotedQty.
                                salesItem.JobQty = Math.Round(procItem.JobQty, _decPlaces);
                                salesItem.InvoicedQty = Math.Round(procItem.JobQty, _decPlaces);

                                //In PJB to IJB, we are going to use the JobQty to calculate the stockQty
                                salesItem.StockQty = Math.Round(procItem.JobQty * procItem.SellFromStock, 4);
                                salesItem.OrigSOQtyStock = Math.Round(procItem.JobQty * procItem.SellFromStock, 4);
                            }

                            // BinLocation keeps the full comma-separated list, which the bin fill
                            // below splits. BinCode shows "<Multiple>" when there is more than one
                            // bin, and a null BinId becomes an empty string.
                            if (IsPJBToIJB && inventoryRequisitionEntities != null && inventoryRequisitionEntities.Count > 0)
                            {
                                salesItem.OldLocation = procItem.Location;
                                salesItem.BinLocation = procItem.BinCode;
                                if (procItem.BinCode.Contains(","))
                                {
                                    salesItem.BinCode = "<Multiple>";
                                }
                                else
                                {
                                    salesItem.BinCode = procItem.BinCode;
                                }

                                if (procItem.BinId != null && !string.IsNullOrEmpty(procItem.BinId.ToString()))
                                {
                                    salesItem.BinId = procItem.BinId;
                                }
                                else
                                {
                                    salesItem.BinId = string.Empty;
                                }

                            }

                            // IsViewImagesEnabled is overwritten for each line, so the last
                            // ordinary line decides whether images can be viewed.
                            var invImageCount = await _salesDB.GetInvImageCount(procItem.PartNumber);
                            IsViewImagesEnabled = invImageCount > 0 ? true : false;

                            // The margin total is computed from the rows added so far, before the
                            // current row is added.
                            TotalMarginPercentage = CommonFunctions.CalcMarginTotals(ProcessDocDTEntities.ToList(), this.TaxCodes, this.ExchangeValue, true, _transactionType);

                            // to add a record into the main list
                            this.ProcessDocDTEntities.Add(salesItem);
                            // The row is indexed by procItem.LineNo from here on. This only works
                            // while LineNo equals the row's zero-based position in
                            // ProcessDocDTEntities.
                            rowCount++;
                            // to calculate the line margin value
                            ProcessDocDTEntities[procItem.LineNo].MarginPercentage = GetLineMarginPercentage(procItem.LineNo);

                            // A job-card line with a matching requisition (same part number and
                            // DTID) takes PostedQty for its requisition, used, old and invoiced
                            // quantities.
                            if (WSTransactionType.JobCard == _transactionType && inventoryRequisitionEntities != null && inventoryRequisitionEntities.Count > 0)
                            {
                                var obj = inventoryRequisitionEntities.Where(x => x.PartNumber == procItem.PartNumber && x.ProcessDocDTID == procItem.ProcessDocDTID).FirstOrDefault();
                                if (obj != null)
                                {
                                    ProcessDocDTEntities[procItem.LineNo].QtyFromReqvisition = obj.PostedQty;
                                    ProcessDocDTEntities[procItem.LineNo].UsedQty = obj.PostedQty;
                                    ProcessDocDTEntities[procItem.LineNo].OldQty = obj.PostedQty;
                                    ProcessDocDTEntities[procItem.LineNo].InvoicedQty = obj.PostedQty;

                                    // When nothing has been posted yet but the job has a quantity,
                                    // the invoiced quantity falls back to the job quantity. For
                                    // example, PostedQty 0 and JobQty 2 give UsedQty 0 and
                                    // InvoicedQty 2.
                                    if (obj.PostedQty == 0 && procItem.JobQty != 0)
                                    {
                                        ProcessDocDTEntities[procItem.LineNo].QtyFromReqvisition = 0;
                                        ProcessDocDTEntities[procItem.LineNo].UsedQty = obj.PostedQty;
                                        ProcessDocDTEntities[procItem.LineNo].InvoicedQty = Math.Round(procItem.JobQty, _decPlaces);
                                    }
                                }
                            }
                        }
                    }

                    // Serial data is fetched per row, with the row index used as the line number.
                    // _serialNumbers is replaced for each serial row, so every row gets its own
                    // list.
                    for (var j = 0; j < ProcessDocDTEntities.Count; j++)
                    {
                        if (ProcessDocDTEntities[j].IsInventorySerial)
                        {
                            #region Fill any unassigned serial or lot
                            var serialData = new ObservableCollection<OrderDocDTSerialEntity>(await _createQuotationDB.GetWSWIPCompSerialDataForLoadDocConversion(DocNumber, j));
                            _serialNumbers = new List<SerialNumberEntity>();
                            for (var i = 0; i < serialData.Count(); i++)
                            {
                                SerialNumberEntity newRow = new SerialNumberEntity();

                                newRow.LineNumber = j;
                                newRow.SerialNumber = serialData[i].SerialNumber;
                                newRow.Location = ProcessDocDTEntities[j].Location;
                                newRow.Quantity = serialData[i].Qty;
                                newRow.Unit = serialData[i].Unit;
                                newRow.IsExpiryDateExists = serialData[i].IsExpiryDate;
                                if (serialData[i].IsExpiryDate)
                                {
                                    newRow.ExpiryDate = serialData[i].ExpiryDate ?? null;
                                }
                                newRow.SerialLotType = serialData[i].SerialLotType;
                                newRow.IsDimensionExists = serialData[i].IsDimensionExist;
                                newRow.Dimension = serialData[i].Dimension;
                                // A missing bin ID is stored as 0.
                                newRow.BinId = serialData[i].BinID == null ? 0 : serialData[i].BinID;
                                newRow.Bin = serialData[i].BinCode;

                                _serialNumbers.Add(newRow);
                            }

                            // A row counts as assigned as soon as at least one serial or lot
                            // record exists. The requisition copy and the working copy share the
                            // same list.
                            if (_serialNumbers.Count > 0)
                            {
                                ProcessDocDTEntities[j].UserDataFromRequisition = _serialNumbers;
                                ProcessDocDTEntities[j].UserData = _serialNumbers;
                                ProcessDocDTEntities[j].SerialOrLot = "Assigned";
                            }
                            else
                            {
                                if (ProcessDocDTEntities[j].IsInventorySerial)
                                {
                                    ProcessDocDTEntities[j].SerialOrLot = "Unassigned";
                                }
                            }
                            #endregion
                        }
                    }

                    // To fill the bin details
                    if (IsPJBToIJB && inventoryRequisitionEntities != null && inventoryRequisitionEntities.Count() > 0)
                    {
                        // The requisition bin list is fetched once and filtered below by document,
                        // by row index used as line number, and by bin ID.
                        var lstbinItems = new List<InvDocDTBinEntity>(await _createQuotationDB.GetInventoryRequisionList(DocNumber));
                        for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                        {
                            if (ProcessDocDTEntities[i].Type != (int)SysItemType.eStock)
                            {
                                // in status bar - more info tab - we should show all stock related items in the location to select an item from the list to refer stock after generate the IJB
                                GetAllBinItems(ProcessDocDTEntities[i].Number, ProcessDocDTEntities[i].Location, ProcessDocDTEntities[i].RowId, DocNumber);
                            }

                            // A blank BinId is treated as bin 0 for the lookups below.
                            string binCode = ProcessDocDTEntities[i].BinLocation;
                            string binIds = string.Empty;
                            if(!string.IsNullOrEmpty(Convert.ToString(ProcessDocDTEntities.ElementAt(i).BinId)))
                            {
                                binIds = Convert.ToString(ProcessDocDTEntities.ElementAt(i).BinId);
                            }
                            else
                            {
                                binIds = "0";
                            }
                            // Comma-separated bin codes are paired by position with the
                            // comma-separated IDs. For example, "A1,B2" with "5,7" makes two
                            // assignments, one for bin 5 and one for bin 7. A bin missing from the
                            // requisition list gives quantity 0 and a null code.
                            if (binCode.Contains(","))
                            {
                                var binCodes = binCode.Split(',');
                                var binIdsList = binIds.Split(',');
                                for (var j = 0; j < binCodes.Length; j++)
                                {
                                    decimal qty = lstbinItems.Where(x => x.JBDocID == DocNumber && x.LineNo == i && x.BinId == Convert.ToInt64(binIdsList[j])).Select(x => x.Qty).FirstOrDefault();
                                    string bin = lstbinItems.Where(x => x.JBDocID == DocNumber && x.LineNo == i && x.BinId == Convert.ToInt64(binIdsList[j])).Select(x => x.BinCode).FirstOrDefault();
                                    UpdateBinQtyAssignList(i, ProcessDocDTEntities[i].Number, bin, qty, Convert.ToInt64(binIdsList[j]), true, false);
                                }
                            }
                            else
                            {
                                // A single bin passes BinLocation as the code and looks up only
                                // the quantity.
                                decimal qty = lstbinItems.Where(x => x.JBDocID == DocNumber && x.LineNo == i && x.BinId == Convert.ToInt64(binIds)).Select(x => x.Qty).FirstOrDefault();
                                UpdateBinQtyAssignList(i, ProcessDocDTEntities[i].Number, binCode, qty, Convert.ToInt64(binIds), true, false);
                            }
                        }
                    }
                    else if (_transactionType == WSTransactionType.JobCard)
                    {
                        // For job cards outside PJB to IJB, each row loads its bin items and then
                        // has its available quantity checked, in that order.
                        for (var j = 0; j < ProcessDocDTEntities.Count; j++)
                        {
                            GetAllBinItems(ProcessDocDTEntities.ElementAt(j).Number, ProcessDocDTEntities.ElementAt(j).Location, j, DocNumber);
                            CheckQuantityAvailable(j);
                        }
                    }
                    else
                    {
                        // in case of delivery note and invoice, we should not add the bin.
                        for (var j = 0; j < ProcessDocDTEntities.Count; j++)
                        {
                            // Here BinCode is cleared on every row.
                            ProcessDocDTEntities[j].BinCode = string.Empty;
                        }
                    }

                    // This runs once after the rows are built and again at the very end of the
                    // load.
                    ValidateGridAddNewIfNeeded();
                    // The summary methods run once per row, so the final pass sees every row. For
                    // job cards with payment enabled, FetchPaymentTerms is started once per row
                    // and not awaited.
                    foreach (SalesEntity selectedLine in ProcessDocDTEntities)
                    {
                        if (_transactionType == WSTransactionType.JobCard)
                        {
                            InvoicedQtyChanged(selectedLine.LineNumber, false);
                        }
                        SummaryCalculationForFixedQty();
                        CalculateSummaryAmount();

                        if (_transactionType == WSTransactionType.JobCard)
                        {
                            if (IsPaymentEnabled)
                            {
                                FetchPaymentTerms(CustomerName);
                            }
                        }
                    }

                }
            }
            catch (Exception ex)
            {
                // After a failure the flags are cleared, the error is shown, and the form and
                // revisions are reset. Execution then continues into the settings block, which
                // still assigns a new document number.
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;
                ErrorDialog.ShowDialog(ex, false);
                ClearForm();
                GetRevisionDetails();
            }

            #region Set Values to controls

            try
            {
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;
                IsPosted = false;
                // From here DocNumber no longer names the source document, which is why every
                // source read happens above.
                DocNumber = GetNextDocNumber();
                await RetrieveCustomerSettings(false);
                SelectedTerms = terms;
                // Editing the delivery method follows the current user's AREditDeliveryMethod
                // right.
                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod ? true : false;
                LoadHiddenColumns();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                ClearForm();
                GetRevisionDetails();
            }
            #endregion

            #region Set Values to Permission
            try
            {
                IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl ? true : false;
                // The department can be changed only when departments are enabled system-wide and
                // the user has ARChangeDept. If departments are disabled the result is false, and
                // if they are enabled but the user lacks the right it is also false.
                IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled ? (CommonProperties.PL_oCurrentUser.ARChangeDept ? SystemVariables.PL_DepartmentsEnabled : false) : SystemVariables.PL_DepartmentsEnabled;
                IsExchangeSpinEditEnabled = true;
                IsExchangeEnabled = true;

                // Editing is switched back on only after all loaded values and permissions are in
                // place.
                SetAllowEditing(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            #endregion
            ValidateGridAddNewIfNeeded();
        }

        /// <summary>
        /// Use to fetch the payment terms
        /// </summary>
        /// <param name="customerNumber"></param>
        public async void FetchPaymentTerms(string customerNumber)
        {
            try
            {
                // OnAccount is overwritten at once by the awaited lookup. If the lookup throws,
                // the exception is swallowed and SelectedPayment keeps its previous value.
                string paymentTerms = OnAccount;
                paymentTerms = await _salesDB.GetCustomerTenderType(customerNumber);
                // The trimmed tender type must equal a payment name in PaymentList; otherwise the
                // selection becomes null.
                SelectedPayment = PaymentList.Any(p => p.Name == paymentTerms.Trim()) ? paymentTerms.Trim() : null;
            }
            catch (Exception)
            {
            }

        }

        /// <summary>
        /// Not awaited by the caller, so the settings may apply after the load returns: each loaded
        /// line takes its item's type, price-change and sell-from-stock flags.
        /// </summary>
        private async void LoadHiddenColumns()
        {
            try
            {
                // Rows without an item number are skipped. ToList takes a snapshot, so changes to
                // the collection during the awaits do not disturb the loop.
                foreach (SalesEntity line in ProcessDocDTEntities.Where(s => !string.IsNullOrEmpty(s.Number)).ToList())
                {
                    // A row whose item is not found throws, which stops the loop. Rows already
                    // processed keep their new values, and later rows are left as loaded.
                    InvEntity invEntity = await _commonAccessDB.GetHiddenColumns(line.Number);
                    if (invEntity == null)
                        throw new InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, line.Number));

                    // Type, price-change permission and sell-from-stock are taken from the
                    // inventory record, replacing the values copied from the document line.
                    line.Type = invEntity.Type;
                    line.IsAllowChngPrice = invEntity.AllowPriceChg;
                    line.SellFromStock = invEntity.SellFromStock;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }


        #endregion


    }
}
