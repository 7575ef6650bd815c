/*
 * Loads one saved sales document into the invoice screen's view model, taking one of two paths
 * chosen by IsSalesFreeHandQuotes. A free-hand quote is read with GetOrderDocQ and GetOrderDocDT
 * and copied under a newly issued number. An invoice or credit note is read with GetInvoiceDoc and
 * GetInvoiceDocDT under its stored number. Both paths fill the header properties and then build
 * SalesEntity lines and delivery-cost rows, picking each line's cost from the auto-build cost
 * fields using the GPCalcLPP and GPCalcInvLevel options. Dimension profiles, image counts, voucher
 * flags, margins and serial or lot assignments are then attached to the loaded lines by line
 * number or position. Invoices finish with LockDownAfterRecord while a copied quote is passed
 * through AdjustDocumentClick, and customer settings, terms, payment details and a deferred
 * tax-object rebuild follow the try block.
 */
#region Using directive
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Reports;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.IO.Packaging;
using System.Linq;
using System.Runtime.Serialization;
using System.Windows;
using System.Windows.Forms;
using Microsoft.CSharp.RuntimeBinder;
using Newtonsoft.Json;
using Palladium.Model;
#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Loads one saved document into the screen. For a free-hand quote it copies the quote's
        /// header and lines into a new document number and leaves it open for editing. For any
        /// other document it loads the saved invoice or credit note as-is and locks it. Header
        /// fields are set first, then line items, then dimensions, serial or lot data, and finally
        /// the lock or adjust step, because the later steps read SalesEntities and DocNumber set by
        /// the earlier ones.
        /// </summary>
        public async void LoadInv(string docNumber)
        {
            // Declared before the try so the rebuild check at the very end can read it. Only a
            // cast error during tax-object deserialization sets it, in either the quote loop or
            // the invoice loop, and nothing in this method sets it back to false.
            var isDeserializeException = false;
            // Kept outside the try because SelectedTerms is assigned after the catch. Each branch
            // copies the stored Term into it, and if loading fails before that point it still
            // holds its initial value when the terms list is checked.
            var terms = string.Empty;
            // IsLoadingInv stays raised through both branches, the post-load steps, and the
            // customer and payment calls after the catch. It is lowered only just before the final
            // tax-object rebuild.
            IsLoadingInv = true;
            // Reset on every load, so a value left by the document shown before does not carry
            // over into this one.
            _isOverDueMessage = false;
            // A non-empty part-number list is dropped by setting the field to null, and an empty
            // list is left in place. This step runs before the try, so it is outside the error
            // handling below.
            if (_lstPartNumbers.Count > 0)
                _lstPartNumbers = null;
            // Every step from here to the catch shares one handler. A failure anywhere, including
            // the thrown history check, skips the remaining steps of the block, shows the error
            // and clears the form.
            try
            {
                // The date combo is reset before either branch assigns document or required dates,
                // so those assignments are the last to touch the date fields.
                ResetDateCombo();
                // Raised before any amount is assigned. Within this method only the catch lowers
                // it again, and the success path leaves it set.
                _isDontCalcTotals = true;
                // A new collection is assigned rather than the old one being emptied. Margins,
                // dimensions, serial data and the adjust step all work on this collection by
                // position, so it must be filled before they run.
                SalesEntities = new ObservableCollection<SalesEntity>();
                // IsSalesFreeHandQuotes is read again at several points after awaits, and the
                // header, line and finishing steps only agree with each other if it keeps the same
                // value for the whole load.
                if (IsSalesFreeHandQuotes)
                {
                    // A copied quote starts unposted. It is marked posted again shortly before
                    // AdjustDocumentClick near the end of the load.
                    IsPosted = false;
                    // A free-hand quote is copied into a new document, so it gets the next number,
                    // and the source docNumber is used only for reading.
                    var nextDocNumber = await GetNextDocNumber(0);
                    // From here DocNumber holds the new number, while docNumber still names the
                    // source quote. The line, dimension, voucher and serial queries below all read
                    // by docNumber, whereas the CN test, the serial status comparison and
                    // _tempGuid use DocNumber.
                    DocNumber = nextDocNumber;
                }
                else
                    IsPosted = true;
                // Assigned in both branches before any amount is read, and then used for the
                // header totals, discounts, delivery costs and every line, so one document never
                // mixes local and foreign amounts.
                bool isForeign;
                //PSO-135 Set Delivery date from SO used in Invoice
                if (IsSalesFreeHandQuotes)
                {
                    // Only the quote header comes from this call. Its lines are read separately
                    // with GetOrderDocDT further down.
                    var orderInvoiceData = await _salesDB.GetOrderDocQ(docNumber);
                    // Setting the required date can throw when the stored date is outside the
                    // picker's range. The catch widens the range to include that date, then sets
                    // it again.
                    try
                    {
                        RequiredDatePicker = orderInvoiceData.Required;
                    }
                    catch (Exception)
                    {
                        // MaxRequiredDate is raised only if it is too low, before MinRequiredDate
                        // is lowered to the same date.
                        if (MaxRequiredDate < orderInvoiceData.Required)
                        {
                            MaxRequiredDate = orderInvoiceData.Required;
                        }
                        // For example, a stored date later than MaxRequiredDate sets both limits
                        // to that date, so the allowed range holds only that date. A stored date
                        // earlier than MinRequiredDate lowers only the minimum.
                        MinRequiredDate = orderInvoiceData.Required;
                        RequiredDatePicker = orderInvoiceData.Required;
                    }
                    isForeign = orderInvoiceData.IsForeign;
                    // CustName is read again after the catch, where it is passed to
                    // FetchPaymentTerms for a quote when payments are enabled.
                    CustName = orderInvoiceData.CustomerName;
                    CustDesc = orderInvoiceData.SoldTo;
                    ShipDescription = orderInvoiceData.ShipTo;
                    // An empty reference on the quote falls back to the quote's own number.
                    Reference = orderInvoiceData.Reference.Length > 0 ? orderInvoiceData.Reference : docNumber;
                    // All three header totals come from the same currency set. For a foreign quote
                    // they are foreign-currency amounts, and the exchange rate is stored
                    // separately in ExchangeValue further down.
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
                    Notes = orderInvoiceData.Notes;
                    // Quotes always start as on-account when that payment method exists in the
                    // list. Otherwise no payment method is selected.
                    SelectedPayment = PaymentList.Any(p => p.Name == OnAccount) ? OnAccount : null;
                    // A quote without a salesperson leaves the current selection untouched, while
                    // a name missing from SalesPersonsList clears it to null.
                    if (!string.IsNullOrEmpty(orderInvoiceData.SalesName))
                    {
                        SelectedSalesPerson = SalesPersonsList.Contains(orderInvoiceData.SalesName) ? orderInvoiceData.SalesName : null;
                    }
                    AdditionalInfo = orderInvoiceData.AdditionalInfo;
                    // The stored rate is kept as it is and later passed to CalcMarginTotals when
                    // the document margin is worked out.
                    ExchangeValue = orderInvoiceData.ExchangeRate;
                    // Only held in the local here. It is applied to SelectedTerms once
                    // RetrieveCustomerSettings has run.
                    terms = orderInvoiceData.Term;
                    // A department is matched on the first four characters of the list entry.
                    // Entries shorter than four characters are skipped. A null or zero department
                    // selects the first entry.
                    if (orderInvoiceData.Dept != null && orderInvoiceData.Dept != 0)
                    {
                        if (orderInvoiceData.Dept != null)
                        {
                            // The loop does not stop at a match, so when several entries share the
                            // same first four characters, the last of them is selected.
                            foreach (var item in DepartmentList)
                            {
                                if (item.ToString().Length >= 4)
                                {
                                    // Dept is converted to text with no padding. For example, Dept
                                    // 12 becomes "12", which can never equal a four-character
                                    // prefix, so nothing is selected and the previous department
                                    // stays.
                                    if (item.Substring(0, 4) == Convert.ToString(orderInvoiceData.Dept))
                                    {
                                        SelectedDepartment = item;
                                    }
                                }
                            }
                        }
                    }
                    else if (DepartmentList != null)
                    {
                        // An empty department list gives null from FirstOrDefault, which clears
                        // the selection.
                        SelectedDepartment = DepartmentList.FirstOrDefault();
                    }
                    if (FieldDataList != null)
                    {
                        // Each optional field is selected only if its value is in that field's
                        // pick list; otherwise it is cleared. This keeps the combo selections
                        // inside their lists.
                        SelectedFieldDataList[0] = FieldDataList[0] != null ? (FieldDataList[0].Contains(orderInvoiceData.Field1) ? orderInvoiceData.Field1 : null) : null;
                        // Each selection is copied into its OptionalField property straight away,
                        // so the pair always holds the same value, null included.
                        OptionalField0 = SelectedFieldDataList[0];
                        SelectedFieldDataList[1] = FieldDataList[1] != null ? (FieldDataList[1].Contains(orderInvoiceData.Field2) ? orderInvoiceData.Field2 : null) : null;
                        OptionalField1 = SelectedFieldDataList[1];
                        SelectedFieldDataList[2] = FieldDataList[2] != null ? (FieldDataList[2].Contains(orderInvoiceData.Field3) ? orderInvoiceData.Field3 : null) : null;
                        OptionalField2 = SelectedFieldDataList[2];
                        SelectedFieldDataList[3] = FieldDataList[3] != null ? (FieldDataList[3].Contains(orderInvoiceData.Field4) ? orderInvoiceData.Field4 : null) : null;
                        OptionalField3 = SelectedFieldDataList[3];
                        SelectedFieldDataList[4] = FieldDataList[4] != null ? (FieldDataList[4].Contains(orderInvoiceData.Field5) ? orderInvoiceData.Field5 : null) : null;
                        OptionalField4 = SelectedFieldDataList[4];
                        SelectedFieldDataList[5] = FieldDataList[5] != null ? (FieldDataList[5].Contains(orderInvoiceData.Field6) ? orderInvoiceData.Field6 : null) : null;
                        OptionalField5 = SelectedFieldDataList[5];
                        SelectedFieldDataList[6] = FieldDataList[6] != null ? (FieldDataList[6].Contains(orderInvoiceData.Field7) ? orderInvoiceData.Field7 : null) : null;
                        OptionalField6 = SelectedFieldDataList[6];
                        SelectedFieldDataList[7] = FieldDataList[7] != null ? (FieldDataList[7].Contains(orderInvoiceData.Field8) ? orderInvoiceData.Field8 : null) : null;
                        OptionalField7 = SelectedFieldDataList[7];
                        SelectedFieldDataList[8] = FieldDataList[8] != null ? (FieldDataList[8].Contains(orderInvoiceData.Field9) ? orderInvoiceData.Field9 : null) : null;
                        OptionalField8 = SelectedFieldDataList[8];
                        SelectedFieldDataList[9] = FieldDataList[9] != null ? (FieldDataList[9].Contains(orderInvoiceData.Field10) ? orderInvoiceData.Field10 : null) : null;
                        OptionalField9 = SelectedFieldDataList[9];
                        SelectedFieldDataList[10] = FieldDataList[10] != null ? (FieldDataList[10].Contains(orderInvoiceData.Field11) ? orderInvoiceData.Field11 : null) : null;
                        OptionalField10 = SelectedFieldDataList[10];
                        SelectedFieldDataList[11] = FieldDataList[11] != null ? (FieldDataList[11].Contains(orderInvoiceData.Field12) ? orderInvoiceData.Field12 : null) : null;
                        // The quote path ends at the twelfth field. Fields 13 and 14 are copied
                        // only when an invoice is loaded.
                        OptionalField11 = SelectedFieldDataList[11];
                    }
                    // A positive document discount marks the discount as set on the document
                    // rather than taken from the customer. _overAllDisc is still stored when the
                    // discount is zero.
                    if (orderInvoiceData.DiscountPercentage > 0)
                    {
                        DiscountPercent = orderInvoiceData.DiscountPercentage;
                        // Only a positive percentage clears _isDiscountSetOnCust. A zero or
                        // negative one leaves both DiscountPercent and that flag as they were.
                        _isDiscountSetOnCust = false;
                    }
                    _overAllDisc = orderInvoiceData.DiscountPercentage;
                    // The discount amount is taken from the currency set chosen by isForeign
                    // whatever the percentage is, so a zero percent with a stored amount still
                    // loads that amount.
                    Discount = !isForeign ? orderInvoiceData.DiscountAmount : orderInvoiceData.DiscountAmountForeign;
                    if (!string.IsNullOrEmpty(orderInvoiceData.StatusTypeCode))
                    {
                        // An empty status code leaves the current status selection untouched, and
                        // a code not in StatusTypeList clears it.
                        SelectedStatusType = StatusTypeList.Contains(orderInvoiceData.StatusTypeCode) ? orderInvoiceData.StatusTypeCode : null;
                    }
                    Weight = orderInvoiceData.TotalWeight;
                    Volumetric = orderInvoiceData.VolumetricWeight;
                    // The header delivery cost follows isForeign like the other amounts. It is
                    // separate from the per-row delivery costs that are loaded with the lines.
                    DeliveryCost = !isForeign ? orderInvoiceData.DeliveryCost : orderInvoiceData.DeliveryCostForeign;
                    // The delivery method is restored only while the delivery-method control is
                    // visible. When the control is hidden, the current selection stays even if the
                    // quote stored a code.
                    if (IsDeliveryMethodVisible)
                    {
                        if (DeliveryMethodList != null && !string.IsNullOrEmpty(orderInvoiceData.DelMethodCode))
                        {
                            SelectedDeliveryMethod = DeliveryMethodList.Contains(orderInvoiceData.DelMethodCode) ? orderInvoiceData.DelMethodCode : null;
                        }
                    }
                    // A failed location lookup is ignored, so the previous selection is kept.
                    try
                    {
                        if (!string.IsNullOrEmpty(orderInvoiceData.StoreNumber))
                        {
                            // FirstOrDefault yields null when no location name matches, which
                            // clears the selection. When the list itself is null, Where throws and
                            // the empty catch keeps the previous selection.
                            DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == orderInvoiceData.StoreNumber).FirstOrDefault();
                        }
                        else
                        {
                            // An empty store number always clears the delivery location.
                            DeliveryLocationSelected = null;
                        }
                    }
                    catch (Exception)
                    { }
                    // A missing EDI value is stored as an empty string, so EDI is not left null
                    // after a quote loads.
                    if (orderInvoiceData.EDI != null)
                    {
                        EDI = orderInvoiceData.EDI;
                    }
                    else
                    {
                        EDI = string.Empty;
                    }
                }
                else
                {
                    // The header is looked up by the argument, but DocNumber is then taken from
                    // the returned row's InvDocID, so later tests use the stored number.
                    var invoiceData = await _salesDB.GetInvoiceDoc(docNumber);
                    DocNumber = invoiceData.InvDocID;
                    // The last entry of RevisionNumbers is selected only when the list exists and
                    // has entries. Otherwise the selection is left as it was.
                    if (RevisionNumbers != null)
                        if (RevisionNumbers.Count > 0)
                            SelectedRevisionNumber = RevisionNumbers.LastOrDefault();
                    // Check if this is a 3rd party invoice
                    if (invoiceData.InvTrackID == null)
                    {
                        // A document counts as third-party only when both InvTrackID and JourID
                        // are null. The flag is only raised here and never lowered, so within this
                        // method it keeps any earlier true value.
                        if (invoiceData.JourID == null)
                        {
                            _isThirdPartyDoc = true;
                        }
                    }
                    // PSO-91 : On creating Credit Notes, we should not reset the values of Date and Required
                    // values retained in the Reprint Credit Note screen.
                    if (_transactionType != ARSalesType.ReprintCredit || invoiceData.InvDocID.StartsWith("CN"))
                    {
                        // For example, in the reprint-credit flow an invoice number without the CN
                        // prefix keeps the dates already on screen. A CN number, or any other
                        // transaction type, takes JournalDate and Required from the stored row.
                        DocumentDate = invoiceData.JournalDate;
                        RequiredDatePicker = invoiceData.Required;
                    }
                    // From here the invoice branch reads the same header values as the quote
                    // branch, under the invoice row's own property names, such as SubTotalF where
                    // the quote has SubTotalForeign.
                    isForeign = invoiceData.IsForeign;
                    CustName = invoiceData.CustName;
                    CustDesc = invoiceData.SoldTo;
                    ShipDescription = invoiceData.ShipTo;
                    // The reference is copied as stored, with none of the quote branch's fallback
                    // to the document number.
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
                    // _soNumberInv is updated only when the invoice came from a sales order.
                    // Otherwise it keeps whatever value it held before.
                    _isSoNumberInv = invoiceData.FromSO;
                    if (_isSoNumberInv)
                    {
                        _soNumberInv = invoiceData.OrdDocID;
                    }
                    // Invoices already moved to history cannot be loaded. The exception is caught
                    // below, the error is shown and the form is cleared.
                    if (invoiceData.HistoryTrans)
                        throw new Common.Helpers.InvalidUserOperationException(ExceptionMessage.HistoryTransactionInvoices);
                    // Notes and every field after it are set only once the history check has
                    // passed, so a history invoice fails with most of the header still unfilled.
                    Notes = invoiceData.Notes;
                    // The paid-by text is trimmed before matching, so stored trailing spaces still
                    // match a payment name. A value not in PaymentList clears the selection.
                    SelectedPayment = PaymentList.Any(p => p.Name == invoiceData.PaidByText.Trim()) ? invoiceData.PaidByText.Trim() : null;
                    // "0000-0000" marks a document with no account, and the account description
                    // lookup further down is skipped for it.
                    AccountNumber = !string.IsNullOrEmpty(invoiceData.Account) ? invoiceData.Account : "0000-0000";
                    if (!string.IsNullOrEmpty(invoiceData.SalesName))
                    {
                        SelectedSalesPerson = SalesPersonsList.Contains(invoiceData.SalesName) ? invoiceData.SalesName : null;
                    }
                    AdditionalInfo = invoiceData.AddInfo;
                    ExchangeValue = invoiceData.Exchange;
                    terms = invoiceData.Term;
                    // Here only a null department falls back to the first entry. A zero department
                    // is looked up like any other value, whereas in the quote branch zero also
                    // takes the first entry.
                    if (invoiceData.Dept != null)
                    {
                        if (DepartmentList != null)
                        {
                            // Unlike the quote branch, this Substring call does not check the
                            // length first. A department entry shorter than four characters
                            // throws, and the outer catch then clears the form.
                            var department = DepartmentList.Where(d => d.Substring(0, 4) == Convert.ToString(invoiceData.Dept)).FirstOrDefault();
                            // When no entry starts with the department number, the previous
                            // selection is kept rather than cleared.
                            if (department != null)
                            {
                                SelectedDepartment = department;
                            }
                        }
                    }
                    else if (DepartmentList != null)
                    {
                        SelectedDepartment = DepartmentList.FirstOrDefault();
                    }
                    if (FieldDataList != null)
                    {
                        SelectedFieldDataList[0] = FieldDataList[0] != null ? (FieldDataList[0].Contains(invoiceData.Field1) ? invoiceData.Field1 : null) : null;
                        OptionalField0 = SelectedFieldDataList[0];
                        SelectedFieldDataList[1] = FieldDataList[1] != null ? (FieldDataList[1].Contains(invoiceData.Field2) ? invoiceData.Field2 : null) : null;
                        OptionalField1 = SelectedFieldDataList[1];
                        SelectedFieldDataList[2] = FieldDataList[2] != null ? (FieldDataList[2].Contains(invoiceData.Field3) ? invoiceData.Field3 : null) : null;
                        OptionalField2 = SelectedFieldDataList[2];
                        SelectedFieldDataList[3] = FieldDataList[3] != null ? (FieldDataList[3].Contains(invoiceData.Field4) ? invoiceData.Field4 : null) : null;
                        OptionalField3 = SelectedFieldDataList[3];
                        SelectedFieldDataList[4] = FieldDataList[4] != null ? (FieldDataList[4].Contains(invoiceData.Field5) ? invoiceData.Field5 : null) : null;
                        OptionalField4 = SelectedFieldDataList[4];
                        SelectedFieldDataList[5] = FieldDataList[5] != null ? (FieldDataList[5].Contains(invoiceData.Field6) ? invoiceData.Field6 : null) : null;
                        OptionalField5 = SelectedFieldDataList[5];
                        SelectedFieldDataList[6] = FieldDataList[6] != null ? (FieldDataList[6].Contains(invoiceData.Field7) ? invoiceData.Field7 : null) : null;
                        OptionalField6 = SelectedFieldDataList[6];
                        SelectedFieldDataList[7] = FieldDataList[7] != null ? (FieldDataList[7].Contains(invoiceData.Field8) ? invoiceData.Field8 : null) : null;
                        OptionalField7 = SelectedFieldDataList[7];
                        SelectedFieldDataList[8] = FieldDataList[8] != null ? (FieldDataList[8].Contains(invoiceData.Field9) ? invoiceData.Field9 : null) : null;
                        OptionalField8 = SelectedFieldDataList[8];
                        SelectedFieldDataList[9] = FieldDataList[9] != null ? (FieldDataList[9].Contains(invoiceData.Field10) ? invoiceData.Field10 : null) : null;
                        OptionalField9 = SelectedFieldDataList[9];
                        SelectedFieldDataList[10] = FieldDataList[10] != null ? (FieldDataList[10].Contains(invoiceData.Field11) ? invoiceData.Field11 : null) : null;
                        OptionalField10 = SelectedFieldDataList[10];
                        SelectedFieldDataList[11] = FieldDataList[11] != null ? (FieldDataList[11].Contains(invoiceData.Field12) ? invoiceData.Field12 : null) : null;
                        OptionalField11 = SelectedFieldDataList[11];
                        // Fields 13 and 14 have no pick list. They are copied directly and stored
                        // as text in the selection list.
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
                    // SalesFQDocNumber is set only when OrdFQDocID has a value. An empty one
                    // leaves the previous number in place.
                    if (!string.IsNullOrEmpty(invoiceData.OrdFQDocID))
                    {
                        SalesFQDocNumber = invoiceData.OrdFQDocID;
                    }
                    if (!string.IsNullOrEmpty(invoiceData.StatusTypeCode))
                    {
                        SelectedStatusType = StatusTypeList.Contains(invoiceData.StatusTypeCode) ? invoiceData.StatusTypeCode : null;
                    }
                    if (!string.IsNullOrEmpty(invoiceData.CNReasonCode))
                    {
                        // The credit-note reason is restored for any document that stores one,
                        // although the reason list is made visible further down only when the
                        // number starts with CN. An unknown code clears the selection.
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
                    { }
                    if (invoiceData.EDI != null)
                    {
                        EDI = invoiceData.EDI;
                    }
                    else
                    {
                        EDI = string.Empty;
                    }

                }
                // A copied quote skips this check, so its document-form controls keep their
                // current state.
                if (!IsSalesFreeHandQuotes)
                {
                    // When original reprint is blocked or invoice adjustment is disallowed, the
                    // document form is fixed to the copy default and cannot be changed.
                    if (_defaultOptions.BlockOrigInvReprint || mSysVariables.blnInvAdjDisallowed)
                    {
                        // The combo and its check box are disabled together, so neither can change
                        // the document form once it is fixed.
                        IsDocumentFormEnabled = false;
                        IsDocumentFormChkEnabled = false;
                        // _siCopyDefault is used as a position in DocumentFormList. ElementAt
                        // throws when it is outside the list, and the catch then clears the form.
                        SelectedDocumentForm = DocumentFormList.ElementAt(_siCopyDefault);
                    }
                }
                // A "CN" prefix identifies a credit note. Credit notes show the reason list and
                // hide the bookmark.
                if (DocNumber.StartsWith("CN"))
                {
                    // For a quote the CN test reads the number just issued by GetNextDocNumber,
                    // not the source quote number, so the document type follows the new number.
                    DocumentType = "CREDIT NOTE";
                    // This method only ever switches the reason list on. For a document without
                    // the CN prefix, its visibility stays whatever it was before the load.
                    IsCreditNoteReasonVisible = true;
                    IsBookMarkChkVisible = false;
                }
                else
                    IsBookMarkChkVisible = true;
                // The quote branch never assigns AccountNumber, so for a quote this test uses
                // whatever value the property already holds.
                if (AccountNumber != "0000-0000")
                {
                    // The stored account text is passed through GetAccountNumber before the
                    // description is looked up with it.
                    AccountDescription = await _salesDB.GetAccountDesc(mSysFunctions.GetAccountNumber(AccountNumber));
                }
                //Loading Invoice Items
                if (IsSalesFreeHandQuotes)
                {
                    // The result is copied into a new list before iterating, so the loop does not
                    // walk the returned collection directly.
                    foreach (var item in new List<OrderDocDTEntity>(await _salesDB.GetOrderDocDT(docNumber, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, DefaultInvLocation)))
                    {
                        // The discount-tax row and delivery-cost rows are not shown as grid lines.
                        // The discount-tax row only sets DiscountVAT, and a delivery-cost row goes
                        // to the delivery-cost view model.
                        if (item.DiscountTax)
                        {
                            // Only a discount-tax row sets DiscountVAT. If the query returns
                            // several such rows, the last one wins.
                            DiscountVAT = !isForeign ? item.LineTaxAmt : item.LineTaxAmtF;
                        }
                        else if (item.DelCost)
                        {
                            var costItem = new DeliveryCostsEntity
                            {
                                IsInclude = true,
                                PartNumber = item.PartNumber,
                                PartDescription = item.PartDesc,
                                BillingMethod = item.BillingMethod,
                                DeliveryCost = item.PriceEaInc,
                                TaxCode = item.TaxCode
                            };
                            // This overwrites the local-currency DeliveryCost set in the
                            // initializer with the foreign price when the document is foreign.
                            costItem.DeliveryCost = !isForeign ? item.PriceEaInc : item.EaIncTaxF;
                            _deliveryCostViewModel.DeliveryCostList.Add(costItem);
                        }
                        else
                        {
                            // Price and OrigPrice start equal, as do DiscountPercentage and
                            // OrigDiscountPercent. StockQty is derived here rather than read:
                            // quantity times SellFromStock, rounded to four places, so 3 units at
                            // 0.3333 give 0.9999. Unlike the invoice branch, IsMarginOverride is
                            // not set and the upsell flags start false.
                            var lineItem = new SalesEntity
                            {
                                LineNumber = item.LineNo,
                                Number = item.PartNumber,
                                Location = item.Location,
                                Description = item.PartDesc,
                                Qty = item.Qty,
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
                                ProjectName =
                                item.ProjNumber,
                                StockQty = Math.Round(item.Qty * item.SellFromStock, 4),
                                StockUnit = item.SellStockUnit,
                                IsInventorySerial = item.IsInvSerialType,
                                SellFromStock = item.SellFromStock,
                                DimensionProfile = item.DimProCode,
                                SOQty = 0.0000M,
                                SOQtyRemain = 0.0000M,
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
                            // After the first cast error, deserialization is skipped for all later
                            // lines. Their TaxObject is then rebuilt by ReCalcuateTaxObject once
                            // loading ends. A SerializationException only leaves the current line
                            // without a TaxObject and does not set the flag.
                            if (!isDeserializeException)
                            {
                                // A line with no stored TaxObj is left without a TaxObject and
                                // does not raise the flag.
                                if (item.TaxObj != null)
                                {
                                    try
                                    {
                                        lineItem.TaxObject = modTxFunctions.TaxObjectDeserialize(item.TaxObj);
                                    }
                                    catch (SerializationException)
                                    {
                                    }
                                    catch (Exception ex)
                                    {
                                        // The cast failure is recognised by comparing the message
                                        // text. Any other exception, or the same failure with
                                        // different message text, is ignored and leaves the line
                                        // without a TaxObject.
                                        if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                        {
                                            isDeserializeException = true;
                                        }
                                    }
                                }
                            }
                            // Labour lines take the stored Cost directly and never enter the
                            // replacement-cost selection below.
                            if (lineItem.Type == (int)Common.Enums.ItemType.Labour)
                            {
                                lineItem.Cost = item.Cost;
                            }
                            else
                            {
                                // Picks the cost used for margin. Non auto-build items use GPCalc
                                // from the query. Auto-build services use standard cost. Other
                                // auto-build items follow the GPCalcLPP cost method and the
                                // GPCalcInvLevel inventory level.
                                var replacementCost = default(decimal);
                                // Items that are not auto-build take GPCalc as returned by the
                                // query, which was called with the same GPCalcInvLevel and
                                // GPCalcLPP options. Only auto-build items are costed from the
                                // fields below.
                                if (!item.IsAutoBuild)
                                {
                                    replacementCost = item.GPCalc;
                                }
                                else
                                {
                                    // A BTO_Parent line always takes AutoBuildSC, whatever
                                    // GPCalcLPP is set to.
                                    if (lineItem.Type == (int)Common.Enums.ItemType.BTO_Parent)
                                    {
                                        replacementCost = item.AutoBuildSC;
                                    }
                                    else
                                    {
                                        // GPCalcLPP values 0 to 3 choose the cost method. Any
                                        // other value drops to the default case and uses
                                        // AutoBuildLRC.
                                        switch (_defaultOptions.GPCalcLPP)
                                        {
                                            case 0: //Lowest Replacement Cost
                                                {
                                                    replacementCost = item.AutoBuildLRC;
                                                    break;
                                                }

                                            case 1: //Standard Cost
                                                {
                                                    replacementCost = item.AutoBuildSC;
                                                    break;
                                                }

                                            // For the moving-average method, the higher of LRC and
                                            // the moving average is used. On a tie the moving
                                            // average is used unless it is zero. For example, LRC
                                            // 10 and MA 12 gives 12, and LRC 0 and MA 0 gives 0.
                                            case 2: //Moving Average Cost
                                                {
                                                    // GPCalcInvLevel chooses which moving average is
                                                    // compared with LRC: 0 for the location level, 1 for
                                                    // the main level. Any other value uses LRC with no
                                                    // comparison.
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        case 0: //Location
                                                            {
                                                                // When the auto-build is not from the same location,
                                                                // the default location's average (MALocDef) is
                                                                // compared instead of the line location's average.
                                                                if (!item.IsAutoBuildSameLoc)
                                                                {
                                                                    // For example, LRC 7.50 against a default-location
                                                                    // average of 8.25 gives 8.25, and LRC 9 against the
                                                                    // same average gives 9.
                                                                    if (item.AutoBuildLRC > item.AutoBuildMALocDef)
                                                                    {
                                                                        replacementCost = item.AutoBuildLRC;
                                                                    }
                                                                    else if (item.AutoBuildLRC < item.AutoBuildMALocDef)
                                                                    {
                                                                        replacementCost = item.AutoBuildMALocDef;
                                                                    }
                                                                    else
                                                                    {
                                                                        if (item.AutoBuildMALocDef == 0)
                                                                        {
                                                                            replacementCost = item.AutoBuildLRC;
                                                                        }
                                                                        else
                                                                            replacementCost = item.AutoBuildMALocDef;
                                                                    }
                                                                }
                                                                else
                                                                {
                                                                    // When the auto-build is from the same location, the
                                                                    // line location's own average, AutoBuildMALocation,
                                                                    // is compared in the same way.
                                                                    if (item.AutoBuildLRC > item.AutoBuildMALocation)
                                                                    {
                                                                        replacementCost = item.AutoBuildLRC;
                                                                    }
                                                                    else if (item.AutoBuildLRC < item.AutoBuildMALocation)
                                                                    {
                                                                        replacementCost = item.AutoBuildMALocation;
                                                                    }
                                                                    else
                                                                    {
                                                                        if (item.AutoBuildMALocation == 0)
                                                                        {
                                                                            replacementCost = item.AutoBuildLRC;
                                                                        }
                                                                        else
                                                                            replacementCost = item.AutoBuildMALocation;
                                                                    }
                                                                }
                                                                break;
                                                            }

                                                        case 1: //Main
                                                            {
                                                                if (item.AutoBuildLRC > item.AutoBuildMAMain)
                                                                {
                                                                    replacementCost = item.AutoBuildLRC;
                                                                }
                                                                else if (item.AutoBuildLRC < item.AutoBuildMAMain)
                                                                {
                                                                    replacementCost = item.AutoBuildMAMain;
                                                                }
                                                                else
                                                                {
                                                                    if (item.AutoBuildMAMain == 0)
                                                                    {
                                                                        replacementCost = item.AutoBuildLRC;
                                                                    }
                                                                    else
                                                                        replacementCost = item.AutoBuildMAMain;
                                                                }
                                                                break;
                                                            }

                                                        // The company level, and any unrecognised level,
                                                        // never reads a moving average here.
                                                        default: //Company
                                                            {
                                                                replacementCost = item.AutoBuildLRC;
                                                                break;
                                                            }
                                                    }
                                                    break;
                                                }

                                            // For the last-manual-movement method, the moving
                                            // average is used whenever it is non-zero, and LRC is
                                            // the fallback.
                                            case 3: //Last Manual Movement
                                                {
                                                    // Unlike the moving-average method, there is no
                                                    // larger-of comparison here, and a non-zero average
                                                    // always wins. For example, an average of 4 with LRC
                                                    // 9 gives 4 here, whereas the moving-average case
                                                    // above would give 9.
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        case 0: //Location
                                                            {
                                                                if (!item.IsAutoBuildSameLoc)
                                                                {
                                                                    if (item.AutoBuildMALocDef == 0)
                                                                    {
                                                                        replacementCost = item.AutoBuildLRC;
                                                                    }
                                                                    else
                                                                    {
                                                                        replacementCost = item.AutoBuildMALocDef;
                                                                    }
                                                                }
                                                                else
                                                                {
                                                                    if (item.AutoBuildMALocation == 0)
                                                                    {
                                                                        replacementCost = item.AutoBuildLRC;
                                                                    }
                                                                    else
                                                                        replacementCost = item.AutoBuildMALocation;
                                                                }
                                                                break;
                                                            }

                                                        case 1: //Main Inventory
                                                            {
                                                                if (item.AutoBuildMAMain == 0)
                                                                {
                                                                    replacementCost = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    replacementCost = item.AutoBuildMAMain;
                                                                }
                                                                break;
                                                            }
                                                        default: //Company
                                                            {
                                                                replacementCost = item.AutoBuildLRC;
                                                                break;
                                                            }
                                                    }
                                                    break;
                                                }

                                            default:
                                                {
                                                    replacementCost = item.AutoBuildLRC;
                                                    break;
                                                }
                                        }
                                    }
                                }

                                // The chosen cost is stored before the line is added, so it is
                                // already on the line when GetLineMarginPercentage is called for
                                // it.
                                lineItem.Cost = replacementCost;
                            }
                            // Per-line salespeople are copied only when ARSalesPersonLevel is on
                            // and the row has a name. PreviousSalesperson starts equal to
                            // SalesPerson.
                            if (_defaultOptions.ARSalesPersonLevel && !string.IsNullOrEmpty(item.SalesName))
                            {
                                lineItem.SalesPerson = item.SalesName;
                                lineItem.PreviousSalesperson = item.SalesName;
                            }
                            // An all-zero GUID counts as unset and is replaced with a new one, so
                            // every line has a distinct transaction-field key.
                            lineItem.TransactionFieldGUID = Convert.ToString(item.TransactionFieldGUID) != "00000000-0000-0000-0000-000000000000" ? item.TransactionFieldGUID : System.Guid.NewGuid();
                            // A missing container GUID gets a fresh one, so the line always has a
                            // container key.
                            lineItem.ContainerItemGUID = item.ContainerItemGUID == null ? new System.Guid?(System.Guid.NewGuid()) : item.ContainerItemGUID;
                            // Only ordinary item rows reach this point. Discount-tax and
                            // delivery-cost rows never become entries in SalesEntities.
                            SalesEntities.Add(lineItem);
                            // The line must be added before this call, because the margin is read
                            // by its index in SalesEntities.
                            lineItem.MarginPercentage = GetLineMarginPercentage(SalesEntities.Count - 1);
                        }
                    }
                }
                else
                {
                    // Starts as an empty collection rather than null, so an empty docNumber just
                    // leaves nothing to loop over.
                    var tempDocDT = new ObservableCollection<InvoiceDocDTEntity>();
                    // With an empty docNumber no lines are fetched and the document loads with no
                    // items.
                    if (!string.IsNullOrEmpty(docNumber))
                    {
                        // The same cost options as in the quote query are passed, and the rows are
                        // copied into a new collection before the loop walks them.
                        tempDocDT = new ObservableCollection<InvoiceDocDTEntity>(await _salesDB.GetInvoiceDocDT(docNumber, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, false, DefaultInvLocation));
                    }
                    // The condition uses ||, so Count is evaluated only when tempDocDT is null.
                    // tempDocDT is never null here, so the loop always runs, and it runs zero
                    // times when there are no rows.
                    if (tempDocDT != null || tempDocDT.Count > 0)
                    {
                        // Local to this load, so the delivery-cost list is replaced at most once
                        // per invoice. An invoice without delivery-cost rows never replaces it,
                        // and the rows already in it stay.
                        var isDeliveryCostListCreated = false;
                        foreach (var item in tempDocDT)
                        {
                            if (item.DiscountTax)
                            {
                                DiscountVAT = !isForeign ? item.LineTaxAmt : item.LineTaxAmtF;
                            }
                            else if (item.DelCost)
                            {
                                var costItem = new DeliveryCostsEntity
                                {
                                    IsInclude = true,
                                    PartNumber = item.PartNumber,
                                    PartDescription = item.PartDesc,
                                    BillingMethod = item.BillingMethod,
                                    DeliveryCost = item.PriceEaInc,
                                    TaxCode = item.TaxCode
                                };
                                costItem.DeliveryCost = !isForeign ? item.PriceEaInc : item.EaIncTaxF;
                                // The delivery-cost list is replaced at the first delivery-cost row,
                                // and later rows of the invoice are appended to it. In the quote
                                // branch, rows are appended to the existing list instead.
                                if (!isDeliveryCostListCreated)
                                {
                                    // The new collection replaces the list held by
                                    // _deliveryCostViewModel, so rows from a document loaded
                                    // earlier do not remain once this invoice has a delivery-cost
                                    // row.
                                    _deliveryCostViewModel.DeliveryCostList = new ObservableCollection<DeliveryCostsEntity>();
                                    isDeliveryCostListCreated = true;
                                }
                                _deliveryCostViewModel.DeliveryCostList.Add(costItem);
                            }
                            else
                            {
                                // Compared with the quote line, StockQty and StockUnit are read as
                                // stored instead of derived, SellFromStock and the upsell flags
                                // are not set, and IsMarginOverride is set to true.
                                var lineItem = new SalesEntity
                                {
                                    LineNumber = item.LineNo,
                                    Number = item.PartNumber,
                                    Location = item.Location,
                                    Description = item.PartDesc,
                                    Qty = item.Qty,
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
                                    ProjectName =
                                    item.ProjNumber,
                                    StockQty = item.StockQty,
                                    StockUnit = item.StockUnit,
                                    IsInventorySerial = item.IsInvSerialType,
                                    DimensionProfile = item.DimProCode,
                                    SOQty = 0.0000M,
                                    SOQtyRemain = 0.0000M,
                                    Extended = item.PartExtendedDesc,
                                    IsMarginOverride = true,
                                    ItemWeight = item.ItemWeight,
                                    VolumetricWeight = item.VolumetricWeight,
                                    UnitOfMeasureWeight = item.UnitOfMeasure,
                                    IsContainerItem = item.ContainerItem,
                                    IsCostDel = item.DelCost,
                                    IsSerialDimension = item.IsDimensionExist
                                };
                                //PSO-106 PSO - Tax Object Deserialization
                                lineItem.TransactionFieldGUID = Convert.ToString(item.TransactionFieldGUID) != "00000000-0000-0000-0000-000000000000" ? item.TransactionFieldGUID : System.Guid.NewGuid();
                                lineItem.ContainerItemGUID = item.ContainerItemGUID == null ? new System.Guid?(System.Guid.NewGuid()) : item.ContainerItemGUID;
                                // The same rule as for quotes applies here: after one cast error,
                                // later lines are not deserialized and are recalculated after the
                                // load instead.
                                if (!isDeserializeException)
                                {
                                    if (item.TaxObj != null)
                                    {
                                        try
                                        {
                                            lineItem.TaxObject = modTxFunctions.TaxObjectDeserialize(item.TaxObj);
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
                                // Invoice labour lines take StandardCost, while the quote branch
                                // takes Cost.
                                if (lineItem.Type == (int)Common.Enums.ItemType.Labour)
                                {
                                    lineItem.Cost = item.StandardCost;
                                }
                                else
                                {
                                    // This is the same cost selection as in the quote branch. Any
                                    // change must be made in both places to keep invoice and quote
                                    // margins consistent.
                                    var replacementCost = default(decimal);
                                    if (!item.IsAutoBuild)
                                    {
                                        replacementCost = item.GPCalc;
                                    }
                                    else
                                    {
                                        if (lineItem.Type == (int)Common.Enums.ItemType.BTO_Parent)
                                        {
                                            replacementCost = item.AutoBuildSC;
                                        }
                                        else
                                        {
                                            // The same option values are read for every line, so
                                            // all auto-build lines in one document follow one cost
                                            // method and one inventory level.
                                            switch (_defaultOptions.GPCalcLPP)
                                            {
                                                case 0: //Lowest Replacement Cost
                                                    {
                                                        replacementCost = item.AutoBuildLRC;
                                                        break;
                                                    }

                                                case 1: //Standard Cost
                                                    {
                                                        replacementCost = item.AutoBuildSC;
                                                        break;
                                                    }

                                                case 2: //Moving Average Cost
                                                    {
                                                        switch (_defaultOptions.GPCalcInvLevel)
                                                        {
                                                            case 0: //Location
                                                                {
                                                                    if (!item.IsAutoBuildSameLoc)
                                                                    {
                                                                        if (item.AutoBuildLRC > item.AutoBuildMALocDef)
                                                                        {
                                                                            replacementCost = item.AutoBuildLRC;
                                                                        }
                                                                        else if (item.AutoBuildLRC < item.AutoBuildMALocDef)
                                                                        {
                                                                            replacementCost = item.AutoBuildMALocDef;
                                                                        }
                                                                        else
                                                                        {
                                                                            if (item.AutoBuildMALocDef == 0)
                                                                            {
                                                                                replacementCost = item.AutoBuildLRC;
                                                                            }
                                                                            else
                                                                                replacementCost = item.AutoBuildMALocDef;
                                                                        }
                                                                    }
                                                                    else
                                                                    {
                                                                        if (item.AutoBuildLRC > item.AutoBuildMALocation)
                                                                        {
                                                                            replacementCost = item.AutoBuildLRC;
                                                                        }
                                                                        else if (item.AutoBuildLRC < item.AutoBuildMALocation)
                                                                        {
                                                                            replacementCost = item.AutoBuildMALocation;
                                                                        }
                                                                        else
                                                                        {
                                                                            if (item.AutoBuildMALocation == 0)
                                                                            {
                                                                                replacementCost = item.AutoBuildLRC;
                                                                            }
                                                                            else
                                                                                replacementCost = item.AutoBuildMALocation;
                                                                        }
                                                                    }
                                                                    break;
                                                                }

                                                            case 1: //Main
                                                                {
                                                                    if (item.AutoBuildLRC > item.AutoBuildMAMain)
                                                                    {
                                                                        replacementCost = item.AutoBuildLRC;
                                                                    }
                                                                    else if (item.AutoBuildLRC < item.AutoBuildMAMain)
                                                                    {
                                                                        replacementCost = item.AutoBuildMAMain;
                                                                    }
                                                                    else
                                                                    {
                                                                        if (item.AutoBuildMAMain == 0)
                                                                        {
                                                                            replacementCost = item.AutoBuildLRC;
                                                                        }
                                                                        else
                                                                            replacementCost = item.AutoBuildMAMain;
                                                                    }
                                                                    break;
                                                                }

                                                            default: //Company
                                                                {
                                                                    replacementCost = item.AutoBuildLRC;
                                                                    break;
                                                                }
                                                        }
                                                        break;
                                                    }

                                                case 3: //Last Manual Movement
                                                    {
                                                        switch (_defaultOptions.GPCalcInvLevel)
                                                        {
                                                            case 0: //Location
                                                                {
                                                                    if (!item.IsAutoBuildSameLoc)
                                                                    {
                                                                        if (item.AutoBuildMALocDef == 0)
                                                                        {
                                                                            replacementCost = item.AutoBuildLRC;
                                                                        }
                                                                        else
                                                                        {
                                                                            replacementCost = item.AutoBuildMALocDef;
                                                                        }
                                                                    }
                                                                    else
                                                                    {
                                                                        if (item.AutoBuildMALocation == 0)
                                                                        {
                                                                            replacementCost = item.AutoBuildLRC;
                                                                        }
                                                                        else
                                                                            replacementCost = item.AutoBuildMALocation;
                                                                    }
                                                                    break;
                                                                }

                                                            case 1: //Main Inventory
                                                                {
                                                                    if (item.AutoBuildMAMain == 0)
                                                                    {
                                                                        replacementCost = item.AutoBuildLRC;
                                                                    }
                                                                    else
                                                                    {
                                                                        replacementCost = item.AutoBuildMAMain;
                                                                    }
                                                                    break;
                                                                }
                                                            default: //Company
                                                                {
                                                                    replacementCost = item.AutoBuildLRC;
                                                                    break;
                                                                }
                                                        }
                                                        break;
                                                    }

                                                default:
                                                    {
                                                        replacementCost = item.AutoBuildLRC;
                                                        break;
                                                    }
                                            }
                                        }
                                    }
                                    // As in the quote branch, the cost is set before the line is
                                    // added and its margin is worked out.
                                    lineItem.Cost = replacementCost;
                                }
                                if (_defaultOptions.ARSalesPersonLevel && !string.IsNullOrEmpty(item.SalesName))
                                {
                                    lineItem.SalesPerson = item.SalesName;
                                    lineItem.PreviousSalesperson = item.SalesName;
                                }
                                SalesEntities.Add(lineItem);
                                // As above, adding the line first makes Count - 1 its index.
                                lineItem.MarginPercentage = GetLineMarginPercentage(SalesEntities.Count - 1);
                            }
                        }
                    }                   
                }
                //Dimensions Grid
                if (DimensionsList != null)
                {
                    // The existing DimensionsList instance is emptied rather than replaced, so the
                    // profiles built below go into the same collection object.
                    if (DimensionsList.Count > 0)
                    {
                        DimensionsList.Clear();
                    }
                }
                // Fetched once for the whole document rather than per line. Each line then counts
                // its own part number in the result.
                var imageResult = await _salesDB.GetInventoryImageCount();
                // Copied into a List so that it can be counted once for each line in the loop
                // below.
                List<string> imageCountList = new List<string>(imageResult);

                // All dimension rows of the document are read in one call and then split per line
                // by DocLineNo below. For a quote they are read by the source quote number.
                var tempDimensions = (await _salesDB.GetDimensionList(docNumber)).ToList();
                // One pass over the lines sets both image counts and dimension profiles. The loop
                // changes line properties and DimensionsList but never adds or removes lines.
                foreach (var item in SalesEntities)
                {
                    // Each occurrence of the line's part number in the list adds one. For example,
                    // three matching entries give ImageCount 3, and no match gives 0.
                    item.ImageCount = imageCountList.Count(p => p == item.Number);
                    // This is overwritten on each pass, so the view-images button reflects only
                    // the last line, not whether any line has images.
                    IsViewImagesEnabled = item.ImageCount > 0;
                    // All dimension rows for each line number are loaded into its profile. Each
                    // line that has any gets a fresh DimensionGUID that links it to its profile.
                    var lineDimensions = tempDimensions.Where(x => x.DocLineNo == item.LineNumber).ToList();
                    // Lines with no dimension rows keep their DimensionGUID unchanged and get no
                    // profile in DimensionsList.
                    if (lineDimensions.Count > 0)
                    {
                        // A new GUID is made on every load, so DimensionGUID is not kept from one
                        // load to the next. It only has to equal the DocGUID of the profile built
                        // here.
                        item.DimensionGUID = Guid.NewGuid();
                        var lineDimensionProfileEntity = new LineDimensionProfileEntity();
                        lineDimensionProfileEntity.DocGUID = item.DimensionGUID;
                        // Each row becomes one cell of the profile, placed by its dimension line
                        // and column numbers, and rows are added in the order the query returned
                        // them.
                        foreach (var tempDimension in lineDimensions)
                        {
                            var dimensionsEntity = new DimensionsEntity();
                            dimensionsEntity.LineNo = tempDimension.DimLineNo;
                            dimensionsEntity.ColNo = tempDimension.DimColNo;
                            dimensionsEntity.Value = tempDimension.Value;
                            dimensionsEntity.ColHeading = tempDimension.DimColHeading;
                            dimensionsEntity.Visible = tempDimension.IsVisible;
                            dimensionsEntity.AllowEditing = tempDimension.IsAllowEditing;
                            lineDimensionProfileEntity.ProfileItems.Add(dimensionsEntity);
                        }
                        // The profile is added only after all its rows are in, giving one profile
                        // per line that has dimensions.
                        DimensionsList.Add(lineDimensionProfileEntity);
                    }
                }
                //Receipt Printed Count
                if (!SystemVariables.PL_VoucherIntegrationDisabled)
                {
                    // Both flags come from the same count query, so print and reprint are enabled
                    // or disabled together.
                    var voucherPrintCount = await _salesDB.GetVoucherPrintCount(docNumber);
                    // The voucher flags are left as they were when voucher integration is
                    // disabled. Otherwise a count above zero enables them.
                    IsVoucherPrintEnabled = voucherPrintCount > 0;

                    var voucherReprintCount = await _salesDB.GetVoucherPrintCount(docNumber);
                    IsVoucherReprintEnabled = voucherReprintCount > 0;
                }
                // Document margin is calculated once after all lines are loaded, because per-line
                // margins were set as each line was added.
                TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue, false, WSTransactionType.SI);
                // These three are declared outside the line loop, so lastStatus carries over from
                // one serial-tracked line to the next whenever a later row does not overwrite it.
                var serialString = string.Empty;
                string lastStatus = string.Empty;
                var lastStatusType = 0;
                // Lines are walked by position, and each serial-tracked line awaits its own serial
                // query, so the number of queries grows with the number of such lines.
                for (var i = 0; i < SalesEntities.Count; i++)
                {
                    if (SalesEntities.ElementAt(i).IsInventorySerial)
                    {
                        // Serial rows are fetched by the one-based line position (i + 1), not by
                        // LineNumber. This assumes the lines were stored in the same order they
                        // are loaded here.
                        var serialNumbers = new List<InvoiceOrderDocDTSerialEntity>(await _salesDB.GetInvoiceDocDTSerialData(docNumber, i + 1));
                        // PSO-122 Retention of serial data
                        _serialNumbers = new List<SerialNumberEntity>();
                        if (serialNumbers != null)
                        {
                            foreach (var serialNumber in serialNumbers)
                            {
                                // A new entry is made for each serial row, and the _serialNumber
                                // field is left holding the last row processed.
                                _serialNumber = new SerialNumberEntity();
                                if (serialNumber.SerialLotType == 0)
                                {
                                    // For a serial-type row (SerialLotType 0), lastStatus is the
                                    // first three characters of Status. Character 0 is a status
                                    // type digit and characters 1 to 2 are the last-document part.
                                    // Lot rows do not update lastStatus, so they reuse whatever
                                    // the last serial row in the loop left in it.
                                    if ((serialNumber.Status.Length > 0))
                                    {
                                        // Status must have at least three characters here.
                                        // Substring(0, 3) on a shorter non-empty value throws, and
                                        // the outer catch clears the form.
                                        lastStatus = serialNumber.Status.Substring(0, 3);
                                    }
                                }
                                // serialString drops the first character, the status-type digit,
                                // and is compared with DocNumber below. For example, a Status of
                                // "1INV00042" gives serialString "INV00042", and from lastStatus
                                // "1IN" a status type of 1.
                                serialString = string.IsNullOrEmpty(serialNumber.Status) ? string.Empty : serialNumber.Status.Substring(1);
                                // Convert.ToInt16 throws on a non-digit first character. That
                                // exception is caught by the outer handler, which clears the whole
                                // form.
                                lastStatusType = lastStatus.Length > 0 ? Convert.ToInt16(lastStatus.Substring(0, 1)) : 0;
                                // With no status there is no expected-status comparison, so
                                // LastDoc stays unset and LastStatus is recorded as 0.
                                if (lastStatus.Length > 0)
                                {
                                    int sts;
                                    // The expected status is Sold for credit mode or a negative
                                    // quantity, and Purchased otherwise. It is compared against
                                    // the stored status type just below.
                                    if (_isCreditBtnSelected)
                                    {
                                        sts = (int)SerialStatus.Sold;
                                    }
                                    else if ((SalesEntities.ElementAt(i).Qty < 0))
                                    {
                                        sts = (int)SerialStatus.Sold;
                                    }
                                    else
                                    {
                                        sts = (int)SerialStatus.Purchased;
                                    }
                                    // LastDoc is recorded only when the serial's last movement
                                    // differs from what this document would produce. That is
                                    // either a different status type or a different document
                                    // number in Status. For example, status type 1 on this same
                                    // document leaves LastDoc unset when sts is also 1.
                                    if ((lastStatusType != sts) || string.Compare(DocNumber, serialString) != 0)
                                    {
                                        _serialNumber.LastDoc =
                                            lastStatus.Substring(1, 2);
                                    }
                                }
                                _serialNumber.LastStatus = lastStatusType;
                                // LineNumber here is the zero-based position i, not the line's
                                // LineNumber property, while the serial query above used i + 1.
                                _serialNumber.LineNumber = i;
                                _serialNumber.SerialNumber = serialNumber.SerialNumber;
                                // The location comes from the sales line, not from the serial row.
                                _serialNumber.Location = SalesEntities.ElementAt(i).Location;
                                _serialNumber.Quantity = serialNumber.Qty;
                                _serialNumber.Unit = serialNumber.Unit;
                                _serialNumber.IsExpiryDateExists = serialNumber.IsExpiryDate;
                                // ExpiryDate is filled only when the row says an expiry date
                                // exists. Otherwise the entry keeps its default value.
                                if (serialNumber.IsExpiryDate)
                                {
                                    _serialNumber.ExpiryDate = Convert.ToDateTime(serialNumber.ExpiryDate);
                                }
                                _serialNumber.SerialLotType = serialNumber.SerialLotType;
                                _serialNumber.IsDimensionExists = serialNumber.IsDimensionExist;
                                _serialNumber.Dimension = serialNumber.Dimension;
                                _serialNumbers.Add(_serialNumber);
                            }
                        }
                        // A serial-tracked line with no serial rows is marked "Unassigned" so the
                        // user can see it still needs numbers. A line with at least one row is
                        // marked "Assigned".
                        if (_serialNumbers.Count > 0)
                        {
                            // Each serial-tracked line gets its own list, because a new list is
                            // created for every such line before its rows are read.
                            SalesEntities.ElementAt(i).UserData = _serialNumbers;
                            SalesEntities.ElementAt(i).SerialOrLot = "Assigned";
                        }
                        else if (SalesEntities.ElementAt(i).IsInventorySerial)
                        {
                            SalesEntities.ElementAt(i).SerialOrLot = "Unassigned";
                        }
                    }
                }
                // Saved invoices and credit notes are locked. A copied quote instead goes through
                // the adjust path so that it is priced and editable.
                if (!IsSalesFreeHandQuotes)
                {
                    // Only saved invoices and credit notes reach this call. The quote path below
                    // never calls it.
                    LockDownAfterRecord();
                }
                else
                {
                    //PSO-89 To display reset serial/lot assignment based on Selected checkbox
                    for (var item = 0; item < SalesEntities.Count; item++)
                    {
                        // RefreshSerialNumbers is called by position for every line whose row
                        // reported dimensions, before the adjust step reprices the quote.
                        if (SalesEntities.ElementAt(item).IsSerialDimension)
                        {
                            RefreshSerialNumbers(item);
                        }
                    }
                    if (_isInvAdjDisallowed)
                    {
                        IsAdjustVisible = true;
                    }

                    // Adjust is temporarily made visible and enabled, and the document is marked
                    // as posted, so that AdjustDocumentClick runs on the quote. The visibility is
                    // put back afterwards when adjustment is disallowed.
                    IsAdjustEnabled = true;
                    IsPosted = true;
                    // Tax objects must be rebuilt before AdjustDocumentClick so that repricing
                    // uses valid tax data.
                    if (isDeserializeException)
                    {
                        //If any line item has got 4 digit code for Tax Code then we have to recalculate Tax Object
                        //Refer MobileDocLines.cs - public void BuildDTRow()
                        ReCalcuateTaxObject();
                    }
                    //Recalcualte the price using the FQ doc rates
                    AdjustDocumentClick();
                    // IsAdjustingInv is set to false once AdjustDocumentClick returns, whatever
                    // that call left it as, so the copied quote does not stay in adjusting mode.
                    IsAdjustingInv = false;
                    if (_isInvAdjDisallowed)
                    {
                        IsAdjustVisible = false;
                    }
                }
                // Both remove actions are disabled after every successful load, whichever branch
                // ran.
                IsFileRemovedEnabled = false;
                IsRemoveEnabled = false;
                // _tempGuid takes DocNumber, which is the newly issued number for a quote and the
                // stored InvDocID for an invoice.
                _tempGuid = DocNumber;
                //PSO-124 Move the cursor to Line of items of Next Grid Column
                if (SalesEntities.Count > 0)
                    FocusedGridCell(0, EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true));
            }
            catch (Exception ex)
            {
                // On any failure the totals calculation is re-enabled, the error is shown and the
                // form is cleared. The post-load steps below still run on the cleared form.
                _isDontCalcTotals = false;
                ErrorDialog.ShowDialog(ex, false);
                ClearForm(true, true);
                GetRevisionDetails();
            }
            RetrieveCustomerSettings(true);
            // Terms are applied after the customer settings load, so the document's own terms
            // override the customer's default. Terms not found in the list are cleared.
            SelectedTerms = TermsList != null && TermsList.Contains(terms) ? terms : null;
            // In the reprint-credit flow, a non-credit invoice is turned into a credit note after
            // it loads.
            if (!DocNumber.StartsWith("CN") && _transactionType == ARSalesType.ReprintCredit)
            {
                // This runs only in the reprint-credit transaction and only for a number without
                // the CN prefix. A credit note opened there stays as it was loaded.
                LoadInvForCredit();
            }
            if(IsSalesFreeHandQuotes && IsPaymentEnabled)
            {
                // Payment terms are fetched by customer name only for a copied quote with payments
                // enabled. Invoices keep the terms selected above.
                FetchPaymentTerms(CustName);
            }
            GetCustomerDescription();
            GetPaymentMethodDetails();
            // IsLoadingInv is lowered before the final tax-object rebuild, so that rebuild runs
            // with loading already marked as finished.
            IsLoadingInv = false;
            //PSO-185 Currency calculation does not applied for other line items appropriately when once you apply for any single line
            //This function will be execute once all Sales Entity objects are loaded from database.
            if (isDeserializeException)
            {
                // For a quote with the flag raised, the tax objects were already rebuilt before
                // AdjustDocumentClick, so this is a second rebuild. For an invoice it is the only
                // one.
                ReCalcuateTaxObject();
            }
        }
    }
}
