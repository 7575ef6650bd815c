using System;
using System.Linq;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Runtime.Serialization;
using System.Threading.Tasks;

using GalaSoft.MvvmLight.Command;
using NorreLio.Palladium.Common.Tax;
using DevExpress.Xpf.Bars;

using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using Palladium.Common.Enums;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// This partial class contains all of the methods that
    /// are used when loading a freehand quote record form 
    /// the database, and the ribbon menus to 'Transfer AR'
    /// within the Freehand Quote window
    /// </summary>
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        /// <summary>
        /// This method accepts a documnet number and sets all of the form
        /// fields to reflect the information contained within this document
        /// </summary>
        /// <param name="docNumber">The document number</param>
        public async void LoadDocument(string docNumber)
        {
            // Set on the first cast error while reading tax objects. It stops further
            // deserialization and asks for one full tax recalculation after loading.
            bool isDeserializeException = false; // Can avoid a complete recalc since we did a casting exception
            bool isForeign = false;
            bool isFQCleared = false; // for permission

            // Ensure no fields within the form are changed, because
            // this 'changed event' will get triggered when we are
            // loading the fields from the database
            _isLoading = true;

            // Perform the method calls to load
            try
            {
                // Inner Declarartions
                IEnumerable<OrderDocDTEntity> result;
                List<string> list;
                OrderDocEntity orderDoc;
                int index;

                // Reset the Required DavteTime Picker
                ResetDateCombo();

                // Always need to set all discount /charges and input vats to zero upon loading to
                // avoid accidental re-calculation by the UI
                this._isDontCalcTotals = true;

                // Let's assume this document which we are accessing is static/is a historical record and
                // therefore we should lock the form down. When we are querying a document that has not been
                // posted/recorded (ie: a new doc) and/or been transferred to one of the AR/AP systems then we 
                // change this flag to false
                IsPosted = true;

                // Initialization
                FreehandEntites = new System.Collections.ObjectModel.ObservableCollection<FreehandQuotesEntity>();

                #region Query the document
                // Query the database for the document code
                orderDoc = await _salesDB.GetOrderDocQ(docNumber);

                if (orderDoc != null)
                {
                    // Set the flag which determines if this is a foreign currency document
                    isForeign = orderDoc.IsForeign;

                    // Document Number
                    this.DocNumber = orderDoc.OrdFQDocID;
                    // This value is later handed to the file browser by OpenFileBrowser.
                    this._tempGuid = orderDoc.OrdFQDocID;

                    // Document Date
                    this.DocumentDate = orderDoc.JournalDate;

                    // Required Date
                    this.RequiredDatePicker = orderDoc.Required;

                    // Customer Name & Customer Description
                    this.CustDesc = orderDoc.SoldTo;

                    // Ship Description
                    this.ShipDescription = orderDoc.ShipTo;

                    // Reference
                    this.Reference = (orderDoc.Reference.Length > 0) ? orderDoc.Reference : null;

                    // Sub Total, VAT and Total
                    if (!isForeign)
                    {
                        // Home-currency quotes show the base amounts, and foreign quotes show the
                        // foreign columns below. Discount, delivery cost and the line amounts
                        // follow the same rule.
                        this.SubTotal = orderDoc.SubTotal;
                        this.VAT = orderDoc.VAT;
                        this.Total = orderDoc.Total;
                    }
                    else
                    {
                        this.SubTotal = orderDoc.SubTotalForeign;
                        this.VAT = orderDoc.VATForeign;
                        this.Total = orderDoc.TotalForeign;
                    }

                    // Notes
                    this.Notes = orderDoc.Notes;

                    // Cleared indicator - this gets used later in the lockdown
                    isFQCleared = orderDoc.IsCleared;

                    // Sales Person
                    if(!string.IsNullOrEmpty(orderDoc.SalesName))
                    {
                        // The stored sales person is shown only if it is still in
                        // SalesPersonsList. When the stored name is empty, the current selection
                        // is left as it is.
                        SelectedSalesPerson = (SalesPersonsList != null) ? (SalesPersonsList.Contains(orderDoc.SalesName) == true ? orderDoc.SalesName : null) : null;
                    }

                    // Additional Info
                    this.AdditionalInfo = orderDoc.AdditionalInfo;

                    // Currency Code
                    if(!string.IsNullOrEmpty(orderDoc.CurrencyCode))
                    {
                        // AllCurrencyCode and AllCurrency must line up by index. A code that is
                        // not in AllCurrencyCode gives -1, ElementAt throws, and the outer catch
                        // clears the form.
                        index = this.AllCurrencyCode.IndexOf(orderDoc.CurrencyCode);
                        this.SelectedCurrencyCombo = this.AllCurrency.ElementAt(index);
                    }

                    // Exchange Value
                    this.ExchangeValue = orderDoc.ExchangeRate;

                    // Payment Terms
                    this.SelectedTermsCombo = (AllTerms != null) ? AllTerms.Where(x => x.Term == orderDoc.Term).FirstOrDefault() : null;

                    // Department
                    if (orderDoc.Dept != null && orderDoc.Dept != 0)
                    {
                        foreach (string element in this.DepartmentList)
                        {
                            // Department entries are matched on their first four characters
                            // against Dept converted to text. The loop does not stop at a match,
                            // so the last matching entry wins. Entries shorter than four
                            // characters are skipped so Substring cannot throw.
                            if (element.ToString().Length >= 4 && element.Substring(0, 4) == Convert.ToString(orderDoc.Dept))
                            {
                                this.SelectedDepartment = element;
                            }
                        }
                    }
                    else
                    {
                        // A null or zero Dept selects the first department, or null when the list
                        // is empty.
                        this.SelectedDepartment = this.DepartmentList.FirstOrDefault();
                    }

                    // Optional Fields
                    if (FieldDataList != null)
                    {
                        // FieldDataList must hold at least twelve lists, indexed 0 to 11 for
                        // Field1 to Field12. A stored value that is no longer in its list is shown
                        // as empty (null).
                        this.OptionalField0 = (FieldDataList[0].Contains(orderDoc.Field1)) ? orderDoc.Field1 : null;
                        this.OptionalField1 = (FieldDataList[1].Contains(orderDoc.Field2)) ? orderDoc.Field2 : null;
                        this.OptionalField2 = (FieldDataList[2].Contains(orderDoc.Field3)) ? orderDoc.Field3 : null;
                        this.OptionalField3 = (FieldDataList[3].Contains(orderDoc.Field4)) ? orderDoc.Field4 : null;
                        this.OptionalField4 = (FieldDataList[4].Contains(orderDoc.Field5)) ? orderDoc.Field5 : null;
                        this.OptionalField5 = (FieldDataList[5].Contains(orderDoc.Field6)) ? orderDoc.Field6 : null;
                        this.OptionalField6 = (FieldDataList[6].Contains(orderDoc.Field7)) ? orderDoc.Field7 : null;
                        this.OptionalField7 = (FieldDataList[7].Contains(orderDoc.Field8)) ? orderDoc.Field8 : null;
                        this.OptionalField8 = (FieldDataList[8].Contains(orderDoc.Field9)) ? orderDoc.Field9 : null;
                        this.OptionalField9 = (FieldDataList[9].Contains(orderDoc.Field10)) ? orderDoc.Field10 : null;
                        this.OptionalField10 = (FieldDataList[10].Contains(orderDoc.Field11)) ? orderDoc.Field11 : null;
                        this.OptionalField11 = (FieldDataList[11].Contains(orderDoc.Field12)) ? orderDoc.Field12 : null;
                    }

                    // Total Cost and Total Markup Public Properties
                    this.TotalCost = orderDoc.TotalCost;
                    this.TotalMarkup = orderDoc.TotalMarkup;

                    // Get Customer Name
                    this.CustName = orderDoc.CustomerName;

                    // Discount and Discount Percentage
                    this.DiscountPercent = orderDoc.DiscountPercentage;
                    this.Discount = (!isForeign) ? orderDoc.DiscountAmount : orderDoc.DiscountAmountForeign;

                    // Status Type
                    if(!string.IsNullOrEmpty(orderDoc.StatusTypeCode))
                    {
                        // A status code that matches no entry in StatusTypeList leaves the
                        // selection null.
                        this.SelectedStatusType = (this.StatusTypeList.Where(a => a.StatusTypeCode == orderDoc.StatusTypeCode).Count() > 0) ? this.StatusTypeList.Where(a => a.StatusTypeCode == orderDoc.StatusTypeCode).FirstOrDefault() : null;
                    }

                    // Permission for Quote approval
                    if (!orderDoc.IsDeclined && !orderDoc.IsApproved && HelperClasses.CommonProperties.PL_oCurrentUser.ARFHQCanApprove)
                    {
                        // The approve and decline controls show only while the quote is neither
                        // approved nor declined and the user holds the approve permission.
                        this.IsApproveVisible = true;
                        this.IsDeclineVisible = true;
                        this.IsApprovalMenuVisible = true;
                        this._isQuoteApproved = false;
                    }
                    else
                    {
                        this.IsApproveVisible = false;
                        this.IsDeclineVisible = false;
                        this.IsApprovalMenuVisible = false;
                        // _isQuoteApproved is also true for declined quotes and for users without
                        // the approve permission. LockDownAfterRecord relies on this flag to
                        // enable transfer to sales.
                        this._isQuoteApproved = true;
                    }

                    // Processing Doc Properties; Weight and Volumetric
                    if (this._defaultOptions.ActivateProcessingDoc)
                    {
                        this.Weight = orderDoc.TotalWeight;
                        this.Volumetric = orderDoc.VolumetricWeight;
                    }

                    // Delivery Cost
                    this.DeliveryCost = (!isForeign) ? orderDoc.DeliveryCost : orderDoc.DeliveryCostForeign;

                    // Delivery Method
                    if (IsDeliveryMethodVisible == true && DeliveryMethodList != null && !string.IsNullOrEmpty(orderDoc.DelMethodCode))
                    {
                        this.SelectedDeliveryMethod = (DeliveryMethodList.Contains(orderDoc.DelMethodCode)) ? orderDoc.DelMethodCode : null;
                    }
                }

                #endregion

                #region Get Document Record Details
                // Get data
                result = await _freehandQuotesDB.GetOrderDocQDT(docNumber);

                //output
                if (result != null)
                {
                    FreehandQuotesEntity item;
                    foreach (OrderDocDTEntity document in result)
                    {
                        if (document.DiscountTax)
                        {
                            // Discount tax rows set only DiscountVAT and never appear in the grid.
                            // If there are several, the last one wins.
                            this.DiscountVAT = (!isForeign) ? document.LineTaxAmt : document.LineTaxAmtF;
                        }
                        else if (document.DelCost)
                        {
                            if (!isForeign)
                            {
                                // Delivery cost rows go to _deliveryCostList, not the grid, and
                                // are marked as included. The cost uses the tax-inclusive unit
                                // price in base currency.
                                _deliveryCostList.Add(new DeliveryCostsEntity
                                    {
                                        IsInclude = true,
                                        PartNumber = document.PartNumber,
                                        PartDescription = document.PartDesc,
                                        DeliveryCost = document.PriceEaInc,
                                        TaxCode = document.TaxCode,
                                        BillingMethod = document.BillingMethod
                                    });
                            }
                            else
                            {
                                // Same as above, but with the foreign-currency tax-inclusive unit
                                // price.
                                _deliveryCostList.Add(new DeliveryCostsEntity
                                    {
                                        IsInclude = true,
                                        PartNumber = document.PartNumber,
                                        PartDescription = document.PartDesc,
                                        DeliveryCost = document.EaIncTaxF,
                                        TaxCode = document.TaxCode,
                                        BillingMethod = document.BillingMethod
                                    });
                            }
                        }
                        else
                        {
                            // Set the individual entity properties
                            // Highlighted grid row
                            item = (new FreehandQuotesEntity
                            {
                                LineNo = document.LineNo,
                                PartNumber = document.PartNumber,
                                Location = document.Location,
                                PartDesc = document.PartDesc,
                                Qty = document.Qty,
                                Unit = document.Unit,                            
                                Cost = document.Cost,
                                MarkUp = document.MarkUp
                            });

                            // Price/Net Total; Price (inc VAT);
                            item.Price = (!isForeign) ? document.PriceEaInc : document.EaIncTaxF;
                            item.DiscountPercentage = document.LineDiscPerc;

                            // Tax code and tax amount
                            item.TaxCode = (!string.IsNullOrEmpty(document.TaxCode)) ? document.TaxCode : string.Empty;
                            item.Tax = (!isForeign) ? document.LineTaxAmt : document.LineTaxAmtF;

                            // Net Total
                            item.Amount = (!isForeign) ? document.LineTotInc : document.TotIncTaxF;

                            // Total Cost; Discount; Vendor Name; Discount Tax flag
                            item.TotalCost = document.TotalCost;                            

                            // Optional fields
                            item.InvField1 = document.InvField1;
                            item.InvField2 = document.InvField2;
                            item.InvField3 = document.InvField3;
                            item.InvField4 = document.InvField4;
                            item.InvField5 = document.InvField5;
                            item.InvField6 = document.InvField6;
                            item.LineField1 = document.LineField1;
                            item.LineField2 = document.LineField2;
                            item.LineField3 = document.LineField3;
                            item.LineField4 = document.LineField4;
                            item.LineField5 = document.LineField5;
                            item.LineField6 = document.LineField6;
                            item.LineField7 = document.LineField7;
                            item.LineField8 = document.LineField8;
                            item.LineField9 = document.LineField9;
                            item.LineField10 = document.LineField10;
                            item.LineField11 = document.LineField11;
                            item.LineField12 = document.LineField12;

                            item.Discount = (!isForeign) ? document.LineDiscAmt : document.LineDiscAmtF;
                            item.VendName = (!string.IsNullOrEmpty(document.VendorName)) ? document.VendorName : string.Empty;
                            item.IsDiscountTax = false;
                            item.ProjectNumber = document.ProjNumber;
                            item.IsCurrencyDifferes = false;

                            // Special Line-Extended Description
                            item.PartExtendedDesc = document.PartExtendedDesc;

                            // Item weight, Volumetric and Unit
                            item.ItemWeight = document.ItemWeight;
                            item.VolumetricWeight = document.VolumetricWeight;
                            item.UnitOfMeasureWeight = document.UnitOfMeasure;

                            // Container and Container Item GUID
                            item.IsContainerItem = document.ContainerItem;
                            item.IsUpsellItem = false;
                            item.IsUpsellItemLaunched = false;
                            item.IsDelCost = document.DelCost;
                            // A null GUID stays a null Guid?, so the row is not linked to a
                            // container.
                            item.ContainerItemID = (document.ContainerItemGUID == null) ? null as Guid? : document.ContainerItemGUID;

                            // Once the flag is set, later lines skip deserialization altogether.
                            // ReCalcuateTaxObject rebuilds their tax objects after the load.
                            if (!isDeserializeException && document.TaxObj != null)
                            {
                                try
                                {
                                    // A SerializationException means the stored text is not a
                                    // serialized object. That line keeps no tax object, and its
                                    // tax is saved again on the next save.
                                    item.TaxObj = modTxFunctions.TaxObjectDeserialize(document.TaxObj);
                                }
                                catch (SerializationException)
                                {
                                    // non serialized string, do nothing and save tax on save
                                }
                                catch (Exception ex)
                                {
                                    // Only a cast error with this exact message sets the flag. Any
                                    // other exception is swallowed and leaves that line's TaxObj
                                    // unset without triggering the later recalculation.
                                    if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                    {
                                        //stop re-trying of serliazation if no tax active
                                        isDeserializeException = true;
                                    }
                                }
                            }

                            if(this._isSPLineLevel && !string.IsNullOrEmpty(document.SalesName))
                            {
                                item.SalesName = document.SalesName;
                                item.PreviousSalesPerson = document.SalesName;
                            }                            

                            // Add this row to our collection
                            FreehandEntites.Add(item);
                        }
                    }
                }
                #endregion

                #region Inventory/Product Images
                // Inventory/Product Images
                list = new List<string>(await _salesDB.GetInventoryImageCount());

                // Loop through the list of images
                foreach (FreehandQuotesEntity element in FreehandEntites)
                {
                    // The count is the number of entries in the image list equal to this part
                    // number. For example, three entries of the same part number give a count of
                    // 3.
                    element.ImageCount = list.Where(p => p == element.PartNumber).Count();
                    this.IsViewImagesEnabled = FreehandEntites.Any(e => e.ImageCount > 0);
                }
                #endregion

                #region Currency Differs for Vendor
                //Currency differs: must be called after Quote data is loaded: 
                //need to wait for the task call to retrieve the currency codes before proceeding
                for (int i = 0; i < FreehandEntites.Count; i++)
                {
                    // Rows without a vendor name keep IsCurrencyDifferes as false, as set when the
                    // row was built.
                    if (!string.IsNullOrEmpty(FreehandEntites.ElementAt(i).VendName))
                    {
                        try
                        {
                            // Each line with a vendor makes two database calls, one for the
                            // customer currency and one for the vendor currency. If this throws,
                            // the method returns at once. Lockdown, delivery location, focus and
                            // the tax recalculation are then skipped, but finally still clears
                            // _isLoading.
                            if (await CheckCurrencyCodeDiffers(i))
                                FreehandEntites.ElementAt(i).IsCurrencyDifferes = true;
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex, false);
                            return;
                        }
                    }
                }
                #endregion

                #region Lockdown the fields
                // Lockdown all of the fields if this document has been recorded
                this.LockDownAfterRecord();

                // Some people deliberately like to prevent some of the initial
                // ribbons from being used
                if (isFQCleared)
                {
                    // This must follow LockDownAfterRecord, which turns Adjust and CRM back on. On
                    // a cleared quote these ribbons stay disabled in the end.
                    this.IsRemoveEnabled = false;
                    this.IsAdjustEnabled = false;
                    this.IsTransferAREnabled = false;
                    this.IsConvertAPEnabled = false;
                    this.IsProjectEnabled = false;
                    this.IsOptionalEnabled = false;
                    this.IsCRMEnabled = false;
                }
                #endregion

                // Retreive Customer Location from Linked Database
                try
                {
                    // This call is awaited, so the lookup below runs on the filled list. At that
                    // point DeliveryLocationList holds at least the " << Default >>
                    // " entry at index 0.
                    await RetrieveCustomerLocation();

                    // Get Location Name from ShipDescription
                    string deliveryInfo = this.ShipDescription.Substring(0, this.ShipDescription.IndexOf(System.Environment.NewLine));

                    this.DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == deliveryInfo).FirstOrDefault();
                }
                catch (Exception)
                {
                    // Falls back to the first entry, which RetrieveCustomerLocation always adds as
                    // the default placeholder.
                    this.DeliveryLocationSelected = DeliveryLocationList.FirstOrDefault();
                }

                if (FreehandEntites.Count > 0)
                {
                    // The focus is set only when the grid has rows, because row 0 must exist.
                    FocusedGridCell(0, FreehandFieldName.PartNumber.GetDescriptionAttribute(true));
                }
            }
            catch (Exception ex)
            {
                // Enable the calculation of the Totals
                this._isDontCalcTotals = false;

                // Display error message
                ErrorDialog.ShowDialog(ex, false);

                // Clear Form
                ClearForm(true);
            }

            // Finished loading, so lets allow the user to make changes
            finally
            {
                // Cleared on success and on failure alike, so later edits trigger change handling
                // again.
                _isLoading = false;
            }

            // This runs after finally has cleared _isLoading, and only when a cast error was
            // caught while reading the tax objects. An early return from the vendor currency loop
            // skips it.
            if (isDeserializeException)
            {
                //Can't deserailze the object string back to an object, need to recalc the tax
                //This usually happens when converting an old Quote from an earlier version
                ReCalcuateTaxObject();
            }
        }

        /// <summary>
        /// Method retrieves the customer location list for the allocated customer
        /// </summary>
        public async Task RetrieveCustomerLocation()
        {
            // Define and/or initialized our local variables
            DeliveryLocationList = new ObservableCollection<CustomerLocEntity>();
            // The placeholder is always at index 0, so real customer locations start at index 1.
            DeliveryLocationList.Add(new CustomerLocEntity { LocationName = " << Default >> " });

            // The customer's own locations are fetched by customer name and appended after the
            // placeholder.
            ObservableCollection<CustomerLocEntity> locationList = new ObservableCollection<CustomerLocEntity>(await _commonAccessDB.GetLocationName(CustName));

            // Set the default selection
            DeliveryLocationSelected = DeliveryLocationList[0];

            // Check if we have any locations returned
            if (locationList != null && locationList.Count > 0)
            {
                foreach (CustomerLocEntity element in locationList)
                {
                    DeliveryLocationList.Add(element);
                }
            }
        }

        /// <summary>
        /// Re-calculates the tax object of each grid row so that
        /// it is up to date.
        /// </summary>
        public async void ReCalcuateTaxObject()
        {
            try
            {
                foreach (FreehandQuotesEntity item in FreehandEntites)
                {
                    // When tax is not set up, no row is changed and the stored tax amounts stay as
                    // loaded.
                    if (!TaxCodes.TaxNotSetup)
                    {
                        string taxCode = item.TaxCode;

                        if (TaxCodes.CodeExists(taxCode))
                        {
                            clTaxExemptions itemExemptions = new clTaxExemptions();
                            clTaxLine taxObject;

                            // Each account name of the part becomes a tax exemption for this line
                            // only. These are combined with the customer's exemptions.
                            List<string> inventoryAccountName = new List<string>(await _commonAccessDB.GetTaxInvName(item.PartNumber));

                            foreach (string accountName in inventoryAccountName)
                            {
                                itemExemptions.Add(accountName);
                            }

                            taxObject = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemExemptions);
                            taxObject.InputTaxCode = taxCode;
                            taxObject.InputLineAmount = item.Amount;

                            item.TaxObj = taxObject;

                            // The tax object is stored even when the line is invalid, but the tax
                            // amount is replaced only for a valid line.
                            if (!taxObject.LineNotValid)
                            {
                                item.Tax = taxObject.ReturnTotalTax();
                            }
                        }
                    }
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// This method will allow us to lockdown the ribbons form user-defined permissions
        /// and disable all the fields from being editable after being recorded
        /// </summary>
        private void LockDownAfterRecord()
        {
            // Disable the customer search so it can't be changed.  We can
            // also disable the delivery location drop-down
            IsPosted = true;
            IsCustomerSearchEnabled = false;
            IsDeliveryLocationEnabled = false;
            IsFieldEnabled = false;
            IsTermsEnabled = false;
            IsCurrencyEnabled = false;
            IsDepartmentEnabled = false;
            IsExchangeSpinEditEnabled = false;
            IsExchangeBtnEnabled = false;
            IsSalesPersonEnabled = false;
            IsStatusTypeEnabled = false;
            IsAddInfoReadOnly = true;
            IsShipDescriptionReadOnly = true;
            IsCustDescReadOnly = true;
            IsDocDateEnabled = false;
            IsReqDateEnabled = false;
            IsReferenceReadOnly = true;
            SetAllowEditing(false);
            IsDiscountPercEnabled = false;
            IsNotesReadOnly = true;
            IsDeliverMethodEnabled = false;

            // Permissions
            if(!HelperClasses.CommonProperties.PL_oCurrentUser.ARSalesQuotes && !HelperClasses.CommonProperties.PL_oCurrentUser.ARSalesOrders && !HelperClasses.CommonProperties.PL_oCurrentUser.ARSalesInvoices)
            {
                this.IsTransferAREnabled = false;
            }
            else
            {
                // With at least one sales permission, transfer depends only on the approval flag
                // set while loading. This method must therefore run after the document header is
                // read.
                if (this._isQuoteApproved)
                {
                    this.IsTransferAREnabled = true;
                }
                else
                {
                    this.IsTransferAREnabled = false;
                }
            }

            this.IsSalesQuoteEnabled = HelperClasses.CommonProperties.PL_oCurrentUser.ARSalesQuotes;
            this.IsSalesOrderEnabled = HelperClasses.CommonProperties.PL_oCurrentUser.ARSalesOrders;
            this.IsSalesInvoiceEnabled = HelperClasses.CommonProperties.PL_oCurrentUser.ARSalesInvoices;

            // Convert to purchasing needs at least one purchasing document right and also the
            // create purchase order right from the quote.
            if ((!HelperClasses.CommonProperties.PL_oCurrentUser.APPurchaseRequisitions && !HelperClasses.CommonProperties.PL_oCurrentUser.APPurchaseOrders && !HelperClasses.CommonProperties.PL_oCurrentUser.APPurchaseInvoices) || !HelperClasses.CommonProperties.PL_oCurrentUser.ARFHQCreatePurchaseOrder)
            {
                this.IsConvertAPEnabled = false;
            }
            else
            {
                this.IsConvertAPEnabled = true;
            }

            this.IsPurchaseQuoteEnabled = HelperClasses.CommonProperties.PL_oCurrentUser.APPurchaseRequisitions;

            // When the user lacks the purchase order right and PO approvals are on, this resolves
            // to false. In every other case it follows the purchase order right.
            if(!HelperClasses.CommonProperties.PL_oCurrentUser.APPurchaseOrders && this._poApprovalsEnabled)
            {
                this.IsPurchaseOrderEnabled = !this._poApprovalsEnabled;
            }
            else
            {
                this.IsPurchaseOrderEnabled = HelperClasses.CommonProperties.PL_oCurrentUser.APPurchaseOrders;
            }

            this.IsPurchaseInvoiceEnabled = HelperClasses.CommonProperties.PL_oCurrentUser.APPurchaseInvoices;
            this.IsRemoveEnabled = HelperClasses.CommonProperties.PL_oCurrentUser.ARSalesQuSystemRemove;

            // Since this is a record which has been locked-down, we will need to
            // allow the 'Adjust' button to be enabled as well as the Link Freight Document
            this._isDontCalcTotals = true;
            // Totals stay frozen on a locked record, so the field changes made while loading
            // cannot recalculate the stored amounts.
            this.IsAdjustEnabled = true;
            this.IsRecordEnabled = false;
            this.IsContainerEnabled = false;
            this.IsUpsellItemEnabled = false;
            this.IsHistoryDropDownEnabled = false;
            this.IsCRMEnabled = true;

            // Check if the user can convert if there exists a vendor name in a grid row
            AllowConvertToAP();
        }

        /// <summary>
        /// Check if the user can convert if there exists a vendor name in a grid row.
        /// If true, drop-down convert menu is visible, otherwise false
        /// </summary>
        private void AllowConvertToAP()
        {
            bool isVendAvailable = false;

            try
            {
                // Loop through the collection
                foreach (FreehandQuotesEntity element in FreehandEntites)
                {
                    if (!string.IsNullOrEmpty(element.VendName))
                    {
                        isVendAvailable = true;
                        break;
                    }
                }

                // If there's no vendor record, then hide the ribbon Convert to AP
                if (!isVendAvailable)
                {
                    // This step can only turn Convert to AP off, never on. Because it runs last in
                    // the lockdown, a quote with no vendor on any line cannot be converted,
                    // whatever the permissions.
                    this.IsConvertAPEnabled = false;
                    this.ConvertAPToolTip = SystemVariables.VendorSelectedForPurchaseOrder;
                }
                else
                {
                    this.ConvertAPToolTip = "Convert AP";
                }
            }
            catch (Exception ex)
            {
                // Display error message
                ErrorDialog.ShowDialog(ex, false);

                // Clear Form
                ClearForm(true);
            }
        }

        /// <summary>
        /// This method will check if there's a difference in currency code between 
        /// the vendor and customer
        /// </summary>
        /// <returns>boolean:satus</returns>
        private async Task<bool> CheckCurrencyCodeDiffers(int i)
        {
            try
            {
                string custCurrencyCode = string.Empty;
                string vendCurrenyCode = string.Empty;

                // Customer/Vendor Currency
                custCurrencyCode = await _freehandQuotesDB.GetCurrencyCust(CustName);
                // The currency codes are compared as plain strings, so an empty code on one side
                // and a set code on the other count as different.
                vendCurrenyCode = await _freehandQuotesDB.GetCurrencyVend(FreehandEntites.ElementAt(i).VendName);

                // Check if there's a difference in the Currency Code
                if (custCurrencyCode != vendCurrenyCode)
                    return true;
                else
                    return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                // Errors show a dialog and count as "no difference", so the caller's loop carries
                // on.
                return false; //always must return this in case of exception
            }
        }

        #region BrowserForm Integration
        public void OpenFileBrowser()
        {
            if (EventOpenFileBrowserForm != null)
                EventOpenFileBrowserForm(FileBrowserTransactionTypes.FreehandQuote, this._tempGuid);
        }
        #endregion

        /// <summary>
        /// This method loads the customer settings and sets the customer
        /// description, sales person and delivery location of the form
        /// </summary>
        /// <param name="loadCombosButDontSet">Load the combos without setting them</param>
        private async Task SetCustomer(bool loadCombosButDontSet)
        {
            await RetrieveCustomerSettings(loadCombosButDontSet);

            try
            {
                string temp = string.Empty;

                // Customer account information
                _customerAccountInfo = await _commonAccessDB.GetCustomerAccountInfo(CustName);

                // Build the customer description from the address
                if (!string.IsNullOrEmpty(_customerAccountInfo.Description))
                {
                    // Example of the built description: "Name", "Street1", "Street2" on separate
                    // lines, then "City  Province  Postal" on one line, then "Country" on a new
                    // line. Empty parts are skipped along with their separators.
                    temp = _customerAccountInfo.Description + System.Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Street1))
                {
                    temp = temp + _customerAccountInfo.Street1 + System.Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Street2))
                {
                    temp = temp + _customerAccountInfo.Street2 + System.Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.City))
                {
                    temp = temp + _customerAccountInfo.City + "  ";
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Province))
                {
                    temp = temp + _customerAccountInfo.Province + "  ";
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Postal))
                {
                    temp += _customerAccountInfo.Postal;
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Country))
                {
                    temp = temp + System.Environment.NewLine + _customerAccountInfo.Country;
                }

                this.CustDesc = temp;
                this.IsCustDescReadOnly = true;

                // Sales Person
                if (!_defaultSalesPersons.ARDefSP)
                {
                    _salesPerson = await _salesDB.GetCustomerSalesPersons(CustName);

                    if (!string.IsNullOrEmpty(_salesPerson))
                    {
                        // The customer's sales person is used only when the automatic default is
                        // off and the name is still in SalesPersonsList.
                        SelectedSalesPerson = SalesPersonsList.Contains(_salesPerson) ? _salesPerson : null;
                    }
                }
                else if (HelperClasses.CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson.Length > 0)
                {
                    // Otherwise the user's own default sales person is used, when one is set and
                    // it is in the list.
                    SelectedSalesPerson = SalesPersonsList.Contains(HelperClasses.CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson) ? HelperClasses.CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson : null;
                }
            }
            catch (Exception)
            {
                // On any failure the customer is cleared, and the delivery location step below is
                // skipped.
                this.CustName = string.Empty;
                this.CustDesc = string.Empty;
                return;
            }

            // Delivery Location
            await RetrieveCustomerLocation();
            // The first real customer location is preferred. The placeholder is chosen only when
            // the customer has no locations in the list yet.
            this.DeliveryLocationSelected = (DeliveryLocationList.Count > 1) ? DeliveryLocationList.ElementAt(1) : DeliveryLocationList.ElementAt(0);
            this.IsDeliveryLocationEnabled = true;
            this.IsDeliverMethodEnabled = HelperClasses.CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
        }

        /// <summary>
        /// This method will determine if the system is allowed to transfer this
        /// document to a Sales Quote and then will open a window which 'converts'
        /// this window into a Sales Quote
        /// </summary>
        public void TransferSalesQuote()
        {
            // Each transfer checks the same flag that LockDownAfterRecord set from the user's
            // permissions. A call made while the ribbon item is disabled does nothing.
            if (!this.IsSalesQuoteEnabled)
                return;

            // Do the transfer
            FileTransferAR("SQ");
        }

        /// <summary>
        /// This method will determine if the system is allowed to transfer this
        /// document to a Sales Order and then will open a window which 'converts'
        /// this window into a Sales Order
        /// </summary>
        public void TransferSalesOrder()
        {
            if (!this.IsSalesOrderEnabled)
                return;

            // Do the transfer
            FileTransferAR("SO");
        }

        /// <summary>
        /// This method will determine if the system is allowed to transfer this
        /// document to a Sales Invoice and then will open a window which 'converts'
        /// this window into a Sales Invoice
        /// </summary>
        public void TransferSalesInvoice()
        {
            if (!this.IsSalesInvoiceEnabled)
                return;

            // Do the transfer
            FileTransferAR("SI");
        }

        /// <summary>
        /// This method will determine if the system is allowed to transfer this
        /// document to a Purchase Quotes and then will open a window which 'converts'
        /// this window into a Purchase Quotes
        /// </summary>
        public void ConvertPurchaseQuote()
        {
            if (!this.IsPurchaseQuoteEnabled)
                return;

            // Do the transfer
            FileConvertAP("PQ");
        }

        /// <summary>
        /// This method will determine if the system is allowed to transfer this
        /// document to a Purchase Order and then will open a window which 'converts'
        /// this window into a Purchase Order
        /// </summary>
        public void ConvertPurchaseOrder()
        {
            if (!this.IsPurchaseOrderEnabled)
                return;

            // Do the transfer
            FileConvertAP("PO");
        }

        /// <summary>
        /// This method will determine if the system is allowed to transfer this
        /// document to a Purchase Invoice and then will open a window which 'converts'
        /// this window into a Purchase Invoice
        /// </summary>
        public void ConvertPurchaseInvoice()
        {
            if (!this.IsPurchaseInvoiceEnabled)
                return;

            // Do the transfer
            FileConvertAP("PI");
        }

        /// <summary>
        /// This method determines the type of transfer to occur
        /// </summary>
        /// <param name="transferType">Sales Quote(SQ)/Order(SO)/Invoice(SI)</param>
        public async Task FileTransferAR(string transferType)
        {
            // The transfer type is set before the quote is recorded. The sales form opens only
            // when recording reports success.
            this.TransferType = transferType;

            // Records the quotation in database and opens the AR module
            if (await CommonReceivablePayble())
            {
                // Now we load the Sales Quote view model using the locked-down
                // version of the 'Freehand Quote' window
                if (EventOpenSalesForm != null)
                    EventOpenSalesForm();
            }
        }
    }
}
