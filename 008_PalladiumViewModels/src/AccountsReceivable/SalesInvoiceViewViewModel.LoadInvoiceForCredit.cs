/*
 * Turns a posted invoice or proforma invoice into a new, editable credit document, and locks the
 * form once a document is recorded. LoadInvForCredit re-reads the original document's lines,
 * header and voucher link, and rebuilds each line in SalesEntities with its cost, tax, sign,
 * document form and a new document number. LockDownAfterRecord makes the form read-only and turns
 * on actions by transaction type. The two methods share IsPosted, _isDontCalcTotals and the
 * editing flags, each undoing what the other sets. FetchPaymentTerms separately picks the
 * customer's stored tender type as the selected payment.
 */
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.Serialization;
using System.Windows.Forms;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Private Methods
        /// <summary>
        /// Fetches the payment terms.        
        /// </summary>
        /// <param name="customerNumber">The customer number.</param>
        public async void FetchPaymentTerms(string customerNumber)
        {
            // The method is async void, and the empty catch swallows every failure, including a
            // lookup error. On failure SelectedPayment keeps its earlier value.
            try
            {
                string paymentTerms = OnAccount;

                // If the store returns null, the Trim call below throws, the catch absorbs it, and
                // the selection is left as it was.
                paymentTerms = await _salesDB.GetCustomerTenderType(customerNumber);
                // The trimmed value is selected only when PaymentList has an entry with exactly
                // that name; otherwise the selection is cleared to null.
                if (PaymentList.Any(p => p.Name == paymentTerms.Trim()))
                    SelectedPayment = paymentTerms.Trim();
                else
                    SelectedPayment = null;
            }
            catch (Exception) { }
        }

        /// <summary>
        /// Loads the invoice for credit.
        /// </summary>
        public async void LoadInvForCredit()
        {
            // Once a line's tax object fails with the cast-message error, this flag stops
            // tax-object deserialization for every later line in this load.
            var isDeserializeException = false;
            // Only invoices and proforma invoices can be credited. Any other type leaves the view
            // model untouched.
            if (_transactionType != ARSalesType.Invoice && _transactionType != ARSalesType.ProformaInvoice)
                return;

            // These run before the IsPosted check, so an unposted invoice still records the
            // credit-button state and its document number as the original. origTerm is kept so the
            // terms can be restored after the customer settings reload near the end.
            _isCreditBtnSelected = true;
            _origDocNumber = DocNumber;
            string origTerm = SelectedTerms;
            _isFixDocNumber = false;

            // Conversion needs a posted document. LockDownAfterRecord sets IsPosted, and this
            // method clears it further down.
            if (!IsPosted)
                return;

            // Stays true while the lines are rebuilt and is cleared as the last step of the
            // method.
            IsLoadingOrConverting = true;

            try
            {
                // With voucher integration on, an invoice linked to a voucher (number above 0) can
                // be credited only if _airInfo allows it. Otherwise the exception lands in the
                // catch below, which shows the error and clears the form.
                if (!SystemVariables.PL_VoucherIntegrationDisabled)
                {
                    int vouNumber = await _salesDB.GetInvoiceDocDTVocher(_origDocNumber);
                    if (vouNumber > 0 && !_airInfo.AirAllowDocumentCrediting)
                        throw new InvalidUserOperationException(string.Format(ExceptionMessage.TransactionNotCredited, SystemVariables.PL_NameVoucher.ToLower()));
                }


                // An original date before the earliest allowed date is reported, then moved to the
                // session date. The required date becomes the session date plus ReqRec days; with
                // ReqRec 7 it lands a week after the session date.
                if (DocumentDate < mSysVariables.dteEarliestAllowed)
                {
                    MessageBox.Show(SystemVariables.CreditTodaySessionDate, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    ResetDateCombo();
                    DocumentDate = mSysVariables.dteSessionDate;
                    RequiredDatePicker = mSysVariables.dteSessionDate.AddDays(_defaultOptions.ReqRec);
                }

                ResetDateCombo();
                // With InvSessOnly, both bounds equal the session date, so the credit can be dated
                // only in the current session. Otherwise it may fall anywhere from the earliest to
                // the maximum allowed date.
                if (_defaultOptions.InvSessOnly)
                {
                    MinDocumentDate = mSysVariables.dteSessionDate;
                    MaxDocumentDate = mSysVariables.dteSessionDate;
                }
                else
                {
                    MinDocumentDate = mSysVariables.dteEarliestAllowed;
                    MaxDocumentDate = mSysVariables.dteMaximumAllowed;
                }

                // The credit is always dated on the session date. The required date moves only
                // when it would fall before that date, so a later required date is kept.
                DocumentDate = mSysVariables.dteSessionDate;
                MinRequiredDate = mSysVariables.dteEarliestAllowed;
                if (RequiredDatePicker < mSysVariables.dteSessionDate)
                {
                    RequiredDatePicker = mSysVariables.dteSessionDate.AddDays(_defaultOptions.ReqRec);
                }

                // sets the form to normal state
                IsDocDateEnabled = true;
                IsReqDateEnabled = true;
                // Clearing _isDontCalcTotals lets CalcTotals run again, since LockDownAfterRecord
                // froze it. Clearing IsPosted makes this an unposted document, and clearing the
                // sales-order fields detaches the credit from any order.
                _isDontCalcTotals = false;
                IsPosted = false;
                _isSoNumberInv = false;
                _soNumberInv = string.Empty;

                // The department field is enabled only when departments are enabled and the user
                // has ARChangeDept. Each branch assigns the false value that blocked it.
                if (!SystemVariables.PL_DepartmentsEnabled)
                    IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                else
                {
                    if (!CommonProperties.PL_oCurrentUser.ARChangeDept)
                        IsDepartmentEnabled = CommonProperties.PL_oCurrentUser.ARChangeDept;
                    else
                        IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                }

                // When credit notes are auto-applied, both exchange-rate controls are locked;
                // otherwise they are editable.
                if (SystemVariables.PL_AutoApplyCreditNotes)
                {
                    IsExchangeSpinEditEnabled = false;
                    IsExchangeBtnEnabled = false;
                }
                else
                {
                    IsExchangeSpinEditEnabled = true;
                    IsExchangeBtnEnabled = true;
                }
                IsFieldEnabled = true;
                IsFieldDateEnabled = true;

                IsNavPreviousCustomerEnabled = false;
                IsNavNextCustomerEnabled = false;

                IsChangeDocInfoEnabled = false;

                IsDeliveryLocationEnabled = true;
                IsShipDescriptionReadOnly = false;
                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
                IsAdjustEnabled = false;

                IsAdjustVisible = !_isInvAdjDisallowed;

                IsFileRemovedEnabled = false;
                IsRemoveEnabled = false;
                IsRecordEnabled = true;
                IsCreditEnabled = false;
                IsSalesCenterEnabled = false;
                IsBookmarkChecked = false;
                _isAllowDeleting = true;                
                SetAllowEditing(true);
                IsNotesReadOnly = false;

                // The payment field follows the InvRec option, while payment stays visible either
                // way.
                IsPaymentEnabled = _defaultOptions.InvRec;
                IsChangeEnabled = true;
                IsPaymentVisible = true;
                IsReferenceReadOnly = false;
                IsSalesPersonEnabled = true;
                IsStatusTypeEnabled = true;

                IsCreditNoteEnabled = true;
                IsCreditNoteReasonVisible = true;
                IsAddInfoReadOnly = false;

                // Account number, account description and change are hidden for on-account,
                // split-payment and _isISTerm payments, and shown for any other payment.
                if (_isOnAccount || SelectedPayment == SystemVariables.SalesPaySplitPayment)
                {
                    IsAccNumberVisible = false;
                    IsAccDescVisible = false;
                    IsChangeVisible = false;
                }
                else if(_isISTerm)
                {
                    IsAccNumberVisible = false;
                    IsAccDescVisible = false;
                    IsChangeVisible = false;
                }
                else
                {
                    IsAccNumberVisible = true;
                    IsAccDescVisible = true;
                    IsChangeVisible = true;
                }

                // For foreign documents, each line takes the F-suffixed price, tax, total and
                // discount amounts instead of the base amounts.
                bool isForeign = await _salesDB.GetInvoiceDocForeign(_origDocNumber);
                IEnumerable<InvoiceDocDTEntity> dt;
                dt = await _salesDB.GetInvoiceDocDT(_origDocNumber, _defaultOptions.GPCalcInvLevel, _defaultOptions.GPCalcLPP, true, DefaultInvLocation);
                if (dt != null)
                {
                    foreach (var temp in dt)
                    {
                        // Each original line becomes a new SalesEntity. OrigPrice and
                        // OrigDiscountPercent start equal to Price and DiscountPercentage, and
                        // IsMarginOverride is set on every copied line.
                        SalesEntity itemSales = new SalesEntity
                        {
                            Number = temp.PartNumber,
                            Location = temp.Location,
                            Description = temp.PartDesc,
                            Qty = temp.Qty,
                            Unit = temp.Unit,
                            Type = temp.Type,
                            Price = isForeign == false ? temp.PriceEaInc : temp.EaIncTaxF,
                            OrigPrice = isForeign == false ? temp.PriceEaInc : temp.EaIncTaxF,
                            TaxCode = string.IsNullOrEmpty(temp.TaxCode) == false ? temp.TaxCode : string.Empty,
                            Tax = isForeign == false ? temp.LineTaxAmt : temp.LineTaxAmtF,
                            Amount = isForeign == false ? temp.LineTotInc : temp.TotIncTaxF,
                            Inv1 = temp.InvField1,
                            Inv2 = temp.InvField2,
                            Inv3 = temp.InvField3,
                            Inv4 = temp.InvField4,
                            Inv5 = temp.InvField5,
                            Inv6 = temp.InvField6,
                            Line1 = temp.LineField1,
                            Line2 = temp.LineField2,
                            Line3 = temp.LineField3,
                            Line4 = temp.LineField4,
                            Line5 = temp.LineField5,
                            Line6 = temp.LineField6,
                            Line7 = temp.LineField7,
                            Line8 = temp.LineField8,
                            Line9 = temp.LineField9,
                            Line10 = temp.LineField10,
                            Line11 = temp.LineField11,
                            Line12 = temp.LineField12,
                            DiscountPercentage = temp.LineDiscPerc,
                            OrigDiscountPercent = temp.LineDiscPerc,
                            Discount = isForeign == false ? temp.LineDiscAmt : temp.LineDiscAmtF,
                            IsDiscountTAX = false,
                            ProjectName = temp.ProjNumber,
                            StockQty = temp.StockQty,
                            StockUnit = temp.StockUnit,
                            IsInventorySerial = temp.IsInvSerialType,
                            DimensionProfile = temp.DimProCode,
                            SOQty = temp.SOQty,
                            SOQtyRemain = temp.SOQtyRemain,
                            Extended = temp.PartExtendedDesc,
                            IsMarginOverride = true,
                            ItemWeight = temp.ItemWeight,
                            VolumetricWeight = temp.VolumetricWeight,
                            UnitOfMeasureWeight = temp.UnitOfMeasure,
                            IsContainerItem = temp.ContainerItem,
                            IsCostDel = temp.DelCost,
                            IsSerialDimension = temp.IsDimensionExist,
                            TransactionFieldGUID = temp.TransactionFieldGUID,
                        };
                        // The line is added before its cost and margin are set, because the margin
                        // call below reads the row at index SalesEntities.Count - 1, which is this
                        // line.
                        SalesEntities.Add(itemSales);

                        // A SerializationException is ignored and the line keeps no restored tax
                        // object. Only an exception carrying the cast-message text sets the flag;
                        // other exceptions are ignored without setting it. When taxes are set up,
                        // the second loop replaces this object anyway.
                        if (!isDeserializeException && temp.TaxObj != null)
                        {
                            try
                            {
                                itemSales.TaxObject = modTxFunctions.TaxObjectDeserialize(temp.TaxObj);
                            }
                            catch (SerializationException) { }
                            catch (Exception ex)
                            {
                                if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                    isDeserializeException = true;
                            }
                        }

                        // Type 11 lines take StandardCost and skip the salesperson and margin
                        // steps inside the else branch.
                        if (itemSales.Type == 11)
                            itemSales.Cost = temp.StandardCost;
                        else
                        {    
                            decimal cost = 0;
                            if (!temp.IsAutoBuild)
                                cost = temp.GPCalc;
                            else
                            {
                                // Auto-build lines of type 4 use AutoBuildSC whatever the GP
                                // options say.
                                if (itemSales.Type == 4)
                                    cost = temp.AutoBuildSC;
                                else
                                {
                                    // GPCalcLPP picks the cost basis. 0 uses AutoBuildLRC and 1
                                    // uses AutoBuildSC. 2 uses the larger of LRC and an MA value,
                                    // and 3 uses the MA value unless it is 0. Any other value
                                    // falls back to LRC.
                                    switch (_defaultOptions.GPCalcLPP)
                                    {
                                        case 0:
                                            cost = temp.AutoBuildLRC;
                                            break;
                                        case 1:
                                            cost = temp.AutoBuildSC;
                                            break;
                                        case 2:
                                            // GPCalcInvLevel picks which MA value is compared. 0
                                            // uses the location MA: AutoBuildMALocation when
                                            // IsAutoBuildSameLoc is set, otherwise
                                            // AutoBuildMALocDef. 1 uses AutoBuildMAMain, and any
                                            // other value uses LRC alone.
                                            switch (_defaultOptions.GPCalcInvLevel)
                                            {
                                                case 0:
                                                    if (!temp.IsAutoBuildSameLoc)
                                                    {
                                                        // Takes the larger of LRC and the MA value. LRC 12
                                                        // and MA 10 give 12; LRC 8 and MA 10 give 10. When
                                                        // both are equal the result is the same number
                                                        // either way, for example 0 and 0 give 0.
                                                        if (temp.AutoBuildLRC > temp.AutoBuildMALocDef)
                                                            cost = temp.AutoBuildLRC;
                                                        else if (temp.AutoBuildLRC < temp.AutoBuildMALocDef)
                                                            cost = temp.AutoBuildMALocDef;
                                                        else if (temp.AutoBuildMALocDef == 0)
                                                            cost = temp.AutoBuildLRC;
                                                        else
                                                            cost = temp.AutoBuildMALocDef;
                                                    }
                                                    else
                                                    {
                                                        if (temp.AutoBuildLRC > temp.AutoBuildMALocation)
                                                            cost = temp.AutoBuildLRC;
                                                        else if (temp.AutoBuildLRC < temp.AutoBuildMALocation)
                                                            cost = temp.AutoBuildMALocation;
                                                        else if (temp.AutoBuildMALocation == 0)
                                                            cost = temp.AutoBuildLRC;
                                                        else
                                                            cost = temp.AutoBuildMALocation;
                                                    }
                                                    break;
                                                case 1:

                                                    if (temp.AutoBuildLRC > temp.AutoBuildMAMain)
                                                        cost = temp.AutoBuildLRC;
                                                    else if (temp.AutoBuildLRC < temp.AutoBuildMAMain)
                                                        cost = temp.AutoBuildMAMain;
                                                    else if (temp.AutoBuildMAMain == 0)
                                                        cost = temp.AutoBuildLRC;
                                                    else
                                                        cost = temp.AutoBuildMAMain;
                                                    break;
                                                default:
                                                    cost = temp.AutoBuildLRC;
                                                    break;
                                            }
                                            break;
                                        case 3:
                                            switch (_defaultOptions.GPCalcInvLevel)
                                            {
                                                case 0:
                                                    if (!temp.IsAutoBuildSameLoc)
                                                    {
                                                        // An MA value of 0 counts as missing and falls back
                                                        // to LRC, so MA 0 with LRC 9 gives 9.
                                                        if (temp.AutoBuildMALocDef == 0)
                                                            cost = temp.AutoBuildLRC;
                                                        else
                                                            cost = temp.AutoBuildMALocDef;
                                                    }
                                                    else
                                                    {
                                                        if (temp.AutoBuildMALocation == 0)
                                                            cost = temp.AutoBuildLRC;
                                                        else
                                                            cost = temp.AutoBuildMALocation;
                                                    }
                                                    break;
                                                case 1:
                                                    if (temp.AutoBuildMAMain == 0)
                                                        cost = temp.AutoBuildLRC;
                                                    else
                                                        cost = temp.AutoBuildMAMain;
                                                    break;
                                                default:
                                                    cost = temp.AutoBuildLRC;
                                                    break;
                                            }
                                            break;
                                        default:
                                            cost = temp.AutoBuildLRC;
                                            break;
                                    }
                                }
                                // Only auto-build lines have Cost assigned at this point.
                                itemSales.Cost = cost;
                            }

                            // The line's salesperson is copied only when salesperson-level sales
                            // are on and the name is present. PreviousSalesperson gets the same
                            // value, so both start equal.
                            if (_defaultOptions.ARSalesPersonLevel && !string.IsNullOrEmpty(temp.SalesName))
                            {
                                itemSales.SalesPerson = temp.SalesName;
                                itemSales.PreviousSalesperson = temp.SalesName;
                            }

                            // This margin uses the signs as loaded. It is computed again after the
                            // sign reversal following the catch.
                            itemSales.MarginPercentage = GetLineMarginPercentage(SalesEntities.Count - 1);
                        }
                    }

                    // The second pass sets line numbers and sales-order quantities to 0, so the
                    // credit lines stand as new lines with no order quantities.
                    foreach (SalesEntity itemSale in SalesEntities)
                    {
                        itemSale.LineNumber = 0;
                        itemSale.SOQty = 0;
                        itemSale.SOQtyRemain = 0;

                        // Type, price-change permission and sell-from-stock are refreshed from the
                        // current inventory record. A missing item throws and ends the whole
                        // conversion through the catch below.
                        InvEntity dt2 = await _commonAccessDB.GetHiddenColumns(itemSale.Number);
                        if (dt2 != null)
                        {
                            itemSale.Type = dt2.Type;
                            itemSale.IsAllowChngPrice = dt2.AllowPriceChg;
                            itemSale.SellFromStock = dt2.SellFromStock;
                        }
                        else
                            throw new InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, itemSale.Number));



                        // A fresh tax line is built from the tax codes, the customer exemptions
                        // and the item's exemption names. Amount is negated here because it still
                        // carries the loaded sign, which is reversed only after this loop. With no
                        // tax setup, the tax code is cleared instead.
                        if (!TaxCodes.TaxNotSetup)
                        {
                            clTaxExemptions ItemExemptions = new clTaxExemptions();

                            var tInvName = new List<string>(await _commonAccessDB.GetTaxInvName(itemSale.Number));
                            foreach (var invName in tInvName)
                                ItemExemptions.Add(invName);

                            clTaxLine cl = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref ItemExemptions);
                            cl.InputTaxCode = itemSale.TaxCode;
                            cl.InputLineAmount = itemSale.Amount * -1;

                            itemSale.TaxObject = cl;
                            itemSale.Tax = cl.ReturnTotalTax();
                        }
                        else
                        {
                            itemSale.TaxCode = string.Empty;
                        }

                        // Serial items lose their original serial or lot, so it must be assigned
                        // again on the credit.
                        if (itemSale.IsInventorySerial)
                        {
                            itemSale.SerialOrLot = "Unassigned";
                        }

                        // The image list is fetched for each line, and ImageCount counts the
                        // entries equal to this line's item number.
                        var dt3 = new List<string>(await _salesDB.GetInventoryImageCount());
                        itemSale.ImageCount = (decimal)dt3.Count(p => p == itemSale.Number);
                        IsViewImagesEnabled = itemSale.ImageCount > 0 ? true : false;
                    }

                    // Selects the print form for the credit. BlockOrigInvReprint forces index
                    // _salesInvoiceDefault. Otherwise a non-hybrid application uses the first form
                    // and a hybrid one uses the user's SalesDocForm index.
                    IsDocumentFormEnabled = true;
                    IsDocumentFormChkEnabled = true;

                    // Disable Blank Original Invoice Reprint
                    if (_defaultOptions.BlockOrigInvReprint)
                        SelectedDocumentForm = DocumentFormList.ElementAt(_salesInvoiceDefault); // Set to Sales Invoice by default
                    else
                    {
                        if (!SystemVariables.IsHybridApplication)
                            SelectedDocumentForm = DocumentFormList.ElementAt(0);
                        else
                        {
                            try
                            {
                                // ElementAt throws when the saved index is out of range, and the
                                // catch then leaves no form selected.
                                SelectedDocumentForm = DocumentFormList.ElementAt(mSysVariables.PL_UserSettings.SalesDocForm);
                            }
                            catch (Exception)
                            {
                                SelectedDocumentForm = null;
                            }
                        }
                    }

                    // The print-all setting is honoured only in the hybrid application. When it is
                    // checked, the single-form picker is disabled.
                    if (!SystemVariables.IsHybridApplication)
                        IsDocumentFormChecked = false;
                    else
                        IsDocumentFormChecked = mSysVariables.PL_UserSettings.SalesDocFormAll;

                    IsDocumentFormEnabled = !IsDocumentFormChecked;

                    //Jump to first row in grid after convert to credit
                    if (SalesEntities.Count > 0)
                    {
                        FocusedGridCell(0, SalesFieldName.Location.GetDescriptionAttribute());
                    }
                }
            }
            catch (Exception exc)
            {
                // Any failure above shows the error, clears the form and reloads revision details.
                // The method then returns before the sign reversal, the totals and the new
                // document number.
                ErrorDialog.ShowDialog(exc);
                ClearForm();
                GetRevisionDetails();
                return;
            }

            // reverse negative values after GetInvoiceDocDT()
            for (int index = 0; index < SalesEntities.Count; index++)
            {
                // Quantity, amount and stock quantity flip sign, so a loaded Qty of -3 becomes 3.
                // Price, Tax and Discount keep their loaded values, and the margin is computed
                // again from the new signs.
                SalesEntities.ElementAt(index).Qty = SalesEntities.ElementAt(index).Qty * -1;
                SalesEntities.ElementAt(index).Amount = SalesEntities.ElementAt(index).Amount * -1;
                SalesEntities.ElementAt(index).StockQty = SalesEntities.ElementAt(index).StockQty * -1;
                SalesEntities.ElementAt(index).MarginPercentage = GetLineMarginPercentage(index);
            }

            // Totals run once the signs are final. Customer settings then reload and may replace
            // TermsList, so the original term is restored only if it is still in the list.
            CalcTotals(false);
            RetrieveCustomerSettings(true);

            SelectedTerms = TermsList.Contains(origTerm) ? origTerm : null;

            RetrieveCustomerLocation();
            PopulateCustomerDeliveryMethods();
            
            SetVATNumber();
            // Must run while DocNumber still holds the original number, before the next line
            // replaces it. The reference is cut to 50 characters, so a 48-character number, giving
            // 52 characters with the prefix, keeps only the first 50.
            var temp_REV = "REV-" + DocNumber;
            Reference = temp_REV.Length > 50 ? temp_REV.Substring(0, 50) : temp_REV;
            // The credit gets a fresh number from GetNextDocNumber, and the original number stays
            // in _origDocNumber.
            DocNumber = await GetNextDocNumber(0);
            GetRevisionDetails();
            ValidateGridAddNewIfNeeded();
            // The original header is read again to restore the delivery store and EDI value. A
            // store name not in DeliveryLocationList leaves the selection null through
            // FirstOrDefault, and any exception in that lookup is ignored.
            InvoiceDocEntity invoiceData = await _salesDB.GetInvoiceDoc(_origDocNumber);
            try
            {
                if (!string.IsNullOrEmpty(invoiceData.StoreNumber))
                    DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == invoiceData.StoreNumber).FirstOrDefault();
                else
                    DeliveryLocationSelected = null;
            }
            catch (Exception) { }

            if (!string.IsNullOrEmpty(invoiceData.EDI))
            {
                EDI = invoiceData.EDI;
            }
            else
            {
                EDI = string.Empty;
            }

            // Disable editing to default if user is not allowed to add credit request and credit note
            //To prevent adding blank item row at the end after converting
            if (!CommonProperties.PL_oCurrentUser.ARAllowCreditNotesAndRequestItems)
            {
                // Users without the credit-items permission may change quantity, location and
                // serial or lot on credit documents, but not amounts or other columns. A trailing
                // row with an empty item number is removed, and row insertion is hidden.
                if (DocumentType == "CREDIT REQUEST" || DocumentType == "CREDIT NOTE")
                {
                    IsAllowEditingAmount = false;
                    IsAllowEditingQty = true;
                    IsAllowEditingLocation = true;
                    IsAllowEditingSerialOrLot = true;
                    IsAllowEditingGridCol = false;


                    if (string.IsNullOrEmpty(SalesEntities.LastOrDefault().Number))
                    {
                        SalesEntities.RemoveAt(SalesEntities.Count - 1);
                    }

                    IsInsertRowAboveVisible = false;
                }
            }

            // Cleared only on the success path, at the end of the conversion.
            IsLoadingOrConverting = false;
        }

        /// <summary>
        /// Locks down after record.
        /// </summary>
        public void LockDownAfterRecord()
        {
            //Field Header
            IsPosted = true;
            // Resets customer-change tracking, so a recorded document carries no pending customer
            // change.
            _isCustomerChanged = false;
            _oldCustomerName = string.Empty;
            IsVATNoEnabled = false;
            IsFieldEnabled = false;
            IsFieldDateEnabled = false;
            IsTermsEnabled = false;
            IsDepartmentEnabled = false;
            IsExchangeSpinEditEnabled = false;
            IsExchangeBtnEnabled = false;
            IsDeliveryLocationEnabled = false;
            IsDeliverMethodEnabled = false;
            IsSalesPersonEnabled = false;
            IsStatusTypeEnabled = false;
            IsCreditNoteEnabled = false;
            IsAddInfoReadOnly = true;
            IsShipDescriptionReadOnly = true;

            IsDocDateEnabled = false;
            IsReqDateEnabled = false;
            IsReferenceReadOnly = true;
            // Undoes SetAllowEditing(true) and the deleting flag that LoadInvForCredit turns on,
            // locking the grid.
            SetAllowEditing(false);
            _isAllowDeleting = false;
            IsDiscountPercEnabled = false;
            IsDeliveryCostReadOnly = true;
            IsNotesReadOnly = true;
            IsAdjustEnabled = true;
            IsItemImportEnabled = false;

            EnableDisableBOCostBtn();
            // Freezes totals for the recorded document. LoadInvForCredit clears this flag when a
            // credit is started.
            _isDontCalcTotals = true;
            IsHistoryDropDownEnabled = false;
            IsBookmarkEnabled = false;
            IsChangeCustomerVisible = false;
            IsDeliverMethodEnabled = false; //Fix WP0949

            // Actions after recording depend on type. Quotes, sales orders and credit requests tie
            // Remove to the user's remove permission. Invoices keep recall and save unless
            // third-party. Proforma invoices never allow recall or save. Any other type leaves
            // these flags as they were.
            switch (_transactionType)
            {
                case ARSalesType.Quote:
                    IsFileRemovedEnabled = CommonProperties.PL_oCurrentUser.ARSalesQuotesRemove;
                    IsRemoveEnabled = CommonProperties.PL_oCurrentUser.ARSalesQuotesRemove;
                    IsSalesCenterEnabled = false;
                    IsRecallEnabled = false;
                    IsRecallBulkEnabled = false;
                    IsSaveEnabled = false;
                    IsCreditEnabled = false;
                    IsChangeCustomerVisible = true;
                    break;

                case ARSalesType.Sales:
                    IsFileRemovedEnabled = CommonProperties.PL_oCurrentUser.ARSalesOrdersRemove;
                    IsRemoveEnabled = CommonProperties.PL_oCurrentUser.ARSalesOrdersRemove;
                    IsSalesCenterEnabled = false;
                    IsRecallEnabled = false;
                    IsRecallBulkEnabled = false;
                    IsSaveEnabled = false;
                    IsCreditEnabled = false;
                    IsChangeCustomerVisible = true;
                    break;

                case ARSalesType.Invoice:                    
                    // Third-party invoices lose adjust, recall, save and credit. For other
                    // invoices, Credit stays off when the number starts with "CN", so a credit
                    // note made from an invoice can't be credited again.
                    if (_isThirdPartyDoc)
                    {
                        IsAdjustVisible = false;
                        IsSalesCenterEnabled = false;
                        IsRecallEnabled = false;
                        IsRecallBulkEnabled = false;
                        IsSaveEnabled = false;
                        IsCreditEnabled = false;
                    }
                    else
                    {
                        IsAdjustVisible = !_isInvAdjDisallowed;
                        IsSalesCenterEnabled = CommonProperties.PL_oCurrentUser.ARChangeCenter;
                        IsRecallEnabled = true;
                        IsRecallBulkEnabled = true;
                        IsSaveEnabled = true;

                        // Disable Credit Button for newly added credit notes from Invoice
                        if (DocNumber.StartsWith("CN"))
                            IsCreditEnabled = false;
                        else
                            IsCreditEnabled = true;
                    }


                    IsFileRemovedEnabled = false;
                    IsRemoveEnabled = false;
                    break;

                // Same adjust, sales-centre and credit rules as invoices, but recall, save and
                // remove are turned off whether or not the document is third-party.
                case ARSalesType.ProformaInvoice:                    
                    if (_isThirdPartyDoc)
                    {
                        IsAdjustVisible = false;
                        IsSalesCenterEnabled = false;
                        IsCreditEnabled = false;
                    }
                    else
                    {
                        IsAdjustVisible = !_isInvAdjDisallowed;
                        IsSalesCenterEnabled = CommonProperties.PL_oCurrentUser.ARChangeCenter;

                        // Disable Credit Button for newly added credit notes from Invoice
                        if (DocNumber.StartsWith("CN"))
                            IsCreditEnabled = false;
                        else
                            IsCreditEnabled = true;
                    }
                    
                    IsFileRemovedEnabled = false;
                    IsRemoveEnabled = false;                    
                    IsRecallEnabled = false;
                    IsRecallBulkEnabled = false;
                    IsSaveEnabled = false;
                    break;

                case ARSalesType.CreditRequest:
                    IsFileRemovedEnabled = CommonProperties.PL_oCurrentUser.ARSalesCreditRequestsRemove;
                    IsRemoveEnabled = CommonProperties.PL_oCurrentUser.ARSalesCreditRequestsRemove;                    
                    IsRecallEnabled = false;
                    IsRecallBulkEnabled = false;
                    IsSaveEnabled = false;
                    IsCreditEnabled = false;

                    break;
            }

            IsRecordEnabled = false;
            IsContainerEnabled = false;
            IsCustomerSearchEnabled = false;

            // Documents other than invoices hide the payment and account fields. Invoices keep
            // them visible but disabled, and allow document-info changes.
            if (_transactionType != ARSalesType.Invoice && _transactionType != ARSalesType.ProformaInvoice)
            {
                IsPaymentVisible = false;
                IsAccNumberVisible = false;
                IsAccDescVisible = false;
                IsChangeVisible = false;
                IsChangeDocInfoEnabled = false;
            }
            else
            {
                IsPaymentEnabled = false;
                IsChangeEnabled = false;
                IsChangeDocInfoEnabled = true;
            } 

            // Customer navigation comes back on after recording, undoing the lock that
            // LoadInvForCredit applies.
            IsNavPreviousCustomerEnabled = true;
            IsNavNextCustomerEnabled = true;
            IsUpsellItemEnabled = false;

            // Split payment is marked unused, so no split-payment state carries over to the next
            // document shown.
            IsSplitPmtUsed = false;
            IsRepairEnabled = false;   
        }
        #endregion
    }
}
