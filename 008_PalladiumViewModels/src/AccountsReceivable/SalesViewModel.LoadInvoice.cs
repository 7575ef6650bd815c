/*
 * Loads a stored document into the sales screen. It handles two sources: a free-hand quote, which
 * is reopened under a newly issued document number and left unposted, or a posted invoice or
 * credit note, which keeps its own number. LoadInv first copies one header record into the screen
 * properties. It then turns the detail rows into SalesEntities lines, taking discount-tax rows and
 * delivery-cost rows aside. After that it resolves bins, image counts, dimension profiles and
 * serial numbers for every line. Quotes end in adjustment mode through AdjustDocumentClick, and
 * invoices are locked through LockDownAfterRecord. Customer, terms and payment lookups run after
 * the try/catch, so they run even when loading fails.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Runtime.Serialization;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using System.Windows;
using Palladium.CustomControls;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// The method is async void, so a caller cannot await it. IsLoadingInv is the only visible
        /// sign that the load is still running, and it stays true until the last steps. Failures
        /// inside the main try block are shown by ErrorDialog and reset the form. Execution then
        /// continues with the customer and terms steps that follow the catch.
        /// </summary>
        public async void LoadInv(string docNumber)
        {
            // Both attachment lists are built from the DocNumber property as it stands on entry.
            // DocNumber is reassigned later: to a new number for quotes, and to InvDocID for
            // invoices. These two calls therefore do not see the document number being loaded in
            // the docNumber argument.
            SetAttachedFiles(DocNumber);
            SetPODAttachedFiles(DocNumber);
            // Goes true the first time a line's tax object fails with the Int32-to-string cast
            // message. From then on, tax objects on later lines are not deserialized at all.
            // ReCalcuateTaxObject runs at the end of the method (and also before
            // AdjustDocumentClick for quotes).
            bool isDeserializeException = false;
            // Holds the header's payment term. It is applied to SelectedTerms only after the catch
            // and after RetrieveCustomerSettings. If loading fails before the header is read, it
            // stays empty, so no term ends up selected.
            string terms = string.Empty;
            // Set before anything else and cleared at the very end, after the catch. It is
            // therefore reset on both the success and the failure path.
            IsLoadingInv = true;
            _isOverDueMessage = false;
            _isOverDueMessage = false;

            if (_lstPartNumbers.Count > 0)
            {
                _lstPartNumbers = null;
            }

            try
            {
                // The date combo is reset before any dates are copied from the document. The
                // header values below then overwrite the reset state.
                ResetDateCombo();
                // Header totals are copied from the stored SubTotal, VAT and Total rather than
                // recalculated from the lines. Within this method the flag is cleared only in the
                // catch block.
                _isDontCalcTotals = true;
                // A new collection replaces the old one. Lines from a previously loaded document
                // are discarded rather than merged with the rows read below.
                SalesEntities = new ObservableCollection<SalesEntity>();

                // For a quote, the loaded document is treated as unposted and receives a fresh
                // number from GetNextDocNumber(0). Every later database read still uses the
                // quote's own number in docNumber: header, documents, detail rows, dimensions,
                // vouchers and serials. DocNumber itself now carries the new number.
                if (IsSalesFreeHandQuotes)
                {
                    IsPosted = false;
                    DocNumber = await GetNextDocNumber(0);
                }
                else
                {
                    IsPosted = true;
                }

                // Chosen once from the header. It decides whether the local or the foreign member
                // of each paired amount is used. This covers header totals, discount, delivery
                // cost, and every line's price, tax, amount and discount.
                bool isForeign;
                if (IsSalesFreeHandQuotes)
                {
                    // Reads the quote header. Every screen field in this branch comes from this
                    // one record.
                    var orderInvoiceData = await _salesDB.GetOrderDocQ(docNumber);

                    // If assigning the required date throws, the catch widens the allowed range
                    // around the date and tries again. Max is raised only if it lies below the
                    // date, and Min is set to the date itself. For example, with Min 10th, Max
                    // 20th and a required date of the 5th, Min becomes the 5th and Max stays the
                    // 20th.
                    try
                    {
                        RequiredDatePicker = orderInvoiceData.Required;
                    }
                    catch (Exception)
                    {
                        if (MaxRequiredDate < orderInvoiceData.Required)
                            MaxRequiredDate = orderInvoiceData.Required;
                        MinRequiredDate = orderInvoiceData.Required;
                        RequiredDatePicker = orderInvoiceData.Required;
                    }
                    isForeign = orderInvoiceData.IsForeign;
                    CustName = orderInvoiceData.CustomerName;
                    CustDesc = orderInvoiceData.SoldTo;
                    ShipDescription = orderInvoiceData.ShipTo;
                    // An empty stored reference falls back to the quote number. For example, a
                    // quote numbered Q100 with Reference "" gets Reference "Q100". The invoice
                    // branch below copies the reference as it is.
                    Reference = orderInvoiceData.Reference.Length > 0 ? orderInvoiceData.Reference : docNumber;

                    // Header totals come from the local columns or the foreign columns as a set.
                    // They are never mixed.
                    if (!isForeign)
                    {
                        SubTotal = orderInvoiceData.SubTotal;
                        VAT = orderInvoiceData.VAT;
                        Total = orderInvoiceData.Total;
                    }
                    else
                    {
                        SubTotal = orderInvoiceData.SubTotalForeign;
                        VAT = orderInvoiceData.VATForeign;
                        Total = orderInvoiceData.TotalForeign;
                    }

                    // Notes are stored as rich text and shown as plain text, via
                    // GetPlainTestFromReachEdit.
                    Notes = GetPlainTestFromReachEdit(orderInvoiceData.Notes);

                    // The quote's own payment method is not read. The payment becomes OnAccount
                    // when PaymentList has an entry with that name, otherwise it is cleared to
                    // null.
                    SelectedPayment = PaymentList.Any(p => p.Name == OnAccount) ? OnAccount : null;

                    // An empty stored salesperson leaves the current selection alone. A name not
                    // found in SalesPersonsList clears the selection to null.
                    if (!string.IsNullOrEmpty(orderInvoiceData.SalesName))
                    {
                        SelectedSalesPerson = SalesPersonsList.Contains(orderInvoiceData.SalesName) ? orderInvoiceData.SalesName : null;
                    }

                    AdditionalInfo = orderInvoiceData.AdditionalInfo;
                    // ExchangeValue is set here and later passed to CalcMarginTotals, so the
                    // margin figures use the document's stored rate.
                    ExchangeValue = orderInvoiceData.ExchangeRate;
                    terms = orderInvoiceData.Term;

                    // A department is matched on its first four characters against the stored Dept
                    // number as text. Entries shorter than four characters are skipped. The loop
                    // does not stop at a match, so the last matching entry wins. A null or zero
                    // Dept selects the first department in the list.
                    if (orderInvoiceData.Dept != null && orderInvoiceData.Dept != 0)
                    {
                        if (orderInvoiceData.Dept != null)
                            foreach (var d in DepartmentList)
                                if (d.ToString().Length >= 4 && d.Substring(0, 4) == Convert.ToString(orderInvoiceData.Dept))
                                    SelectedDepartment = d;
                    }
                    else
                    {
                        if (DepartmentList != null)
                            SelectedDepartment = DepartmentList.FirstOrDefault();
                    }

                    // Each of the twelve optional header fields is kept only when that field's
                    // choice list exists and contains the stored value. Otherwise it becomes null.
                    // For example, with FieldDataList[0] holding "North" and "South" and Field1
                    // "East", the selection and OptionalField0 both become null.
                    if (FieldDataList != null)
                    {
                        SelectedFieldDataList[0] = FieldDataList[0] != null && FieldDataList[0].Contains(orderInvoiceData.Field1) ? orderInvoiceData.Field1 : null;
                        OptionalField0 = SelectedFieldDataList[0];
                        SelectedFieldDataList[1] = FieldDataList[1] != null && FieldDataList[1].Contains(orderInvoiceData.Field2) ? orderInvoiceData.Field2 : null;
                        OptionalField1 = SelectedFieldDataList[1];
                        SelectedFieldDataList[2] = FieldDataList[2] != null && FieldDataList[2].Contains(orderInvoiceData.Field3) ? orderInvoiceData.Field3 : null;
                        OptionalField2 = SelectedFieldDataList[2];
                        SelectedFieldDataList[3] = FieldDataList[3] != null && FieldDataList[3].Contains(orderInvoiceData.Field4) ? orderInvoiceData.Field4 : null;
                        OptionalField3 = SelectedFieldDataList[3];
                        SelectedFieldDataList[4] = FieldDataList[4] != null && FieldDataList[4].Contains(orderInvoiceData.Field5) ? orderInvoiceData.Field5 : null;
                        OptionalField4 = SelectedFieldDataList[4];
                        SelectedFieldDataList[5] = FieldDataList[5] != null && FieldDataList[5].Contains(orderInvoiceData.Field6) ? orderInvoiceData.Field6 : null;
                        OptionalField5 = SelectedFieldDataList[5];
                        SelectedFieldDataList[6] = FieldDataList[6] != null && FieldDataList[6].Contains(orderInvoiceData.Field7) ? orderInvoiceData.Field7 : null;
                        OptionalField6 = SelectedFieldDataList[6];
                        SelectedFieldDataList[7] = FieldDataList[7] != null && FieldDataList[7].Contains(orderInvoiceData.Field8) ? orderInvoiceData.Field8 : null;
                        OptionalField7 = SelectedFieldDataList[7];
                        SelectedFieldDataList[8] = FieldDataList[8] != null && FieldDataList[8].Contains(orderInvoiceData.Field9) ? orderInvoiceData.Field9 : null;
                        OptionalField8 = SelectedFieldDataList[8];
                        SelectedFieldDataList[9] = FieldDataList[9] != null && FieldDataList[9].Contains(orderInvoiceData.Field10) ? orderInvoiceData.Field10 : null;
                        OptionalField9 = SelectedFieldDataList[9];
                        SelectedFieldDataList[10] = FieldDataList[10] != null && FieldDataList[10].Contains(orderInvoiceData.Field11) ? orderInvoiceData.Field11 : null;
                        OptionalField10 = SelectedFieldDataList[10];
                        SelectedFieldDataList[11] = FieldDataList[11] != null && FieldDataList[11].Contains(orderInvoiceData.Field12) ? orderInvoiceData.Field12 : null;
                        OptionalField11 = SelectedFieldDataList[11];
                        // Copies the OptionalField properties back into SelectedFieldDataList. The
                        // list ends up holding whatever each property returns after being set,
                        // rather than the value computed just above.
                        SelectedFieldDataList[0] = OptionalField0;
                        SelectedFieldDataList[1] = OptionalField1;
                        SelectedFieldDataList[2] = OptionalField2;
                        SelectedFieldDataList[3] = OptionalField3;
                        SelectedFieldDataList[4] = OptionalField4;
                        SelectedFieldDataList[5] = OptionalField5;
                        SelectedFieldDataList[6] = OptionalField6;
                        SelectedFieldDataList[7] = OptionalField7;
                        SelectedFieldDataList[8] = OptionalField8;
                        SelectedFieldDataList[9] = OptionalField9;
                        SelectedFieldDataList[10] = OptionalField10;
                        SelectedFieldDataList[11] = OptionalField11;
                    }

                    // A positive stored discount percent is applied and marks the discount as not
                    // coming from the customer. A zero percent leaves DiscountPercent and
                    // _isDiscountSetOnCust as they were. _overAllDisc below takes the stored value
                    // even when it is zero.
                    if (orderInvoiceData.DiscountPercentage > 0)
                    {
                        DiscountPercent = orderInvoiceData.DiscountPercentage;
                        _isDiscountSetOnCust = false;
                    }

                    _overAllDisc = orderInvoiceData.DiscountPercentage;

                    // The discount amount follows isForeign in the same way as the totals.
                    Discount = !isForeign ? orderInvoiceData.DiscountAmount : orderInvoiceData.DiscountAmountForeign;

                    if (!string.IsNullOrEmpty(orderInvoiceData.StatusTypeCode))
                    {
                        // The first status type whose code matches is selected, or null when none
                        // matches. An empty stored code leaves the current selection untouched.
                        SelectedStatusType = StatusTypeList.Where(a => a.StatusTypeCode == orderInvoiceData.StatusTypeCode).Count() > 0 ?
                        StatusTypeList.Where(a => a.StatusTypeCode == orderInvoiceData.StatusTypeCode).FirstOrDefault() : null;
                    }
                    // Weights are copied as stored; they are not recomputed from the lines.
                    Weight = orderInvoiceData.TotalWeight;
                    Volumetric = orderInvoiceData.VolumetricWeight;
                    DeliveryCost = !isForeign ? orderInvoiceData.DeliveryCost : orderInvoiceData.DeliveryCostForeign;
                    // A delivery method is applied only while the delivery method control is
                    // visible and its list is loaded. An unknown code clears it to null.
                    if (IsDeliveryMethodVisible && DeliveryMethodList != null && !string.IsNullOrEmpty(orderInvoiceData.DelMethodCode))
                    {
                        SelectedDeliveryMethod = DeliveryMethodList.Contains(orderInvoiceData.DelMethodCode) ? orderInvoiceData.DelMethodCode : null;
                    }

                    // A stored store number selects the location with the same LocationName, or
                    // null if none matches. Any exception in this lookup is swallowed, and the
                    // previous DeliveryLocationSelected stays in place.
                    try
                    {
                        if (!string.IsNullOrEmpty(orderInvoiceData.StoreNumber))
                        {
                            DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == orderInvoiceData.StoreNumber).FirstOrDefault();
                        }
                        else
                        {
                            DeliveryLocationSelected = null;
                        }
                    }                    
                    catch (Exception)
                    {

                    }

                    // EDI is never left null; a missing value becomes an empty string.
                    if (orderInvoiceData.EDI != null)
                        EDI = orderInvoiceData.EDI;
                    else
                        EDI = string.Empty;
                    // Copies the documents attached to the loaded quote to _tempGuid.
                    var doc = new DocumentEntity();
                    // The search is keyed only by the quote's number. The copies are saved under
                    // _tempGuid, which this branch does not assign, so they go under whatever
                    // value _tempGuid already holds.
                    doc.DocumentNumber = docNumber;
                    var documents =
                        new List<DocumentEntity>(await _freehandQuotesDB.DocumentsSearch(doc));
                    await _salesDB.SaveDocumentData(documents, _tempGuid);
                }
                else
                {
                    // Reads the posted invoice or credit note header. Everything in this branch
                    // comes from it.
                    var invoiceData = await _salesDB.GetInvoiceDoc(docNumber);


                    // The temporary attachment key, the POD key and DocNumber all take the
                    // invoice's own ID. An invoice therefore keeps its number, unlike a quote.
                    _tempGuid = invoiceData.InvDocID;
                    _pODGuid = invoiceData.InvDocID;
                    DocNumber = invoiceData.InvDocID;
                    // Selects the last of the current revision numbers. The list is cleared and
                    // refilled after the branch, and its last entry is selected again there.
                    if (RevisionNumbers != null && RevisionNumbers.Count > 0)
                    {
                        SelectedRevisionNumber = RevisionNumbers.LastOrDefault();
                    }
                    
                    // A header with neither a tracking ID nor a journal ID is flagged as a
                    // third-party document.
                    if (invoiceData.InvTrackID == null && invoiceData.JourID == null)
                    {
                        _isThirdPartyDoc = true;
                    }
                    // Dates are copied unless a non-credit-note document is opened under credit
                    // sales. For example, with CreditSales and an ID starting "INV", the current
                    // dates are kept and LoadInvForCredit runs after the catch. An ID starting
                    // "CN" copies both dates.
                    if (_transactionType != ARSalesType.CreditSales || invoiceData.InvDocID.StartsWith("CN"))
                    {
                        DocumentDate = invoiceData.JournalDate;
                        RequiredDatePicker = invoiceData.Required;
                    }

                    isForeign = invoiceData.IsForeign;
                    CustName = invoiceData.CustName;
                    CustDesc = invoiceData.SoldTo;                    
                    ShipDescription = invoiceData.ShipTo;

                    //need to copy customer information if the customer is temp. 
                    if(invoiceData.InvDocID.StartsWith("IJB") && string.IsNullOrEmpty(invoiceData.ShipTo))
                    {                        
                        ShipDescription = CustDesc;
                    }

                    // Unlike the quote branch, the stored reference is used as it is, with no
                    // fallback to the document number.
                    Reference = invoiceData.Reference;

                    if (!isForeign)
                    {
                        SubTotal = invoiceData.SubTotal;
                        VAT = invoiceData.VAT;
                        Total = invoiceData.Total;
                    }
                    else
                    {
                        SubTotal = invoiceData.SubTotalF;
                        VAT = invoiceData.VATF;
                        Total = invoiceData.TotalF;
                    }

                    // When the invoice came from a sales order, the order's ID is kept in
                    // _soNumberInv. Otherwise the earlier value of _soNumberInv is left unchanged.
                    _isSoNumberInv = invoiceData.FromSO;

                    if(_isSoNumberInv)
                    {
                        _soNumberInv = invoiceData.OrdDocID;
                    }

                    // History transactions cannot be loaded. The exception is thrown after several
                    // header fields are already set. The catch then shows the message and
                    // ClearForm resets the screen.
                    if (invoiceData.HistoryTrans)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.HistoryTransactionInvoices);
                    }

                    Notes = GetPlainTestFromReachEdit(invoiceData.Notes);
                    // PaidByText is trimmed before it is compared with PaymentList names. A stored
                    // " Cash " therefore matches an entry named "Cash".
                    SelectedPayment = PaymentList.Any(p => p.Name == invoiceData.PaidByText.Trim()) ? 
                        invoiceData.PaidByText.Trim() : null;
                    // A blank account is replaced by "0000-0000". That exact value makes the
                    // account-description lookup after the branch skip.
                    AccountNumber = !string.IsNullOrEmpty(invoiceData.Account) ? invoiceData.Account : "0000-0000";
                    if (!string.IsNullOrEmpty(invoiceData.SalesName))
                    {
                        SelectedSalesPerson = SalesPersonsList.Contains(invoiceData.SalesName) ? invoiceData.SalesName : null;
                    }

                    AdditionalInfo = invoiceData.AddInfo;
                    ExchangeValue = invoiceData.Exchange;
                    terms = invoiceData.Term;

                    // Here the first department whose first four characters equal the Dept text is
                    // taken. If none matches, the current selection stays. A Dept of 0 is compared
                    // like any other value rather than selecting the first entry. A null Dept
                    // selects the first entry.
                    if (invoiceData.Dept != null)
                    {
                        if (DepartmentList != null)
                        {                            
                            var dept = DepartmentList.Where(d => d.Substring(0, 4) == Convert.ToString(invoiceData.Dept)).FirstOrDefault();

                            if (dept != null)
                            {
                                SelectedDepartment = dept;
                            }
                        }
                    }
                    else
                    {
                        if (DepartmentList != null)
                            SelectedDepartment = DepartmentList.FirstOrDefault();
                    }

                    if (FieldDataList != null)
                    {
                        SelectedFieldDataList[0] = FieldDataList[0] != null && FieldDataList[0].Contains(invoiceData.Field1) ? invoiceData.Field1 : null;
                        OptionalField0 = SelectedFieldDataList[0];
                        SelectedFieldDataList[1] = FieldDataList[1] != null && FieldDataList[1].Contains(invoiceData.Field2) ? invoiceData.Field2 : null;
                        OptionalField1 = SelectedFieldDataList[1];
                        SelectedFieldDataList[2] = FieldDataList[2] != null && FieldDataList[2].Contains(invoiceData.Field3) ? invoiceData.Field3 : null;
                        OptionalField2 = SelectedFieldDataList[2];
                        SelectedFieldDataList[3] = FieldDataList[3] != null && FieldDataList[3].Contains(invoiceData.Field4) ? invoiceData.Field4 : null;
                        OptionalField3 = SelectedFieldDataList[3];
                        SelectedFieldDataList[4] = FieldDataList[4] != null && FieldDataList[4].Contains(invoiceData.Field5) ? invoiceData.Field5 : null;
                        OptionalField4 = SelectedFieldDataList[4];
                        SelectedFieldDataList[5] = FieldDataList[5] != null && FieldDataList[5].Contains(invoiceData.Field6) ? invoiceData.Field6 : null;
                        OptionalField5 = SelectedFieldDataList[5];
                        SelectedFieldDataList[6] = FieldDataList[6] != null && FieldDataList[6].Contains(invoiceData.Field7) ? invoiceData.Field7 : null;
                        OptionalField6 = SelectedFieldDataList[6];
                        SelectedFieldDataList[7] = FieldDataList[7] != null && FieldDataList[7].Contains(invoiceData.Field8) ? invoiceData.Field8 : null;
                        OptionalField7 = SelectedFieldDataList[7];
                        SelectedFieldDataList[8] = FieldDataList[8] != null && FieldDataList[8].Contains(invoiceData.Field9) ? invoiceData.Field9 : null;
                        OptionalField8 = SelectedFieldDataList[8];
                        SelectedFieldDataList[9] = FieldDataList[9] != null && FieldDataList[9].Contains(invoiceData.Field10) ? invoiceData.Field10 : null;
                        OptionalField9 = SelectedFieldDataList[9];
                        SelectedFieldDataList[10] = FieldDataList[10] != null && FieldDataList[10].Contains(invoiceData.Field11) ? invoiceData.Field11 : null;
                        OptionalField10 = SelectedFieldDataList[10];
                        SelectedFieldDataList[11] = FieldDataList[11] != null && FieldDataList[11].Contains(invoiceData.Field12) ? invoiceData.Field12 : null;
                        OptionalField11 = SelectedFieldDataList[11];
                        // Fields 13 and 14 are copied without checking them against a choice list.
                        // Their selections hold the ToString text of the stored values.
                        OptionalField12 = invoiceData.Field13;
                        OptionalField13 = invoiceData.Field14;
                        SelectedFieldDataList[12] = invoiceData.Field13.ToString();
                        SelectedFieldDataList[13] = invoiceData.Field14.ToString();
                    }

                    if (invoiceData.DiscPerc > 0)
                    {
                        DiscountPercent = invoiceData.DiscPerc;
                        _isDiscountSetOnCust = false;
                    }

                    _overAllDisc = invoiceData.DiscPerc;

                    Discount = !isForeign ? invoiceData.DiscAmt : invoiceData.DiscAmtF;

                    // SalesFQDocNumber is set only when the invoice records a source quote.
                    // Otherwise it keeps its earlier value.
                    if(!string.IsNullOrEmpty(invoiceData.OrdFQDocID))
                    {
                        SalesFQDocNumber = invoiceData.OrdFQDocID;
                    }

                    if (!string.IsNullOrEmpty(invoiceData.StatusTypeCode))
                    {
                        SelectedStatusType = StatusTypeList.Where(a => a.StatusTypeCode == invoiceData.StatusTypeCode).Count() > 0 ?
                            StatusTypeList.Where(a => a.StatusTypeCode == invoiceData.StatusTypeCode).FirstOrDefault() : null;
                    }

                    // A credit note reason is kept only if it appears in CreditNoteReasonList; an
                    // unknown code clears the selection.
                    if (!string.IsNullOrEmpty(invoiceData.CNReasonCode))
                    {
                        SelectedCreditNote = CreditNoteReasonList.Contains(invoiceData.CNReasonCode) ? invoiceData.CNReasonCode : null;
                    }

                    IsBookmarkChecked = invoiceData.Bookmark;
                    VATNoText = invoiceData.VATText;
                    if (IsDeliveryMethodVisible && DeliveryMethodList != null && !string.IsNullOrEmpty(invoiceData.DelMethodCode))
                    {
                        SelectedDeliveryMethod = DeliveryMethodList.Contains(invoiceData.DelMethodCode) ? invoiceData.DelMethodCode : null;
                    }

                    Weight = invoiceData.TotalWeight;
                    Volumetric = invoiceData.TotalVolWeight;
                    DeliveryCost = !isForeign ? invoiceData.DeliveryCost : invoiceData.DeliveryCostF;
                    // This works the same as the quote branch. A missing store number clears the
                    // location, no match gives null, and any exception keeps the previous
                    // selection.
                    try
                    {
                        if (!string.IsNullOrEmpty(invoiceData.StoreNumber))
                        {                            
                            DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == invoiceData.StoreNumber).FirstOrDefault();

                        }
                        else
                        {
                            DeliveryLocationSelected = null;
                        }
                    }
                    catch (Exception)
                    {

                    }

                    if (invoiceData.EDI != null)
                        EDI = invoiceData.EDI;
                    else
                        EDI = string.Empty;

                    // The POD button and the POD requirement both follow the inverse of
                    // IsNoPODRequired. A document flagged as needing no POD therefore disables the
                    // button and drops the requirement together.
                    IsPODbtnEnabled = !invoiceData.IsNoPODRequired;
                    IsPODRequired = !invoiceData.IsNoPODRequired;
                }

                // The revision list is cleared and refilled in the same collection instance, so
                // existing bindings to RevisionNumbers stay valid. When the refill returns
                // anything, its last entry is selected.
                var revisionNumberList = new List<string>();
                revisionNumberList = await GetRevisionNumber();
                RevisionNumbers.Clear();
                foreach (string revision in revisionNumberList)
                {
                    RevisionNumbers.Add(revision);
                }
                if (RevisionNumbers.Count > 0)
                {
                    SelectedRevisionNumber = revisionNumberList.Last();
                }
                if (!IsSalesFreeHandQuotes)
                {
                    // This applies only to invoices. When either reprint-blocking setting is on
                    // and the journal shows the document as printed, both document-form controls
                    // are disabled. The form is fixed to the entry at index _siCopyDefault.
                    if (DefaultOptions.BlockOrigInvReprint || NorreLio.Palladium.Common.Settings.mSysVariables.blnInvAdjDisallowed)
                    {
                        
                        var invDocJournal = await _salesDB.GetInvDocJournalData(DocNumber);
                        if(invDocJournal.Printed)
                        {
                            IsDocumentFormEnabled = false;
                            IsDocumentFormChkEnabled = false;
                            SelectedDocumentForm = DocumentFormList.ElementAt(_siCopyDefault);
                        }
                    }
                }
                // The check uses DocNumber, not the loaded number. For a quote this is the newly
                // issued number. Any "CN" prefix shows the credit note reason and hides the
                // bookmark checkbox.
                if (DocNumber.StartsWith("CN"))
                {
                    DocumentType = "CREDIT NOTE";
                    IsCreditNoteReasonVisible = true;
                    IsBookMarkChkVisible = false;
                }
                else
                {
                    IsBookMarkChkVisible = true;
                }
                // The account description is fetched only for a real account. The "0000-0000"
                // placeholder set above skips the lookup and keeps the previous
                // AccountDescription.
                if (AccountNumber != "0000-0000")
                {
                    var accountDesc = await _salesDB.GetAccountDesc(NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(AccountNumber));
                    AccountDescription = accountDesc;
                }
                if (IsSalesFreeHandQuotes)
                {

                    // Reads the quote's detail rows. The two GP calculation settings and
                    // DefaultInvLocation are passed to the query, and it returns the cost
                    // candidates used further down.
                    var dataForFreeHandEstimates = await _salesDB.GetOrderDocDT(docNumber, DefaultOptions.GPCalcInvLevel, DefaultOptions.GPCalcLPP, DefaultInvLocation);



                    // Each row takes exactly one path. A discount-tax row sets DiscountVAT, so the
                    // last such row wins. A delivery-cost row is appended to the existing
                    // DeliveryCostList without replacing it first. Every other row becomes a
                    // SalesEntity line.
                    foreach (var item in new List<OrderDocDTEntity>(dataForFreeHandEstimates))
                    {
                        if (item.DiscountTax)
                        {
                            DiscountVAT = !isForeign ? item.LineTaxAmt : item.LineTaxAmtF;
                        }
                        else if (item.DelCost)
                        {
                            var dcObj = new DeliveryCostsEntity()
                            {
                                IsInclude = true,
                                PartNumber = item.PartNumber,
                                PartDescription = item.PartDesc,
                                BillingMethod = item.BillingMethod,
                                DeliveryCost = item.PriceEaInc,
                                TaxCode = item.TaxCode
                            };
                            // The initializer set DeliveryCost to the local price. Here it is
                            // overwritten with the foreign price when the document is foreign.
                            dcObj.DeliveryCost = !isForeign ? item.PriceEaInc : item.EaIncTaxF;
                            _deliveryCostViewModel.DeliveryCostList.Add(dcObj);
                        }
                        else
                        {
                            // Both Price and OrigPrice are set, and so are OldQty and OldLocation,
                            // so later edits can be compared against the loaded values. StockQty
                            // is Qty times SellFromStock rounded to four places. For example, Qty
                            // 3 and SellFromStock 0.3333 give 0.9999. Sales-order and upsell
                            // values start at zero or false.
                            var salesObj = new SalesEntity()
                            {
                                LineNumber = item.LineNo,
                                Number = item.PartNumber,
                                Location = item.Location,
                                OldLocation = item.Location,
                                Description = item.PartDesc,
                                Qty = item.Qty,
                                OldQty = item.Qty,
                                Unit = item.Unit,
                                Type = item.Type,
                                Price = !isForeign ? item.PriceEaInc : item.EaIncTaxF,
                                OrigPrice = !isForeign ? item.PriceEaInc : item.EaIncTaxF,
                                Tax = !isForeign ? item.LineTaxAmt : item.LineTaxAmtF,
                                Amount = !isForeign ? item.LineTotInc : item.TotIncTaxF,
                                TaxCode = !string.IsNullOrEmpty(item.TaxCode) ? item.TaxCode : string.Empty,
                                Inv1 = item.InvField1,
                                Inv2 = item.InvField2,
                                Inv3 = item.InvField3,
                                Inv4 = item.InvField4,
                                Inv5 = item.InvField5,
                                Inv6 = item.InvField6,
                                Line1 = item.LineField1,
                                Line2 = item.LineField2,
                                Line3 = item.LineField3,
                                Line4 = item.LineField4,
                                Line5 = item.LineField5,
                                Line6 = item.LineField6,
                                Line7 = item.LineField7,
                                Line8 = item.LineField8,
                                Line9 = item.LineField9,
                                Line10 = item.LineField10,
                                Line11 = item.LineField11,
                                Line12 = item.LineField12,
                                DiscountPercentage = item.LineDiscPerc,
                                OrigDiscountPercent = item.LineDiscPerc,
                                Discount = !isForeign ? item.LineDiscAmt : item.LineDiscAmtF,
                                IsDiscountTAX = false,
                                ProjectName = item.ProjNumber,
                                StockQty = Math.Round(item.Qty * item.SellFromStock, 4),
                                StockUnit = item.SellStockUnit,
                                IsInventorySerial = item.IsInvSerialType,
                                SellFromStock = item.SellFromStock,
                                RowId = item.LineNo,
                                DimensionProfile = item.DimProCode,
                                SOQty = 0,
                                SOQtyRemain = 0,
                                Extended = item.PartExtendedDesc,
                                ItemWeight = item.ItemWeight,
                                VolumetricWeight = item.VolumetricWeight,
                                UnitOfMeasureWeight = item.UnitOfMeasure,
                                IsContainerItem = item.ContainerItem,
                                IsUpsellItem = false,
                                IsUpsellItemLaunched = false,
                                IsCostDel = item.DelCost,
                                IsSerialDimension = item.IsDimensionExist
                            };
                            // When tax codes are set up and a row has no stored tax object,
                            // _isTaxCodeChanged is raised. Nothing in this method lowers it again.
                            if (!TaxCodes.TaxNotSetup)
                            {
                                if (item.TaxObj == null)
                                {
                                    if (!_isTaxCodeChanged)
                                    {
                                        _isTaxCodeChanged = true;
                                    }
                                }
                            }
                            // A SerializationException leaves the line's TaxObject unset. Only the
                            // exact cast-error message stops deserialization for the remaining
                            // lines. Any other exception is ignored and the next line is still
                            // tried.
                            if (!isDeserializeException)
                            {
                                if (item.TaxObj != null)
                                {
                                    try
                                    {
                                        salesObj.TaxObject = NorreLio.Palladium.Common.Tax.modTxFunctions.TaxObjectDeserialize(item.TaxObj);
                                    }
                                    catch (SerializationException)
                                    {
                                    }
                                    catch (Exception ex)
                                    {
                                        if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                        {
                                            isDeserializeException = true;
                                        }
                                    }
                                }
                            }
                            // GetAllBinItems is called per line here with the stored line number.
                            // It is called again for every line in the bin pass after the branch,
                            // with the line's position plus one.
                            GetAllBinItems(salesObj.Number, salesObj.Location, item.LineNo, "");
                            // Line cost depends on the type. AutoKit lines take item.Cost and
                            // ManualKit lines take item.StandardCost. Every other type goes
                            // through the GPCalc selection below.
                            if (salesObj.Type == (int)Palladium.Common.Enums.ItemType.AutoKit)
                            {
                                salesObj.Cost = item.Cost;
                            }
                            else if (salesObj.Type == (int)Palladium.Common.Enums.ItemType.ManualKit)
                            {
                                salesObj.Cost = item.StandardCost;
                            }
                            else
                            {
                                // A non-auto-build item uses the GPCalc value returned by the
                                // query. An auto-build NonStock item uses AutoBuildSC. Any other
                                // auto-build item picks a value by DefaultOptions.GPCalcLPP and
                                // GPCalcInvLevel. An unrecognised option value uses AutoBuildLRC.
                                decimal GPCalc = 0;

                                if (!item.IsAutoBuild)
                                {
                                    GPCalc = item.GPCalc;
                                }
                                else if (salesObj.Type == (int)Palladium.Common.Enums.ItemType.NonStock)
                                {
                                    GPCalc = item.AutoBuildSC;
                                }
                                else
                                {
                                    switch (DefaultOptions.GPCalcLPP)
                                    {
                                        case 0:
                                            GPCalc = item.AutoBuildLRC;
                                            break;
                                        case 1:
                                            GPCalc = item.AutoBuildSC;
                                            break;
                                        // Option 2 takes the larger of AutoBuildLRC and the
                                        // matching AutoBuildMA value. When they are equal, the
                                        // result is that same value. For example, LRC 12.50 and
                                        // MALocDef 11.00 give 12.50, and LRC 0 with MALocDef 0
                                        // gives 0.
                                        case 2:
                                            switch (DefaultOptions.GPCalcInvLevel)
                                            {
                                                case 0:
                                                    // IsAutoBuildSameLoc chooses which figure is
                                                    // compared: AutoBuildMALocation when true,
                                                    // AutoBuildMALocDef when false.
                                                    if (!item.IsAutoBuildSameLoc)
                                                    {
                                                        if (item.AutoBuildLRC > item.AutoBuildMALocDef)
                                                        {
                                                            GPCalc = item.AutoBuildLRC;
                                                        }
                                                        else if (item.AutoBuildLRC < item.AutoBuildMALocDef)
                                                        {
                                                            GPCalc = item.AutoBuildMALocDef;
                                                        }
                                                        else if (item.AutoBuildMALocDef == 0)
                                                        {
                                                            GPCalc = item.AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            GPCalc = item.AutoBuildMALocDef;
                                                        }
                                                    }
                                                    else
                                                    {
                                                        if (item.AutoBuildLRC > item.AutoBuildMALocation)
                                                        {
                                                            GPCalc = item.AutoBuildLRC;
                                                        }
                                                        else if (item.AutoBuildLRC < item.AutoBuildMALocation)
                                                        {
                                                            GPCalc = item.AutoBuildMALocation;
                                                        }
                                                        else if (item.AutoBuildMALocation == 0)
                                                        {
                                                            GPCalc = item.AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            GPCalc = item.AutoBuildMALocation;
                                                        }
                                                    }
                                                    break;
                                                case 1:
                                                    if (item.AutoBuildLRC > item.AutoBuildMAMain)
                                                    {
                                                        GPCalc = item.AutoBuildLRC;
                                                    }
                                                    else if (item.AutoBuildLRC < item.AutoBuildMAMain)
                                                    {
                                                        GPCalc = item.AutoBuildMAMain;
                                                    }
                                                    else if (item.AutoBuildMAMain == 0)
                                                    {
                                                        GPCalc = item.AutoBuildLRC;
                                                    }
                                                    else
                                                    {
                                                        GPCalc = item.AutoBuildMAMain;
                                                    }
                                                    break;
                                                default:
                                                    GPCalc = item.AutoBuildLRC;
                                                    break;
                                            }
                                            break;
                                        // Option 3 prefers the matching AutoBuildMA value and uses
                                        // AutoBuildLRC only when that value is zero. For example,
                                        // MAMain 0 with LRC 8.00 gives 8.00, and MAMain 7.00 gives
                                        // 7.00 whatever LRC is.
                                        case 3:
                                            switch (DefaultOptions.GPCalcInvLevel)
                                            {
                                                case 0:
                                                    if (!item.IsAutoBuildSameLoc)
                                                    {
                                                        if (item.AutoBuildMALocDef == 0)
                                                        {
                                                            GPCalc = item.AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            GPCalc = item.AutoBuildMALocDef;
                                                        }
                                                    }
                                                    else
                                                    {
                                                        if (item.AutoBuildMALocation == 0)
                                                        {
                                                            GPCalc = item.AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            GPCalc = item.AutoBuildMALocation;
                                                        }
                                                    }
                                                    break;
                                                case 1:
                                                    if (item.AutoBuildMAMain == 0)
                                                    {
                                                        GPCalc = item.AutoBuildLRC;
                                                    }
                                                    else
                                                    {
                                                        GPCalc = item.AutoBuildMAMain;
                                                    }
                                                    break;
                                                default:
                                                    GPCalc = item.AutoBuildLRC;
                                                    break;
                                            }
                                            break;
                                        default:
                                            GPCalc = item.AutoBuildLRC;
                                            break;
                                    }
                                }
                                salesObj.Cost = GPCalc;
                            }

                            // A salesperson per line is copied only when the per-line salesperson
                            // option is on. PreviousSalesperson records the loaded name so a later
                            // change can be detected.
                            if (DefaultOptions.ARSalesPersonLevel)
                            {
                                if (!string.IsNullOrEmpty(item.SalesName))
                                {
                                    salesObj.SalesPerson = item.SalesName;
                                    salesObj.PreviousSalesperson = item.SalesName;
                                }
                            }

                            // A stored GUID that converts to the all-zero text is replaced with a
                            // new GUID. Every line therefore leaves here with a distinct
                            // transaction field key.
                            if (Convert.ToString(item.TransactionFieldGUID) != "00000000-0000-0000-0000-000000000000")
                                salesObj.TransactionFieldGUID = item.TransactionFieldGUID;
                            else
                                salesObj.TransactionFieldGUID = System.Guid.NewGuid();

                            // A missing container GUID is replaced with a new one, so every line
                            // carries a container key.
                            if (item.ContainerItemGUID != null)
                                salesObj.ContainerItemGUID = item.ContainerItemGUID;
                            else
                                salesObj.ContainerItemGUID = Guid.NewGuid();

                            SalesEntities.Add(salesObj);
                            CheckQuantityAvailable(item.LineNo - 1);
                            salesObj.MarginPercentage = GetLineMarginPercentage(SalesEntities.Count - 1);
                        }
                    }
                }
                else
                {
                    // Starts as an empty collection, so an empty docNumber produces no lines. Rows
                    // are read only when a number was given.
                    var docLine = new ObservableCollection<InvoiceDocDTEntity>();

                    if (!string.IsNullOrEmpty(docNumber))
                    {
                        docLine = new ObservableCollection<InvoiceDocDTEntity>(await _salesDB.GetInvoiceDocDT(docNumber, DefaultOptions.GPCalcInvLevel, DefaultOptions.GPCalcLPP, false, DefaultInvLocation));
                    }

                    if (docLine != null || docLine.Count > 0)
                    {
                        var isDeliveryCostListCreated = false;
                        foreach (var item in docLine)
                        {
                            if (item.DiscountTax)
                            {
                                DiscountVAT = !isForeign ? item.LineTaxAmt : item.LineTaxAmtF;
                            }
                            else if (item.DelCost)
                            {
                                var dcObj = new DeliveryCostsEntity()
                                {
                                    IsInclude = true,
                                    PartNumber = item.PartNumber,
                                    PartDescription = item.PartDesc,
                                    BillingMethod = item.BillingMethod,
                                    DeliveryCost = item.PriceEaInc,
                                    TaxCode = item.TaxCode
                                };
                                dcObj.DeliveryCost = !isForeign ? item.PriceEaInc : item.EaIncTaxF;
                                // The list is replaced at the first delivery-cost row; later rows
                                // are appended to it.
                                if (!isDeliveryCostListCreated)
                                {
                                    _deliveryCostViewModel.DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>();
                                    isDeliveryCostListCreated = true;
                                }
                                _deliveryCostViewModel.DeliveryCostList.Add(dcObj);
                            }
                            else
                            {
                                // Invoice lines differ from quote lines in four ways: BinLocation
                                // is taken from BinCode, StockQty and StockUnit are used as
                                // stored, IsMarginOverride is set, and SellFromStock and the
                                // upsell flags are not set.
                                var salesObj = new SalesEntity()
                                {
                                    LineNumber = item.LineNo,
                                    Number = item.PartNumber,
                                    Location = item.Location,
                                    OldLocation = item.Location,
                                    BinLocation = item.BinCode,
                                    Description = item.PartDesc,
                                    Qty = item.Qty,
                                    OldQty = item.Qty,
                                    Unit = item.Unit,
                                    Type = item.Type,
                                    Price = !isForeign ? item.PriceEaInc : item.EaIncTaxF,
                                    OrigPrice = !isForeign ? item.PriceEaInc : item.EaIncTaxF,
                                    TaxCode = !string.IsNullOrEmpty(item.TaxCode) ? item.TaxCode : string.Empty,
                                    Tax = !isForeign ? item.LineTaxAmt : item.LineTaxAmtF,
                                    Amount = !isForeign ? item.LineTotInc : item.TotIncTaxF,
                                    Inv1 = item.InvField1,
                                    Inv2 = item.InvField2,
                                    Inv3 = item.InvField3,
                                    Inv4 = item.InvField4,
                                    Inv5 = item.InvField5,
                                    Inv6 = item.InvField6,
                                    Line1 = item.LineField1,
                                    Line2 = item.LineField2,
                                    Line3 = item.LineField3,
                                    Line4 = item.LineField4,
                                    Line5 = item.LineField5,
                                    Line6 = item.LineField6,
                                    Line7 = item.LineField7,
                                    Line8 = item.LineField8,
                                    Line9 = item.LineField9,
                                    Line10 = item.LineField10,
                                    Line11 = item.LineField11,
                                    Line12 = item.LineField12,
                                    DiscountPercentage = item.LineDiscPerc,
                                    OrigDiscountPercent = item.LineDiscPerc,
                                    Discount = !isForeign ? item.LineDiscAmt : item.LineDiscAmtF,
                                    IsDiscountTAX = false,
                                    ProjectName = item.ProjNumber,
                                    StockQty = item.StockQty,
                                    StockUnit = item.StockUnit,
                                    IsInventorySerial = item.IsInvSerialType,
                                    DimensionProfile = item.DimProCode,
                                    SOQty = 0,
                                    SOQtyRemain = 0,
                                    Extended = item.PartExtendedDesc,
                                    IsMarginOverride = true,
                                    ItemWeight = item.ItemWeight,
                                    VolumetricWeight = item.VolumetricWeight,
                                    UnitOfMeasureWeight = item.UnitOfMeasure,
                                    IsContainerItem = item.ContainerItem,
                                    IsCostDel = item.DelCost,
                                    IsSerialDimension = item.IsDimensionExist
                                };
                                if (Convert.ToString(item.TransactionFieldGUID) != "00000000-0000-0000-0000-000000000000")
                                    salesObj.TransactionFieldGUID = item.TransactionFieldGUID;
                                else
                                    salesObj.TransactionFieldGUID = System.Guid.NewGuid();

                                if (item.ContainerItemGUID != null)
                                    salesObj.ContainerItemGUID = item.ContainerItemGUID;
                                else
                                    salesObj.ContainerItemGUID = Guid.NewGuid();

                                // This uses the same rules as the quote lines. A
                                // SerializationException is ignored, the cast-error message stops
                                // further deserialization, and other exceptions are ignored.
                                if (!isDeserializeException)
                                {
                                    if (item.TaxObj != null)
                                    {
                                        try
                                        {
                                            salesObj.TaxObject =
                                            NorreLio.Palladium.Common.Tax.modTxFunctions.TaxObjectDeserialize(item.TaxObj);
                                        }
                                        catch (SerializationException)
                                        {
                                        }
                                        catch (Exception ex)
                                        {
                                            if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                            {
                                                isDeserializeException = true;
                                            }
                                        }
                                    }
                                }
                                // A bin code listing several bins separated by commas is shown as
                                // "<Multiple>". For example, "A1,B2" becomes "<Multiple>". The bin
                                // pass below later replaces BinCode on every line whose type is
                                // not TimeCharge.
                                if (item.BinCode != null)
                                {
                                    if (item.BinCode.Contains(","))
                                    {
                                        salesObj.BinCode = "<Multiple>";
                                    }
                                    else
                                    {
                                        salesObj.BinCode = item.BinCode;
                                    }

                                }
                                // An empty BinID becomes an empty string rather than being left
                                // null.
                                if (!string.IsNullOrEmpty(item.BinID))
                                {
                                    salesObj.BinId = item.BinID;
                                }
                                else
                                {
                                    salesObj.BinId = string.Empty;
                                }
                                salesObj.RowId = item.LineNo;
                                salesObj.OldQty = item.Qty;

                                // Here an AutoKit line takes StandardCost, while a quote AutoKit
                                // line takes Cost. There is no ManualKit case, so a ManualKit
                                // invoice line goes through the GPCalc selection.
                                if (salesObj.Type == (int)Palladium.Common.Enums.ItemType.AutoKit)
                                {
                                    salesObj.Cost = item.StandardCost;
                                }
                                else
                                {
                                    decimal GPCalc = 0;

                                    if (!item.IsAutoBuild)
                                    {
                                        GPCalc = item.GPCalc;
                                    }
                                    else if (salesObj.Type == (int)Palladium.Common.Enums.ItemType.NonStock)
                                    {
                                        GPCalc = item.AutoBuildSC;
                                    }
                                    else
                                    {
                                        // This follows the same option table as the quote lines: 0
                                        // takes AutoBuildLRC, 1 takes AutoBuildSC, 2 takes the
                                        // larger of LRC and the matching MA value, 3 takes the MA
                                        // value unless it is zero, and other values take LRC.
                                        switch (DefaultOptions.GPCalcLPP)
                                        {
                                            case 0:
                                                GPCalc = item.AutoBuildLRC;
                                                break;
                                            case 1:
                                                GPCalc = item.AutoBuildSC;
                                                break;
                                            case 2:
                                                switch (DefaultOptions.GPCalcInvLevel)
                                                {
                                                    case 0:
                                                        if (!item.IsAutoBuildSameLoc)
                                                        {
                                                            if (item.AutoBuildLRC > item.AutoBuildMALocDef)
                                                            {
                                                                GPCalc = item.AutoBuildLRC;
                                                            }
                                                            else if (item.AutoBuildLRC < item.AutoBuildMALocDef)
                                                            {
                                                                GPCalc = item.AutoBuildMALocDef;
                                                            }
                                                            else if (item.AutoBuildMALocDef == 0)
                                                            {
                                                                GPCalc = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                GPCalc = item.AutoBuildMALocDef;
                                                            }
                                                        }
                                                        else
                                                        {
                                                            if (item.AutoBuildLRC > item.AutoBuildMALocation)
                                                            {
                                                                GPCalc = item.AutoBuildLRC;
                                                            }
                                                            else if (item.AutoBuildLRC < item.AutoBuildMALocation)
                                                            {
                                                                GPCalc = item.AutoBuildMALocation;
                                                            }
                                                            else if (item.AutoBuildMALocation == 0)
                                                            {
                                                                GPCalc = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                GPCalc = item.AutoBuildMALocation;
                                                            }
                                                        }
                                                        break;
                                                    case 1:
                                                        if (item.AutoBuildLRC > item.AutoBuildMAMain)
                                                        {
                                                            GPCalc = item.AutoBuildLRC;
                                                        }
                                                        else if (item.AutoBuildLRC < item.AutoBuildMAMain)
                                                        {
                                                            GPCalc = item.AutoBuildMAMain;
                                                        }
                                                        else if (item.AutoBuildMAMain == 0)
                                                        {
                                                            GPCalc = item.AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            GPCalc = item.AutoBuildMAMain;
                                                        }
                                                        break;
                                                    default:
                                                        GPCalc = item.AutoBuildLRC;
                                                        break;
                                                }
                                                break;
                                            case 3:
                                                switch (DefaultOptions.GPCalcInvLevel)
                                                {
                                                    case 0:
                                                        if (!item.IsAutoBuildSameLoc)
                                                        {
                                                            if (item.AutoBuildMALocDef == 0)
                                                            {
                                                                GPCalc = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                GPCalc = item.AutoBuildMALocDef;
                                                            }
                                                        }
                                                        else
                                                        {
                                                            if (item.AutoBuildMALocation == 0)
                                                            {
                                                                GPCalc = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                GPCalc = item.AutoBuildMALocation;
                                                            }
                                                        }
                                                        break;
                                                    case 1:
                                                        if (item.AutoBuildMAMain == 0)
                                                        {
                                                            GPCalc = item.AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            GPCalc = item.AutoBuildMAMain;
                                                        }
                                                        break;
                                                    default:
                                                        GPCalc = item.AutoBuildLRC;
                                                        break;
                                                }
                                                break;
                                            default:
                                                GPCalc = item.AutoBuildLRC;
                                                break;
                                        }
                                    }
                                    salesObj.Cost = GPCalc;
                                }

                                if (DefaultOptions.ARSalesPersonLevel)
                                {
                                    if (!string.IsNullOrEmpty(item.SalesName))
                                    {
                                        salesObj.SalesPerson = item.SalesName;
                                        salesObj.PreviousSalesperson = item.SalesName;
                                    }
                                }

                                // Unlike quote lines, invoice lines are not passed to
                                // CheckQuantityAvailable. The margin is still computed from the
                                // index of the line just added.
                                SalesEntities.Add(salesObj);
                                salesObj.MarginPercentage = GetLineMarginPercentage(SalesEntities.Count - 1);
                            }

                        }
                    }

                }

                // Bins are resolved for every line except TimeCharge lines. The stocking bin for
                // the line's part and location is preferred, then the default bin. With neither,
                // BinLocation, BinCode and BinId are cleared. Any bin values set while the lines
                // were built are overwritten here.
                foreach (var item in SalesEntities)
                {
                    var app = -1;
                    GetAllBinItems(item.Number, item.Location, SalesEntities.IndexOf(item) + 1, string.Empty);

                    if (item.Type != (int)Palladium.Common.Enums.ItemType.TimeCharge)
                    {
                        app = _listInvBinExt.FindIndex(x => x.LocName == item.Location && x.PartNumber == item.Number && x.StockingBin == true);
                        if (app < 0)
                        {
                            app = _listInvBinExt.FindIndex(x => x.LocName == item.Location && x.PartNumber == item.Number && x.IsDefault == true);
                        }
                        if (app > -1)
                        {
                            item.BinLocation = _listInvBinExt[app].BinCode;
                            item.BinCode = _listInvBinExt[app].BinCode;
                            item.BinId = _listInvBinExt[app].BinId;
                        }
                        else
                        {
                            item.BinLocation = string.Empty;
                            item.BinCode = string.Empty;
                            item.BinId = 0;
                        }
                    }
                }

                // Existing dimension profiles are cleared before they are rebuilt from the stored
                // rows.
                if (DimensionsList != null && DimensionsList.Count > 0)
                {
                    DimensionsList.Clear();
                }

                // A line's image count is the number of entries equal to its part number.
                // IsViewImagesEnabled is overwritten on each pass, so it ends up reflecting only
                // the last line.
                var imageCountList = new List<string>(await _salesDB.GetInventoryImageCount());
                var dimensions = (await _salesDB.GetDimensionList(docNumber)).ToList();
                foreach (var item in SalesEntities)
                {
                    item.ImageCount = imageCountList.Count(p => p == item.Number);
                    IsViewImagesEnabled = item.ImageCount > 0;

                    // All stored dimension rows for a line are loaded into its profile. A new
                    // DimensionGUID links the line to its rebuilt profile.
                    var lineDims = dimensions.Where(x => x.DocLineNo == item.LineNumber).ToList();
                    // Dimension rows are matched to the line by DocLineNo equal to LineNumber.
                    // Lines with no stored rows get no profile and no DimensionGUID.
                    if (lineDims.Count > 0)
                    {
                        item.DimensionGUID = System.Guid.NewGuid();
                        var dimension = new LineDimensionProfileEntity();
                        dimension.DocGUID = item.DimensionGUID;
                        foreach (var docDim in lineDims)
                        {
                            var profileItem = new DimensionsEntity();
                            profileItem.LineNo = docDim.DimLineNo;
                            profileItem.ColNo = docDim.DimColNo;
                            profileItem.Value = docDim.Value;
                            profileItem.ColHeading = docDim.DimColHeading;
                            profileItem.Visible = docDim.IsVisible;
                            profileItem.AllowEditing = docDim.IsAllowEditing;
                            dimension.ProfileItems.Add(profileItem);
                        }
                        DimensionsList.Add(dimension);
                    }
                }
                // Voucher state is read only when voucher integration is enabled. Both flags come
                // from GetVoucherPrintCount for the loaded number, and each becomes true when the
                // count is above zero.
                if (!SystemVariables.PL_VoucherIntegrationDisabled)
                {
                    var voucherReprint = await _salesDB.GetVoucherPrintCount(docNumber);
                    IsVoucherPrintEnabled = voucherReprint > 0;

                    var voucherPrint = await _salesDB.GetVoucherPrintCount(docNumber);
                    IsVoucherReprintEnabled = voucherPrint > 0;
                }

                // The total margin is computed over all loaded lines with the document's exchange
                // value, after every line cost has been set.
                TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue);
                // These hold serial status values across all serial rows and all lines. lastStatus
                // is declared outside the loops, so a row that does not refresh it reuses the
                // previous row's value.
                var itemStatus = string.Empty;
                string lastStatus = string.Empty;
                int lastStatusType = 0;
                int newStatusType = 0;

                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    // Serial rows are read only for serial-tracked lines, one query per line,
                    // keyed by the loaded number and the line's LineNumber.
                    if (SalesEntities.ElementAt(i).IsInventorySerial)
                    {
                        var serialEntity = new List<InvoiceOrderDocDTSerialEntity>(
                            await _salesDB.GetInvoiceDocDTSerialData(docNumber, SalesEntities[i].LineNumber));
                        // A new list is started for each serial line. That list is the one later
                        // stored as the line's UserData.
                        _serialNumbers = new List<SerialNumberEntity>();
                        if (serialEntity != null)
                        {
                            foreach (InvoiceOrderDocDTSerialEntity serialItem in serialEntity)
                            {
                                _serialNumber = new SerialNumberEntity();
                                // Only rows with SerialLotType 0 and a non-empty status refresh
                                // lastStatus, which keeps the first three characters. The first of
                                // those characters must be a digit, because it is converted to the
                                // status type.
                                if (serialItem.SerialLotType == 0)
                                {
                                    if (serialItem.Status.Length > 0)
                                    {
                                        lastStatus = serialItem.Status.Substring(0, 3);
                                    }
                                }
                                // itemStatus is the status without its first character, and it is
                                // compared with DocNumber below. For example, a status "1ABC"
                                // gives lastStatusType 1 and itemStatus "ABC".
                                itemStatus = string.IsNullOrEmpty(serialItem.Status) ? string.Empty : serialItem.Status.Substring(1);
                                lastStatusType = lastStatus.Length > 0 ? Convert.ToInt16(lastStatus.Substring(0, 1)) : 0;

                                if (lastStatus.Length > 0)
                                {
                                    lastStatus.Substring(1, 2);
                                    // The expected status is Return when the credit button is
                                    // selected or the line quantity is negative, and Sale
                                    // otherwise.
                                    if (_isCreditBtnSelected || SalesEntities.ElementAt(i).Qty < 0)
                                    {
                                        newStatusType = (int) SerialStatusType.Return;
                                    }
                                    else
                                    {
                                        newStatusType = (int) SerialStatusType.Sale;
                                    }

                                    // LastDoc is filled from characters two and three of
                                    // lastStatus. This happens when the stored type differs from
                                    // the expected one, or when the rest of the status is not the
                                    // current DocNumber.
                                    if (lastStatusType != newStatusType || string.Compare(DocNumber, itemStatus) != 0)
                                    {
                                        _serialNumber.LastDoc = lastStatus.Substring(1, 2);
                                    }
                                }
                                _serialNumber.LastStatus = lastStatusType;
                                // LineNumber on a serial entry is the zero-based position in
                                // SalesEntities, not the stored document line number.
                                _serialNumber.LineNumber = i;
                                _serialNumber.SerialNumber = serialItem.SerialNumber;
                                _serialNumber.Location = SalesEntities.ElementAt(i).Location;
                                _serialNumber.Quantity = serialItem.Qty;
                                _serialNumber.Unit = serialItem.Unit;
                                _serialNumber.IsExpiryDateExists = serialItem.IsExpiryDate;
                                if (serialItem.IsExpiryDate)
                                {
                                    // The expiry date is converted only when the row says an
                                    // expiry date exists; otherwise ExpiryDate keeps its default.
                                    _serialNumber.ExpiryDate = Convert.ToDateTime(serialItem.ExpiryDate);
                                }
                                _serialNumber.SerialLotType = serialItem.SerialLotType;
                                _serialNumber.IsDimensionExists = serialItem.IsDimensionExist;
                                _serialNumber.Dimension = serialItem.Dimension;
                                _serialNumber.BinId = Convert.ToInt64(serialItem.BinID);
                                _serialNumber.Bin = serialItem.BinCode;
                                _serialNumbers.Add(_serialNumber);
                            }
                        }
                        // A serial line with at least one serial row is marked Assigned and
                        // carries the rows in UserData. One with none is marked Unassigned.
                        if (_serialNumbers.Count > 0)
                        {
                            SalesEntities.ElementAt(i).UserData = _serialNumbers;
                            SalesEntities.ElementAt(i).SerialOrLot = "Assigned";
                        }
                        else if (SalesEntities.ElementAt(i).IsInventorySerial)
                        {
                            SalesEntities.ElementAt(i).SerialOrLot = "Unassigned";
                        }
                    }
                }

                // An invoice is locked with LockDownAfterRecord. A quote instead refreshes its
                // serial-dimension lines and is then opened for adjustment.
                if (!IsSalesFreeHandQuotes)
                {
                    LockDownAfterRecord();
                }
                else
                {
                    //populating User Data for SerialDimensions after assigning QUAL SERIAL
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        if (SalesEntities.ElementAt(i).IsSerialDimension)
                        {
                            RefreshSerialNumbers(i);
                        }
                    }
                    // When adjustments are disallowed, the Adjust control is made visible only
                    // around the AdjustDocumentClick call and hidden again right after it.
                    if (_isInvAdjDisallowed)
                    {
                        IsAdjustVisible = true;
                    }
                    IsAdjustEnabled = true;
                    // The quote was marked unposted at the start and is marked posted here, right
                    // before AdjustDocumentClick runs.
                    IsPosted = true;

                    // For quotes the tax objects are recalculated before adjustment starts. When
                    // the flag is set, ReCalcuateTaxObject runs again at the end of the method, so
                    // it runs twice for quotes.
                    if (isDeserializeException)
                    {
                        ReCalcuateTaxObject();
                    }

                    AdjustDocumentClick();
                    IsAdjustingInv = false;
                    if (_isInvAdjDisallowed)
                    {
                        IsAdjustVisible = false;
                    }

                }
                // File removal and line removal are disabled for every loaded document.
                IsFileRemovedEnabled = false;
                IsRemoveEnabled = false;
                if (SalesEntities.Count > 0)
                {
                    // Focus goes to the Location cell of the first row, and only when at least one
                    // line was loaded.
                    FocusedGridCell(0, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true));
                }

                var retValue = new Dictionary<string, string>();
                // Original document numbers are looked up by the current DocNumber. The LPO number
                // is shown only when it is non-empty and not the ten-zero placeholder. For
                // example, an empty value or "0000000000" hides it.
                retValue = HelperClasses.ZambiaTaxHelper.GetOrigionalEFDDocumentNumbers(string.Empty, DocNumber);
                if (retValue != null)
                {
                    string OriginalLPO = retValue.ContainsKey("OriginalLPO") ? retValue["OriginalLPO"] : string.Empty;
                    LPO = OriginalLPO;
                    IsLPONumberVisible = !string.IsNullOrEmpty(LPO) ? LPO != "0000000000" : false;
                }
            }
            catch (Exception ex)
            {
                // On any failure the totals flag is cleared, the error is shown, and the form is
                // reset. Revision details are then reloaded, and execution continues with the
                // steps after the catch.
                _isDontCalcTotals = false;
                ErrorDialog.ShowDialog(ex, false);
                ClearForm(true, true);
                GetRevisionDetails();
            }

            // These steps run whether or not the load succeeded, so they must cope with a form
            // that ClearForm has just reset.
            RetrieveCustomerSettings(true, false);

            // The header term is applied only if TermsList contains it; otherwise the selection is
            // cleared to null.
            SelectedTerms = TermsList != null && TermsList.Contains(terms) ? terms : null;

            // This pairs with the earlier date check. A non-credit-note document opened under
            // credit sales is passed on to LoadInvForCredit after the normal load.
            if (!DocNumber.StartsWith("CN") && _transactionType == ARSalesType.CreditSales)
            {
                LoadInvForCredit();
            }

            // For quotes the payment terms are fetched by customer name, but only while payment
            // entry is enabled.
            if (IsSalesFreeHandQuotes && IsPaymentEnabled)
            {
                FetchPaymentTerms(CustName);
            }
            GetCustomerDescription();
            GetPaymentMethodDetails();
            // The loading flag is lowered before the final tax recalculation, so any code that
            // checks IsLoadingInv treats that step as normal editing.
            IsLoadingInv = false;
            if (isDeserializeException)
            {
                // When a cast error stopped deserialization, every line's tax object is rebuilt
                // here. This includes lines that loaded their stored object before the error.
                ReCalcuateTaxObject();
            }
        }
    }
}
