/*
 * Loads an existing process job into this view model as the starting point of a new quotation. It
 * reads the job header and fills the form fields, then reads the job's lines and sorts them into
 * discount-tax, delivery-cost and sales lines, working out a cost for each sales line. While
 * fields are assigned, flags hold back total calculation and job-template loading; both flags are
 * cleared on success and on failure. After the load or the error handling, customer settings,
 * terms and totals are applied. The document number is then replaced with a new one, so saving
 * creates a new quotation and does not update the source job.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Runtime.Serialization;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using NorreLio.Palladium.Common.Tax;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel
    {
        public async Task CreateQuotationFromProcessJob(string ProcessJobDocNumber)
        {
            // The transaction type is fixed to Quote before any line is built, because the
            // serial-tracking flag on each sales line is derived from it.
            _transactionType = WSTransactionType.Quote;
            bool isDeserializeException = false;

            // Decides, per header, whether the foreign-currency columns (the F-suffixed fields) or
            // the local ones are read for discounts, delivery cost, totals and line amounts.
            var isForeign = false;
            // The job's terms code is held here and applied only after RetrieveCustomerSettings
            // runs at the end, so it is the last terms value set by this method.
            var terms = String.Empty; // Term
            _isOverDueMessage = false;
            _isUpdateRecord = false;
            _isDontCalcTotals = false;
            IsStatusTypeEnabled = true;
            // Stays true for the whole load and is cleared only after totals and attachments have
            // been handled near the end.
            IsLoadingQutation = true;
            fromQuoteConversion = true;
            // Keeps the source job's number even after DocNumber is replaced with a new quotation
            // number.
            _existingJobNumber = ProcessJobDocNumber;
            try
            {
                ResetDateCombo();
                // These two flags keep property changes from recalculating totals or pulling
                // job-template data while the header and lines are copied in; both are reset on
                // success and in the catch block.
                _isDontCalcTotals = true;
                _isDontGetDataFromJobTemplate = true;
                // A fresh line collection is created so that lines from a previous document never
                // mix with the job's lines.
                ProcessDocDTEntities = new ObservableCollection<SalesEntity>();
                IsPosted = true;
                // If no header comes back, every loading step is skipped and only the steps after
                // the try block run.
                ProcessDocEntity quotationData = await _createQuotationDB.GetQuotationFromCode(ProcessJobDocNumber);

                if (quotationData != null)
                {
                    SelectedServiceableItemCode = quotationData.ServiceableItemCode;

                    // Both lookups use FirstOrDefault, so an item name or template that is not in
                    // the loaded lists leaves the selection null.
                    SelectedServiceableItemName = _serviceableItemsEntity.Where(x => x.ServiceableItemName == quotationData.ServiceableItemName).FirstOrDefault();
                    SelectedJobTemplateCode = JobTemplateCodeList.Where(x => x.JobTemplateID == quotationData.JobTemplateID).FirstOrDefault();

                    // DocNumber briefly holds the source job's ID, because the line query and the
                    // attachment lookup below both use it before it is replaced.
                    DocNumber = quotationData.ProcessDocID;
                    _tempGuid = quotationData.ProcessDocID;
                    DocumentType = "QUOTE";
                    DocumentDate = quotationData.DocumentDate;
                    RequiredDate = quotationData.RequiredDate;
                    CustomerName = quotationData.CustomerCode;
                    CustomerDetails = quotationData.CustomerDetails;
                    OwnerName = quotationData.OwnerCode;
                    // When the job has no stored owner details, they are looked up from the
                    // owner's location instead.
                    if (string.IsNullOrWhiteSpace(quotationData.OwnerDetails))
                    {
                        RetrieveOwnerLocation();
                    }
                    else
                    {
                        OwnerDetails = quotationData.OwnerDetails;
                    }
                    ShipDescription = quotationData.ShipTo;
                    // The same-as-customer box is derived by comparing codes: it is ticked only
                    // when the owner code equals the customer code.
                    IsCheckedSameAsCustomer = OwnerName == CustomerName;
                    isForeign = quotationData.IsForeign;
                    if (!string.IsNullOrEmpty(quotationData.StatusTypeCode))
                    {
                        // A stored status code is used only if it exists in the current list;
                        // otherwise the selection is cleared. An empty code leaves the current
                        // selection unchanged.
                        SelectedStatusType = StatusTypeList.Contains(quotationData.StatusTypeCode) ?
                             quotationData.StatusTypeCode : null;
                    }

                    Reference = quotationData.ReferenceNumber;
                    Notes = quotationData.Notes;
                    if (EventGetJobInstructionDataFromRichEditControl != null)
                    {
                        // Subscribers to this event are asked to pull the job instruction text
                        // from the rich edit control; nothing happens if none are attached.
                        EventGetJobInstructionDataFromRichEditControl(true);
                    }
                    if (!string.IsNullOrEmpty(quotationData.SalesName))
                    {
                        // Same rule as the status type: a salesperson missing from the list
                        // becomes null.
                        SelectedSalesPerson = SalesPersonsList.Contains(quotationData.SalesName) ?
                            quotationData.SalesName : null;
                    }
                    AdditionalInfo = quotationData.AddInfo;
                    // The header's exchange value is converted to decimal; it is later passed to
                    // the margin total calculation.
                    ExchangeValue = Convert.ToDecimal(quotationData.Exchange);
                    terms = quotationData.Term;
                    // A technician not found in TechnicianList gives a null selection.
                    SelectedTechnician = TechnicianList.Where(x => x == quotationData.Technician).FirstOrDefault();
                    if (quotationData.Dept != 0)
                    {
                        // The department is matched on the first four characters of each list
                        // entry; for example, Dept 1200 matches an entry that starts with "1200".
                        // Entries shorter than four characters are skipped, and the loop does not
                        // stop at a match, so the last matching entry is the one selected.
                        if (quotationData.Dept != null)
                        {
                            foreach (string dept in DepartmentList)
                            {
                                if (dept.ToString().Length >= 4)
                                {
                                    if (dept.Substring(0, 4) == Convert.ToString(quotationData.Dept))
                                    {
                                        SelectedDepartment = dept;
                                    }

                                }
                            }
                        }
                    }

                    if (quotationData.DiscPerc > 0)
                    {
                        // A positive stored percentage is copied in and marks the discount as not
                        // set from the customer; zero or a negative value gives a percentage of 0.
                        DiscountPercent = quotationData.DiscPerc;
                        _isDiscountSetOnCust = false;
                    }
                    else
                    {
                        DiscountPercent = 0;
                    }
                    Discount = isForeign ? quotationData.DiscAmtF : quotationData.DiscAmt;
                    VATNoText = quotationData.VATNo;
                    if (IsDeliveryMethodVisible && DeliveryMethodList != null && !string.IsNullOrEmpty(quotationData.DelMethodCode))
                    {
                        SelectedDeliveryMethod = DeliveryMethodList.Contains(quotationData.DelMethodCode) ?
                             quotationData.DelMethodCode : null;
                    }
                    // Weights are copied only when processing documents are activated in the
                    // default options.
                    if (_defaultOptions.ActivateProcessingDocument)
                    {
                        Weight = quotationData.TotalWeight;
                        Volumetric = quotationData.TotalVolWeight;
                    }

                    DeliveryCost = isForeign ? quotationData.DeliveryCostF : quotationData.DeliveryCost;

                    if (!isForeign)
                    {
                        // Sub-total, VAT and total come from one currency column set, chosen by
                        // isForeign.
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
                        // A cleared job cannot have its lines removed.
                        IsEnabledRemoveBtn = false;
                    }
                    // Revisions are reloaded for the current DocNumber, and the last one in the
                    // list is selected when any exist.
                    GetRevisionDetails();
                    if (RevisionNumbers != null && RevisionNumbers.Count > 0)
                    {
                        SelectedRevisionNumber = RevisionNumbers.LastOrDefault();
                    }
                    // Lines are fetched for the source job, passing the cost-calculation options
                    // so that the returned cost fields match the settings used in the cost rules
                    // below.
                    ObservableCollection<ProcessDocDTEntity> processDocItems = new ObservableCollection<ProcessDocDTEntity>(
                await _createQuotationDB.GetProcessDocDTData(DocNumber, _defaultOptions.GPCalcInvLevel,
                _defaultOptions.GPCalcLPP, IsPJBToIJB, DefaultInvLocation));
                    if (processDocItems is null)
                    {
                        return;
                    }
                    else
                    {
                        // Each line falls into exactly one of three kinds: a discount-tax line, a
                        // delivery-cost line, or an ordinary sales line.
                        foreach (ProcessDocDTEntity itemsData in processDocItems)
                        {
                            if (itemsData.IsDiscountTax)
                            {
                                // The discount-tax line only sets DiscountVAT; if several such
                                // lines exist, the last one wins.
                                DiscountVAT = isForeign ? itemsData.LineTaxAmtF : itemsData.LineTaxAmt;
                            }
                            else if (itemsData.IsDelCost)
                            {
                                // Delivery-cost lines go into the delivery cost view model's list
                                // and never appear in the sales grid.
                                DeliveryCostsEntity deliveryCostItem = new DeliveryCostsEntity
                                {
                                    IsInclude = true,
                                    PartNumber = itemsData.PartNumber,
                                    PartDescription =
                                        itemsData.PartDesc,
                                    BillingMethod = itemsData.BillingMethod,
                                    DeliveryCost
                                        = itemsData.PriceEaInc,
                                    TaxCode = itemsData.TaxCode
                                };
                                // The initializer sets the local price first; this assignment
                                // switches it to the foreign tax-inclusive price when the document
                                // is foreign.
                                deliveryCostItem.DeliveryCost =
                                    isForeign ? itemsData.EaIncTaxF : itemsData.PriceEaInc;
                                _deliveryCostViewModel.DeliveryCostList.Add(deliveryCostItem);
                            }
                            else
                            {
                                // A job quantity of 0 is stored as 1 for both Qty and SellQty.
                                // Stock quantity is the quoted quantity times the sell-from-stock
                                // factor, rounded to four places: for example, 3 × 0.3333 gives
                                // 0.9999. With the transaction type set to Quote above,
                                // IsInventorySerial comes out false for these lines.
                                SalesEntity item = new SalesEntity
                                {
                                    LineNumber = itemsData.LineNo,
                                    Number = itemsData.PartNumber,
                                    Location = itemsData.Location,
                                    Description = itemsData.PartDesc,
                                    Qty = itemsData.JobQty == 0 ? 1 : itemsData.JobQty,
                                    SellQty = itemsData.JobQty == 0 ? 1 : itemsData.JobQty,
                                    OpenQty = itemsData.QtyRemaining,
                                    Unit = itemsData.Unit,
                                    Type = Convert.ToByte(itemsData.ItemType),
                                    TypeDesc = CommonFunctions.GetItemTypeDiscription(itemsData.ItemType),
                                    Price = isForeign ? itemsData.EaIncTaxF : itemsData.PriceEaInc,
                                    OrigPrice = isForeign ? itemsData.EaIncTaxF : itemsData.PriceEaInc,
                                    TaxCode = !string.IsNullOrEmpty(itemsData.TaxCode) ?
                                                  itemsData.TaxCode : string.Empty,
                                    Tax = isForeign ? itemsData.LineTaxAmtF : itemsData.LineTaxAmt,
                                    Amount = isForeign ? itemsData.TotIncTaxF : itemsData.LineTotInc,
                                    DiscountPercentage = itemsData.LineDiscPerc,
                                    OrigDiscountPercent = itemsData.LineDiscPerc,
                                    Discount = isForeign ? itemsData.LineDiscAmtF : itemsData.LineDiscAmt,
                                    IsDiscountTAX = false,
                                    ProjectName = itemsData.ProjNumber,
                                    StockQty = Math.Round(itemsData.QuotedQty * itemsData.SellFromStock, 4),
                                    StockUnit = Convert.ToString(itemsData.SellFromStock),
                                    OrigSOQtyStock = Math.Round(itemsData.QuotedQty * itemsData.SellFromStock, 4),
                                    IsInventorySerial = !(_transactionType == WSTransactionType.Quote) &&
                                                          itemsData.IsInvSerialType,
                                    RemainOnSO = itemsData.StockQtyRemain,
                                    SOQty = 0,
                                    SOQtyRemain = 0,
                                    Extended = itemsData.PartExtendedDesc,
                                    IsMarginOverride = true,
                                    ItemWeight = itemsData.ItemWeight,
                                    VolumetricWeight = itemsData.VolumetricWeight,
                                    UnitOfMeasureWeight = itemsData.UnitOfMeasure,
                                    IsCostDel = itemsData.IsDelCost,
                                    BillingMethod = itemsData.BillingMethod
                                };
                                // A tax line is built from the shared tax codes and customer
                                // exemptions, with this line's tax code and tax-inclusive total as
                                // input. It is used only when no stored tax object can be read.
                                clTaxExemptions exemptions = new clTaxExemptions();
                                clTaxLine TaxLine =
                                    new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref exemptions)
                                    {
                                        // Input parameters
                                        InputTaxCode = itemsData.TaxCode,
                                        InputLineAmount = itemsData.LineTotInc
                                    };


                                // Once one line fails with the Int32-to-string cast error, no
                                // later line in this load tries to deserialize its stored tax
                                // object.
                                if (!isDeserializeException)
                                {
                                    if (itemsData.TaxObj != null)
                                    {
                                        try
                                        {
                                            // A SerializationException, or any other exception,
                                            // leaves TaxObject null so that the computed tax line
                                            // is used instead. Only the cast-error message also
                                            // sets the flag.
                                            item.TaxObject = modTxFunctions.TaxObjectDeserialize(itemsData.TaxObj);
                                        }
                                        catch (SerializationException) { }
                                        catch (Exception ex)
                                        {
                                            if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                            {
                                                isDeserializeException = true;
                                            }
                                        }
                                    }
                                }

                                //Check for null guid.if not empty guid, it will replace by transaction field ID.Otherwise new ID generated.
                                if (itemsData.TransactionFieldID.ToString() != "00000000-0000-0000-0000-000000000000".ToString())
                                {
                                    // A stored non-empty transaction field ID is kept, so the line
                                    // stays linked to its existing field record.
                                    item.TransactionFieldGUID = itemsData.TransactionFieldID;
                                }
                                else
                                {
                                    // An all-zero ID is replaced with a new GUID, so each line
                                    // ends up with its own identifier.
                                    item.TransactionFieldGUID = Guid.NewGuid();
                                }

                                // Line-level salespeople are copied only when the AR option for
                                // salesperson per line is on and the line has a name.
                                if (_defaultOptions.ARSalesPersonLevel && !string.IsNullOrEmpty(itemsData.SalesName))
                                {
                                    item.SalesPerson = itemsData.SalesName;
                                    item.PreviousSalesperson = itemsData.SalesName;
                                }
                                // Output parameters
                                item.TaxObject = item.TaxObject ?? TaxLine;

                                // Type 11 lines take their cost from the buyout cost; every other
                                // type goes through the warehouse-cost rules in the else branch.
                                if (item.Type == 11)
                                {
                                    item.Cost = itemsData.BuyoutCost;
                                }
                                else if (item.Type == 11)
                                {
                                    item.Cost = itemsData.StandardCost;
                                }
                                // set the warehouse cost
                                else
                                {
                                    // Starts at 0 and is always assigned by one of the branches
                                    // below before it becomes the line cost.
                                    decimal warehouseCost = 0.0m;
                                    // Lines that are not auto-built use the GPCalc value returned
                                    // with the line.
                                    if (!itemsData.IsAutoBuild)
                                    {
                                        warehouseCost = itemsData.GPCalc;
                                    }
                                    else
                                    {
                                        // Auto-built lines of type 4 use AutoBuildSC, whatever the
                                        // cost option is.
                                        if (item.Type == 4)
                                        {
                                            warehouseCost = itemsData.AutoBuildSC;
                                        }
                                        else
                                        {
                                            // GPCalcLPP picks the rule: 0 uses AutoBuildLRC, 1
                                            // uses AutoBuildSC, 2 takes the larger of AutoBuildLRC
                                            // and an AutoBuildMA figure, 3 prefers the AutoBuildMA
                                            // figure, and any other value falls back to
                                            // AutoBuildLRC.
                                            switch (_defaultOptions.GPCalcLPP)
                                            {
                                                case 0:
                                                    warehouseCost = itemsData.AutoBuildLRC;
                                                    break;
                                                case 1:
                                                    warehouseCost = itemsData.AutoBuildSC;
                                                    break;
                                                case 2:
                                                    // Under rule 2, GPCalcInvLevel 0 compares against a
                                                    // location-level figure and 1 against
                                                    // AutoBuildMAMain; any other level uses
                                                    // AutoBuildLRC.
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        case 0:
                                                            // The location figure is AutoBuildMALocDef when the
                                                            // build is not at the same location, and
                                                            // AutoBuildMALocation when it is.
                                                            if (!itemsData.IsAutoBuildSameLoc)
                                                            {
                                                                // The branches give the larger of the two values:
                                                                // for example, LRC 10 and MALocDef 12 give 12. When
                                                                // the values are equal, both outcomes are the same
                                                                // number, including when both are 0.
                                                                if (itemsData.AutoBuildLRC > itemsData.AutoBuildMALocDef)
                                                                {
                                                                    warehouseCost = itemsData.AutoBuildLRC;
                                                                }
                                                                else if (itemsData.AutoBuildLRC < itemsData.AutoBuildMALocDef)
                                                                {
                                                                    warehouseCost = itemsData.AutoBuildMALocDef;
                                                                }
                                                                else if (itemsData.AutoBuildMALocDef == 0)
                                                                {
                                                                    warehouseCost = itemsData.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    warehouseCost = itemsData.AutoBuildMALocDef;
                                                                }
                                                            }
                                                            else
                                                            {
                                                                if (itemsData.AutoBuildLRC > itemsData.AutoBuildMALocation)
                                                                {
                                                                    warehouseCost = itemsData.AutoBuildLRC;
                                                                }
                                                                else if (itemsData.AutoBuildLRC < itemsData.AutoBuildMALocation)
                                                                {
                                                                    warehouseCost = itemsData.AutoBuildMALocation;
                                                                }
                                                                else if (itemsData.AutoBuildMALocation == 0)
                                                                {
                                                                    warehouseCost = itemsData.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    warehouseCost = itemsData.AutoBuildMALocation;
                                                                }
                                                            }
                                                            break;
                                                        case 1:
                                                            // Same max rule against the main-location figure:
                                                            // for example, LRC 15 and MAMain 9 give 15.
                                                            if (itemsData.AutoBuildLRC > itemsData.AutoBuildMAMain)
                                                            {
                                                                warehouseCost = itemsData.AutoBuildLRC;
                                                            }
                                                            else if (itemsData.AutoBuildLRC < itemsData.AutoBuildMAMain)
                                                            {
                                                                warehouseCost = itemsData.AutoBuildMAMain;
                                                            }
                                                            else if (itemsData.AutoBuildMAMain == 0)
                                                            {
                                                                warehouseCost = itemsData.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                warehouseCost = itemsData.AutoBuildMAMain;
                                                            }
                                                            break;
                                                        default:
                                                            warehouseCost = itemsData.AutoBuildLRC;
                                                            break;
                                                    }
                                                    break;
                                                case 3:
                                                    // Under rule 3, the AutoBuildMA figure is used
                                                    // unless it is 0, in which case AutoBuildLRC is
                                                    // used. The levels choose the figure in the same way
                                                    // as under rule 2.
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        case 0:
                                                            if (!itemsData.IsAutoBuildSameLoc)
                                                            {
                                                                // For example, MALocDef 0 and LRC 8 give 8, while
                                                                // MALocDef 5 and LRC 8 give 5.
                                                                if (itemsData.AutoBuildMALocDef == 0)
                                                                {
                                                                    warehouseCost = itemsData.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    warehouseCost = itemsData.AutoBuildMALocDef;
                                                                }
                                                            }
                                                            else
                                                            {
                                                                if (itemsData.AutoBuildMALocation == 0)
                                                                {
                                                                    warehouseCost = itemsData.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    warehouseCost = itemsData.AutoBuildMALocation;
                                                                }
                                                            }
                                                            break;
                                                        case 1:
                                                            // For example, MAMain 0 falls back to LRC, and
                                                            // MAMain 7 gives 7 regardless of LRC.
                                                            if (itemsData.AutoBuildMAMain == 0)
                                                            {
                                                                warehouseCost = itemsData.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                warehouseCost = itemsData.AutoBuildMAMain;
                                                            }
                                                            break;
                                                        default:
                                                            warehouseCost = itemsData.AutoBuildLRC;
                                                            break;
                                                    }
                                                    break;
                                                default:
                                                    warehouseCost = itemsData.AutoBuildLRC;
                                                    break;
                                            }
                                        }
                                    }

                                    // Whichever rule applied, the chosen warehouse cost becomes
                                    // the line's cost.
                                    item.Cost = warehouseCost;
                                }

                                if (_defaultOptions.ARSalesPersonLevel && !string.IsNullOrEmpty(itemsData.SalesName))
                                {
                                    item.SalesPerson = itemsData.SalesName;
                                    item.PreviousSalesperson = itemsData.SalesName;
                                }
                                // The line is added before its margin is calculated, because
                                // GetLineMarginPercentage reads the line by index and Count - 1 is
                                // the index of the line just added.
                                ProcessDocDTEntities.Add(item);
                                item.MarginPercentage = GetLineMarginPercentage(ProcessDocDTEntities.Count - 1);
                            }
                        }
                    }
                    // Leftover dimension entries are cleared after the lines are loaded.
                    if (DimensionsList != null && DimensionsList.Count > 0)
                    {
                        DimensionsList.Clear();
                    }

                    // The list holds one part number per stored image, so each line's image count
                    // is the number of times its part number appears in it.
                    var imageCountDetails
                        = new List<string>(await _salesDB.GetInventoryImageCount());

                    foreach (var item in ProcessDocDTEntities)
                    {

                        item.ImageCount = imageCountDetails.Where(p => p == item.Number).Count();
                        IsViewImagesEnabled = item.ImageCount > 0;

                    }
                    // The overall margin is calculated from all sales lines loaded, using the tax
                    // codes and the exchange value set above.
                    TotalMarginPercentage =
                        CommonFunctions.CalcMarginTotals(ProcessDocDTEntities.ToList(), TaxCodes,
                                                         ExchangeValue, true, _transactionType);


                    // Once the lines are loaded, the form is locked down and then re-enabled for
                    // editing, so the copied quotation can be changed before it is saved.
                    LockDownAfterRecord();
                    IsPosted = true;
                    if (ProcessDocDTEntities.Count > 0)
                    {
                        // The first grid row is focused on its location cell, but only when at
                        // least one sales line was loaded.
                        FocusedGridCell(0, SalesFieldName.Location.GetDescriptionAttribute());
                    }
                    SetAllowEditing(true);
                    SetAllFieldsEnableStat(true);
                    IsEnabledRecordButton = true;
                    // With loading done, total calculation and job-template lookups are allowed
                    // again, which CalcTotals below relies on.
                    _isDontCalcTotals = false;
                    _isDontGetDataFromJobTemplate = false;
                }
            }
            catch (Exception ex)
            {
                // The same flags are reset on failure, so a failed load does not leave totals
                // calculation switched off.
                _isDontCalcTotals = false;
                _isDontGetDataFromJobTemplate = false;
                ErrorDialog.ShowDialog(ex, false);
                // The form is cleared and the revisions are reloaded, so that no partly copied
                // data remains.
                await ClearForm(true);
                GetRevisionDetails();
            }
            // This runs after a successful load, after the error handling, and when no header was
            // found.
            await RetrieveCustomerSettings(true);
            if (TermsList != null)
            {
                // The job's terms are applied only when they are in the customer's terms list;
                // otherwise the terms selection is cleared.
                SelectedTerms = TermsList.Contains(terms)
                                ? terms
                                : null;
            }
            // Totals are now recalculated from the loaded lines, after the suppression flag was
            // cleared.
            await CalcTotals(false);

            // Attachments are looked up with the source job's number, which is why this comes
            // before DocNumber is replaced.
            SetAttachedFiles(DocNumber);
            IsLoadingQutation = false;
            // A new document number and matching temp GUID make the save create a new quotation
            // and not overwrite the source job.
            DocNumber = GetNextDocNumber(0);
            _tempGuid = DocNumber;
            try
            {
                // Any error while focusing the number cell is swallowed, so a focusing problem
                // cannot fail the load.
                FocusedGridCell(0, SalesFieldName.Number.GetDescriptionAttribute());
            }
            catch (Exception)
            {
            }
        }
    }
}
