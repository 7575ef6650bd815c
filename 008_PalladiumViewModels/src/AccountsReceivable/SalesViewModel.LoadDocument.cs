/*
 * Loads a stored sales document into the view model along one of two paths. Free-hand quote
 * conversion (IsSalesFreeHandQuotes) reads the quote through GetOrderDocQ and GetOrderDocDT;
 * otherwise a saved order is read through GetOrderDocData and GetOrderDocDTData. Header values
 * fill view-model properties, and each ordinary row becomes a SalesEntity with a computed cost and
 * margin, while delivery-cost and discount-tax rows go elsewhere. Dimension, image, stock and
 * serial data are then attached per line, and the form is either locked or put into adjust mode.
 * Errors inside the main try are shown and the form cleared, and the final totals and customer
 * steps run either way.
 */
using DevExpress.Data;
using DevExpress.Mvvm;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.PivotGrid;
using GalaSoft.MvvmLight.Ioc;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Model;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Runtime.Serialization;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Public Method
        /// <summary>
        /// Load document header and line data
        /// </summary>
        /// <param name="docNumber"></param>
        public async void LoadDocument(string docNumber)
        {
            // Runs before the loading flags are raised and outside the try block, so anything it
            // throws is not handled by the catch at the end of this method. Because the method is
            // async void, callers cannot await it; IsLoadingOrConverting and _isLoading are the
            // only signals here that a load is in progress.
            SetAttachedFiles(docNumber);

            // Set when a line's stored tax object fails with the CastInt32ToStringError message.
            // Once true, later lines skip deserialization, and ReCalcuateTaxObject is called near
            // the end of the method.
            bool isDeserializeException = false;
            // Taken from the header and used for every amount read afterwards: when true, each
            // total, discount, price and tax comes from the foreign-currency field instead of the
            // base one.
            bool isForeign = false;
            // Copied from the header's IsCleared; when true, the file-removal and remove actions
            // are disabled after the lines are loaded.
            bool isDocCleared = false;
            // Holds the header's term code until after RetrieveCustomerSettings has run, which is
            // when it is matched against TermsList.
            string terms = string.Empty;
            try
            {
                string nextNumber;
                // Both loading flags stay raised until the closing lines of the method, which run
                // whether or not the try block succeeded.
                IsLoadingOrConverting = true;
                _isLoading = true;
                _isOverDueMessage = false;
                ResetDateCombo();
                // Raised before any amount property is assigned; within this method it is lowered
                // again only in the catch block.
                _isDontCalcTotals = true;

                // Captured in the free-hand path and used later to reselect the delivery location
                // after AdjustDocumentClick has run.
                string storeNumber = string.Empty;
                // A new empty collection replaces the previous one, so lines from a document shown
                // earlier are not mixed with the ones added below.
                SalesEntities = new System.Collections.ObjectModel.ObservableCollection<SalesEntity>();

                // Free-hand quote conversion: IsPosted stays false while the header and lines are
                // read, and is set to true again just before AdjustDocumentClick further down.
                if (this.IsSalesFreeHandQuotes)
                {
                    this.IsPosted = false;
                    // Converting into a sales order or lay-by gets a freshly issued document
                    // number. A quote keeps the number passed in, and any other type leaves
                    // DocNumber as it was.
                    if (this._transactionType == ARSalesType.SO || this._transactionType == ARSalesType.LB)
                    {
                        nextNumber = await GetNextDocNumber(0);
                        DocNumber = nextNumber;
                    }
                    else if (this._transactionType == ARSalesType.SQ)
                    {
                        this.DocNumber = docNumber;
                    }

                    // Only DocumentNumber is filled in, so the search is keyed on the quote
                    // number. The documents it returns are handed to SaveDocumentData together
                    // with the current _tempGuid.
                    DocumentEntity freeHandDoc = new DocumentEntity();
                    freeHandDoc.DocumentNumber = docNumber;
                    var documents = new List<DocumentEntity>(await this._freehandQuotesDB.DocumentsSearch(freeHandDoc));

                    await this._salesDB.SaveDocumentData(documents, _tempGuid);
                }
                else
                {
                    // The non-free-hand path treats the document as already saved;
                    // LockDownAfterRecord is applied to it once the lines are loaded.
                    this.IsPosted = true;
                }


                if (this.IsSalesFreeHandQuotes)
                {
                    // A null result leaves every header property as it was, and the method still
                    // goes on to load lines for the same number.
                    OrderDocEntity orderDoc = await this._salesDB.GetOrderDocQ(docNumber);

                    if (orderDoc != null)
                    {
                        // Only the OrdFQDocID prefix is checked here. The document type is checked
                        // again against DocNumber after the lines are loaded.
                        if (orderDoc.OrdFQDocID.StartsWith("CR"))
                        {
                            DocumentType = "CREDIT REQUEST";
                        }

                        // If assigning the stored required date throws, the picker's range is
                        // widened to admit it. MaxRequiredDate is raised only when it lies before
                        // the date, MinRequiredDate is set to the date, and the assignment is
                        // retried. A second failure reaches the outer catch.
                        try
                        {
                            RequiredDatePicker = orderDoc.Required;
                        }
                        catch (Exception)
                        {
                            if (this.MaxRequiredDate < orderDoc.Required)
                            {
                                this.MaxRequiredDate = orderDoc.Required;
                            }

                            this.MinRequiredDate = orderDoc.Required;
                            this.RequiredDatePicker = orderDoc.Required;
                        }

                        isForeign = orderDoc.IsForeign;
                        CustName = orderDoc.CustomerName;
                        CustDesc = orderDoc.SoldTo;
                        ShipDescription = orderDoc.ShipTo;
                        // An empty stored reference falls back to the document number, so the
                        // field shows the quote number in that case.
                        Reference = orderDoc.Reference.Length > 0 ? orderDoc.Reference : docNumber;
                        // Example: a foreign document with SubTotalForeign 100 and VATForeign 15
                        // shows SubTotal 100 and VAT 15, whatever the base-currency fields hold.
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
                        // Stored notes pass through GetPlainTestFromReachEdit before they are
                        // shown.
                        Notes = GetPlainTestFromReachEdit(orderDoc.Notes);
                        isDocCleared = orderDoc.IsCleared;
                        if (!string.IsNullOrEmpty(orderDoc.SalesName))
                        {
                            // The stored salesperson is kept only when the list exists and
                            // contains the name; otherwise the selection becomes null. An empty
                            // stored name leaves the selection untouched.
                            SelectedSalesPerson = SalesPersonsList != null ? SalesPersonsList.Contains(orderDoc.SalesName) ? orderDoc.SalesName : null : null;
                        }
                        AdditionalInfo = orderDoc.AdditionalInfo;
                        // ExchangeValue is read again later by CalcMarginTotals when the overall
                        // margin is computed.
                        ExchangeValue = orderDoc.ExchangeRate;
                        terms = orderDoc.Term;
                        // Departments are matched on their first four characters against the
                        // stored number as text. For example, Dept 1020 matches an entry starting
                        // "1020". Only a number whose text has exactly four characters can match,
                        // and entries shorter than four characters are skipped. Because the loop
                        // does not stop, the last matching entry wins. A null or zero Dept selects
                        // the first department instead.
                        if (orderDoc.Dept != null && orderDoc.Dept != 0)
                        {
                            foreach (string departmentName in this.DepartmentList)
                            {
                                if (departmentName.ToString().Length >= 4)
                                {
                                    if (departmentName.Substring(0, 4) == System.Convert.ToString(orderDoc.Dept))
                                    {
                                        this.SelectedDepartment = departmentName;
                                    }
                                }
                            }
                        }
                        else
                        {
                            if (this.DepartmentList != null)
                            {
                                this.SelectedDepartment = this.DepartmentList.FirstOrDefault();
                            }
                        }
                        // Each FieldDataList entry holds the allowed values for one optional
                        // field. A stored value that is not among them becomes null, and the
                        // result is written both to the OptionalField property and to the same
                        // slot of SelectedFieldDataList.
                        if (this.FieldDataList != null)
                        {
                            SelectedFieldDataList[0] = this.OptionalField0 = FieldDataList[0].Contains(orderDoc.Field1) ? orderDoc.Field1 : null;
                            SelectedFieldDataList[1] = this.OptionalField1 = FieldDataList[1].Contains(orderDoc.Field2) ? orderDoc.Field2 : null;
                            SelectedFieldDataList[2] = this.OptionalField2 = FieldDataList[2].Contains(orderDoc.Field3) ? orderDoc.Field3 : null;
                            SelectedFieldDataList[3] = this.OptionalField3 = FieldDataList[3].Contains(orderDoc.Field4) ? orderDoc.Field4 : null;
                            SelectedFieldDataList[4] = this.OptionalField4 = FieldDataList[4].Contains(orderDoc.Field5) ? orderDoc.Field5 : null;
                            SelectedFieldDataList[5] = this.OptionalField5 = FieldDataList[5].Contains(orderDoc.Field6) ? orderDoc.Field6 : null;
                            SelectedFieldDataList[6] = this.OptionalField6 = FieldDataList[6].Contains(orderDoc.Field7) ? orderDoc.Field7 : null;
                            SelectedFieldDataList[7] = this.OptionalField7 = FieldDataList[7].Contains(orderDoc.Field8) ? orderDoc.Field8 : null;
                            SelectedFieldDataList[8] = this.OptionalField8 = FieldDataList[8].Contains(orderDoc.Field9) ? orderDoc.Field9 : null;
                            SelectedFieldDataList[9] = this.OptionalField9 = FieldDataList[9].Contains(orderDoc.Field10) ? orderDoc.Field10 : null;
                            SelectedFieldDataList[10] = this.OptionalField10 = FieldDataList[10].Contains(orderDoc.Field11) ? orderDoc.Field11 : null;
                            SelectedFieldDataList[11] = this.OptionalField11 = FieldDataList[11].Contains(orderDoc.Field12) ? orderDoc.Field12 : null;
                        }
                        // _isDiscountSetOnCust is true only while the DiscountPercent setter runs
                        // for the stored value, and is reset straight after. A percentage of zero
                        // or less leaves DiscountPercent unchanged.
                        if (orderDoc.DiscountPercentage > 0)
                        {
                            _isDiscountSetOnCust = true;
                            DiscountPercent = orderDoc.DiscountPercentage;
                            _isDiscountSetOnCust = false;
                        }

                        // _overAllDisc is stored even when the percentage is zero, unlike
                        // DiscountPercent above.
                        _overAllDisc = orderDoc.DiscountPercentage;

                        Discount = !isForeign ? orderDoc.DiscountAmount : orderDoc.DiscountAmountForeign;
                        if (!string.IsNullOrEmpty(orderDoc.StatusTypeCode))
                        {
                            // Picks the first status type whose code equals the stored one, or
                            // null when none matches. An empty stored code leaves the selection as
                            // it was.
                            SelectedStatusType = StatusTypeList.Where(a => a.StatusTypeCode == orderDoc.StatusTypeCode).Count() > 0 ?
                            StatusTypeList.Where(a => a.StatusTypeCode == orderDoc.StatusTypeCode).FirstOrDefault() : null;
                        }
                        // Weights are loaded only when processing documents are activated;
                        // otherwise the current Weight and Volumetric values remain.
                        if (DefaultOptions.ActivateProcessingDocument)
                        {
                            Weight = orderDoc.TotalWeight;
                            Volumetric = orderDoc.VolumetricWeight;
                        }

                        DeliveryCost = !isForeign
                            ? orderDoc.DeliveryCost
                            : orderDoc.DeliveryCostForeign;

                        // An unknown delivery method code becomes null. When the code is empty or
                        // the list is missing, the current selection is kept, whereas the
                        // saved-order path clears it first.
                        if (IsDeliveryMethodVisible && DeliveryMethodList != null && !string.IsNullOrEmpty(orderDoc.DelMethodCode))
                        {
                            SelectedDeliveryMethod = DeliveryMethodList.Contains(orderDoc.DelMethodCode) ? orderDoc.DelMethodCode : null;
                        }

                        // Any exception here, for example from a missing DeliveryLocationList, is
                        // swallowed and the previous delivery location stays selected. Otherwise
                        // the first location whose name equals the store number is chosen, or null
                        // when none does.
                        try
                        {
                            if (!string.IsNullOrEmpty(orderDoc.StoreNumber))
                            {
                                storeNumber = orderDoc.StoreNumber;
                                this.DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == orderDoc.StoreNumber).FirstOrDefault();
                            }
                            else
                            {
                                this.DeliveryLocationSelected = null;
                            }

                        }
                        catch (Exception)
                        {
                        }
                        // A null or empty EDI value is stored as string.Empty.
                        if (!string.IsNullOrEmpty(orderDoc.EDI))
                        {
                            EDI = orderDoc.EDI;
                        }
                        else
                        {
                            EDI = string.Empty;
                        }
                    }
                }
                else
                {
                    // Saved-order path: the header comes from GetOrderDocData. A null result
                    // leaves the header untouched, but lines are still requested below.
                    var orderDocData = await this._salesDB.GetOrderDocData(docNumber);
                    if (orderDocData != null)
                    {
                        DocNumber = orderDocData.DocumentNumber;
                        // _tempGuid takes the document number here, while the free-hand path
                        // passes its existing _tempGuid to SaveDocumentData.
                        _tempGuid = orderDocData.DocumentNumber;

                        // The prefix of the stored number picks the label; a number with none of
                        // these three prefixes leaves DocumentType unchanged.
                        if (orderDocData.DocumentNumber.StartsWith("CR"))
                        {
                            DocumentType = "CREDIT REQUEST";
                        }
                        else if (orderDocData.DocumentNumber.StartsWith("SO"))
                        {
                            DocumentType = "SALES ORDER";
                        }
                        else if (orderDocData.DocumentNumber.StartsWith("LB"))
                        {
                            DocumentType = "LAY-BY";
                        }
                        // Only the saved-order path copies the journal date; a free-hand
                        // conversion keeps the current DocumentDate.
                        DocumentDate = orderDocData.JournalDate;
                        // Unlike the free-hand path, this assignment has no fallback when the
                        // picker rejects the date, so a failure goes to the outer catch.
                        RequiredDatePicker = orderDocData.Required;
                        CustName = orderDocData.CustomerName;
                        isForeign = orderDocData.IsForeign;
                        CustDesc = orderDocData.SoldTo;
                        ShipDescription = orderDocData.ShipTo;
                        // The stored reference is used as is, with no fallback to the document
                        // number.
                        Reference = orderDocData.Reference;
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

                        Notes = GetPlainTestFromReachEdit(orderDocData.Notes);
                        isDocCleared = orderDocData.IsCleared;
                        if (!string.IsNullOrEmpty(orderDocData.SalesName))
                        {
                            // Kept only when SalesPersonsList contains the stored name, otherwise
                            // null.
                            this.SelectedSalesPerson = SalesPersonsList.Contains(orderDocData.SalesName) ? orderDocData.SalesName : null;
                        }

                        AdditionalInfo = orderDocData.AdditionalInfo;
                        ExchangeValue = orderDocData.ExchangeRate;
                        terms = orderDocData.Term;

                        // Same four-character department matching as in the free-hand path. The
                        // last department whose first four characters equal the stored number's
                        // text is selected, and a null or zero Dept selects the first entry.
                        if (orderDocData.Dept != null && orderDocData.Dept != 0)
                        {
                            foreach (string departmentName in this.DepartmentList)
                            {
                                if (departmentName.ToString().Length >= 4)
                                {
                                    if (departmentName.Substring(0, 4) == System.Convert.ToString(orderDocData.Dept))
                                    {
                                        this.SelectedDepartment = departmentName;
                                    }
                                }
                            }
                        }
                        else
                        {
                            if (this.DepartmentList != null)
                            {
                                this.SelectedDepartment = this.DepartmentList.FirstOrDefault();
                            }
                        }
                        // Fields 1 to 12 are checked against their allowed-value lists, and a null
                        // list or an unlisted value gives null. Fields 13 and 14 are copied
                        // without checking, and their slots in SelectedFieldDataList receive their
                        // ToString text.
                        if (this.FieldDataList != null)
                        {
                            SelectedFieldDataList[0] = this.OptionalField0 = FieldDataList[0] != null ? FieldDataList[0].Contains(orderDocData.Field1) ? orderDocData.Field1 : null : null;
                            SelectedFieldDataList[1] = this.OptionalField1 = FieldDataList[1] != null ? FieldDataList[1].Contains(orderDocData.Field2) ? orderDocData.Field2 : null : null;
                            SelectedFieldDataList[2] = this.OptionalField2 = FieldDataList[2] != null ? FieldDataList[2].Contains(orderDocData.Field3) ? orderDocData.Field3 : null : null;
                            SelectedFieldDataList[3] = this.OptionalField3 = FieldDataList[3] != null ? FieldDataList[3].Contains(orderDocData.Field4) ? orderDocData.Field4 : null : null;
                            SelectedFieldDataList[4] = this.OptionalField4 = FieldDataList[4] != null ? FieldDataList[4].Contains(orderDocData.Field5) ? orderDocData.Field5 : null : null;
                            SelectedFieldDataList[5] = this.OptionalField5 = FieldDataList[5] != null ? FieldDataList[5].Contains(orderDocData.Field6) ? orderDocData.Field6 : null : null;
                            SelectedFieldDataList[6] = this.OptionalField6 = FieldDataList[6] != null ? FieldDataList[6].Contains(orderDocData.Field7) ? orderDocData.Field7 : null : null;
                            SelectedFieldDataList[7] = this.OptionalField7 = FieldDataList[7] != null ? FieldDataList[7].Contains(orderDocData.Field8) ? orderDocData.Field8 : null : null;
                            SelectedFieldDataList[8] = this.OptionalField8 = FieldDataList[8] != null ? FieldDataList[8].Contains(orderDocData.Field9) ? orderDocData.Field9 : null : null;
                            SelectedFieldDataList[9] = this.OptionalField9 = FieldDataList[9] != null ? FieldDataList[9].Contains(orderDocData.Field10) ? orderDocData.Field10 : null : null;
                            SelectedFieldDataList[10] = this.OptionalField10 = FieldDataList[10] != null ? FieldDataList[10].Contains(orderDocData.Field11) ? orderDocData.Field11 : null : null;
                            SelectedFieldDataList[11] = this.OptionalField11 = FieldDataList[11] != null ? FieldDataList[11].Contains(orderDocData.Field12) ? orderDocData.Field12 : null : null;
                            this.OptionalField12 = orderDocData.Field13;
                            this.OptionalField13 = orderDocData.Field14;
                            SelectedFieldDataList[12] = orderDocData.Field13.ToString();
                            SelectedFieldDataList[13] = orderDocData.Field14.ToString();
                        }

                        // The flag brackets only the DiscountPercent assignment, as in the
                        // free-hand path. The discount amount below comes from the foreign field
                        // when isForeign is true.
                        if (orderDocData.DiscountPercentage > 0)
                        {
                            _isDiscountSetOnCust = true;
                            DiscountPercent = orderDocData.DiscountPercentage;
                            _isDiscountSetOnCust = false;
                        }

                        _overAllDisc = orderDocData.DiscountPercentage;
                        Discount = !isForeign ? orderDocData.DiscountAmount : orderDocData.DiscountAmountForeign;
                        // Records the free-hand quote number the order refers to, when the order
                        // has one.
                        if (!string.IsNullOrEmpty(orderDocData.OrdFQDocID))
                        {
                            SalesFQDocNumber = orderDocData.OrdFQDocID;
                        }
                        if (!string.IsNullOrEmpty(orderDocData.StatusTypeCode))
                        {
                            SelectedStatusType = StatusTypeList.Where(a => a.StatusTypeCode == orderDocData.StatusTypeCode).Count() > 0 ?
                            StatusTypeList.Where(a => a.StatusTypeCode == orderDocData.StatusTypeCode).FirstOrDefault() : null;
                        }

                        // The bookmark state is restored only in the saved-order path.
                        IsBookmarkChecked = orderDocData.Bookmark;
                        // The credit-note reason is kept only when CreditNoteReasonList contains
                        // it; otherwise it becomes null.
                        if (!string.IsNullOrEmpty(orderDocData.CNReasonCode))
                        {
                            SelectedCreditNote = CreditNoteReasonList.Contains(orderDocData.CNReasonCode) ? orderDocData.CNReasonCode : null;
                        }
                        IsRepairChecked = orderDocData.IsRepair && orderDocData.IsRepair;

                        // The selection is cleared first, so in this path a missing or unknown
                        // code leaves no delivery method chosen.
                        if (IsDeliveryMethodVisible)
                        {
                            this.SelectedDeliveryMethod = null;
                            if (DeliveryMethodList != null && !string.IsNullOrEmpty(orderDocData.DelMethodCode))
                            {
                                SelectedDeliveryMethod = DeliveryMethodList.Contains(orderDocData.DelMethodCode) ? orderDocData.DelMethodCode : null;
                            }
                        }

                        // In this path the volumetric value comes from TotalVolWeight, while the
                        // free-hand header uses VolumetricWeight.
                        if (DefaultOptions.ActivateProcessingDocument)
                        {
                            Weight = orderDocData.TotalWeight;
                            Volumetric = orderDocData.TotalVolWeight;
                        }

                        DeliveryCost = !isForeign ? orderDocData.DeliveryCost : orderDocData.DeliveryCostForeign;

                        // Exceptions are swallowed so that a missing location list does not stop
                        // the load. The delivery location is set again at the end of the method
                        // from ShipDescription.
                        try
                        {
                            if (!string.IsNullOrEmpty(orderDocData.StoreNumber))
                            {
                                this.DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == orderDocData.StoreNumber).FirstOrDefault();
                            }
                            else
                            {
                                this.DeliveryLocationSelected = null;
                            }


                        }
                        catch (Exception)
                        {

                        }
                        if (!string.IsNullOrEmpty(orderDocData.EDI))
                        {
                            EDI = orderDocData.EDI;
                        }
                        else
                        {
                            EDI = string.Empty;
                        }
                    }
                }

                // Runs after the header is loaded and before the lines, in both paths.
                GetRevisionDetails();

                if (this.IsSalesFreeHandQuotes)
                {
                    // The costing options are passed to the query and read again by the cost
                    // switch below, so both use the same GPCalcInvLevel and GPCalcLPP settings.
                    List<OrderDocDTEntity> orderDocData = new List<OrderDocDTEntity>(await this._salesDB.GetOrderDocDT(docNumber, DefaultOptions.GPCalcInvLevel, DefaultOptions.GPCalcLPP, DefaultInvLocation));

                    // Each returned row is one of three kinds. A discount-tax row sets
                    // DiscountVAT, and the last such row wins. A delivery-cost row is appended to
                    // DeliveryCostList. Any other row becomes a SalesEntity.
                    foreach (OrderDocDTEntity item in orderDocData)
                    {
                        if (item.DiscountTax)
                        {
                            DiscountVAT = !isForeign ? item.LineTaxAmt : item.LineTaxAmtF;
                        }
                        else if (item.DelCost)
                        {
                            DeliveryCostsEntity tempEntity = new DeliveryCostsEntity
                            {
                                IsInclude = true,
                                PartNumber = item.PartNumber,
                                PartDescription = item.PartDesc,
                                BillingMethod = item.BillingMethod,
                                DeliveryCost = item.PriceEaInc,
                                TaxCode = item.TaxCode
                            };
                            // DeliveryCost is first set to the base price in the initializer and
                            // then replaced here, so foreign documents end up with EaIncTaxF.
                            tempEntity.DeliveryCost = !isForeign ? item.PriceEaInc : item.EaIncTaxF;
                            DeliveryCostList.Add(tempEntity);
                        }
                        else
                        {
                            bool isSerial;

                            // Quotes never track serials; otherwise a line is treated as
                            // serial-tracked exactly when it has a dimension.
                            if (this._transactionType == ARSalesType.SQ)
                            {
                                isSerial = false;
                            }
                            else if (item.IsDimensionExist)
                            {
                                isSerial = item.IsDimensionExist;
                            }
                            else
                            {
                                isSerial = false;
                            }

                            // Free-hand lines start with OpenQty equal to Qty and zero SO
                            // quantities. StockQty, OrigSOQtyStock and RemainOnSO are each Qty
                            // times SellFromStock, rounded to four decimals. For example, Qty 3
                            // with SellFromStock 0.33333 gives 0.99999, which rounds to 1.0000.
                            // StockUnit holds SellFromStock as text.
                            SalesEntity saleEntity = new SalesEntity()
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
                                StockQty = Math.Round(item.Qty * item.SellFromStock, 4),
                                StockUnit = Convert.ToString(item.SellFromStock),
                                OrigSOQtyStock = Math.Round(item.Qty * item.SellFromStock, 4),
                                IsInventorySerial = isSerial,
                                SellFromStock = item.SellFromStock,
                                RemainOnSO = Math.Round(item.Qty * item.SellFromStock, 4),
                                DimensionProfile = item.DimProCode,
                                SOQty = 0M,
                                SOQtyRemain = 0M,
                                Extended = item.PartExtendedDesc,
                                ItemWeight = item.ItemWeight,
                                VolumetricWeight = item.VolumetricWeight,
                                UnitOfMeasureWeight = item.UnitOfMeasure,
                                IsContainerItem = item.ContainerItem,
                                IsUpsellItem = false,
                                IsUpsellItemLaunched = false,
                                IsCostDel = item.DelCost,
                                BillingMethod = item.BillingMethod,
                                IsSerialDimension = item.IsDimensionExist
                            };

                            // Nowhere in this method is _isTaxCodeChanged lowered. So when tax
                            // codes are set up, a single line without a stored tax object marks
                            // the whole load.
                            if (!TaxCodes.TaxNotSetup && !_isTaxCodeChanged && item.TaxObj == null)
                            {
                                this._isTaxCodeChanged = true;
                            }

                            // Deserialization stops for all later lines once
                            // isDeserializeException is set. A SerializationException is ignored
                            // and leaves that line without a TaxObject. Any other exception is
                            // ignored too, unless its message equals CastInt32ToStringError, which
                            // sets the flag.
                            if (!isDeserializeException && item.TaxObj != null)
                            {
                                try
                                {
                                    saleEntity.TaxObject = modTxFunctions.TaxObjectDeserialize(item.TaxObj);
                                }
                                catch (System.Runtime.Serialization.SerializationException)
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

                            // The cost source depends on product type. Timber metric lines use the
                            // row's Cost, and service or recurring charges use StandardCost.
                            // Everything else goes through the auto-build rules below.
                            if (saleEntity.Type == (int)ProductType.TimberMetricLine)
                            {
                                saleEntity.Cost = item.Cost;
                            }
                            else if (saleEntity.Type == (int)ProductType.ServiceOrRecurringChg)
                            {
                                saleEntity.Cost = item.StandardCost;
                            }
                            else
                            {
                                decimal cost = default(decimal);
                                // Items that are not auto-built take the precomputed GPCalc, and
                                // auto-built kit assemblies use AutoBuildSC.
                                if (!item.IsAutoBuild)
                                {
                                    cost = item.GPCalc;
                                }
                                else
                                {
                                    if (saleEntity.Type == (int)ProductType.KitAssembly)
                                    {
                                        cost = item.AutoBuildSC;
                                    }
                                    else
                                    {
                                        // GPCalcLPP chooses the costing method named on each case;
                                        // any value outside 0 to 3 falls back to the last receipt
                                        // cost.
                                        switch (DefaultOptions.GPCalcLPP)
                                        {
                                            case 0: // last receipt cost
                                                cost = item.AutoBuildLRC;
                                                break;
                                            case 1: // standard cost
                                                cost = item.AutoBuildSC;
                                                break;
                                            case 2: // max average
                                                // Max average takes the larger of the last receipt
                                                // cost and the selected average. For example,
                                                // AutoBuildLRC 12.50 against an average of 11.00
                                                // gives 12.50, and 9.00 against 11.00 gives 11.00.
                                                // When the two are equal, every branch returns that
                                                // same value.
                                                switch (DefaultOptions.GPCalcInvLevel)
                                                {
                                                    case 0: // location average                  
                                                        // IsAutoBuildSameLoc picks which location average is
                                                        // compared: AutoBuildMALocDef when false,
                                                        // AutoBuildMALocation when true.
                                                        if (!item.IsAutoBuildSameLoc)
                                                        {
                                                            if (item.AutoBuildLRC > item.AutoBuildMALocDef)
                                                            {
                                                                cost = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildLRC < item.AutoBuildMALocDef)
                                                                {
                                                                    cost = item.AutoBuildMALocDef;
                                                                }
                                                                else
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
                                                            }
                                                        }
                                                        else
                                                        {
                                                            if (item.AutoBuildLRC > item.AutoBuildMALocation)
                                                            {
                                                                cost = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildLRC < item.AutoBuildMALocation)
                                                                {
                                                                    cost = item.AutoBuildMALocation;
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
                                                            }
                                                        }
                                                        break;
                                                    // Main average applies the same larger-of rule
                                                    // against AutoBuildMAMain; an inventory level other
                                                    // than 0 or 1 uses the last receipt cost.
                                                    case 1: // main average
                                                        if (item.AutoBuildLRC > item.AutoBuildMAMain)
                                                        {
                                                            cost = item.AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            if (item.AutoBuildLRC < item.AutoBuildMAMain)
                                                            {
                                                                cost = item.AutoBuildMAMain;
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildMAMain == 0)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    cost = item.AutoBuildMAMain;
                                                                }
                                                            }
                                                        }
                                                        break;
                                                    default: // last receipt cost
                                                        cost = item.AutoBuildLRC;
                                                        break;
                                                }
                                                break;
                                            case 3: // average    
                                                // Average uses the selected average unless it is
                                                // zero, in which case the last receipt cost is used.
                                                // For example, AutoBuildMAMain 0 with AutoBuildLRC
                                                // 7.20 gives 7.20.
                                                switch (DefaultOptions.GPCalcInvLevel)
                                                {
                                                    case 0: // location average
                                                        if (!item.IsAutoBuildSameLoc)
                                                        {
                                                            cost = item.AutoBuildMALocDef == 0 ? item.AutoBuildLRC : item.AutoBuildMALocDef;
                                                        }
                                                        else
                                                        {
                                                            cost = item.AutoBuildMALocation == 0 ? item.AutoBuildLRC : item.AutoBuildMALocation;
                                                        }
                                                        break;
                                                    case 1: // main average
                                                        cost = item.AutoBuildMAMain == 0 ? item.AutoBuildLRC : item.AutoBuildMAMain;
                                                        break;
                                                    default: // last receipt cost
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

                                saleEntity.Cost = cost;
                            }
                            // The line salesperson is set only when salesperson tracking is per
                            // line and the row names one; PreviousSalesperson starts out equal to
                            // it.
                            if (DefaultOptions.ARSalesPersonLevel && !String.IsNullOrEmpty(item.SalesName))
                            {
                                saleEntity.SalesPerson = item.SalesName;
                                saleEntity.PreviousSalesperson = item.SalesName;
                            }
                            // A stored GUID whose text differs from the literal is reused; a row
                            // whose value equals it gets a freshly generated GUID instead.
                            if (System.Convert.ToString(item.TransactionFieldGUID) != "00000000-0000-0000-0000-000000000000")
                            {
                                saleEntity.TransactionFieldGUID = item.TransactionFieldGUID;
                            }
                            else
                            {
                                saleEntity.TransactionFieldGUID = Guid.NewGuid();
                            }

                            // Unlike the saved-order path, a null container GUID is left unset
                            // rather than replaced.
                            if (item.ContainerItemGUID != null)
                            {
                                saleEntity.ContainerItemGUID = item.ContainerItemGUID;
                            }

                            // The line must be added before the margin is computed, because
                            // GetLineMarginPercentage is given the index of the newly added last
                            // line.
                            SalesEntities.Add(saleEntity);
                            saleEntity.MarginPercentage = GetLineMarginPercentage(SalesEntities.Count - 1);
                        }
                    }
                }
                else
                {
                    // Saved-order lines come from GetOrderDocDTData, using the same costing
                    // settings as the free-hand query.
                    List<OrderDocDTEntity> orderDocData = new List<OrderDocDTEntity>(await this._salesDB.GetOrderDocDTData(docNumber, DefaultOptions.GPCalcInvLevel, DefaultOptions.GPCalcLPP, DefaultInvLocation));

                    foreach (OrderDocDTEntity item in orderDocData)
                    {
                        if (item.DiscountTax)
                        {
                            DiscountVAT = !isForeign ? item.LineTaxAmt : item.LineTaxAmtF;
                        }
                        else if (item.DelCost)
                        {
                            DeliveryCostsEntity tempEntity = new DeliveryCostsEntity
                            {
                                IsInclude = true,
                                PartNumber = item.PartNumber,
                                PartDescription = item.PartDesc,
                                BillingMethod = item.BillingMethod,
                                DeliveryCost = item.PriceEaInc,
                                TaxCode = item.TaxCode
                            };
                            tempEntity.DeliveryCost = !isForeign ? item.PriceEaInc : item.EaIncTaxF;
                            DeliveryCostList.Add(tempEntity);
                        }
                        else
                        {
                            // Saved-order lines take OpenQty from QtyRemaining and use the stored
                            // StockQty and StockQtyRemain rather than computing them. Only this
                            // path sets IsMarginOverride on each line.
                            SalesEntity saleEntity = new SalesEntity()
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
                                StockUnit = Convert.ToString(item.SellFromStock),
                                OrigSOQtyStock = item.StockQty,
                                RemainOnSO = item.StockQtyRemain,
                                DimensionProfile = item.DimProCode,
                                SOQty = 0M,
                                SOQtyRemain = 0M,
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

                            if (System.Convert.ToString(item.TransactionFieldGUID) != "00000000-0000-0000-0000-000000000000")
                            {
                                saleEntity.TransactionFieldGUID = item.TransactionFieldGUID;
                            }
                            else
                            {
                                saleEntity.TransactionFieldGUID = Guid.NewGuid();
                            }
                            // A missing container GUID is replaced with a new one, so each
                            // saved-order line carries one.
                            if (item.ContainerItemGUID != null)
                            {
                                saleEntity.ContainerItemGUID = item.ContainerItemGUID;
                            }
                            else
                            {
                                saleEntity.ContainerItemGUID = Guid.NewGuid();
                            }

                            // For non-quote lines that have a dimension, serial tracking comes
                            // from IsInvSerialType, whereas the free-hand path uses
                            // IsDimensionExist.
                            if (this._transactionType == ARSalesType.SQ)
                            {
                                saleEntity.IsInventorySerial = false;
                            }
                            else if (item.IsDimensionExist)
                            {
                                saleEntity.IsInventorySerial = item.IsInvSerialType;
                            }
                            else
                            {
                                saleEntity.IsInventorySerial = false;
                            }

                            // Tax-code flagging and tax-object deserialization follow the same
                            // rules as the free-hand path, sharing the same isDeserializeException
                            // flag.
                            if (!TaxCodes.TaxNotSetup && !_isTaxCodeChanged && item.TaxObj == null)
                            {
                                this._isTaxCodeChanged = true;
                            }

                            if (!isDeserializeException && item.TaxObj != null)
                            {
                                try
                                {
                                    saleEntity.TaxObject = modTxFunctions.TaxObjectDeserialize(item.TaxObj);
                                }
                                catch (System.Runtime.Serialization.SerializationException)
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

                            if (DefaultOptions.ARSalesPersonLevel && !String.IsNullOrEmpty(item.SalesName))
                            {
                                saleEntity.SalesPerson = item.SalesName;
                                saleEntity.PreviousSalesperson = item.SalesName;
                            }

                            // Timber metric lines use BuyoutCost here, whereas the free-hand path
                            // uses the row's Cost. The remaining cost rules match that path case
                            // for case.
                            if (saleEntity.Type == (int)ProductType.TimberMetricLine)
                            {
                                saleEntity.Cost = item.BuyoutCost;
                            }
                            else if (saleEntity.Type == (int)ProductType.ServiceOrRecurringChg)
                            {
                                saleEntity.Cost = item.StandardCost;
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
                                    if (saleEntity.Type == (int)ProductType.KitAssembly)
                                    {
                                        cost = item.AutoBuildSC;
                                    }
                                    else
                                    {
                                        switch (DefaultOptions.GPCalcLPP)
                                        {
                                            case 0: // last receipt cost
                                                cost = item.AutoBuildLRC;
                                                break;
                                            case 1: // standard cost
                                                cost = item.AutoBuildSC;
                                                break;
                                            // Larger of the last receipt cost and the selected
                                            // average, as traced in the free-hand path.
                                            case 2: // max average
                                                switch (DefaultOptions.GPCalcInvLevel)
                                                {
                                                    case 0: // location average                  
                                                        if (!item.IsAutoBuildSameLoc)
                                                        {
                                                            if (item.AutoBuildLRC > item.AutoBuildMALocDef)
                                                            {
                                                                cost = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildLRC < item.AutoBuildMALocDef)
                                                                {
                                                                    cost = item.AutoBuildMALocDef;
                                                                }
                                                                else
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
                                                            }
                                                        }
                                                        else
                                                        {
                                                            if (item.AutoBuildLRC > item.AutoBuildMALocation)
                                                            {
                                                                cost = item.AutoBuildLRC;
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildLRC < item.AutoBuildMALocation)
                                                                {
                                                                    cost = item.AutoBuildMALocation;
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
                                                            }
                                                        }
                                                        break;
                                                    case 1: // main average
                                                        if (item.AutoBuildLRC > item.AutoBuildMAMain)
                                                        {
                                                            cost = item.AutoBuildLRC;
                                                        }
                                                        else
                                                        {
                                                            if (item.AutoBuildLRC < item.AutoBuildMAMain)
                                                            {
                                                                cost = item.AutoBuildMAMain;
                                                            }
                                                            else
                                                            {
                                                                if (item.AutoBuildMAMain == 0)
                                                                {
                                                                    cost = item.AutoBuildLRC;
                                                                }
                                                                else
                                                                {
                                                                    cost = item.AutoBuildMAMain;
                                                                }
                                                            }
                                                        }
                                                        break;
                                                    default: // last receipt cost
                                                        cost = item.AutoBuildLRC;
                                                        break;
                                                }
                                                break;
                                            case 3: // average    
                                                switch (DefaultOptions.GPCalcInvLevel)
                                                {
                                                    case 0: // location average
                                                        if (!item.IsAutoBuildSameLoc)
                                                        {
                                                            cost = item.AutoBuildMALocDef == 0 ? item.AutoBuildLRC : item.AutoBuildMALocDef;
                                                        }
                                                        else
                                                        {
                                                            cost = item.AutoBuildMALocation == 0 ? item.AutoBuildLRC : item.AutoBuildMALocation;
                                                        }
                                                        break;
                                                    case 1: // main average
                                                        cost = item.AutoBuildMAMain == 0 ? item.AutoBuildLRC : item.AutoBuildMAMain;
                                                        break;
                                                    default: // last receipt cost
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

                                saleEntity.Cost = cost;
                            }

                            // Added before its margin is computed, since the margin lookup reads
                            // the last index of SalesEntities.
                            SalesEntities.Add(saleEntity);
                            saleEntity.MarginPercentage = GetLineMarginPercentage(SalesEntities.Count - 1);
                        }
                    }
                }

                // Dimension profiles are rebuilt for the lines just loaded.
                if (DimensionsList != null && DimensionsList.Count > 0)
                {
                    DimensionsList.Clear();
                }
                var inventoryList = await this._salesDB.GetInventoryImageCount();
                List<string> imageCountList = new List<string>(inventoryList);
                // The document's dimension rows are fetched once and matched to lines by DocLineNo
                // inside the loop.
                IEnumerable<InvoiceDocDimensionsEntity> dimensions = await this._salesDB.GetDimensionList(docNumber);
                List<InvoiceDocDimensionsEntity> dimensionList = new List<InvoiceDocDimensionsEntity>(dimensions);
                foreach (SalesEntity item in SalesEntities)
                {
                    // Stock availability is checked only when converting a free-hand quote into a
                    // sales order or lay-by, stock monitoring is not None, and the line's Type is
                    // 1.
                    if (IsSalesFreeHandQuotes)
                    {
                        if (this._transactionType == ARSalesType.SO || this._transactionType == ARSalesType.LB)
                        {
                            if (DefaultOptions.SOUnavailable != (int)StockMonitoring.None && item.Type == 1)
                            {
                                decimal stockAvail;
                                //GetStock Qty Avail..
                                try
                                {
                                    string partNumber = item.Number;
                                    string partLocation = item.Location;
                                    // If the availability query fails, zero stock is assumed, so
                                    // the shortage handling below applies to any positive
                                    // StockQty.
                                    stockAvail = await this._salesDB.GetStockAvail(partNumber, partLocation, false);
                                }
                                catch (Exception)
                                {
                                    stockAvail = 0;
                                }
                                // Example: 5 available against a StockQty of 8 gives -3, which is
                                // a shortage; 8 against 8 gives 0 and passes.
                                if ((stockAvail - item.StockQty) < 0)
                                {
                                    // AlertUser asks a Yes/No question. Answering No overwrites
                                    // the line quantity, which within this sales order or lay-by
                                    // branch sets Qty to 1.
                                    if (DefaultOptions.SOUnavailable == (int)StockMonitoring.AlertUser)
                                    {
                                        var userResponse =
                                        System.Windows.Forms.MessageBox.Show(
                                            string.Format(
                                                ExceptionMessage.StockNotAvailableMessage,
                                                item.Number + Environment.NewLine +
                                                Environment.NewLine + SystemVariables.PL_MessageDisplay),
                                            SystemVariables.ApplicationProductName,
                                            System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question);
                                        if (userResponse == System.Windows.Forms.DialogResult.No)
                                        {
                                            if (_transactionType == ARSalesType.BO ||
                                                _transactionType == ARSalesType.CR)
                                            {
                                                item.Qty = -1;
                                            }
                                            else
                                            {
                                                item.Qty = 1;
                                            }
                                        }
                                    }
                                    else if (DefaultOptions.SOUnavailable == (int)StockMonitoring.CancelTransaction)
                                    {
                                        // CancelTransaction throws, which ends the load through
                                        // the outer catch: the error is shown and the form is
                                        // cleared.
                                        string TranType = "Sales Order";
                                        if (_transactionType == ARSalesType.LB)
                                        {
                                            TranType = "Lay-By";
                                        }
                                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.SystemAdminTransactionCancelled, item.Number, TranType));
                                    }
                                }
                            }
                        }
                    }
                    // ImageCount is the number of entries in imageCountList equal to the line's
                    // part number.
                    item.ImageCount = imageCountList.Where(p => p == item.Number).Count();
                    // Reassigned for every line, so its final value follows the last line in
                    // SalesEntities.
                    this.IsViewImagesEnabled = item.ImageCount > 0;
                    InvoiceDocDimensionsEntity dimensionLocal = null;
                    // Only the first dimension row whose DocLineNo equals the line's LineNumber is
                    // used.
                    if (dimensionList != null)
                    {
                        dimensionLocal =
                            dimensionList.Where(x => x.DocLineNo == item.LineNumber).FirstOrDefault();
                    }
                    if (dimensionLocal != null)
                    {
                        // A fresh DimensionGUID links the line to the profile created here. The
                        // profile holds that single dimension row and is appended to
                        // DimensionsList.
                        item.DimensionGUID = System.Guid.NewGuid();
                        LineDimensionProfileEntity dimensionEntity = new LineDimensionProfileEntity();
                        dimensionEntity.DocGUID = item.DimensionGUID;

                        DimensionsEntity dimensionsEntity = new DimensionsEntity
                        {
                            LineNo = dimensionLocal.DimLineNo,
                            ColNo = dimensionLocal.DimColNo,
                            Value = dimensionLocal.Value,
                            ColHeading = dimensionLocal.DimColHeading,
                            Visible = dimensionLocal.IsVisible,
                            AllowEditing = dimensionLocal.IsAllowEditing
                        };
                        dimensionEntity.ProfileItems.Add(dimensionsEntity);

                        DimensionsList.Add(dimensionEntity);
                    }
                }

                // The overall margin is computed from all loaded lines with the current tax codes
                // and exchange rate.
                TotalMarginPercentage = CommonFunctions.CalcMarginTotals(SalesEntities.ToList<SalesEntity>(), TaxCodes, ExchangeValue);

                // To check whether the items are serial number assigned, to invoice doc dt serial
                var serialNumberData = new InvoiceOrderDocDTSerialEntity();
                // Serial data is looked up only for non-quote documents, and only for lines marked
                // IsInventorySerial.
                if (this._transactionType != ARSalesType.SQ)
                {
                    bool isSerialNumber = false;
                    for (int i = 0; i < this.SalesEntities.Count; i++)
                    {
                        if (this.SalesEntities.ElementAt(i).IsInventorySerial)
                        {
                            // The list is recreated for each serial line, so each line's UserData
                            // gets its own list, holding at most the single record returned for
                            // that line.
                            this._serialNumbers = new List<SerialNumberEntity>();
                            this._serialNumber = new SerialNumberEntity();

                            // The lookup passes the zero-based position i in SalesEntities, not
                            // the line's LineNumber.
                            serialNumberData = await this._salesDB.GetOrderDocDTSerialData(docNumber, i);
                            if (serialNumberData != null)
                            {
                                _serialNumber.LineNumber = i;
                                _serialNumber.SerialNumber = serialNumberData.SerialNumber;
                                _serialNumber.Location = this.SalesEntities.ElementAt(i).Location;
                                _serialNumber.Quantity = serialNumberData.Qty;
                                _serialNumber.Unit = serialNumberData.Unit;
                                _serialNumber.IsExpiryDateExists = serialNumberData.IsExpiryDate;

                                // ExpiryDate is converted only when the record says an expiry date
                                // exists; otherwise the entity's own default stays.
                                if (serialNumberData.IsExpiryDate)
                                {
                                    _serialNumber.ExpiryDate = Convert.ToDateTime(serialNumberData.ExpiryDate);
                                }
                                _serialNumber.SerialLotType = serialNumberData.SerialLotType;
                                _serialNumber.IsDimensionExists = serialNumberData.IsDimensionExist;
                                _serialNumber.Dimension = serialNumberData.Dimension;

                                this._serialNumbers.Add(_serialNumber);
                            }
                            // A line with a stored serial record is marked Assigned, and a
                            // serial-dimension line without one is marked Unassigned. Any other
                            // line keeps its SerialOrLot value.
                            if (_serialNumbers.Count > 0)
                            {
                                if (!SalesEntities.ElementAt(i).IsSerialDimension)
                                {
                                    isSerialNumber = true;
                                }

                                this.SalesEntities.ElementAt(i).UserData = _serialNumbers;
                                this.SalesEntities.ElementAt(i).SerialOrLot = "Assigned";
                            }
                            else if (this.SalesEntities.ElementAt(i).IsInventorySerial && SalesEntities.ElementAt(i).IsSerialDimension)
                            {
                                this.SalesEntities.ElementAt(i).SerialOrLot = "Unassigned";
                            }
                        }
                    }
                    // The serial/lot column is shown when at least one assigned line is not a
                    // serial-dimension line; this method never hides it.
                    if (isSerialNumber)
                    {
                        IsSerialOrLotVisible = true;
                    }

                }

                // Checks DocNumber as it stands after loading, which in the free-hand path may be
                // the number just issued by GetNextDocNumber.
                if (!string.IsNullOrEmpty(DocNumber) && DocNumber.StartsWith("CR"))
                {
                    DocumentType = "CREDIT REQUEST";
                    this.IsCreditNoteReasonVisible = true;
                    this.IsBookMarkChkVisible = false;

                }


                else
                {
                    this.IsBookMarkChkVisible = true;
                }

                // Saved orders are locked by LockDownAfterRecord, and free-hand conversions are
                // switched into adjust mode through AdjustDocumentClick.
                if (!this.IsSalesFreeHandQuotes)
                {
                    LockDownAfterRecord();
                }
                else
                {
                    // Serial numbers are refreshed for serial-dimension lines, except when
                    // converting into a quote.
                    for (int i = 0; i < this.SalesEntities.Count; i++)
                    {
                        if (this._transactionType != ARSalesType.SQ)
                        {
                            if (this.SalesEntities.ElementAt(i).IsSerialDimension)
                            {
                                RefreshSerialNumbers(i);
                            }
                        }
                    }

                    // IsPosted is raised before AdjustDocumentClick runs, and IsAdjusting is
                    // lowered after it. The tax recalculation after a deserialization failure
                    // happens before the adjust step, and again at the very end of the method.
                    IsAdjustEnabled = true;
                    IsPosted = true;
                    if (isDeserializeException)
                    {
                        ReCalcuateTaxObject();
                    }
                    AdjustDocumentClick();

                    // The store number captured from the header is reapplied after
                    // AdjustDocumentClick, picking the first location with that name, or null when
                    // the header had none.
                    if (storeNumber != string.Empty)
                    {
                        DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == storeNumber).FirstOrDefault();
                    }
                    else
                    {
                        DeliveryLocationSelected = null;
                    }
                    IsAdjusting = false;
                }

                // Changing the customer depends on the current user's permission for the document
                // type; any type other than SO, LB and SQ disables it.
                if (this._transactionType == ARSalesType.SO || this._transactionType == ARSalesType.LB)
                {
                    IsChangeCustomerEnabled = this._transactionType == ARSalesType.SO ?
                        CommonProperties.PL_oCurrentUser.ARChangeCustOnSO :
                        CommonProperties.PL_oCurrentUser.ARChangeCustOnLB;
                }
                else if (this._transactionType == ARSalesType.SQ)
                {
                    IsChangeCustomerEnabled = CommonProperties.PL_oCurrentUser.ARChangeCustOnSQ;
                }
                else
                {
                    IsChangeCustomerEnabled = false;
                }

                // Cleared documents get file removal and line removal disabled; otherwise these
                // flags keep whatever value they had.
                if (isDocCleared)
                {
                    IsFileRemovedEnabled = false;
                    IsRemoveEnabled = false;
                }
                // Focus goes to the Location cell of the first line when any line was loaded.
                if (SalesEntities.Count > 0)
                {
                    FocusedGridCell(0, SalesFieldName.Location.GetDescriptionAttribute(true));
                }

                // For saved orders, the delivery location is derived again from the first line of
                // ShipDescription after RetrieveCustomerLocation. _isSPIgnore is raised for the
                // whole step and lowered in finally.
                if (!this.IsSalesFreeHandQuotes)
                {
                    string selectedDeliveryMethod = string.Empty;

                    try
                    {

                        this._isSPIgnore = true;

                        try
                        {
                            // The current delivery method is saved before RetrieveCustomerLocation
                            // and written back afterwards, in both the success and the failure
                            // branch.
                            selectedDeliveryMethod = this.SelectedDeliveryMethod;
                        }
                        catch (Exception)
                        {

                        }

                        RetrieveCustomerLocation();
                        // The text before the first newline is taken as the location name. For
                        // example, "Main Store" followed by a newline and further lines gives
                        // "Main Store". Without a newline, IndexOf returns -1 and Substring
                        // throws, so the catch picks the first location instead.
                        string deliveryInfo = ShipDescription.Substring(0, ShipDescription.IndexOf(Environment.NewLine));

                        DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == deliveryInfo).FirstOrDefault();
                        SelectedDeliveryMethod = selectedDeliveryMethod;



                    }
                    catch (Exception)
                    {
                        // Any failure in this step falls back to the first delivery location, or
                        // null when the list is empty.
                        DeliveryLocationSelected = DeliveryLocationList.FirstOrDefault();
                        SelectedDeliveryMethod = selectedDeliveryMethod;
                    }
                    finally
                    {
                        this._isSPIgnore = false;
                    }
                }
            }
            catch (Exception exception)
            {
                // On any error while loading, totals calculation is re-enabled, the error is
                // shown, the form is cleared and revision details are refreshed. Execution then
                // continues into the steps below.
                this._isDontCalcTotals = false;
                ErrorDialog.ShowDialog(exception, false);
                ClearForm(true, true);
                GetRevisionDetails();
            }

            // These steps run after both a successful load and a failed one.
            RetrieveCustomerSettings(true, false);
            if (TermsList != null && TermsList.Count > 0)
            {
                // The saved term is selected only when TermsList contains it; otherwise the
                // selection is null. A missing or empty list leaves SelectedTerms as it was.
                SelectedTerms = TermsList.Contains(terms) ? terms : null;
            }
            // Totals are recalculated after the customer settings and terms are applied.
            CalcTotals(false);

            GetCustomerDescription();
            // _isLoading is lowered before the tax recalculation, while IsLoadingOrConverting
            // stays raised until the last line.
            _isLoading = false;

            // Rebuilds tax objects when a line's stored tax object failed with the cast error; in
            // the free-hand path this is the second such call.
            if (isDeserializeException)
            {
                ReCalcuateTaxObject();
            }
            IsLoadingOrConverting = false;
        }
        #endregion
    }
}
