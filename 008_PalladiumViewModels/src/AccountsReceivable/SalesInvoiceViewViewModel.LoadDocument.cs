/*
 * Loads one sales document into the sales invoice screen: header fields, grid lines, delivery-cost
 * rows, dimension profiles, serial numbers and screen flags. IsSalesFreeHandQuotes picks one of
 * two paths. The first reads a source record through GetOrderDocQ and GetOrderDocDT to start a
 * new, unposted document. The second reads a stored document through GetOrderDocData and
 * GetOrderDocDTData and then locks the form. Both paths build SalesEntities and derive each line's
 * cost from the default options, then share passes for stock checks, images, dimensions, margins
 * and serials. Customer settings, terms, totals and the description are applied after the main try
 * block, whether or not it failed.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Runtime.Serialization;

using Palladium.Common.Enums;
using Palladium.Entities.AccountsReceivable;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Model;
using Palladium.ViewModels.HelperClasses;

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;

using NorreLio.Palladium.Common.Tax;

using System.Windows.Forms;
using Environment = System.Environment;

using GrapeCity.ActiveReports.Viewer.Win;
using Palladium.ViewModels.CRM;
using GrapeCity.ActiveReports.Design;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// creating salesinvoice view model class which is inheriting baseview model and interface IDataError
    /// </summary>
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// This method will be called while load the sales document related fields
        /// </summary>        
        public async void LoadDocument(string docNumber)
        {
            // Set to true the first time a line's tax object fails to deserialise with the cast
            // error message. After that, later lines skip deserialisation and ReCalcuateTaxObject
            // runs once loading ends.
            bool isDeserializeException = false;
            // Taken from the header record. It chooses foreign-currency or local amounts for the
            // header totals, discount, delivery cost, and every line's price, tax and total.
            bool isForeign = false;
            // Copied from the header's IsCleared flag. When true, the file-remove and remove
            // actions are disabled near the end of the load.
            bool isDocCleared = false;
            // Held until after the try block, where it is matched against TermsList. If loading
            // fails before the header is read, it stays empty.
            string terms = string.Empty;
            // Filled only on the free-hand/quote header path, so that the same store can be
            // selected again after AdjustDocumentClick has run.
            string storeNumber = string.Empty;

            // Both loading flags are raised before any field is set. _isLoading is lowered near
            // the end, and IsLoadingOrConverting is lowered last, after totals and tax have been
            // recalculated.
            IsLoadingOrConverting = true;
            _isLoading = true;
            // The overdue-message flag is cleared at the start of every load.
            _isOverDueMessage = false;

            try
            {

                // The date combo is reset before any date from the record is assigned.
                ResetDateCombo();
                // Raised before header amounts and lines are set. Within this method it is lowered
                // only in the error handler.
                _isDontCalcTotals = true;
                // A fresh collection replaces any lines from a previously loaded document. Lines
                // are added to it one by one in the loops below.
                SalesEntities = new ObservableCollection<SalesEntity>();
                // Free-hand and quote loads start an unposted document. A free-hand sale takes a
                // new number from GetNextDocNumber, a quote keeps the number passed in, and any
                // other type leaves DocNumber unchanged.
                if (IsSalesFreeHandQuotes)
                {
                    IsPosted = false;
                    if (_transactionType == ARSalesType.SalesFreeHand)
                    {
                        // The new document gets its own number, while docNumber still identifies
                        // the source record read below and the source lines, dimensions and
                        // serials.
                        DocNumber = await GetNextDocNumber();
                    }
                    else if (_transactionType == ARSalesType.SalesQuote)
                    {
                        DocNumber = docNumber;
                    }
                    // _tempGuid mirrors whatever DocNumber ends up being on this path.
                    _tempGuid = DocNumber;
                }
                else
                {
                    // Stored documents are shown as posted from the start. The free-hand path also
                    // sets IsPosted to true, but only after its lines are loaded and before
                    // AdjustDocumentClick.
                    IsPosted = true;
                }

                if (IsSalesFreeHandQuotes)
                {
                    // Reads the source header by the number passed in, not by the newly assigned
                    // DocNumber. A null result leaves every header field untouched, but the lines
                    // are still read.
                    var orderDoc = await _salesDB.GetOrderDocQ(docNumber);

                    if (orderDoc != null)
                    {
                        // A document ID beginning with CR marks a credit request. The same prefix
                        // test is repeated on DocNumber after the lines load, where it also
                        // changes which controls are visible.
                        if (orderDoc.OrdFQDocID.StartsWith("CR"))
                        {
                            DocumentType = "CREDIT REQUEST";
                        }
                        // If assigning the required date throws, the picker range is widened to
                        // include the date and the assignment is retried. The maximum is raised
                        // when it is earlier than the date, and the minimum is set to the date.
                        // For example, a required date beyond the current maximum first moves the
                        // maximum out to that date.
                        try
                        {
                            RequiredDatePicker = orderDoc.Required;
                        }
                        catch (Exception)
                        {
                            if (MaxRequiredDate < orderDoc.Required)
                            {
                                MaxRequiredDate = orderDoc.Required;
                            }
                            MinRequiredDate = orderDoc.Required;
                            RequiredDatePicker = orderDoc.Required;
                        }
                        // Read before the totals so that the matching currency set is copied.
                        isForeign = orderDoc.IsForeign;
                        CustName = orderDoc.CustomerName;                        
                        CustDesc = orderDoc.SoldTo;
                        ShipDescription = orderDoc.ShipTo;
                        // An empty reference falls back to the document number passed in, so a
                        // blank reference on source Q100 shows Q100.
                        Reference = orderDoc.Reference.Length > 0 ? orderDoc.Reference : docNumber;
                        // Foreign documents show the foreign-currency subtotal, VAT and total;
                        // local documents show the base amounts.
                        if (!isForeign)
                        {
                            SubTotal = orderDoc.SubTotal;
                            VAT = orderDoc.VAT;
                            Total = orderDoc.Total;
                        }
                        else
                        {
                            SubTotal = orderDoc.SubTotalForeign;
                            VAT = orderDoc.VATForeign;
                            Total = orderDoc.TotalForeign;
                        }
                        Notes = orderDoc.Notes;
                        isDocCleared = orderDoc.IsCleared;
                        // A salesperson is selected only when the name appears in
                        // SalesPersonsList. An unknown name or a null list gives a null selection,
                        // and an empty name leaves the previous selection.
                        if (!string.IsNullOrEmpty(orderDoc.SalesName))
                        {
                            SelectedSalesPerson = SalesPersonsList != null ? SalesPersonsList.Contains(orderDoc.SalesName) ? orderDoc.SalesName : null : null;
                        }
                        AdditionalInfo = orderDoc.AdditionalInfo;
                        // The exchange rate is loaded with the header and later passed to
                        // CalcMarginTotals for the margin total.
                        ExchangeValue = orderDoc.ExchangeRate;
                        terms = orderDoc.Term;
                        // Departments are matched on the first four characters of each list entry
                        // against the header's department number as text. For example, Dept 1020
                        // matches an entry starting with "1020", while Dept 12 becomes "12" and
                        // never equals a four-character prefix, so nothing is selected. The loop
                        // does not stop at a match, so the last matching entry wins. With no
                        // department, the first list entry is taken.
                        if (orderDoc.Dept != null && orderDoc.Dept != 0)
                        {
                            foreach (string item in DepartmentList)
                            {
                                if (item.ToString().Length >= 4)
                                {
                                    if (item.Substring(0, 4) == Convert.ToString(orderDoc.Dept))
                                    {
                                        SelectedDepartment = item;
                                    }
                                }
                            }
                        }
                        else if (DepartmentList != null)
                        {
                            SelectedDepartment = DepartmentList.FirstOrDefault();
                        }
                        if (FieldDataList != null)
                        {
                            // Each of the first twelve optional fields is kept only when its value
                            // appears in the matching FieldDataList slot; otherwise it becomes
                            // null. The same value is written to both the OptionalField property
                            // and the SelectedFieldDataList slot.
                            SelectedFieldDataList[0] = OptionalField0 = FieldDataList[0].Contains(orderDoc.Field1) ? orderDoc.Field1 : null;
                            SelectedFieldDataList[1] = OptionalField1 = FieldDataList[1].Contains(orderDoc.Field2) ? orderDoc.Field2 : null;
                            SelectedFieldDataList[2] = OptionalField2 = FieldDataList[2].Contains(orderDoc.Field3) ? orderDoc.Field3 : null;
                            SelectedFieldDataList[3] = OptionalField3 = FieldDataList[3].Contains(orderDoc.Field4) ? orderDoc.Field4 : null;
                            SelectedFieldDataList[4] = OptionalField4 = FieldDataList[4].Contains(orderDoc.Field5) ? orderDoc.Field5 : null;
                            SelectedFieldDataList[5] = OptionalField5 = FieldDataList[5].Contains(orderDoc.Field6) ? orderDoc.Field6 : null;
                            SelectedFieldDataList[6] = OptionalField6 = FieldDataList[6].Contains(orderDoc.Field7) ? orderDoc.Field7 : null;
                            SelectedFieldDataList[7] = OptionalField7 = FieldDataList[7].Contains(orderDoc.Field8) ? orderDoc.Field8 : null;
                            SelectedFieldDataList[8] = OptionalField8 = FieldDataList[8].Contains(orderDoc.Field9) ? orderDoc.Field9 : null;
                            SelectedFieldDataList[9] = OptionalField9 = FieldDataList[9].Contains(orderDoc.Field10) ? orderDoc.Field10 : null;
                            SelectedFieldDataList[10] = OptionalField10 = FieldDataList[10].Contains(orderDoc.Field11) ? orderDoc.Field11 : null;
                            SelectedFieldDataList[11] = OptionalField11 = FieldDataList[11].Contains(orderDoc.Field12) ? orderDoc.Field12 : null;
                            // Fields 13 and 14 are taken as they are, with no list check. Their
                            // ToString forms go into SelectedFieldDataList slots 12 and 13.
                            OptionalField12 = orderDoc.Field13;
                            OptionalField13 = orderDoc.Field14;
                            SelectedFieldDataList[12] = orderDoc.Field13.ToString();
                            SelectedFieldDataList[13] = orderDoc.Field14.ToString();
                        }
                        // A positive header discount percentage is applied to DiscountPercent and
                        // marks the discount as not customer-set. _overAllDisc keeps the raw
                        // percentage even when it is zero.
                        if (orderDoc.DiscountPercentage > 0)
                        {
                            DiscountPercent = orderDoc.DiscountPercentage;
                            _isDiscountSetOnCust = false;
                        }
                        _overAllDisc = orderDoc.DiscountPercentage;
                        // The discount amount is taken in the document's currency, matching the
                        // totals above.
                        Discount = isForeign ? orderDoc.DiscountAmountForeign : orderDoc.DiscountAmount;
                        // A status type is selected only when its code exists in StatusTypeList;
                        // otherwise the selection becomes null.
                        if (!string.IsNullOrEmpty(orderDoc.StatusTypeCode))
                        {
                            SelectedStatusType = StatusTypeList.Contains(orderDoc.StatusTypeCode) ? orderDoc.StatusTypeCode : null;
                        }
                        // Total and volumetric weight load only when processing documents are
                        // activated in the default options. Otherwise the previous values stay.
                        if (_defaultOptions.ActivateProcessingDocument)
                        {
                            Weight = orderDoc.TotalWeight;
                            Volumetric = orderDoc.VolumetricWeight;
                        }
                        // This is the header's delivery cost in the document's currency. The
                        // itemised delivery-cost rows are built from the lines further down.
                        DeliveryCost = isForeign ? orderDoc.DeliveryCostForeign : orderDoc.DeliveryCost;

                        // The store number is kept in storeNumber, and the delivery location with
                        // that name is selected. The first location with that name wins, and no
                        // match gives null. Any exception here is swallowed and leaves the
                        // previous selection, for example when a null DeliveryLocationList makes
                        // Where throw.
                        try
                        {
                            if (!string.IsNullOrEmpty(orderDoc.StoreNumber))
                            {
                                storeNumber = orderDoc.StoreNumber;
                                DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == orderDoc.StoreNumber).FirstOrDefault();

                            }
                            else
                            {
                                DeliveryLocationSelected = null;
                            }
                        }
                        catch (Exception) { }

                        // EDI is set to an empty string rather than null when the header has none.
                        if (!string.IsNullOrEmpty(orderDoc.EDI))
                        {
                            EDI = orderDoc.EDI;
                        }
                        else { EDI = string.Empty; }
                    }
                }
                else
                {
                    // This is the stored document's header. Unlike the source path, DocNumber and
                    // _tempGuid are taken from the record itself.
                    var orderDocData = await _salesDB.GetOrderDocData(docNumber);

                    if (orderDocData != null)
                    {
                        DocNumber = orderDocData.DocumentNumber;
                        _tempGuid = orderDocData.DocumentNumber;
                        // Same CR prefix test as the source path, applied here to the stored
                        // document number.
                        if (orderDocData.DocumentNumber.StartsWith("CR"))
                        {
                            DocumentType = "CREDIT REQUEST";
                        }
                        // Only this path reads the journal date. It also assigns the required date
                        // directly, without the range fallback used on the source path.
                        DocumentDate = orderDocData.JournalDate;
                        RequiredDatePicker = orderDocData.Required;
                        CustName = orderDocData.CustomerName;
                        isForeign = orderDocData.IsForeign;
                        CustDesc = orderDocData.SoldTo;
                        ShipDescription = orderDocData.ShipTo;
                        Reference = orderDocData.Reference;
                        // Same currency choice for the totals as on the source path.
                        if (!isForeign)
                        {
                            SubTotal = orderDocData.SubTotal;
                            VAT = orderDocData.VAT;
                            Total = orderDocData.Total;

                        }
                        else
                        {
                            SubTotal = orderDocData.SubTotalForeign;
                            VAT = orderDocData.VATForeign;
                            Total = orderDocData.TotalForeign;
                        }
                        Notes = orderDocData.Notes;
                        isDocCleared = orderDocData.IsCleared;
                        // The salesperson is matched against SalesPersonsList only when a name is
                        // present. A name that is not in the list gives null.
                        if (!string.IsNullOrEmpty(orderDocData.SalesName))
                        {
                            SelectedSalesPerson = SalesPersonsList.Contains(orderDocData.SalesName) ? orderDocData.SalesName : null;
                        }
                        AdditionalInfo = orderDocData.AdditionalInfo;
                        ExchangeValue = orderDocData.ExchangeRate;
                        terms = orderDocData.Term;
                        // Same four-character department prefix match as the source path, with the
                        // last match winning and the first entry used when there is no department.
                        if (orderDocData.Dept != 0 && orderDocData.Dept != null)
                        {
                            foreach (string item in DepartmentList)
                            {
                                if (item.ToString().Length >= 4)
                                {
                                    if (item.Substring(0, 4) == Convert.ToString(orderDocData.Dept))
                                    {
                                        SelectedDepartment = item;
                                    }
                                }
                            }
                        }
                        else if (DepartmentList != null)
                        {
                            SelectedDepartment = DepartmentList.FirstOrDefault();
                        }
                        if (FieldDataList != null)
                        {
                            // Same optional-field rule as the source path, with one extra guard: a
                            // null FieldDataList slot yields null for that field instead of a
                            // lookup.
                            SelectedFieldDataList[0] = OptionalField0 = FieldDataList[0] != null ? FieldDataList[0].Contains(orderDocData.Field1) ? orderDocData.Field1 : null : null;
                            SelectedFieldDataList[1] = OptionalField1 = FieldDataList[1] != null ? FieldDataList[1].Contains(orderDocData.Field2) ? orderDocData.Field2 : null : null;
                            SelectedFieldDataList[2] = OptionalField2 = FieldDataList[2] != null ? FieldDataList[2].Contains(orderDocData.Field3) ? orderDocData.Field3 : null : null;
                            SelectedFieldDataList[3] = OptionalField3 = FieldDataList[3] != null ? FieldDataList[3].Contains(orderDocData.Field4) ? orderDocData.Field4 : null : null;
                            SelectedFieldDataList[4] = OptionalField4 = FieldDataList[4] != null ? FieldDataList[4].Contains(orderDocData.Field5) ? orderDocData.Field5 : null : null;
                            SelectedFieldDataList[5] = OptionalField5 = FieldDataList[5] != null ? FieldDataList[5].Contains(orderDocData.Field6) ? orderDocData.Field6 : null : null;
                            SelectedFieldDataList[6] = OptionalField6 = FieldDataList[6] != null ? FieldDataList[6].Contains(orderDocData.Field7) ? orderDocData.Field7 : null : null;
                            SelectedFieldDataList[7] = OptionalField7 = FieldDataList[7] != null ? FieldDataList[7].Contains(orderDocData.Field8) ? orderDocData.Field8 : null : null;
                            SelectedFieldDataList[8] = OptionalField8 = FieldDataList[8] != null ? FieldDataList[8].Contains(orderDocData.Field9) ? orderDocData.Field9 : null : null;
                            SelectedFieldDataList[9] = OptionalField9 = FieldDataList[9] != null ? FieldDataList[9].Contains(orderDocData.Field10) ? orderDocData.Field10 : null : null;
                            SelectedFieldDataList[10] = OptionalField10 = FieldDataList[10] != null ? FieldDataList[10].Contains(orderDocData.Field11) ? orderDocData.Field11 : null : null;
                            SelectedFieldDataList[11] = OptionalField11 = FieldDataList[11] != null ? FieldDataList[11].Contains(orderDocData.Field12) ? orderDocData.Field12 : null : null;
                            // Fields 13 and 14 are again copied directly, and their text forms are
                            // stored in the last two SelectedFieldDataList slots.
                            OptionalField12 = orderDocData.Field13;
                            OptionalField13 = orderDocData.Field14;
                            SelectedFieldDataList[12] = orderDocData.Field13.ToString();
                            SelectedFieldDataList[13] = orderDocData.Field14.ToString();
                        }
                        // _isDiscountSetOnCust is held true while DiscountPercent is assigned and
                        // set back to false right after, so the DiscountPercent setter runs with
                        // the flag raised.
                        if (orderDocData.DiscountPercentage > 0)
                        {
                            _isDiscountSetOnCust = true;
                            DiscountPercent = orderDocData.DiscountPercentage;
                            _isDiscountSetOnCust = false;
                        }
                        _overAllDisc = orderDocData.DiscountPercentage;
                        Discount = isForeign ? orderDocData.DiscountAmountForeign : orderDocData.DiscountAmount;
                        // When present, the ID of the order or quote the stored document came from
                        // is kept in SalesFQDocNumber.
                        if (!string.IsNullOrEmpty(orderDocData.OrdFQDocID))
                        {
                            SalesFQDocNumber = orderDocData.OrdFQDocID;
                        }
                        if (!string.IsNullOrEmpty(orderDocData.StatusTypeCode))
                        {
                            SelectedStatusType = StatusTypeList.Contains(orderDocData.StatusTypeCode) ? orderDocData.StatusTypeCode : null;
                        }
                        // Bookmark and credit-note reason load only on this path. The reason is
                        // kept only if it appears in CreditNoteReasonList.
                        IsBookmarkChecked = orderDocData.Bookmark;
                        if (!string.IsNullOrEmpty(orderDocData.CNReasonCode))
                        {
                            SelectedCreditNote = CreditNoteReasonList.Contains(orderDocData.CNReasonCode) ? orderDocData.CNReasonCode : null;
                        }
                        IsRepairChecked = orderDocData.IsRepair && orderDocData.IsRepair ? true : false;
                        // When the delivery method is visible, it is cleared first. It is then set
                        // only if the list exists, the record has a code, and that code is in
                        // DeliveryMethodList.
                        if (IsDeliveryMethodVisible)
                        {
                            SelectedDeliveryMethod = null;
                            if (DeliveryMethodList != null)
                            {
                                if (!string.IsNullOrEmpty(orderDocData.DelMethodCode))
                                {
                                    SelectedDeliveryMethod = DeliveryMethodList.Contains(orderDocData.DelMethodCode) ? orderDocData.DelMethodCode : null;
                                }
                            }
                        }
                        // Weights load only when processing documents are active. This path reads
                        // TotalVolWeight, where the source path reads VolumetricWeight.
                        if (_defaultOptions.ActivateProcessingDocument)
                        {
                            Weight = orderDocData.TotalWeight;
                            Volumetric = orderDocData.TotalVolWeight;
                        }
                        DeliveryCost = isForeign ? orderDocData.DeliveryCostForeign : orderDocData.DeliveryCost;

                        // The delivery location is chosen by store name, as on the source path,
                        // but storeNumber is not filled here. For stored documents the final
                        // location comes from the ship-to text near the end.
                        try
                        {
                            if (!string.IsNullOrEmpty(orderDocData.StoreNumber))
                            {
                                DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == orderDocData.StoreNumber).FirstOrDefault();

                                
                            }
                            else
                            {
                                DeliveryLocationSelected = null;
                            }
                        }
                        catch (Exception) { }

                        if (!string.IsNullOrEmpty(orderDocData.EDI))
                        {
                            EDI = orderDocData.EDI;
                        }
                        else
                        { EDI = string.Empty; }
                    }
                }

                // Called after the header is loaded and before any lines are read. The error
                // handler calls it again after clearing the form.
                GetRevisionDetails();

                if (IsSalesFreeHandQuotes)
                {
                    // Source lines are copied into a list before the loop. Each row is one of
                    // three kinds: a discount-tax row sets DiscountVAT (the last such row wins), a
                    // delivery-cost row goes to the delivery-cost view model instead of the grid,
                    // and every other row becomes a SalesEntity.
                    foreach (var item in new List<OrderDocDTEntity>(await _salesDB.GetOrderDocDT(docNumber, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, DefaultInvLocation)))
                    {
                        if (item.DiscountTax)
                        {
                            DiscountVAT = isForeign ? item.LineTaxAmtF : item.LineTaxAmt;
                        }
                        else if (item.DelCost) //show the Delivery cost record at the bottom of grid
                        {
                            // DeliveryCost is assigned twice on this entity. The later assignment,
                            // which picks the foreign or local price, is the value that stays, and
                            // continue skips the rest of the loop body.
                            DeliveryCostsEntity delCost = new DeliveryCostsEntity();
                            delCost.IsInclude = true; //There is nothing like IsInclude is false. So setting true in case of roles for no changes
                            delCost.PartNumber = item.PartNumber;
                            delCost.PartDescription = item.PartDesc;
                            delCost.BillingMethod = item.BillingMethod;
                            delCost.DeliveryCost = item.PriceEaInc;
                            delCost.TaxCode = item.TaxCode;
                            delCost.DeliveryCost = isForeign ? item.EaIncTaxF : item.PriceEaInc;
                            _deliveryCostViewModel.DeliveryCostList.Add(delCost);
                            continue;
                        }
                        else
                        {
                            // isStockFalse feeds IsInventorySerial. It is always false for sales
                            // quotes and otherwise equals IsDimensionExist.
                            bool isStockFalse = false;
                            if (_transactionType == ARSalesType.SalesQuote)
                            {
                                isStockFalse = false;
                            }
                            else
                            {
                                if (item.IsDimensionExist)
                                {
                                    isStockFalse = item.IsDimensionExist;
                                }
                                else
                                {
                                    isStockFalse = false;
                                }
                            }
                            // On a new document the quantities start from the source quantity.
                            // Qty, SellQty and OpenQty all equal item.Qty, and StockQty,
                            // OrigSOQtyStock and RemainOnSO are Qty times SellFromStock rounded to
                            // four places. For example, Qty 3 with SellFromStock 0.3333333 gives
                            // 0.9999999, which rounds to 1.0000. SO quantities start at zero and
                            // both upsell flags are cleared.
                            var so = new SalesEntity
                            {
                                LineNumber = item.LineNo,
                                Number = item.PartNumber,
                                Location = item.Location,
                                Description = item.PartDesc,
                                Qty = item.Qty,
                                SellQty = item.Qty,
                                OpenQty = item.Qty,
                                Unit = item.SellUnit,
                                Type = item.Type,
                                Price = isForeign ? item.EaIncTaxF : item.PriceEaInc,
                                OrigPrice = isForeign ? item.EaIncTaxF : item.PriceEaInc,
                                TaxCode = !string.IsNullOrEmpty(item.TaxCode) ? item.TaxCode : string.Empty,
                                Tax = isForeign ? item.LineTaxAmtF : item.LineTaxAmt,
                                Amount = isForeign ? item.TotIncTaxF : item.LineTotInc,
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
                                Discount = isForeign ? item.LineDiscAmtF : item.LineDiscAmt,
                                IsDiscountTAX = false,
                                ProjectName = item.ProjNumber,
                                StockQty = Math.Round(item.Qty * item.SellFromStock, 4),
                                StockUnit = Convert.ToString(item.SellFromStock),
                                OrigSOQtyStock = Math.Round(item.Qty * item.SellFromStock, 4),
                                IsInventorySerial = isStockFalse,
                                SellFromStock = item.SellFromStock,
                                RemainOnSO = Math.Round(item.Qty * item.SellFromStock, 4),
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
                                BillingMethod=item.BillingMethod,
                                IsSerialDimension = item.IsDimensionExist
                            };
                            // Tax objects are deserialised line by line until one fails with the
                            // cast error message. That sets isDeserializeException, and every
                            // later line skips deserialisation. A SerializationException, or an
                            // exception with any other message, is swallowed without setting the
                            // flag, and that line's TaxObject is not assigned from the record.
                            if (!isDeserializeException)
                            {
                                if (item.TaxObj != null)
                                {
                                    try
                                    {
                                        so.TaxObject = modTxFunctions.TaxObjectDeserialize(item.TaxObj);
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
                            // Cost depends on inventory type. Service lines take item.Cost and BOM
                            // lines take StandardCost. Other types take GPCalc when not
                            // auto-build, AutoBuildSC for auto-build kits, or otherwise a value
                            // chosen by GPCalcLPP and GPCalcInvLevel.
                            if (so.Type == (int)InventoryTypeEnum.Service)
                            {
                                so.Cost = item.Cost;
                            }
                            else
                            {
                                if (so.Type == (int)InventoryTypeEnum.BOM)
                                {
                                    so.Cost = item.StandardCost;
                                }
                                else
                                {
                                    decimal cost = default(decimal);
                                    if (!item.IsAutoBuild)
                                    {
                                        cost = item.GPCalc;
                                    }
                                    else
                                    {
                                        if (so.Type == (int)InventoryTypeEnum.Kit)
                                        {
                                            cost = item.AutoBuildSC;
                                        }
                                        else
                                        {
                                            // GPCalcLPP 0 takes AutoBuildLRC and 1 takes
                                            // AutoBuildSC. Option 2 compares AutoBuildLRC with an
                                            // M/A value, and option 3 uses the M/A value unless it
                                            // is zero. Any other value falls back to AutoBuildLRC.
                                            switch (_defaultOptions.GPCalcLPP)
                                            {
                                                case 0:
                                                    cost = item.AutoBuildLRC;
                                                    break;
                                                case 1:
                                                    cost = item.AutoBuildSC;
                                                    break;
                                                case 2:
                                                    //If Location Average M/A calc on S/O is Set.
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        case 0:
                                                            // The chain amounts to taking the larger of
                                                            // AutoBuildLRC and the M/A value. For example,
                                                            // AutoBuildLRC 12 with AutoBuildMALocDef 10 gives
                                                            // 12, and 8 with 10 gives 10. When both are equal,
                                                            // the result is that shared value, zero included.
                                                            if (!item.IsAutoBuildSameLoc)
                                                            {
                                                                if (item.AutoBuildLRC > item.AutoBuildMALocDef)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else if (item.AutoBuildLRC < item.AutoBuildMALocDef)
                                                                {
                                                                    cost = item.AutoBuildMALocDef;
                                                                }
                                                                else if (item.AutoBuildMALocDef == 0)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    cost = item.AutoBuildMALocDef;
                                                                }
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildLRC > item.AutoBuildMALocation)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else if (item.AutoBuildLRC < item.AutoBuildMALocation)
                                                                {
                                                                    cost = item.AutoBuildMALocation;
                                                                }
                                                                else if (item.AutoBuildMALocation == 0)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    cost = item.AutoBuildMALocation;
                                                                }
                                                            }
                                                            break;

                                                        // The main-area level applies the same larger-of
                                                        // rule to AutoBuildLRC and AutoBuildMAMain.
                                                        case 1:
                                                            //If Main Area Average M/A calc on S/O is Set.

                                                            if (item.AutoBuildLRC > item.AutoBuildMAMain)
                                                            {
                                                                cost = item.AutoBuildLRC;
                                                            }
                                                            else if (item.AutoBuildLRC < item.AutoBuildMAMain)
                                                            {
                                                                cost = item.AutoBuildMAMain;
                                                            }
                                                            else if (item.AutoBuildMAMain == 0)
                                                            {
                                                                cost = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                cost = item.AutoBuildMAMain;
                                                            }
                                                            break;

                                                        default:
                                                            cost = item.AutoBuildLRC;
                                                            break;
                                                    }
                                                    break;
                                                // Under GPCalcLPP 3 the M/A value is used whenever
                                                // it is non-zero, and AutoBuildLRC replaces it only
                                                // at zero. For example, M/A 9.50 with AutoBuildLRC
                                                // 12 gives 9.50, while M/A 0 gives 12.
                                                case 3:
                                                    //If Location Setting M/A calc on S/O is Set.
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        case 0:
                                                            // Level 0 again chooses between the default-location
                                                            // and line-location M/A values by
                                                            // IsAutoBuildSameLoc.
                                                            if (!item.IsAutoBuildSameLoc)
                                                            {
                                                                if (item.AutoBuildMALocDef == 0)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    cost = item.AutoBuildMALocDef;
                                                                }
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildMALocation == 0)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    cost = item.AutoBuildMALocation;
                                                                }
                                                            }                                                            
                                                            break;
                                                        case 1:
                                                            //If Main Area M/A calc on S/O is Set.
                                                            if (item.AutoBuildMAMain == 0)
                                                            {
                                                                cost = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                cost = item.AutoBuildMAMain;
                                                            }                                                            
                                                            break;
                                                        default:
                                                            cost = item.AutoBuildLRC;
                                                            break;
                                                    }
                                                    break;
                                                default:
                                                    cost = item.AutoBuildLRC;
                                                    break;
                                            }//GPCalc LPP
                                        }
                                    }
                                    // The derived cost is stored for every line that is neither
                                    // service nor BOM, including the plain GPCalc case.
                                    so.Cost = cost;
                                }
                            }
                            // A per-line salesperson, together with PreviousSalesperson, is set
                            // only when the options enable salesperson per line and the row names
                            // one.
                            if (_defaultOptions.ARSalesPersonLevel)
                            {
                                if (!string.IsNullOrEmpty(item.SalesName))
                                {
                                    so.SalesPerson = item.SalesName;
                                    so.PreviousSalesperson = item.SalesName;
                                }
                            }                            
                            if (Convert.ToString(item.TransactionFieldGUID) != "00000000-0000-0000-0000-000000000000")
                            {
                                so.TransactionFieldGUID = item.TransactionFieldGUID;
                            }
                            else
                            {
                                so.TransactionFieldGUID = Guid.NewGuid();
                            }

                            // The container GUID is copied only when the row has one; otherwise
                            // the entity keeps whatever it was created with.
                            if (item.ContainerItemGUID != null)
                            {
                                so.ContainerItemGUID = item.ContainerItemGUID;
                            }
                            // The line must be added before its margin is calculated, because
                            // GetLineMarginPercentage receives the index of the line just added,
                            // SalesEntities.Count - 1.
                            SalesEntities.Add(so);
                            so.MarginPercentage = GetLineMarginPercentage((SalesEntities.Count - 1));
                        }
                    }
                }
                else
                {
                    // Stored document lines are split into the same three kinds of row as on the
                    // source path: discount tax, delivery cost and grid line.
                    foreach (var item in new List<OrderDocDTEntity>(await _salesDB.GetOrderDocDTData(docNumber, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, DefaultInvLocation)))
                    {
                        if (item.DiscountTax)
                        {

                            // As on the source path, a later discount-tax row overwrites
                            // DiscountVAT.
                            DiscountVAT = isForeign ? item.LineTaxAmtF : item.LineTaxAmt;
                        }
                        else if (item.DelCost) //show the Delivery cost record at the bottom of grid
                        {
                            // Delivery-cost rows go to the delivery-cost list as on the source
                            // path, with the foreign or local price assigned last.
                            DeliveryCostsEntity delCost = new DeliveryCostsEntity();
                            delCost.IsInclude = true; //There is nothing like IsInclude is false. So setting true in case of roles for no changes
                            delCost.PartNumber = item.PartNumber;
                            delCost.PartDescription = item.PartDesc;
                            delCost.BillingMethod = item.BillingMethod;
                            delCost.DeliveryCost = item.PriceEaInc;
                            delCost.TaxCode = item.TaxCode;
                            delCost.DeliveryCost = isForeign ? item.EaIncTaxF : item.PriceEaInc;
                            _deliveryCostViewModel.DeliveryCostList.Add(delCost);
                            continue;

                        }
                        else
                        {
                            // For a stored document the quantities come from the record. OpenQty
                            // comes from QtyRemaining, StockQty and OrigSOQtyStock from StockQty,
                            // and RemainOnSO from StockQtyRemain. Serial tracking is on only for
                            // non-quote types whose item is a serial type, and IsMarginOverride is
                            // set on every line.
                            var so = new SalesEntity
                            {
                                LineNumber = item.LineNo,
                                Number = item.PartNumber,
                                Location = item.Location,
                                Description = item.PartDesc,
                                Qty = item.Qty,
                                SellQty = item.Qty,
                                OpenQty = item.QtyRemaining,
                                Unit = item.Unit,
                                Type = item.Type,
                                Price = isForeign ? item.EaIncTaxF : item.PriceEaInc,
                                OrigPrice = isForeign ? item.EaIncTaxF : item.PriceEaInc,
                                TaxCode = !string.IsNullOrEmpty(item.TaxCode) ? item.TaxCode : string.Empty,
                                Tax = isForeign ? item.LineTaxAmtF : item.LineTaxAmt,
                                Amount = isForeign ? item.TotIncTaxF : item.LineTotInc,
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
                                Discount = isForeign ? item.LineDiscAmtF : item.LineDiscAmt,
                                IsDiscountTAX = false,
                                ProjectName = item.ProjNumber,
                                StockQty = item.StockQty,
                                StockUnit = Convert.ToString(item.SellFromStock),
                                OrigSOQtyStock = item.StockQty,
                                IsInventorySerial = _transactionType != ARSalesType.SalesQuote && item.IsInvSerialType,
                                RemainOnSO = item.StockQtyRemain,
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
                                BillingMethod = item.BillingMethod,
                                IsSerialDimension = item.IsDimensionExist
                            };
                            so.TransactionFieldGUID = Convert.ToString(item.TransactionFieldGUID) != "00000000-0000-0000-0000-000000000000" ? item.TransactionFieldGUID : Guid.NewGuid();
                            // A missing container GUID is replaced here with a new one, whereas
                            // the source path leaves it unset.
                            so.ContainerItemGUID = item.ContainerItemGUID != null ? item.ContainerItemGUID : Guid.NewGuid();
                            // Same deserialisation rule as the source path, using the one
                            // isDeserializeException flag shared across all lines.
                            if (!isDeserializeException)
                            {
                                if (item.TaxObj != null)
                                {
                                    try
                                    {
                                        so.TaxObject = modTxFunctions.TaxObjectDeserialize(item.TaxObj);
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
                            // The per-line salesperson follows the same option and non-empty check
                            // as on the source path.
                            if (_defaultOptions.ARSalesPersonLevel)
                            {
                                if (!string.IsNullOrEmpty(item.SalesName))
                                {
                                    so.SalesPerson = item.SalesName;
                                    so.PreviousSalesperson = item.SalesName;
                                }
                            }                           
                            // Service lines here take BuyoutCost instead of Cost. BOM and other
                            // types follow the same cost rules as the source path.
                            if (so.Type == (int)InventoryTypeEnum.Service)
                            {
                                so.Cost = item.BuyoutCost;
                            }
                            else
                            {
                                if (so.Type == (int)InventoryTypeEnum.BOM)
                                {
                                    so.Cost = item.StandardCost;
                                }
                                else
                                {
                                    decimal cost = default(decimal);
                                    if (!item.IsAutoBuild)
                                    {
                                        cost = item.GPCalc;
                                    }
                                    else
                                    {
                                        if (so.Type == (int)InventoryTypeEnum.Kit)
                                        {
                                            cost = item.AutoBuildSC;
                                        }
                                        else
                                        {
                                            // Same GPCalcLPP and GPCalcInvLevel selection as on
                                            // the source path, so the same inputs give the same
                                            // cost.
                                            switch (_defaultOptions.GPCalcLPP)
                                            {
                                                case 0:
                                                    cost = item.AutoBuildLRC;
                                                    break;
                                                case 1:
                                                    cost = item.AutoBuildSC;
                                                    break;
                                                case 2:
                                                    //If Location Average M/A calc on S/O is Set.
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        case 0:
                                                            if (!item.IsAutoBuildSameLoc)
                                                            {
                                                                if (item.AutoBuildLRC > item.AutoBuildMALocDef)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else if (item.AutoBuildLRC < item.AutoBuildMALocDef)
                                                                {
                                                                    cost = item.AutoBuildMALocDef;
                                                                }
                                                                else if (item.AutoBuildMALocDef == 0)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    cost = item.AutoBuildMALocDef;
                                                                }
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildLRC > item.AutoBuildMALocation)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else if (item.AutoBuildLRC < item.AutoBuildMALocation)
                                                                {
                                                                    cost = item.AutoBuildMALocation;
                                                                }
                                                                else if (item.AutoBuildMALocation == 0)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    cost = item.AutoBuildMALocation;
                                                                }
                                                            }
                                                            break;

                                                        case 1:
                                                            //If Main Area Average M/A calc on S/O is Set.

                                                            if (item.AutoBuildLRC > item.AutoBuildMAMain)
                                                            {
                                                                cost = item.AutoBuildLRC;
                                                            }
                                                            else if (item.AutoBuildLRC < item.AutoBuildMAMain)
                                                            {
                                                                cost = item.AutoBuildMAMain;
                                                            }
                                                            else if (item.AutoBuildMAMain == 0)
                                                            {
                                                                cost = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                cost = item.AutoBuildMAMain;

                                                            }
                                                            break;

                                                        default:
                                                            cost = item.AutoBuildLRC;
                                                            break;
                                                    }
                                                    break;
                                                case 3:
                                                    //If Location Setting M/A calc on S/O is Set.
                                                    switch (_defaultOptions.GPCalcInvLevel)
                                                    {
                                                        case 0:
                                                            if (!item.IsAutoBuildSameLoc)
                                                            {
                                                                if (item.AutoBuildMALocDef == 0)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    cost = item.AutoBuildMALocDef;
                                                                }
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildMALocation == 0)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    cost = item.AutoBuildMALocation;
                                                                }
                                                            }
                                                            break;
                                                        case 1:
                                                            //If Main Area M/A calc on S/O is Set.
                                                            if (item.AutoBuildMAMain == 0)
                                                            {
                                                                cost = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                cost = item.AutoBuildMAMain;
                                                            }
                                                            break;
                                                        default:
                                                            cost = item.AutoBuildLRC;
                                                            break;
                                                    }
                                                    break;
                                                default:
                                                    cost = item.AutoBuildLRC;
                                                    break;
                                            }//GPCalc LPP
                                        }
                                    }
                                    so.Cost = cost;
                                }
                            }

                            // In this branch, every line is added to the grid once its cost is
                            // set.
                            SalesEntities.Add(so);
                            // The margin is again computed from the index of the line just added,
                            // so the Add must stay before this call.
                            so.MarginPercentage = GetLineMarginPercentage((SalesEntities.Count - 1));
                        }
                    }
                }
                // Dimension profiles from any earlier document are cleared before the ones for
                // this document are rebuilt below.
                if (DimensionsList != null && DimensionsList.Count > 0)
                {
                    DimensionsList.Clear();
                }

                // Image entries are counted per line by matching the part number. For example,
                // three entries equal to a line's number give that line an ImageCount of 3.
                var imgCount = await _salesDB.GetInventoryImageCount();
                List<string> imageCountList = new List<string>(imgCount);

                // These are the dimension rows for the document, matched to grid lines by line
                // number in the loop.
                var dimList = await _salesDB.GetDimensionList(docNumber);
                List<InvoiceDocDimensionsEntity> dimensionList = new List<InvoiceDocDimensionsEntity>(dimList);

                foreach (var item in SalesEntities)
                {
                    if (IsSalesFreeHandQuotes)
                    {
                        // Stock is checked only for stock-type lines on a new free-hand sale, and
                        // only when the unavailable-on-hand option is not None.
                        if (_transactionType == ARSalesType.SalesFreeHand && _soUnavailableOnHand != SOUnavailableEnum.None)
                        {
                            //Avoid for non stock item validation
                            if (item.Type == (int)InventoryTypeEnum.Stock)
                            {
                                decimal stockAvail = default(decimal);
                                try
                                {
                                    string stockNumber = item.Number;
                                    string locationNumber = item.Location;

                                    // If the availability lookup throws, the stock counts as zero
                                    // available, so any positive stock quantity is then short.
                                    stockAvail = await _salesDB.GetStockAvail(stockNumber, locationNumber, false);
                                }
                                catch (Exception)
                                {
                                    stockAvail = 0;
                                }

                                // For example, 5 available against a StockQty of 7 leaves -2,
                                // which triggers the message or the restriction below.
                                var remainingStock = stockAvail - item.StockQty;
                                if (remainingStock < 0)
                                {
                                    // With InformMessage the user is asked a Yes/No question.
                                    // Answering No overwrites the line's Qty; the line stays in
                                    // the grid.
                                    if (_soUnavailableOnHand == SOUnavailableEnum.InformMessage)
                                    {
                                        var response = System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.StockNotAvailableMessage,
                                    item.Number + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay),
                                    SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question);

                                        if (response == System.Windows.Forms.DialogResult.No)
                                        {
                                            if (_transactionType == ARSalesType.Quote || _transactionType == ARSalesType.PickList)
                                            {
                                                item.Qty = -1;
                                            }
                                            else
                                            {
                                                item.Qty = 1;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // RestrictSave throws, which leaves the loop and reaches
                                        // the outer handler, where the error is shown and the form
                                        // cleared. The message names the part and either Lay-By or
                                        // Sales Order.
                                        if (_soUnavailableOnHand == SOUnavailableEnum.RestrictSave)
                                        {
                                            if (_transactionType == ARSalesType.LayBy)
                                            {
                                                throw new InvalidUserOperationException(string.Format(ExceptionMessage.SystemAdminTransactionCancelled, item.Number, "Lay-By"));
                                            }
                                            throw new InvalidUserOperationException(string.Format(ExceptionMessage.SystemAdminTransactionCancelled, item.Number, "Sales Order"));
                                        }
                                    }
                                }
                            }
                        }
                    }

                    item.ImageCount = imageCountList.Where(p => p == item.Number).Count();
                    // This is overwritten on each pass, so after the loop it reflects only the
                    // last line in the grid.
                    IsViewImagesEnabled = item.ImageCount > 0 ? true : false;

                    var dimensionValue = default(InvoiceDocDimensionsEntity);
                    // Only the first dimension row whose DocLineNo equals the line's number is
                    // used.
                    if (dimensionList != null)
                    {
                        dimensionValue = dimensionList.Where(x => x.DocLineNo == item.LineNumber).FirstOrDefault();
                    }
                    if (dimensionValue != null)
                    {
                        // A new DimensionGUID ties the line to its profile through DocGUID. Each
                        // profile built here holds a single DimensionsEntity.
                        item.DimensionGUID = Guid.NewGuid();
                        LineDimensionProfileEntity dimProfile = new LineDimensionProfileEntity();
                        dimProfile.DocGUID = item.DimensionGUID;
                        DimensionsEntity dimensions = new DimensionsEntity()
                        {
                            LineNo = dimensionValue.DimLineNo,
                            ColNo = dimensionValue.DimColNo,
                            Value = dimensionValue.Value,
                            ColHeading = dimensionValue.DimColHeading,
                            Visible = dimensionValue.IsVisible,
                            AllowEditing = dimensionValue.IsAllowEditing
                        };
                        dimProfile.ProfileItems.Add(dimensions);
                        DimensionsList.Add(dimProfile);
                    }
                }

                // Margin totals are calculated over all lines after their costs and line margins
                // are set, using the loaded exchange value.
                TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList(), TaxCodes, ExchangeValue, false, WSTransactionType.Invoice);
                InvoiceOrderDocDTSerialEntity serialOrderDocDTData = new InvoiceOrderDocDTSerialEntity();
                // Serial numbers are loaded for non-quote types only.
                if (_transactionType != ARSalesType.SalesQuote)
                {
                    bool isSerialNumber = false;

                    // Lines are walked by position, and the zero-based position is what
                    // GetOrderDocDTSerialData receives as the line identifier. Each serial line
                    // gets a fresh list that holds at most one serial record.
                    for (int third = 0; third < SalesEntities.Count; third++)
                    {
                        if (SalesEntities.ElementAt(third).IsInventorySerial)
                        {
                            _serialNumbers = new List<SerialNumberEntity>();
                            _serialNumber = new SerialNumberEntity();

                            serialOrderDocDTData = await _salesDB.GetOrderDocDTSerialData(docNumber, third);
                            if (serialOrderDocDTData != null)
                            {
                                _serialNumber.LineNumber = third;
                                _serialNumber.SerialNumber = serialOrderDocDTData.SerialNumber;
                                _serialNumber.Location = SalesEntities.ElementAt(third).Location;
                                _serialNumber.Quantity = serialOrderDocDTData.Qty;
                                _serialNumber.Unit = serialOrderDocDTData.Unit;
                                _serialNumber.IsExpiryDateExists = serialOrderDocDTData.IsExpiryDate;
                                // The expiry date is converted only when the record says it has
                                // one.
                                if (serialOrderDocDTData.IsExpiryDate)
                                {
                                    _serialNumber.ExpiryDate = Convert.ToDateTime(serialOrderDocDTData.ExpiryDate);
                                }
                                _serialNumber.SerialLotType = serialOrderDocDTData.SerialLotType;
                                _serialNumber.IsDimensionExists = serialOrderDocDTData.IsDimensionExist;
                                _serialNumber.Dimension = serialOrderDocDTData.Dimension;
                                _serialNumbers.Add(_serialNumber);   
                            }

                            // A line that received a record is marked Assigned and carries the
                            // list in UserData. A serial line with dimensions but no record is
                            // marked Unassigned. A serial line without dimensions and with no
                            // record keeps its SerialOrLot unchanged.
                            if (_serialNumbers.Count > 0)
                            {
                                if (!SalesEntities.ElementAt(third).IsSerialDimension)
                                {
                                    isSerialNumber = true;
                                }
                                SalesEntities.ElementAt(third).UserData = _serialNumbers;
                                SalesEntities.ElementAt(third).SerialOrLot = "Assigned";
                            }
                            else if (SalesEntities.ElementAt(third).IsInventorySerial && SalesEntities.ElementAt(third).IsSerialDimension)
                            {
                                SalesEntities.ElementAt(third).SerialOrLot = "Unassigned";
                            }
                        }
                    }
                    // The serial/lot column is shown when at least one assigned line is not a
                    // dimension line. Nothing here hides it again.
                    if (isSerialNumber)
                    {
                        IsSerialOrLotVisible = true;
                    }
                }

                // Credit requests show the credit-note reason and hide the bookmark checkbox; all
                // other documents show the bookmark.
                if (!string.IsNullOrEmpty(DocNumber) && DocNumber.StartsWith("CR"))
                {
                    DocumentType = "CREDIT REQUEST";
                    IsCreditNoteReasonVisible = true;
                    IsBookMarkChkVisible = false;
                }
                else
                {
                    IsBookMarkChkVisible = true;
                }

                // Stored documents are locked once loaded. New free-hand and quote documents
                // instead go through the adjust steps below.
                if (!IsSalesFreeHandQuotes)
                {
                    LockDownAfterRecord();
                }
                else
                {
                    if (_transactionType != ARSalesType.SalesQuote)
                    {
                        // Dimension lines refresh their serial numbers by grid position, except on
                        // sales quotes.
                        for (int third = 0; third < SalesEntities.Count; third++)
                        {
                            if (SalesEntities.ElementAt(third).IsSerialDimension)
                            {
                                RefreshSerialNumbers(third);
                            }
                        }
                    }

                    // Adjust mode is enabled and the document is marked posted before
                    // AdjustDocumentClick runs.
                    IsAdjustEnabled = true;
                    IsPosted = true;
                    // Tax objects are rebuilt here when any line failed to deserialise.
                    // ReCalcuateTaxObject runs again after _isLoading is lowered.
                    if (isDeserializeException)
                    {
                        ReCalcuateTaxObject();
                    }
                    AdjustDocumentClick();
                    // The store from the source header is applied after AdjustDocumentClick so
                    // that it is the final selection. With no store, the selection is null.
                    if (storeNumber!= string.Empty)
                    {
                        DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == storeNumber).FirstOrDefault(); 
                    }
                    else
                    {
                        DeliveryLocationSelected = null;
                    }


                    // Adjust mode ends once the new document has been set up.
                    IsAdjustingInv = false;
                }
                // Changing the customer follows the current user's permission for sales orders or
                // for sales quotes. Every other type disables it.
                if (_transactionType == ARSalesType.SalesFreeHand)
                {
                    IsChangeCustomerEnabled = CommonProperties.PL_oCurrentUser.ARChangeCustOnSO;
                }
                else if (_transactionType == ARSalesType.SalesQuote)
                {
                    IsChangeCustomerEnabled = CommonProperties.PL_oCurrentUser.ARChangeCustOnSQ;
                }
                else
                {
                    IsChangeCustomerEnabled = false;
                }

                // A cleared document cannot have files or lines removed.
                if (isDocCleared)
                {
                    IsFileRemovedEnabled = false;
                    IsRemoveEnabled = false;
                }

                // When there are lines, focus moves to the Location cell of the first row.
                if (SalesEntities.Count > 0)
                {
                    FocusedGridCell(0, SalesFieldName.Location.GetDescriptionAttribute(true));
                }

                // For stored documents the delivery location is taken from ShipDescription. The
                // selected delivery method is saved first and restored after
                // RetrieveCustomerLocation and the location change, so those steps cannot leave a
                // different method selected. _isSPIgnore is raised for the whole block and lowered
                // in finally.
                if (!IsSalesFreeHandQuotes)
                {
                    string selectedMethod=string.Empty;
                    try
                    {
                        _isSPIgnore = true;
                        try
                        {
                            selectedMethod = SelectedDeliveryMethod;
                        }
                        catch (Exception)
                        {
                        }
                        RetrieveCustomerLocation();
                        // The text before the first newline is used as the location name. If there
                        // is no newline, IndexOf returns -1 and Substring throws, and the catch
                        // then selects the first delivery location.
                        string deliveryInfo = ShipDescription.Substring(0, ShipDescription.IndexOf(Environment.NewLine));
                        DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == deliveryInfo).FirstOrDefault();
                        SelectedDeliveryMethod = selectedMethod;
                    }
                    catch (Exception)
                    {
                        DeliveryLocationSelected = DeliveryLocationList.FirstOrDefault();
                        SelectedDeliveryMethod = selectedMethod;
                    }
                    finally
                    {
                        _isSPIgnore = false;
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure during loading shows the error, clears the form and reloads revision
                // details. The steps after the try block still run.
                _isDontCalcTotals = false;
                ErrorDialog.ShowDialog(ex, false);
                ClearForm(true);
                GetRevisionDetails();
            }
            // These steps run on both success and failure: customer settings first, then terms
            // (kept only if present in TermsList), then totals and the customer description.
            RetrieveCustomerSettings();
            if (TermsList != null && TermsList.Count > 0)
            {
                SelectedTerms = TermsList.Contains(terms) ? terms : null;
            }

            // Totals are calculated once here, after all lines, discounts and the delivery cost
            // are in place.
            CalcTotals();
            GetCustomerDescription();

            // _isLoading is lowered before the deferred tax recalculation. On the free-hand path a
            // failed deserialisation means ReCalcuateTaxObject has already run once, and it runs
            // again here.
            _isLoading = false;
            if (isDeserializeException)
            {
                ReCalcuateTaxObject();
            }

            // Lowered last, after every field, total and tax object has been set.
            IsLoadingOrConverting = false;
        }

    }
}
