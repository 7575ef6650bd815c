/*
 * Builds a workshop quote, process job or invoice from the screen's header fields and line grid,
 * and records it through _createQuotationDB. For invoices it first makes the user reconcile
 * changed inventory issue quantities through a form raised by an event, and it reloads the payment
 * plan. Header amounts go into a ProcessDocEntity and each part-numbered line into a
 * ProcessDocDTEntity. Both are wrapped, with payment, ledger and numbering data, in one
 * WorkshopHelperEntity that is passed to RecordQuotation or RecordInvoice. After saving, the
 * screen is locked, customer settings are reloaded and the next document number for the current
 * transaction type is fetched.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Forms;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region Process

        /// <summary>
        /// Declared async void, so callers cannot await it or see its exceptions; every failure is
        /// handled by the catch at the end. The method returns without saving when validation
        /// fails, when the inventory issue form is cancelled or missing, or when the payment plan
        /// cannot be loaded.
        /// </summary>
        private async void ProcessInvoice()
        {
            // Only used as the exchange rate for home-currency documents, so home amounts are
            // stored at rate 1; line quantities are rounded with the _decPlaces field instead.
            int decPlaces = 1;
            try
            {
                #region Validate and Setup Temp Data

                // Nothing has been built or written yet, so an early return here leaves no partial
                // data; the finally block still resets the cursor.
                if (!await CheckValidation())
                {
                    return;
                }

                // Collects every value the record methods need. Later steps fill it in stages:
                // requisition data, bin rows, header, lines, status, and for invoices the payment
                // and ledger settings.
                WorkshopHelperEntity oCreateQuotationHelperEntity = new WorkshopHelperEntity();

                // lei is only assigned after the save; dueInvEntries is only assigned when the
                // grid has lines.
                LastIDEntity lei;
                List<InvEntity> dueInvEntries;

                if (_transactionType == WSTransactionType.Invoice)
                {
                    // Invoices may not be saved while any part-numbered line has a used quantity
                    // that differs from the quantity issued by requisition. The user must post an
                    // issue or return first.
                    if (ProcessDocDTEntities.Where(x => x.Number != string.Empty && x.UsedQty != x.QtyFromReqvisition).Count() > 0)
                    {
                        // Stays false when no handler is subscribed, so in that case the method
                        // returns below without saving.
                        bool postInventoryIssue = false;

                        // user has removed or changed inventory issue quantities
                        if (EventOpenInventoryIssueForm != null)
                        {
                            // The document number shown on the issue form comes from one of three
                            // sources. A job being converted to an invoice uses the existing job
                            // number. An update of a saved record uses _quoteDocID. Otherwise the
                            // next process job number is built from the LastID counters.
                            string docNumber = string.Empty;

                            if (IsPJBToIJB)
                            {
                                docNumber = _existingJobNumber;
                            }
                            else if (_isUpdateRecord && !string.IsNullOrEmpty(_quoteDocID))
                            {
                                docNumber = _quoteDocID;
                            }
                            else
                            {
                                // This read only reserves nothing; it fetches the current counter
                                // values that the helper turns into a formatted number.
                                var res = await _createQuotationDB.GetNextDocNumberNumber();
                                // GetNextDocNumberWorkshop returns an array; its first element is
                                // the number used.
                                docNumber = Convert.ToString(Palladium.Common.Helpers.CommonFunctions.GetNextDocNumberWorkshop(new SalesHelperEntity { TransactionType = Convert.ToByte(StatusType.Job), NextProcessJobNumber = res.PJBNumber, DocumentType = SystemVariables.WProcessJobNumber, ProcessJobNumber = SystemVariables.WProcessJobNumber.ToUpper(), PJBNumber = string.Empty }, 0)[0]);
                            }

                            // The handler's return value decides whether saving continues.
                            // RequisitionHelperEntityFromIR is read straight afterwards, so it
                            // must be filled by the time the handler returns true.
                            postInventoryIssue = EventOpenInventoryIssueForm(docNumber);
                        }

                        if (!postInventoryIssue) // check if user clicked ok or cancel
                        {
                            return;
                        }

                        // Passing the form's requisition data on lets the record method post the
                        // issue or return together with the invoice.
                        oCreateQuotationHelperEntity.RequisitionHelperEntityFromIR = RequisitionHelperEntityFromIR;
                        // Overwrites _quoteDocID with the job number chosen on the form; it is
                        // stored as QuoteDocID on the header below.
                        this._quoteDocID = RequisitionHelperEntityFromIR.SelectedProcessJobNumber;
                        if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                        {
                            // Lines and InventoryRequisitionEntities are matched by position, so
                            // the requisition list must be at least as long as the grid and in the
                            // same order. Example: PostedQty 3 with PostQty 2 gives UsedQty 5;
                            // PostedQty 3 with ReturnQty 1 gives UsedQty 2. If neither is above
                            // zero, UsedQty is left unchanged; a post is checked before a return.
                            for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                            {
                                if (!string.IsNullOrEmpty(ProcessDocDTEntities[i].Number))
                                {
                                    if (RequisitionHelperEntityFromIR.InventoryRequisitionEntities[i].PostQty > 0)
                                        ProcessDocDTEntities[i].UsedQty = RequisitionHelperEntityFromIR.InventoryRequisitionEntities[i].PostedQty + RequisitionHelperEntityFromIR.InventoryRequisitionEntities[i].PostQty;
                                    else if (RequisitionHelperEntityFromIR.InventoryRequisitionEntities[i].ReturnQty > 0)
                                        ProcessDocDTEntities[i].UsedQty =
                                            RequisitionHelperEntityFromIR.InventoryRequisitionEntities[i].PostedQty - RequisitionHelperEntityFromIR.InventoryRequisitionEntities[i].ReturnQty;
                                    // The bin code is taken from the form whether or not the
                                    // quantity changed.
                                    ProcessDocDTEntities[i].BinCode = RequisitionHelperEntityFromIR.InventoryRequisitionEntities[i].BinCode;
                                }
                            }
                        }
                    }
                }



                // save discount line
                if (DiscountPercent != 0)
                {
                    // Runs before the header and lines are read, so its effect on the totals and
                    // grid is in place when they are copied.
                    SaveDiscountLine();
                }

                // Refresh PaymentPlan Data
                if (_transactionType == WSTransactionType.Invoice)
                {
                    // Invoices need a current payment plan; a failed load ends the save here.
                    if (!await LoadPaymentPlan())
                    {
                        return;
                    }
                }

                if (EventGetJobInstructionDataFromRichEditControl != null)
                {
                    // Raised only when a handler is subscribed, and before the entity is built, so
                    // anything the handler updates is read below.
                    EventGetJobInstructionDataFromRichEditControl(false);
                }

                // Reset in the finally block on every exit path.
                Cursor.Current = Cursors.WaitCursor;

                // Currency
                bool isForeign = SystemVariables.PL_MulticurrencyEnabled && string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;

                // Process Doc

                ProcessDocEntity myEnt = new ProcessDocEntity();

                // Header fields are copied from the bound view-model properties. Empty text fields
                // are stored as string.Empty rather than null.
                myEnt.ProcessDocID = DocNumber;
                myEnt.ServiceableItemCode = SelectedServiceableItemCode;
                // Looks the selected template up in JobTemplateCodeList. If it is not found,
                // FirstOrDefault gives 0. With no template selected, Convert.ToInt64(null) also
                // gives 0.
                myEnt.JobTemplateID = SelectedJobTemplateCode != null ? JobTemplateCodeList.Where(x => x.JobTemplateID == SelectedJobTemplateCode.JobTemplateID).Select(x => x.JobTemplateID).FirstOrDefault() : Convert.ToInt64(null);
                myEnt.OwnerCode = OwnerName;
                myEnt.CustomerCode = CustomerName;
                myEnt.CustomerDetails = CustomerDetails;

                // SystemDate and the audit dates use today's date, while JournalDate follows the
                // user's document date.
                myEnt.SystemDate = DateTime.Today;
                myEnt.DocumentDate = DocumentDate;
                myEnt.RequiredDate = RequiredDate;
                myEnt.JournalDate = DocumentDate;
                myEnt.ReferenceNumber = !string.IsNullOrEmpty(Reference) ? Reference : string.Empty;
                myEnt.AddInfo = !string.IsNullOrEmpty(AdditionalInfo) ? AdditionalInfo : string.Empty;
                myEnt.SalesName = !string.IsNullOrEmpty(SelectedSalesPerson) ? SelectedSalesPerson : string.Empty;
                // With no technician chosen, the first list entry is used, so TechnicianList must
                // not be empty.
                myEnt.Technician = !string.IsNullOrEmpty(SelectedTechnician) ? SelectedTechnician : TechnicianList[0];
                // The first DepartmentList entry means no department and stores 0. Otherwise the
                // first four characters must be digits: a value such as "0012 Service" stores 12.
                // Shorter or non-numeric text throws, and the catch below reports it.
                myEnt.Dept = SelectedDepartment != DepartmentList[0] && !string.IsNullOrEmpty(SelectedDepartment) ? Convert.ToInt32(SelectedDepartment.Substring(0, 4)) : 0;
                myEnt.Term = !string.IsNullOrEmpty(SelectedTerms) ? SelectedTerms : string.Empty;
                // DocType and, later, Module both hold the numeric value of the transaction type.
                myEnt.DocType = Convert.ToInt32(_transactionType);
                myEnt.DiscPerc = DiscountPercent;

                myEnt.IsForeign = isForeign;
                myEnt.QuoteDocID = _quoteDocID;

                #region Foreign Amounts

                // isForeign is true only when multicurrency is enabled and the customer currency
                // code differs from the home code. Home documents keep screen amounts in the main
                // fields and zero every F field. Foreign documents store home-currency conversions
                // in the main fields and the screen amounts in the F fields.
                if (!isForeign)
                {
                    myEnt.SubTotal = SubTotal;
                    myEnt.DiscAmt = Discount;
                    myEnt.VAT = VAT;
                    myEnt.Total = Total;
                    myEnt.DeliveryCost = DeliveryCost;
                    myEnt.Currency = SystemVariables.PL_HomeCurrencyCode;

                    //not foreign..no need to record data
                    myEnt.SubTotalF = 0;
                    myEnt.DiscAmtF = 0;
                    myEnt.VATF = 0;
                    myEnt.TotalF = 0;
                    // Exchange is 1 for home-currency documents.
                    myEnt.Exchange = decPlaces;
                    myEnt.DeliveryCostF = 0;

                    // inventory amounts
                    myEnt.InventoryTotal = _summaryAmount[0];
                    // _summaryAmount holds the category totals by index: 0 inventory, 1 labour, 2
                    // buy-outs, 3 recovery, so it needs at least four entries.
                    myEnt.LabourTotal = _summaryAmount[1];
                    myEnt.BuyOutsTotal = _summaryAmount[2];
                    myEnt.RecoveryTotal = _summaryAmount[3];
                }
                else
                {
                    // Screen amounts are in the customer currency and are multiplied by
                    // ExchangeValue to get home currency. For example, SubTotal 100 at rate 1.5
                    // gives 150.00.
                    decimal lineAmountStd = SubTotal * ExchangeValue; // std-> standard unit-> home currency
                    decimal lineDiscAmtStd = Discount * ExchangeValue; // std-> standard unit-> home currency
                    decimal lineVATStd = VAT * ExchangeValue; // std-> standard unit-> home currency
                    // The home Total is the sum of the converted subtotal, discount and VAT, not
                    // Total times the rate, and it is not rounded. For example, 150 + 0 + 22.5
                    // gives 172.5 for SubTotal 100, no discount, VAT 15 and rate 1.5.
                    decimal lineLineTotalStd = lineAmountStd + lineDiscAmtStd + lineVATStd; // std-> standard unit-> home currency
                    decimal deliveryCostStd = DeliveryCost * ExchangeValue;

                    myEnt.SubTotal = Math.Round(lineAmountStd, 2);
                    myEnt.DiscAmt = Math.Round(lineDiscAmtStd, 2);
                    myEnt.VAT = Math.Round(lineVATStd, 2);
                    myEnt.Total = lineLineTotalStd;
                    myEnt.DeliveryCost = Math.Round(deliveryCostStd, 2);
                    myEnt.Currency = CustomerCurrencyCode;

                    //foreign
                    myEnt.SubTotalF = SubTotal;
                    myEnt.DiscAmtF = Discount;
                    myEnt.VATF = VAT;
                    myEnt.TotalF = Total;
                    // The rate is stored with the document so its home and foreign amounts stay
                    // related.
                    myEnt.Exchange = ExchangeValue;
                    myEnt.DeliveryCostF = DeliveryCost;

                    // inventory amounts
                    myEnt.InventoryTotal = _summaryAmount[0] * ExchangeValue;
                    // Category totals are converted with the same rate; the unconverted values go
                    // to the F fields below.
                    myEnt.LabourTotal = _summaryAmount[1] * ExchangeValue;
                    myEnt.BuyOutsTotal = _summaryAmount[2] * ExchangeValue;
                    myEnt.RecoveryTotal = _summaryAmount[3] * ExchangeValue;

                    // inventory amounts foreign
                    myEnt.InventoryTotalF = _summaryAmount[0];
                    // These keep the category totals in the customer currency.
                    myEnt.LabourTotalF = _summaryAmount[1];
                    myEnt.BuyOutsTotalF = _summaryAmount[2];
                    myEnt.RecoveryTotalF = _summaryAmount[3];
                }

                #endregion

                myEnt.Notes = !string.IsNullOrEmpty(Notes) ? Notes : string.Empty;
                myEnt.Printed = false;
                myEnt.Emailed = false;
                myEnt.Cleared = false;
                // SelectedRevisionNumber is stored as an integer revision.
                myEnt.RevisionNumber = Convert.ToInt32(SelectedRevisionNumber);

                // Formatted texts use the unconverted screen amounts with the customer currency
                // code, so a foreign document shows customer-currency figures.
                myEnt.SubFormated = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(SubTotal, CustomerCurrencyCode);
                myEnt.VATFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(VAT, CustomerCurrencyCode);
                myEnt.TotFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Total, CustomerCurrencyCode);
                myEnt.DiscFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(Discount, CustomerCurrencyCode);
                myEnt.CreatedDate = DateTime.Today;
                myEnt.UpdatedDate = DateTime.Today;
                // Both the creator and updater are set to the current user on every save,
                // including updates.
                myEnt.CreatedBy = CommonProperties.PL_oCurrentUser.UserName;
                myEnt.UpdatedBy = CommonProperties.PL_oCurrentUser.UserName;

                myEnt.TotalWeight = Weight;
                myEnt.TotalVolWeight = Volumetric;

                // Internal asset details are copied as they are, whether or not the job is for an
                // internal asset.
                myEnt.IsInternalAsset = InternalAssetInfo.IsInternalAsset;
                myEnt.AssetNumber = InternalAssetInfo.AssetNumber;
                myEnt.AssetServiceCostAccount = InternalAssetInfo.AssetServiceCostAccount;

                #region Process Doc DT

                // Only grid rows with a part number become detail lines. LineNo is the row's index
                // in the grid, so skipped blank rows leave gaps; rows 0 and 2 filled give LineNo 0
                // and 2.
                ObservableCollection<ProcessDocDTEntity> myDTList = new ObservableCollection<ProcessDocDTEntity>();
                if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                {
                    // Builds a comma-separated list such as "A1,B2," and then drops the trailing
                    // comma. At least one row must have a part number; otherwise Substring gets
                    // length -1 and throws, which the catch reports.
                    string partNumbers = string.Empty;

                    foreach (SalesEntity dt in ProcessDocDTEntities)
                    {
                        if (!string.IsNullOrEmpty(dt.Number) && dt.Number.Length > 0)
                        {
                            partNumbers += dt.Number + ",";
                        }
                    }
                    partNumbers = partNumbers.Substring(0, partNumbers.Length - 1);

                    // Get Inventory Items Cost from Inv table 
                    var oInvEntities = await _createQuotationDB.GetInvData(partNumbers);
                    // invEntities holds cost data for the listed parts. The next statement loads
                    // the inventory entries that serve as the cost source for a job converted to
                    // an invoice when a part is missing from invEntities.
                    List<InvEntity> invEntities = new List<InvEntity>(oInvEntities);
                    // Inventory Data for Due Inventory
                    dueInvEntries = new List<InvEntity>(await _createQuotationDB.GetInventoryEntriesData());

                    // Rows are visited by index so the same position can be used for LineNo.
                    for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                    {
                        // The whitespace check also covers the empty case, so whitespace-only part
                        // numbers are skipped too.
                        if (!string.IsNullOrEmpty(ProcessDocDTEntities[i].Number) && !string.IsNullOrWhiteSpace(ProcessDocDTEntities[i].Number))
                        {
                            // Set from the quoted quantity for quotes and the job quantity for
                            // jobs; invoices leave it at 0.
                            decimal qtyRemaining = 0; //actually QSO value. But need to rename the column name. Hard as the column name had already been used extensively.

                            switch (_transactionType)
                            {
                                case WSTransactionType.Quote:
                                    qtyRemaining = ProcessDocDTEntities[i].QuotedQty;
                                    break;
                                case WSTransactionType.ProcessJob:
                                    qtyRemaining = ProcessDocDTEntities[i].JobQty;
                                    break;
                                case WSTransactionType.Invoice:
                                    break;
                            }

                            // Quantities are rounded to _decPlaces. QuotedQty comes from the row's
                            // Qty. Foreign-only fields are 0 for home documents. The tax object is
                            // serialised only when it exists and tax is set up. BuyoutCost is only
                            // filled for buy-out rows.
                            var dt = new ProcessDocDTEntity
                            {
                                ProcessDocID = DocNumber,
                                LineNo = i,
                                PartNumber = ProcessDocDTEntities[i].Number,
                                Location = ProcessDocDTEntities[i].Location,
                                PartDesc = ProcessDocDTEntities[i].Description,
                                QuotedQty = Math.Round(ProcessDocDTEntities[i].Qty, _decPlaces),
                                JobQty = Math.Round(ProcessDocDTEntities[i].JobQty, _decPlaces),
                                UsedQty = Math.Round(ProcessDocDTEntities[i].UsedQty, _decPlaces),
                                QtyFromReqvisition = ProcessDocDTEntities[i].QtyFromReqvisition,
                                Unit = string.IsNullOrEmpty(ProcessDocDTEntities[i].Unit) ? string.Empty : ProcessDocDTEntities[i].Unit,
                                ItemType = ProcessDocDTEntities[i].Type,
                                TaxCode = ProcessDocDTEntities[i].TaxCode,
                                Currency = !isForeign ? SystemVariables.PL_HomeCurrencyCode : CustomerCurrencyCode,
                                IsForeign = isForeign,
                                LineDiscPerc = ProcessDocDTEntities[i].DiscountPercentage,
                                LineDiscAmtF = !isForeign ? 0 : ProcessDocDTEntities[i].Discount,
                                EaIncTaxF = !isForeign ? 0 : ProcessDocDTEntities[i].Price,
                                TotIncTaxF = !isForeign ? 0 : ProcessDocDTEntities[i].Amount,
                                IsDiscountTax = ProcessDocDTEntities[i].IsDiscountTAX,
                                StockQty = ProcessDocDTEntities[i].StockQty,
                                StockUnit = string.IsNullOrEmpty(ProcessDocDTEntities[i].StockUnit) ? string.Empty : ProcessDocDTEntities[i].StockUnit,
                                StockQtyRemain = 0,
                                TaxObj = ProcessDocDTEntities[i].TaxObject != null && !TaxCodes.TaxNotSetup ? NorreLio.Palladium.Common.Tax.modTxFunctions.TaxObjectSerialize((NorreLio.Palladium.Common.Tax.clTaxLine)ProcessDocDTEntities[i].TaxObject) : null,
                                PartExtendedDesc =
                                    string.IsNullOrEmpty(ProcessDocDTEntities[i].Extended) ? string.Empty : ProcessDocDTEntities[i].Extended,
                                BuyoutCost = ProcessDocDTEntities[i].Type == (int)SalesType.Buyout ? ProcessDocDTEntities[i].Cost : 0,
                                ItemWeight = ProcessDocDTEntities[i].ItemWeight,
                                VolumetricWeight = ProcessDocDTEntities[i].VolumetricWeight,
                                BillingMethod = ProcessDocDTEntities[i].BillingMethod,
                                IsInvSerialType = ProcessDocDTEntities[i].IsInventorySerial,
                                UserData = ProcessDocDTEntities[i].UserData,
                                UserDataFromRequisition = ProcessDocDTEntities[i].UserDataFromRequisition,
                                QtyRemaining = qtyRemaining,
                                CreatedDate = DateTime.Today,
                                UpdatedDate = DateTime.Today,
                                CreatedBy = CommonProperties.PL_oCurrentUser.UserName,
                                UpdatedBy = CommonProperties.PL_oCurrentUser.UserName,
                                BinId = ProcessDocDTEntities[i].BinId,
                                BinCode = ProcessDocDTEntities[i].BinCode,
                                BinLocation = ProcessDocDTEntities[i].BinLocation,
                                OldLocation = ProcessDocDTEntities[i].OldLocation,
                                OldQty = ProcessDocDTEntities[i].OldQty,
                                RowId = ProcessDocDTEntities[i].RowId,
                            };

                            // added for the create bin qty's records
                            oCreateQuotationHelperEntity.ListInvBinExtRowid = _listInvBinExtRowid;

                            // Quotes and invoices keep the row's transaction GUID.
                            if (_transactionType == WSTransactionType.Quote || _transactionType == WSTransactionType.Invoice)
                            {
                                dt.TransactionFieldID = ProcessDocDTEntities[i].TransactionFieldGUID;
                            }
                            else
                            {
                                // In this branch the type is never Invoice, so the conditional
                                // always yields Guid.Empty and process job lines get an empty ID.
                                dt.TransactionFieldID = _transactionType != WSTransactionType.Invoice ? Guid.Empty : Guid.Parse(ProcessDocDTEntities[i].TransactionFieldGUID.ToString());
                            }

                            // Tax-inclusive values are copied directly for home documents. For
                            // foreign documents they are converted and rounded to 2 places: a
                            // price of 10 at rate 1.5 gives 15.00.
                            if (!isForeign)
                            {
                                dt.LineDiscAmt = ProcessDocDTEntities[i].Discount;
                                dt.PriceEaInc = ProcessDocDTEntities[i].Price;
                                dt.LineTotInc = ProcessDocDTEntities[i].Amount;
                            }
                            else
                            {
                                dt.LineDiscAmt = Math.Round(ProcessDocDTEntities[i].Discount * ExchangeValue, 2);
                                dt.PriceEaInc = Math.Round(ProcessDocDTEntities[i].Price * ExchangeValue, 2);
                                dt.LineTotInc = Math.Round(ProcessDocDTEntities[i].Amount * ExchangeValue, 2);
                            }

                            // Tax-exclusive values come from the row's clTaxLine when a tax object
                            // exists, tax is set up and the row is not a discount-tax line.
                            // Otherwise they come from the row's own price, amount and tax, and
                            // TaxCode is cleared.
                            if (ProcessDocDTEntities[i].TaxObject != null && !TaxCodes.TaxNotSetup && !ProcessDocDTEntities[i].IsDiscountTAX)
                            {
                                decimal decQuantity = 0;

                                switch (_transactionType)
                                {
                                    case WSTransactionType.Quote:
                                        decQuantity = ProcessDocDTEntities[i].Qty;
                                        break;
                                    case WSTransactionType.ProcessJob:
                                        decQuantity = ProcessDocDTEntities[i].JobQty;
                                        break;
                                    case WSTransactionType.Invoice:
                                        decQuantity = ProcessDocDTEntities[i].InvoicedQty;
                                        break;
                                }

                                // The unit price divisor depends on the row type. Inventory and
                                // buy-out rows use the transaction's quantity: Qty for quotes,
                                // JobQty for jobs, InvoicedQty for invoices. Other types use
                                // StockQty. A zero divisor throws DivideByZeroException, which the
                                // catch reports.
                                decimal billingMethod =
                                    ProcessDocDTEntities[i].Type == (int)SalesType.Inventory || ProcessDocDTEntities[i].Type == (int)SalesType.Buyout ? decQuantity : ProcessDocDTEntities[i].StockQty;

                                // Unit price is the tax line's subtotal divided by the divisor,
                                // rounded to 2 places: a subtotal of 100 over 3 units gives 33.33.
                                decimal linePrice = Math.Round(((NorreLio.Palladium.Common.Tax.clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnSubTotal() / billingMethod, 2);
                                if (!isForeign)
                                {
                                    dt.PriceEaExc = linePrice;
                                    dt.LineTotExc = ((NorreLio.Palladium.Common.Tax.clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnSubTotal();
                                    dt.LineTaxAmt = ((NorreLio.Palladium.Common.Tax.clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnTotalTax();
                                    dt.PriceEaExcF = 0;
                                    dt.LineTotExcF = 0;
                                    dt.LineTaxAmtF = 0;
                                }
                                else
                                {
                                    // The converted unit price is taken from the already rounded
                                    // linePrice, then rounded again after conversion.
                                    dt.PriceEaExc = Math.Round(linePrice * ExchangeValue, 2);
                                    dt.LineTotExc = Math.Round(((NorreLio.Palladium.Common.Tax.clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnSubTotal() * ExchangeValue, 2);
                                    dt.LineTaxAmt = Math.Round(((NorreLio.Palladium.Common.Tax.clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnTotalTax() * ExchangeValue, 2);
                                    dt.PriceEaExcF = linePrice;
                                    dt.LineTotExcF = ((NorreLio.Palladium.Common.Tax.clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnSubTotal();
                                    dt.LineTaxAmtF = ((NorreLio.Palladium.Common.Tax.clTaxLine)ProcessDocDTEntities[i].TaxObject).ReturnTotalTax();
                                }

                                dt.TaxCode = ProcessDocDTEntities[i].TaxCode;
                            }
                            else
                            {
                                // lines are not taxable
                                if (!isForeign)
                                {
                                    dt.PriceEaExc = ProcessDocDTEntities[i].Price;
                                    dt.LineTotExc = ProcessDocDTEntities[i].Amount;
                                    dt.LineTaxAmt = ProcessDocDTEntities[i].Tax;
                                    dt.PriceEaExcF = 0;
                                    dt.LineTotExcF = 0;
                                    dt.LineTaxAmtF = 0;
                                }
                                else
                                {
                                    dt.PriceEaExc = Math.Round(ProcessDocDTEntities[i].Price * ExchangeValue, 2);
                                    dt.LineTotExc = Math.Round(ProcessDocDTEntities[i].Amount * ExchangeValue, 2);
                                    dt.LineTaxAmt = Math.Round(ProcessDocDTEntities[i].Tax * ExchangeValue, 2);
                                    dt.PriceEaExcF = ProcessDocDTEntities[i].Price;
                                    dt.LineTotExcF = ProcessDocDTEntities[i].Amount;
                                    dt.LineTaxAmtF = ProcessDocDTEntities[i].Tax;
                                }
                                // Replaces the TaxCode copied in the initializer, so untaxed lines
                                // carry no tax code.
                                dt.TaxCode = string.Empty;
                            }

                            // Only invoice lines record an invoiced quantity and costs; quote and
                            // job lines keep the entity defaults.
                            if (_transactionType == WSTransactionType.Invoice)
                            {
                                dt.InvoicedQty = ProcessDocDTEntities[i].InvoicedQty;

                                // When a job is converted to an invoice, cost data is taken from
                                // invEntities if the part is listed there, otherwise from
                                // dueInvEntries. Rows whose Type is 11 take StandardCost from the
                                // row's own Cost instead. A part found in neither list gets the
                                // default value from FirstOrDefault.
                                if (IsPJBToIJB)
                                {
                                    if (invEntities.Any(x => x.PartNumber == ProcessDocDTEntities[i].Number))
                                    {
                                        dt.StandardCost = ProcessDocDTEntities[i].Type == 11
                                            ? ProcessDocDTEntities[i].Cost
                                            : invEntities.Where(x => x.PartNumber == ProcessDocDTEntities[i].Number).Select(a => a.StandardCost).FirstOrDefault();
                                        dt.LastPPUnit =
                                            invEntities.Where(x => x.PartNumber == ProcessDocDTEntities[i].Number).Select(y => y.LastPPUnit).FirstOrDefault();
                                    }
                                    else
                                    {
                                        dt.StandardCost = ProcessDocDTEntities[i].Type == 11
                                            ? ProcessDocDTEntities[i].Cost
                                            : dueInvEntries.Where(x => x.PartNumber == ProcessDocDTEntities[i].Number).Select(a => a.StandardCost).FirstOrDefault();
                                        dt.LastPPUnit =
                                            dueInvEntries.Where(x => x.PartNumber == ProcessDocDTEntities[i].Number).Select(a => a.LastPPUnit).FirstOrDefault();
                                    }
                                }
                                else
                                {
                                    // Other invoices only look in invEntities, with the same Type
                                    // 11 rule.
                                    dt.StandardCost = ProcessDocDTEntities[i].Type == 11
                                        ? ProcessDocDTEntities[i].Cost
                                       : invEntities.Where(x => x.PartNumber == ProcessDocDTEntities[i].Number).Select(a => a.StandardCost).FirstOrDefault();
                                    dt.LastPPUnit =
                                        invEntities.Where(x => x.PartNumber == ProcessDocDTEntities[i].Number).Select(a => a.LastPPUnit).FirstOrDefault();
                                }
                            }
                            // Only rows that passed the part-number check are added, so myDTList
                            // can be shorter than the grid.
                            myDTList.Add(dt);
                        }
                    }
                }

                #endregion

                // These flags and numbers tell the record method whether this is an update and
                // whether a quote or job is being converted.
                oCreateQuotationHelperEntity.SelectedStatusType = SelectedStatusType;
                oCreateQuotationHelperEntity.ProcessDocEntity = myEnt;
                oCreateQuotationHelperEntity.ProcessDocDTEntity = myDTList;
                oCreateQuotationHelperEntity.TempGuid = _tempGuid;
                oCreateQuotationHelperEntity.IsUpdate = _isUpdateRecord;
                oCreateQuotationHelperEntity.Module = Convert.ToInt32(_transactionType);
                oCreateQuotationHelperEntity.IsWQToPJ = IsQuoteToPJB;
                oCreateQuotationHelperEntity.ExistingQuoteNumber = !string.IsNullOrEmpty(_existingQuoteNumber) ? _existingQuoteNumber : string.Empty;
                oCreateQuotationHelperEntity.IsPJBToIJB = IsPJBToIJB;
                oCreateQuotationHelperEntity.ExistingJobNumber = !string.IsNullOrEmpty(_existingJobNumber) ? _existingJobNumber : string.Empty;
                // JobStatus follows the transaction type and is set on the header already held by
                // the helper.
                switch (_transactionType)
                {
                    case WSTransactionType.Quote:
                        oCreateQuotationHelperEntity.ProcessDocEntity.JobStatus = (int)StatusType.Quote;
                        break;
                    case WSTransactionType.ProcessJob:
                        oCreateQuotationHelperEntity.ProcessDocEntity.JobStatus = (int)StatusType.Job;
                        break;
                    case WSTransactionType.Invoice:
                        oCreateQuotationHelperEntity.ProcessDocEntity.JobStatus = (int)StatusType.Invoice;
                        break;
                }

                if (_transactionType == WSTransactionType.Invoice)
                {
                    // Only tenders with a non-zero amount are passed on.
                    oCreateQuotationHelperEntity.PaymentPlanTenderTypeEntities = _paymentPlanDepositViewModel.TenderTypesEntities.Where(p => p.MethodAmount != 0).ToList();
                    oCreateQuotationHelperEntity.PaymentPlanChangeAmount = _paymentPlanDepositViewModel.ChangeAmount;

                    oCreateQuotationHelperEntity.IsISTerm = _isISTerm;
                    oCreateQuotationHelperEntity.IsSplitPmtUsed = IsSplitPmtUsed;
                    oCreateQuotationHelperEntity.SelectedPayment = SelectedPayment;
                    oCreateQuotationHelperEntity.AccountNumber = AccountNumber;
                    oCreateQuotationHelperEntity.IsOnAccount = _isOnAccount;
                    oCreateQuotationHelperEntity.CustomerCurrencyCode = CustomerCurrencyCode;
                    oCreateQuotationHelperEntity.PL_NonIntegratedStock = SystemVariables.PL_NonIntegratedStock;
                    oCreateQuotationHelperEntity.PL_DepartmentsEnabled = SystemVariables.PL_DepartmentsEnabled;

                    // Split payment data is only sent when a split payment view model exists.
                    if (_splitPaymentsViewModel != null)
                    {
                        // Split Payments        
                        oCreateQuotationHelperEntity.SplitPaymentTenderTypeEntities = _splitPaymentsViewModel.TenderTypesEntities;
                        oCreateQuotationHelperEntity.SplitPaymentCashAmount = _splitPaymentsViewModel.CashAmount;
                        oCreateQuotationHelperEntity.SplitPaymentChangeAmount = _splitPaymentsViewModel.ChangeAmount;
                        oCreateQuotationHelperEntity.SplitPaymentChangeAmountFormatted =
                            CommonProperties.oCurrencyFormat.FormatNumberToCurrency(_splitPaymentsViewModel.ChangeAmount, CustomerCurrencyCode);
                        oCreateQuotationHelperEntity.OrderTotalNonAccountPaymentSplitPmt = _splitPaymentsViewModel.OrderTotalNonAccountPayment();
                    }

                    // Returns the saved invoice for this number, or null for a new one; its
                    // journal date chooses the exchange-rate accounts below.
                    var invoiceDoc = await _salesDB.GetInvoiceDoc(DocNumber);
                    LinkedAccount lnActEx = null;
                    // Three LinkedAccount instances, keyed by the session date, the document date
                    // and the start of the current year, supply the ledger accounts copied below.
                    LinkedAccount linkedAccSession = new LinkedAccount(NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate);
                    LinkedAccount linkedAccDoc = new LinkedAccount(DocumentDate);
                    LinkedAccount linkedAccCY = new LinkedAccount(NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan);
                    oCreateQuotationHelperEntity.LinkedAccountSession_AcctNo = linkedAccSession.DefaultBank;
                    oCreateQuotationHelperEntity.LinkedAcctDoc_Deposits = linkedAccDoc.Deposits;
                    oCreateQuotationHelperEntity.LinkedAcctDoc_CurrencyExchange = linkedAccDoc.CurrencyExchange;
                    oCreateQuotationHelperEntity.LinkedAcctDoc_CurrentEarnings = linkedAccDoc.CurrentEarnings;
                    oCreateQuotationHelperEntity.GlLinkedAccountAR = linkedAccDoc.AR;
                    oCreateQuotationHelperEntity.GlLinkedAccountWorkshop = linkedAccDoc.WorkshopWorkInProgress;
                    GLEntryHelperEntity myHelp = new GLEntryHelperEntity();
                    // The GL helper works in home currency; foreign values have already been
                    // converted on the header and lines.
                    myHelp.CurrencyCode = SystemVariables.PL_HomeCurrencyCode; // Will always be Home Currency as GL handles the Foreign currency values
                    myHelp.InventoryFix = SystemVariables.InventoryFix;
                    myHelp.CurrentUser = CommonProperties.PL_oCurrentUser.UserName;
                    myHelp.LinkedAcctCY_CurrentEarnings = linkedAccCY.CurrentEarnings;
                    myHelp.LinkedAcctCY_RetainedEarnings = linkedAccCY.RetainedEarnings;
                    myHelp.LinkedAcctCY_Workshop = linkedAccCY.WorkshopWorkInProgress;
                    // The block below replaces this value, because lnActEx is always assigned
                    // before it.
                    myHelp.LinkedAcctTrans_CurrentEarnings = linkedAccSession.CurrentEarnings;
                    oCreateQuotationHelperEntity.LinkedAccountWorkInProgress = linkedAccSession.WorkshopWorkInProgress;
                    // An existing invoice keeps the accounts of its original journal date; a new
                    // one uses the document date.
                    if (invoiceDoc != null)
                    {
                        lnActEx = new LinkedAccount(invoiceDoc.JournalDate);
                    }
                    else
                    {
                        lnActEx = new LinkedAccount(DocumentDate);
                    }
                    if (myHelp != null && lnActEx != null)
                    {
                        myHelp.LinkedAcctTrans_CurrencyExchange = lnActEx.CurrencyExchange;
                        myHelp.LinkedAcctTrans_CurrentEarnings = lnActEx.CurrentEarnings;
                    }

                    oCreateQuotationHelperEntity.GLHelper = myHelp;
                    oCreateQuotationHelperEntity.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                    oCreateQuotationHelperEntity.TaxNotSetup = TaxCodes.TaxNotSetup;

                    #region Display currency "Amount" Text

                    // Writes formatted amount text onto the split payment view model's own tender
                    // entities, for non-zero tenders only.
                    if (_splitPaymentsViewModel != null)
                    {
                        // Split payments
                        foreach (TenderTypesEntity tender in _splitPaymentsViewModel.TenderTypesEntities.Where(s => s.MethodAmount != 0))
                        {
                            tender.MethodAmountFormatted = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(tender.MethodAmount, CustomerCurrencyCode);
                        }
                    }

                    if (_paymentPlanDepositViewModel != null)
                    {
                        // payment plan        
                        oCreateQuotationHelperEntity.OrderTotalNonAccountPaymentPlanDeposit = _paymentPlanDepositViewModel.OrderTotalNonAccountPayment();
                        // When the payment plan view model exists, this repeats the non-zero
                        // tender list along with its non-account total.
                        oCreateQuotationHelperEntity.PaymentPlanTenderTypeEntities = _paymentPlanDepositViewModel.TenderTypesEntities.Where(p => p.MethodAmount != 0).ToList();
                    }
                    oCreateQuotationHelperEntity.DueDate = _dueDate;
                    // Stores the DisplayOrder of the payment whose Name matches SelectedPayment,
                    // or the default value when none matches.
                    oCreateQuotationHelperEntity.SelectedPaymentIndex = PaymentList.Where(a => a.Name == SelectedPayment).Select(a => a.DisplayOrder).FirstOrDefault();
                    oCreateQuotationHelperEntity.SelectedDepartment = SelectedDepartment;
                    // IndexOf gives -1 when the department is not in the list.
                    oCreateQuotationHelperEntity.SelectedDepartmentIndex = DepartmentList != null ? DepartmentList.IndexOf(SelectedDepartment) : 0;
                    #endregion
                    oCreateQuotationHelperEntity.CurrentUserRCNumber = CommonProperties.PL_oCurrentUser.RCNumber;
                    oCreateQuotationHelperEntity.IsERPAR = false; // Workshop functionality is not available with ERP.
                    oCreateQuotationHelperEntity.IsActivateERPIntegration = false; // Workshop functionality is not available with ERP.

                    oCreateQuotationHelperEntity.SerialNumberAdjusts = _serialNumberAdjusts;
                    oCreateQuotationHelperEntity.InvoiceData = invoiceDoc;
                    oCreateQuotationHelperEntity.IsDTLinesChanged = _isDTLinesChanged;

                    // The IR counter is used only to work out the next inventory requisition
                    // document number.
                    var recNumber = await _createQuotationDB.GetNextDocNumberNumber();

                    // Created only to call GetNextDocNumber, so editing and ERP are switched off
                    // in the constructor.
                    InventoryRequisitionViewModel oIRViewModel = new InventoryRequisitionViewModel("", false, false); //to get next doc number only ..therefore set "AllowEdit" and "isErpActive" to False
                    oCreateQuotationHelperEntity.InventoryRequisitionDocNumber = oIRViewModel.GetNextDocNumber(0, recNumber.IRNumber);
                }
                


                #endregion Workshop Doc

                #region Saving depending on quote or invoice

                // Quotes and process jobs are both written by RecordQuotation; invoices go through
                // RecordInvoice.
                switch (_transactionType)
                {
                    case WSTransactionType.Quote:
                    case WSTransactionType.ProcessJob:
                        await _createQuotationDB.RecordQuotation(oCreateQuotationHelperEntity);
                        break;
                    case WSTransactionType.Invoice:
                        await _createQuotationDB.RecordInvoice(oCreateQuotationHelperEntity, false);
                        break;
                }

                // After an invoice is saved, each row's requisition quantity and user data are set
                // to the used values. The mismatch check at the top then finds no difference on
                // the next save unless quantities change again.
                if (_transactionType == WSTransactionType.Invoice)
                {
                    if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0)
                    {
                        for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                        {
                            ProcessDocDTEntities.ElementAt(i).QtyFromReqvisition = ProcessDocDTEntities.ElementAt(i).UsedQty;
                            ProcessDocDTEntities.ElementAt(i).UserDataFromRequisition = ProcessDocDTEntities.ElementAt(i).UserData;
                        }
                    }
                }

                // Clears the change flag, locks the form and reloads the customer settings, in
                // that order, once the record is written.
                _isDTLinesChanged = false;
                LockDownAfterRecord();
                await RetrieveCustomerSettings(true);

                // Read after the save. _nextDocNumber takes the counter matching the transaction
                // type: WQ for quotes, PJB for jobs, IJB for invoices.
                lei = await _createQuotationDB.GetNextDocNumberNumber();

                switch (_transactionType)
                {
                    case WSTransactionType.Quote:
                        _nextDocNumber = lei.WQNumber;
                        break;
                    case WSTransactionType.ProcessJob:
                        _nextDocNumber = lei.PJBNumber;
                        break;
                    case WSTransactionType.Invoice:
                        _nextDocNumber = lei.IJBNumber;
                        break;
                }
                #endregion Saving depending on quote or invoice
            }
            catch (Exception ex)
            {
                // Shows any failure from validation, lookups, conversions or saving in a dialog;
                // nothing is rethrown, since an async void caller could not catch it.
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs on every exit, including the early returns, so the wait cursor never stays
                // on.
                Cursor.Current = Cursors.Default;
            }
        }

        #endregion
    }
}
