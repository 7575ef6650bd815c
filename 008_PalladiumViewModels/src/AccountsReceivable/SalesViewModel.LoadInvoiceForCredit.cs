/*
 * Turns a posted sales invoice into an editable credit-note draft, locks the sales form once a
 * document is recorded, and selects a customer's default payment type. LockDownAfterRecord sets
 * IsPosted to true, disables the editing controls and sets _isDontCalcTotals; LoadInvForCredit
 * only proceeds when IsPosted is true, then reverses both flags and re-enables the controls.
 * LoadInvForCredit reads every line of the original invoice into SalesEntities, works out each
 * line's cost and tax, then negates quantities and amounts before recalculating totals once. The
 * credit gets a new document number, a "REV-" reference to the original, and editing rights that
 * depend on the user's credit permissions.
 */
using DevExpress.Mvvm;
using DevExpress.Xpf.Core;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.Entities;
using Palladium.Model;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Runtime.Serialization;
using PalColor = System.Drawing.Color;
using SystemColor = System.Windows.Media.Color;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// The view model for Sales
    /// </summary>
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Public Methods
        /// <summary>
        /// Fetch the default payment term of the selected customer
        /// </summary>
        /// <param name="customerNumber">Customer Code</param>
        public async void FetchPaymentTerms(string customerNumber)
        {
            // Any failure, including a null tender type from the database, is swallowed here, so
            // SelectedPayment keeps its previous value rather than being cleared.
            try
            {
                // The initial OnAccount value is replaced by the awaited result on the next line
                // before it is ever read.
                var paymentTerms = OnAccount;

                // The stored tender type may carry padding, so it is trimmed before comparing it
                // with the payment list names.
                paymentTerms = await _salesDB.GetCustomerTenderType(customerNumber);
                // Selects the tender type only when it matches a Name in PaymentList exactly;
                // otherwise no payment is selected. For example, "Cash  " becomes "Cash", which is
                // selected only if a "Cash" entry exists.
                SelectedPayment = PaymentList.Any(p => p.Name == paymentTerms.Trim()) ? paymentTerms.Trim() : null;
            }
            catch (Exception)
            {
                //ignore
            }
        }

        /// <summary>
        /// Load invoice for crediting
        /// </summary>
        public async void LoadInvForCredit()
        {
            // Built anew for each line in the second pass whenever tax codes are set up.
            clTaxLine otx;
            // Once set, tax-object deserialization is skipped for all remaining invoice lines.
            bool isDeserializeException = false;

            // Quotes, orders, lay-bys and credit requests never reach the crediting path; Credit
            // is allowed because this method switches the type to Credit below.
            if (_transactionType != Common.Enums.ARSalesType.Sale && _transactionType != Common.Enums.ARSalesType.Credit) return; //Check for trans type to avoid looping

            //Setting this flag to true here so there will be no prompts asking for confirmation on selecting docs on the history menu since no changes have been made.
            _isCreditBtnSelected = true;
            // DocNumber is replaced with a new number near the end, so the original number is kept
            // here for every database read of the source invoice.
            _origDocNumber = DocNumber;
            // Saved so the same terms can be restored after the customer settings are reloaded,
            // provided they are still in TermsList.
            string origTerm = SelectedTerms;

            #region Transfer Entry/Credit Instance(s)

            // Must be cleared before the IsPosted check below, because an early return still
            // leaves it false.
            _isFixDocNumber = false;

            // prevent crediting when the document is not yet posted
            if (!IsPosted) return;

            // Raised for the whole load and lowered only at the end of the method.
            IsLoadingOrConverting = true;
            // Set before any lines are loaded, so everything downstream treats the document as a
            // credit.
            _transactionType = Common.Enums.ARSalesType.Credit;

            // Any exception in this block shows an error, clears the form and returns, so the sign
            // reversal and renumbering below never run for a failed load.
            try
            {
                // With voucher integration enabled, an invoice that has voucher records can only
                // be credited when AirAllowDocumentCrediting is set.
                if (!SystemVariables.PL_VoucherIntegrationDisabled)
                {
                    // The thrown exception is caught by the outer handler, which clears the form.
                    if (await _salesDB.GetInvoiceDocDTVocher(_origDocNumber) > 0 && !_airInfo.AirAllowDocumentCrediting)
                        throw new Common.Helpers.InvalidUserOperationException(string.Format(ExceptionMessage.TransactionNotCredited, SystemVariables.PL_NameVoucher.ToLower()));
                }

                // An invoice dated before the earliest allowed date cannot keep its date, so the
                // user is told and both dates move to the session date.
                if (DocumentDate < mSysVariables.dteEarliestAllowed)
                {
                    // Uses a Windows Forms message box and waits for the user to confirm before
                    // the dates are reset.
                    System.Windows.Forms.MessageBox.Show(SystemVariables.CreditTodaySessionDate, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk);
                    ResetDateCombo();
                    DocumentDate = mSysVariables.dteSessionDate;
                    // The required date is the session date plus ReqRec days; with ReqRec = 7 and
                    // a session date of the 10th it becomes the 17th.
                    RequiredDatePicker = mSysVariables.dteSessionDate.AddDays(DefaultOptions.ReqRec);
                }

                // Runs on every path, and again after the reset done above for out-of-range dates.
                ResetDateCombo();

                // InvSessOnly narrows the allowed range to the single session date; otherwise the
                // earliest-to-maximum allowed window applies.
                if (DefaultOptions.InvSessOnly)
                {
                    MinDocumentDate = mSysVariables.dteSessionDate;
                    MaxDocumentDate = mSysVariables.dteSessionDate;
                }
                else
                {
                    MinDocumentDate = mSysVariables.dteEarliestAllowed;
                    MaxDocumentDate = mSysVariables.dteMaximumAllowed;
                }

                // The credit is always dated on the session date, whatever date the original
                // invoice had.
                DocumentDate = mSysVariables.dteSessionDate;
                MinRequiredDate = mSysVariables.dteEarliestAllowed;

                // Only a required date already in the past is moved forward; a later one is kept.
                if (RequiredDatePicker < mSysVariables.dteSessionDate)
                    RequiredDatePicker = mSysVariables.dteSessionDate.AddDays(DefaultOptions.ReqRec);

                IsDocDateEnabled = true;
                IsReqDateEnabled = true;

                // Reverses the flag set by LockDownAfterRecord so totals are recalculated again
                // for the credit.
                _isDontCalcTotals = false;

                // From here the form behaves as an unposted document, so LoadInvForCredit cannot
                // run again until the credit is recorded.
                IsPosted = false;

                _isSoNumberInv = false;
                // Clears any sales-order link carried over from the invoice.
                _soNumberInv = string.Empty;

                // Departments are editable only when they are enabled system-wide and the current
                // user has ARChangeDept; either one missing disables them.
                if (!SystemVariables.PL_DepartmentsEnabled)
                    IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                else
                    IsDepartmentEnabled = !CommonProperties.PL_oCurrentUser.ARChangeDept ? CommonProperties.PL_oCurrentUser.ARChangeDept : SystemVariables.PL_DepartmentsEnabled;

                // When credit notes are applied automatically, both exchange controls stay
                // disabled.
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
                // DocNumber still holds the original invoice number here, so an invoice numbered
                // with the "IJB" prefix keeps its ship description read-only.
                IsShipDescriptionReadOnly = !string.IsNullOrEmpty(DocNumber) && DocNumber.StartsWith("IJB");
                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
                IsAdjustEnabled = false;
                // Visibility follows the inventory-adjustment permission, but ESD mode hides the
                // adjust control regardless of it.
                IsAdjustVisible = !_isInvAdjDisallowed; //Get first Inventory Adjustment Permission
                if (DefaultOptions.IsESDEnabled)
                    IsAdjustVisible = false;
                IsFileRemovedEnabled = false;
                IsRemoveEnabled = false;
                IsRecordEnabled = true;
                IsCreditEnabled = false;
                IsSalesCenterEnabled = false;
                IsBookmarkChecked = false;
                _isAllowDeleting = true;
                SetAllowEditing(true);
                IsNotesReadOnly = false;

                // Payment entry follows the InvRec default option rather than being forced on.
                IsPaymentEnabled = DefaultOptions.InvRec;

                IsChangeEnabled = true;
                IsPaymentVisible = true;
                IsReferenceReadOnly = false;
                IsSalesPersonEnabled = true;
                IsStatusTypeEnabled = true;
                IsCreditNoteEnabled = true;
                IsCreditNoteReasonVisible = true;
                IsAddInfoReadOnly = false;

                // Account number, account description and change are hidden for on-account sales,
                // split payments and when _isISTerm is set; all other payments show them.
                if (_isOnAccount || SelectedPayment == SystemVariables.SalesPaySplitPayment || _isISTerm)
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


                // When the invoice is foreign, every price, tax, total and discount below is read
                // from the foreign-currency columns.
                bool isForeign = await _salesDB.GetInvoiceDocForeign(_origDocNumber);
                // The GP calculation options are passed in so that the rows carry the cost figures
                // used in the cost selection below.
                var invoiceDocDTData = await _salesDB.GetInvoiceDocDT(_origDocNumber, DefaultOptions.GPCalcInvLevel, DefaultOptions.GPCalcLPP, true, DefaultInvLocation);
                
                // A null result loads no lines, but the sign reversal and renumbering after the
                // try block still run.
                if (invoiceDocDTData != null)
                {
                    foreach (var dr in invoiceDocDTData)
                    {
                        // OldQty, OrigPrice and OrigDiscountPercent keep the invoiced values
                        // alongside the editable ones, and IsDiscountTAX is always false for
                        // loaded lines.
                        var sale = new SalesEntity
                        {
                            Number = dr.PartNumber,
                            Location = dr.Location,
                            Description = dr.PartDesc,
                            Qty = dr.Qty,
                            OldQty = dr.Qty,
                            Unit = dr.Unit,
                            Type = dr.Type,
                            Price = !isForeign ? dr.PriceEaInc : dr.EaIncTaxF, //Get Ea. Inc Tax (Foreign Currency) value if invoice is foreign.
                            OrigPrice = !isForeign ? dr.PriceEaInc : dr.EaIncTaxF,
                            TaxCode = !string.IsNullOrEmpty(dr.TaxCode) ? dr.TaxCode : string.Empty,
                            Tax = !isForeign ? dr.LineTaxAmt : dr.LineTaxAmtF,
                            Amount = !isForeign ? dr.LineTotInc : dr.TotIncTaxF,
                            Inv1 = dr.InvField1,
                            Inv2 = dr.InvField2,
                            Inv3 = dr.InvField3,
                            Inv4 = dr.InvField4,
                            Inv5 = dr.InvField5,
                            Inv6 = dr.InvField6,
                            Line1 = dr.LineField1,
                            Line2 = dr.LineField2,
                            Line3 = dr.LineField3,
                            Line4 = dr.LineField4,
                            Line5 = dr.LineField5,
                            Line6 = dr.LineField6,
                            Line7 = dr.LineField7,
                            Line8 = dr.LineField8,
                            Line9 = dr.LineField9,
                            Line10 = dr.LineField10,
                            Line11 = dr.LineField11,
                            Line12 = dr.LineField12,
                            DiscountPercentage = dr.LineDiscPerc,
                            OrigDiscountPercent = dr.LineDiscPerc,
                            Discount = !isForeign ? dr.LineDiscAmt : dr.LineDiscAmtF,
                            IsDiscountTAX = false,
                            ProjectName = dr.ProjNumber,
                            StockQty = dr.StockQty,
                            StockUnit = dr.StockUnit,
                            IsInventorySerial = dr.IsInvSerialType,
                            DimensionProfile = dr.DimProCode,
                            SOQty = dr.SOQty,
                            SOQtyRemain = dr.SOQtyRemain,
                            Extended = dr.PartExtendedDesc,
                            IsMarginOverride = true,
                            ItemWeight = dr.ItemWeight,
                            VolumetricWeight = dr.VolumetricWeight,
                            UnitOfMeasureWeight = dr.UnitOfMeasure,
                            IsContainerItem = dr.ContainerItem,
                            IsCostDel = dr.DelCost,
                            IsSerialDimension = dr.IsDimensionExist,
                            TransactionFieldGUID = dr.TransactionFieldGUID,
                        };
                        // The row is added before cost and margin are set, so index Count - 1 used
                        // for the margin below refers to this row.
                        SalesEntities.Add(sale);

                        // A stored tax object is restored only if earlier rows have not hit the
                        // cast error; when tax codes are set up it is replaced in the second pass
                        // anyway.
                        if (!isDeserializeException && dr.TaxObj != null)
                        {
                            try
                            {
                                sale.TaxObject = modTxFunctions.TaxObjectDeserialize(dr.TaxObj);
                            }
                            catch (SerializationException) { } // ignore non-deserializable tax object
                            catch (Exception ex)
                            {
                                // Only the cast error identified by CastInt32ToStringError stops
                                // later rows from being deserialized; other failures just leave
                                // this row's object unset.
                                if (ex.Message.Equals(ExceptionMessage.CastInt32ToStringError))
                                    isDeserializeException = true;
                            }
                        }                        

                        #region GPCalc
                        // Labour lines are costed at standard cost and skip the salesperson and
                        // margin steps below.
                        if (sale.Type == (int)Common.Enums.ItemType.Labour)
                        {   
                            sale.Cost = dr.StandardCost;
                        }
                        else
                        {
                            // This branch runs only for non-labour lines, so this inner labour
                            // check never matches them.
                            if (sale.Type == (int)Common.Enums.ItemType.Labour)
                            {
                                sale.Cost = dr.StandardCost;
                            }
                            else
                            {
                                // Cost starts at zero and stays zero only if the chosen source
                                // column is zero.
                                decimal GPCalc = 0;

                                // Items that are not auto-built use the precomputed GPCalc value;
                                // BTO parents use the auto-build standard cost; other auto-built
                                // items choose by the GPCalcLPP setting.
                                if (!dr.IsAutoBuild) GPCalc = dr.GPCalc;
                                else if (sale.Type == (int)Common.Enums.ItemType.BTO_Parent) GPCalc = dr.AutoBuildSC;
                                else
                                {
                                    switch (DefaultOptions.GPCalcLPP)
                                    {
                                        case (int)Common.Enums.GPCalculatorSettings.LiveReplacementCost: GPCalc = dr.AutoBuildLRC; break;
                                        case (int)Common.Enums.GPCalculatorSettings.StandardCost: GPCalc = dr.AutoBuildSC; break;
                                        // Weighted average takes the larger of the live
                                        // replacement cost and the moving average at the
                                        // configured level; for example, LRC 12 and average 10
                                        // gives 12, while LRC 8 and average 10 gives 10.
                                        case (int)Common.Enums.GPCalculatorSettings.WeightedAveCost:

                                            // The level decides whether the moving average is
                                            // taken from the location or from main inventory.
                                            switch (DefaultOptions.GPCalcInvLevel) //0-Inv Location Lvl, 1-Main Inv Lvl
                                            {
                                                case (int)Common.Enums.Warning.InvLocationLevel:
                                                    {
                                                        // When the auto-build was not made at the same
                                                        // location, the default location's moving average is
                                                        // compared; otherwise the line location's moving
                                                        // average is used.
                                                        if (dr.IsAutoBuildSameLoc == false)
                                                        {
                                                            if (dr.AutoBuildLRC > dr.AutoBuildMALocDef) GPCalc = dr.AutoBuildLRC;
                                                            else if (dr.AutoBuildLRC < dr.AutoBuildMALocDef) GPCalc = dr.AutoBuildMALocDef;
                                                            else if (dr.AutoBuildMALocDef == 0) GPCalc = dr.AutoBuildLRC;
                                                            else GPCalc = dr.AutoBuildMALocDef;
                                                        }
                                                        else
                                                        {
                                                            if (dr.AutoBuildLRC > dr.AutoBuildMALocation) GPCalc = dr.AutoBuildLRC;
                                                            else if (dr.AutoBuildLRC < dr.AutoBuildMALocation) GPCalc = dr.AutoBuildMALocation;
                                                            else if (dr.AutoBuildMALocation == 0) GPCalc = dr.AutoBuildLRC;
                                                            else GPCalc = dr.AutoBuildMALocation;
                                                        }

                                                        break;
                                                    }
                                                // Main inventory level compares against the main
                                                // moving average using the same larger-value rule.
                                                case (int)Common.Enums.Warning.MainInventoryLevel:
                                                    {
                                                        if (dr.AutoBuildLRC > dr.AutoBuildMAMain) GPCalc = dr.AutoBuildLRC;
                                                        else if (dr.AutoBuildLRC < dr.AutoBuildMAMain) GPCalc = dr.AutoBuildMAMain;
                                                        else if (dr.AutoBuildMAMain == 0) GPCalc = dr.AutoBuildLRC;
                                                        else GPCalc = dr.AutoBuildMAMain;

                                                        break;
                                                    }
                                                // An unrecognised level falls back to the live
                                                // replacement cost.
                                                default: GPCalc = dr.AutoBuildLRC; break;
                                            }

                                            break;
                                        // Last purchase price uses the moving average at the
                                        // chosen level whenever it is non-zero, otherwise the live
                                        // replacement cost; for example, average 0 and LRC 15
                                        // gives 15.
                                        case (int)Common.Enums.GPCalculatorSettings.LastPurchasePriceEx:
                                            
                                            switch (DefaultOptions.GPCalcInvLevel) //0-Inv Location Lvl, 1-Main Inv Lvl
                                            {
                                                case (int)Common.Enums.Warning.InvLocationLevel:
                                                    {
                                                        if (dr.IsAutoBuildSameLoc == false)
                                                        {
                                                            if (dr.AutoBuildMALocDef == 0) GPCalc = dr.AutoBuildLRC;
                                                            else GPCalc = dr.AutoBuildMALocDef;
                                                        }
                                                        else
                                                        {
                                                            if (dr.AutoBuildMALocation == 0) GPCalc = dr.AutoBuildLRC;
                                                            else GPCalc = dr.AutoBuildMALocation;
                                                        }

                                                        break;
                                                    }
                                                case (int)Common.Enums.Warning.MainInventoryLevel:
                                                    {
                                                        if (dr.AutoBuildMAMain == 0) GPCalc = dr.AutoBuildLRC;
                                                        else GPCalc = dr.AutoBuildMAMain;

                                                        break;
                                                    }
                                                default: GPCalc = dr.AutoBuildLRC; break;
                                            }

                                            break;
                                        // Any other GPCalcLPP setting uses the live replacement
                                        // cost.
                                        default: GPCalc = dr.AutoBuildLRC; break;
                                    }
                                }

                                // The chosen figure becomes the line cost used for margin
                                // calculation.
                                sale.Cost = GPCalc;
                            }

                            // The invoice's salesperson is copied to both fields only at
                            // salesperson level and only when a name was stored; otherwise the
                            // line keeps its default.
                            if (DefaultOptions.ARSalesPersonLevel)
                                if (!string.IsNullOrEmpty((string)dr.SalesName)){
                                    sale.SalesPerson = dr.SalesName;
                                    sale.PreviousSalesperson = dr.SalesName;
                                }
                                
                            // Margin is read for this line, the last row in SalesEntities, and
                            // worked out again after the sign flip.
                            sale.MarginPercentage = GetLineMarginPercentage(SalesEntities.Count - 1);
                        }
                        #endregion

                        // Collects bin details for the line using the original invoice line
                        // number, before line numbers are reset in the next pass.
                        GetAllBinItems(sale.Number, sale.Location, dr.LineNo);
                    }

                    // Runs once after all lines and their bin items have been gathered.
                    PrepareBinForAdjust();

                    // Second pass over every line, including any rows already in the grid,
                    // refreshing item settings, tax and images.
                    foreach (var itemSale in SalesEntities)
                    {
                        // Line numbers and sales-order quantities from the invoice do not apply to
                        // the new credit, so they are reset.
                        itemSale.LineNumber = 0;
                        itemSale.SOQty = 0;
                        itemSale.SOQtyRemain = 0;

                        // An item missing from inventory aborts the whole load through the outer
                        // handler, which clears the form.
                        var hideColumns = await _commonAccessDB.GetHiddenColumns(itemSale.Number);

                        if (hideColumns != null)
                        {
                            itemSale.Type = hideColumns.Type;
                            itemSale.IsAllowChngPrice = hideColumns.AllowPriceChg;
                            itemSale.SellFromStock = hideColumns.SellFromStock;
                        }
                        else
                            throw new Common.Helpers.InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, itemSale.Number));

                        // Availability is checked by the line's position in the grid.
                        CheckQuantityAvailable(SalesEntities.IndexOf(itemSale));
                        // With tax codes set up, each line gets a new tax object from its tax
                        // code, the customer's exemptions and the item's tax names.
                        if (!TaxCodes.TaxNotSetup)
                        {
                            //Recalculating tax objects
                            clTaxExemptions OTXEx = new clTaxExemptions();
                            var tempData = new List<string>(await _commonAccessDB.GetTaxInvName(itemSale.Number));

                            foreach (var taxInvName in tempData)
                                OTXEx.Add(taxInvName);

                            otx = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref OTXEx);
                            otx.InputTaxCode = itemSale.TaxCode;

                            // Amount is still positive here because the sign is reversed only
                            // later, so it is negated to compute credit tax; an amount of 100 is
                            // taxed as -100.
                            otx.InputLineAmount = itemSale.Amount * (-1);

                            itemSale.TaxObject = otx;
                            // Tax therefore holds the credit-side total, and it is not negated
                            // again in the reversal loop.
                            itemSale.Tax = otx.ReturnTotalTax();
                        }
                        else
                        {
                            // Without tax setup the tax code is cleared but Tax keeps the value
                            // copied from the invoice.
                            itemSale.TaxCode = string.Empty;
                        }

                        if (itemSale.IsInventorySerial)
                        {
                            // Serial or lot numbers are not copied, so serial-tracked lines must
                            // be assigned again.
                            itemSale.SerialOrLot = "Unassigned";
                        }

                        // The image list is fetched again for every line; the count is the number
                        // of entries equal to the item number.
                        var imageFilesPath = new List<string>(await _salesDB.GetInventoryImageCount());
                        itemSale.ImageCount = imageFilesPath.Count(p => p == itemSale.Number);
                        // Overwritten on each pass, so the final value reflects the last line
                        // processed.
                        IsViewImagesEnabled = itemSale.ImageCount > 0;
                    }
                   
                    IsDocumentFormEnabled = true;
                    IsDocumentFormChkEnabled = true;

                    // BlockOrigInvReprint forces the default sales invoice form; otherwise the
                    // first form is used, or the user's saved form in hybrid mode.
                    if (DefaultOptions.BlockOrigInvReprint)
                    {
                        SelectedDocumentForm = DocumentFormList.ElementAt((int)_salesInvoiceDefault);
                    }
                    else
                    {
                        if (!SystemVariables.IsHybridApplication)
                            SelectedDocumentForm = DocumentFormList.ElementAt(0);
                        else
                        {
                            try
                            {
                                // An out-of-range saved index makes ElementAt throw, which leaves
                                // no form selected.
                                SelectedDocumentForm = DocumentFormList.ElementAt(mSysVariables.PL_UserSettings.SalesDocForm);
                            }
                            catch (Exception)
                            {
                                SelectedDocumentForm = null;
                            }
                        }
                    }

                    // In hybrid mode the user's "all forms" setting is restored; when it is on,
                    // single-form selection is disabled.
                    if (!SystemVariables.IsHybridApplication)
                        IsDocumentFormChecked = false;
                    else
                        IsDocumentFormChecked = mSysVariables.PL_UserSettings.SalesDocFormAll;

                    IsDocumentFormEnabled = !IsDocumentFormChecked;

                    if (SalesEntities.Count > 0)
                    {
                        // Places the cursor on the Location column of the first line.
                        FocusedGridCell(0, Common.Enums.EnumHelper.GetDescriptionAttribute(SalesFieldName.Location, true));
                    }
                }
            }
            catch (Exception se)
            {
                // The document has already been switched to Credit; clearing the form discards the
                // partial load before returning.
                ErrorDialog.ShowDialog(se);
                ClearForm(true, true);
                GetRevisionDetails();
                return;
            }

            #region MUST ALWAYS REVERSE SIGN since new credit document is load - START

            // Every line is reversed exactly once; for example, Qty 3, Amount 150 and StockQty 3
            // become -3, -150 and -3.
            for (var i = 0; i <= SalesEntities.Count - 1; i++)
            {
                SalesEntities.ElementAt(i).Qty *= decimal.MinusOne;
                SalesEntities.ElementAt(i).Amount *= decimal.MinusOne;
                SalesEntities.ElementAt(i).StockQty *= decimal.MinusOne;
                // Margin is recomputed from the negated values so it matches the credit line.
                SalesEntities.ElementAt(i).MarginPercentage = GetLineMarginPercentage(i);
            }

            #endregion

            // must NEVER refresh totals inside for loop
            CalcTotals(false);

            // Customer settings are reloaded for the credit and may change the available terms.
            RetrieveCustomerSettings(true, false);

            // The original terms are kept only if they still exist in the reloaded list; otherwise
            // no terms are selected.
            SelectedTerms = TermsList.Contains(origTerm) ? origTerm : null;

            RetrieveCustomerLocation();
            PopulateCustomerDeliveryMethods();

            // Reapplies the VAT number for the credit.
            SetVATNumber(false);
            // DocNumber is still the original invoice number, so the reference must be built
            // before renumbering; "REV-INV1001" is 11 characters and kept whole, while anything
            // longer than 50 is cut to 50.
            var refNum = "REV-" + DocNumber;
            Reference = refNum.Length > 50 ? refNum.Substring(0, 50) : refNum;
            // Only now does the form take a new document number; _origDocNumber keeps the invoice
            // number for the reads below.
            DocNumber = await GetNextDocNumber(0);

            GetRevisionDetails();
            // May add a blank grid row, which the permission check below can remove again.
            ValidateGridAddNewIfNeeded();

            #endregion

            // The invoice header is read after renumbering, using the saved original number.
            var invoiceData = await _salesDB.GetInvoiceDoc(_origDocNumber);
            try
            {
                // An empty store number clears the delivery location; an unmatched one leaves it
                // null, and lookup failures are ignored.
                DeliveryLocationSelected = string.IsNullOrEmpty(invoiceData.StoreNumber) ? null : DeliveryLocationList.Where(x => x.LocationName == invoiceData.StoreNumber).FirstOrDefault();
            }
            catch (Exception) { }

            // A missing EDI value becomes an empty string.
            EDI = string.IsNullOrEmpty(invoiceData.EDI) ? string.Empty : invoiceData.EDI;

            // Workshop mode checks the workshop credit permission; otherwise the accounts
            // receivable one is used.
            var bWorkShopEnabled = IsWorkshop ? CommonProperties.PL_oCurrentUser.WSAllowCreditNotesAndRequestItems : CommonProperties.PL_oCurrentUser.ARAllowCreditNotesAndRequestItems;

            if (!bWorkShopEnabled)
			{
                // Without that permission, credit requests and credit notes lock amounts and
                // general columns while quantity, margin, location and serial or lot stay
                // editable.
                if (DocumentType == "CREDIT REQUEST" || DocumentType == "CREDIT NOTE")
                {
                    IsAllowEditingAmount = false;
                    IsAllowEditingMarginPercentage = true;
                    IsAllowEditingQty = true;
                    IsAllowEditingLocation = true;
                    IsAllowEditingSerialOrLot = true;
                    IsAllowEditingGridCol = false;

                    // No permission to edit amount and create a credit request/note, consequently, do not allow the customer to key blank entry
                    if (string.IsNullOrEmpty(SalesEntities.LastOrDefault().Number))
                        SalesEntities.RemoveAt(SalesEntities.Count - 1);

                    // Inserting rows is blocked under the same restriction.
                    IsInsertRowAboveVisible = false;
                }
            }

            // Reached only on the non-error path; the error path returns before this flag is
            // lowered.
            IsLoadingOrConverting = false;

		}

        /// <summary>
        /// <para>Method is used to disallowed any editing after a document has been posted</para>
        /// </summary>
		public void LockDownAfterRecord()
        {
            // LoadInvForCredit only proceeds after this flag is set, so recording is what makes a
            // document creditable.
            IsPosted = true;
            _isCustomerChanged = false;
            // Clears pending customer-change tracking so a recorded document does not carry it
            // forward.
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
            // Turns off grid editing, matching the SetAllowEditing(true) call made when a credit
            // is loaded.
            SetAllowEditing(false);

            _isAllowDeleting = false;
            
            IsDiscountPercEnabled = false;
            IsDeliveryCostReadOnly = true;
            IsNotesReadOnly = true;

            // Adjustment is enabled only once the document is recorded.
            IsAdjustEnabled = true;

            IsItemImportEnabled = false;
            IsExcelOrderImportEnabled = false;

            // Updates the back-order cost button for the locked state.
            EnableDisableBOCostBtn();

            // Stops totals from being recalculated on the locked document until a credit load
            // clears the flag.
            _isDontCalcTotals = true;
            IsHistoryDropDownEnabled = false;
            IsBookmarkEnabled = false;

            //Hide this changed customer button after recording the uncommitted changed made
            IsChangeCustomerVisible = false;
            // Delivery method is disabled here as well as above.
            IsDeliverMethodEnabled = false;

            IsCRMEnabled = true;

            // Loads receipt details for the document number now on the form.
            GetReceiptDetails(DocNumber);

            // Quotes, orders and lay-bys enable removal only when the user has the matching remove
            // permission, and they show the change-customer button again.
            if (_transactionType == Common.Enums.ARSalesType.Quote)
            {
                IsFileRemovedEnabled = CommonProperties.PL_oCurrentUser.ARSalesQuotesRemove;
                IsRemoveEnabled = CommonProperties.PL_oCurrentUser.ARSalesQuotesRemove;
                IsSalesCenterEnabled = false;
                IsRecallEnabled = false;
                IsRecallBulkEnabled = false;
                IsSaveEnabled = false;
                IsCreditEnabled = false;
                IsChangeCustomerVisible = true;
            }
            else if (_transactionType == Common.Enums.ARSalesType.Order)
            {
                IsFileRemovedEnabled = CommonProperties.PL_oCurrentUser.ARSalesOrdersRemove;
                IsRemoveEnabled = CommonProperties.PL_oCurrentUser.ARSalesOrdersRemove;
                IsSalesCenterEnabled = false;
                IsRecallEnabled = false;
                IsRecallBulkEnabled = false;
                IsSaveEnabled = false;
                IsCreditEnabled = false;
                IsChangeCustomerVisible = true;
            }
            else if (_transactionType == Common.Enums.ARSalesType.Lay_by)
            {
                IsFileRemovedEnabled = CommonProperties.PL_oCurrentUser.ARLaybyRemove;
                IsRemoveEnabled = CommonProperties.PL_oCurrentUser.ARLaybyRemove;
                IsSalesCenterEnabled = false;
                IsRecallEnabled = false;
                IsRecallBulkEnabled = false;
                IsSaveEnabled = false;
                IsCreditEnabled = false;
                IsChangeCustomerVisible = true;
            }
            else if (_transactionType == Common.Enums.ARSalesType.Sale)
            {
                // Third-party sales hide adjustment and disable recall, save and crediting; other
                // sales enable them, subject to permissions and ESD mode.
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
                    IsAdjustVisible = !_isInvAdjDisallowed;  //Get first Inventory Adjustment Permission
                    if (DefaultOptions.IsESDEnabled) IsAdjustVisible = false;
                    IsSalesCenterEnabled = CommonProperties.PL_oCurrentUser.ARChangeCenter;
                    IsRecallEnabled = true;
                    IsRecallBulkEnabled = true;
                    IsSaveEnabled = true;
                    // A document number starting with "CN" leaves crediting disabled.
                    IsCreditEnabled = !DocNumber.StartsWith("CN") ? true : false;

                }
                IsFileRemovedEnabled = false;
                IsRemoveEnabled = false;
            }
            else if (_transactionType == Common.Enums.ARSalesType.Credit)
            {
                // Credits allow neither recall nor save; crediting again follows the same "CN"
                // prefix rule as sales.
                if (_isThirdPartyDoc)
                {
                    IsAdjustVisible = false;
                    IsSalesCenterEnabled = false;
                    IsCreditEnabled = false;
                }
                else
                {
                    IsAdjustVisible = !_isInvAdjDisallowed; //Get first Inventory Adjustment Permission
                    if (DefaultOptions.IsESDEnabled) IsAdjustVisible = false;
                    IsSalesCenterEnabled = CommonProperties.PL_oCurrentUser.ARChangeCenter;
                    IsCreditEnabled = !DocNumber.StartsWith("CN") ? true : false;
                }
                IsFileRemovedEnabled = false;
                IsRemoveEnabled = false;
                IsRecallEnabled = false;
                IsRecallBulkEnabled = false;
                IsSaveEnabled = false;
            }
            else if (_transactionType == Common.Enums.ARSalesType.Credit_Request)
            {
                // Credit requests follow the user's remove permission and disable recall, save and
                // crediting.
                IsFileRemovedEnabled = CommonProperties.PL_oCurrentUser.ARSalesCreditRequestsRemove;
                IsRemoveEnabled = CommonProperties.PL_oCurrentUser.ARSalesCreditRequestsRemove;
                IsRecallEnabled = false;
                IsRecallBulkEnabled = false;
                IsSaveEnabled = false;
                IsCreditEnabled = false;
            }

            // After recording, no type can be recorded again, and the container and customer
            // search controls are closed.
            IsRecordEnabled = false;
            IsContainerEnabled = false;
            IsCustomerSearchEnabled = false;

            // Types other than sales and credits hide payment, account and change fields; sales
            // and credits keep them visible but not editable and allow changing document info.
            if (_transactionType != Common.Enums.ARSalesType.Sale &&
                _transactionType != Common.Enums.ARSalesType.Credit)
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

            // Customer navigation is enabled again after the credit load had disabled it.
            IsNavPreviousCustomerEnabled = true;
            IsNavNextCustomerEnabled = true;

            IsUpsellItemEnabled = false;
            IsSplitPmtUsed = false;

            // Upsell, split payment, repair and proof-of-delivery options are switched off for
            // every recorded document.
            IsRepairEnabled = false;
            IsPODRequiredEnabled = false;
        }

        #endregion Public Methods
    }
}
