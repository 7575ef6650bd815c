using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Messaging;
using Newtonsoft.Json;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Net.Http;
using System.ServiceModel;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        #region Common Receivables

        /// <summary>
        /// CommonReceivablePayble
        /// </summary>
        public async System.Threading.Tasks.Task<bool> CommonReceivablePayble()
        {
            // An empty customer name means the quote has none yet, so the picker must supply one,
            // and the chosen name is written back to the document before the other checks run.
            if (string.IsNullOrEmpty(CustName))
            {
                // With no handler attached to the picker event, the method goes straight on to the
                // currency and inventory checks using CustNameTemp as it already stands.
                if (EventOpenCustomerPickerForm != null)
                {
                    // This will open customerpicker form and state will change when user selects customer else nothing happes
                    if (!EventOpenCustomerPickerForm())
                    {
                        //state if user cancels dont do anything
                        return false;
                    }
                    // CustNameTemp holds the name chosen in the picker form; copying it into
                    // CustName first means SetCustomer(false) runs with the picked customer.
                    CustName = CustNameTemp;
                    SetCustomer(false);
                    
                    try
                    {                        
                        // Saves the picked customer and description against this document number.
                        // Only on success is the quote marked posted, and AdjustDocumentClick
                        // returns at once unless IsPosted is true.
                        await _freehandQuotesDB.UpdateTranferAR(DocNumber, CustNameTemp, CustDesc);
                        IsPosted = true;
                    }
                    catch (Exception ex)
                    {
                        // A failed save stops the transfer, but the picked name stays in CustName
                        // and CustNameTemp.
                        ErrorDialog.ShowDialog(ex);
                        return false;
                    }
                }
            }
            else
            {
                // Keeps CustNameTemp in step with the existing customer, so the currency check
                // below looks up the right one.
                CustNameTemp = CustName;
            }

            try
            {
                // With multicurrency on, a quote in one currency can't go to a customer billed in
                // another. Any nonzero Compare result throws, the catch below shows the message,
                // and the method returns false.
                if (SystemVariables.PL_MulticurrencyEnabled)
                {
                    // Check for the same currency of Quote and customer
                    if (string.Compare(await _freehandQuotesDB.GetCurrencyCust(CustNameTemp), SelectedCurrencyCode) != 0)
                    {
                        throw new InvalidUserOperationException(SystemVariables.DifferentCurrencySelected);
                    }
                }

                // This will check for inventory item and show inventory picker
                bool isGridAdjusted = false;
                // Walks every line by index and asks the user to map each part number unknown to
                // inventory onto an inventory part. A cancel at any step aborts the whole
                // transfer, and lines already changed stay changed.
                for (var i = 0; i < FreehandEntites.Count; i++)
                {
                    // A null result means the line's part number is not an inventory item; lines
                    // found in inventory are left as they are.
                    var inventoryPart = await _salesDB.GetInventoryDataForPartNumber(FreehandEntites.ElementAt(i).PartNumber);
                    if (inventoryPart == null)
                    {
                        // Yes, No and Cancel lead to different picker set-ups below. Closing the
                        // box also returns Cancel, which aborts.
                        var result = MessageBox.Show(string.Format(SystemVariables.InventoryNumberSelection, FreehandEntites.ElementAt(i).PartNumber), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
                        // A fresh picker view model is built for each unknown line with the
                        // default price list. Only the Yes branch seeds it with the line's own
                        // values.
                        var inventoryPickerViewModel = new InventoryPickerViewModel(InventoryTypeFind.SalesFreehandQuotes, string.Empty, string.Empty, false, _defaultPricelist, string.Empty, false, false, string.Empty, false, false);
                        switch (result)
                        {
                            case DialogResult.Yes:
                                if (EventOpenInventoryPickerForm != null)
                                {
                                    // Yes passes the line's part number, description and vendor
                                    // name to the picker as its new-part values.
                                    inventoryPickerViewModel.IsSalesFreehandQuotes = true;
                                    inventoryPickerViewModel.NewPart = FreehandEntites.ElementAt(i).PartNumber;
                                    inventoryPickerViewModel.NewPartDesc = FreehandEntites.ElementAt(i).PartDesc;
                                    inventoryPickerViewModel.NewVendNumber = FreehandEntites.ElementAt(i).VendName;

                                    // A false return from the picker form aborts the transfer.
                                    if (!EventOpenInventoryPickerForm(inventoryPickerViewModel))
                                    {
                                        return false;
                                    }

                                    // Values are copied back only when the picked number or
                                    // description differs from the line. An empty picked part
                                    // number is treated as no pick and aborts.
                                    if (FreehandEntites.ElementAt(i).PartNumber != inventoryPickerViewModel.PickedPartNumber ||
                                        FreehandEntites.ElementAt(i).PartDesc != inventoryPickerViewModel.PickedPartDescription)
                                    {
                                        if (inventoryPickerViewModel.PickedPartNumber != string.Empty)
                                        {
                                            FreehandEntites.ElementAt(i).PartNumber = inventoryPickerViewModel.PickedPartNumber;
                                            isGridAdjusted = true;
                                        }
                                        else
                                        {
                                            return false;
                                        }

                                        // Here the description is copied only inside the changed
                                        // branch, unlike the No branch, where it is copied
                                        // whenever it is non-empty.
                                        if (inventoryPickerViewModel.PickedPartDescription != string.Empty)
                                        {
                                            FreehandEntites.ElementAt(i).PartDesc = inventoryPickerViewModel.PickedPartDescription;
                                            isGridAdjusted = true;
                                        }
                                    }
                                }
                                break;
                            // No opens the picker without new-part values, so the user chooses an
                            // existing part for the line.
                            case DialogResult.No:
                                {
                                    if (EventOpenInventoryPickerForm != null)
                                    {
                                        if (!EventOpenInventoryPickerForm(inventoryPickerViewModel))
                                        {
                                            return false;
                                        }

                                        if (FreehandEntites.ElementAt(i).PartNumber != inventoryPickerViewModel.PickedPartNumber ||
                                            FreehandEntites.ElementAt(i).PartDesc != inventoryPickerViewModel.PickedPartDescription)
                                        {
                                            if (inventoryPickerViewModel.PickedPartNumber != string.Empty)
                                            {
                                                FreehandEntites.ElementAt(i).PartNumber = inventoryPickerViewModel.PickedPartNumber;
                                                isGridAdjusted = true;
                                            }
                                            else
                                            {
                                                return false;
                                            }
                                        }

                                        // This check sits outside the change check, so a non-empty
                                        // picked description is copied, and isGridAdjusted set,
                                        // even when number and description already matched.
                                        if (inventoryPickerViewModel.PickedPartDescription != string.Empty)
                                        {
                                            FreehandEntites.ElementAt(i).PartDesc = inventoryPickerViewModel.PickedPartDescription;
                                            isGridAdjusted = true;
                                        }
                                    }
                                }
                                break;
                            case DialogResult.Cancel:
                                return false;
                        }
                    }
                }

                // A remapped line means the quote has changed, so it is reopened for adjustment
                // rather than transferred now. Returning false keeps FileConvertAP from opening
                // the purchase form.
                if (isGridAdjusted)
                {
                    //call this route before the transfer ocure
                    AdjustDocumentClick();
                    return false;
                }
            }
            catch (Exception ex)
            {
                // Covers the currency mismatch and any failed inventory lookup or picker step; all
                // of them return false.
                ErrorDialog.ShowDialog(ex);
                return false;
            }

            // Reached only when no cancel, mismatch, error or remapping occurred along the way.
            return true;
        }

        /// <summary>
        /// FileConvertAP
        /// </summary>
        public async void FileConvertAP(string transferType)
        {
            // TransferType is set even when the checks below fail and the form is not opened.
            TransferType = transferType;
            // The purchase form opens only on a true result. Because this method is async void,
            // callers can neither await it nor catch its exceptions.
            if (await CommonReceivablePayble())
            {
                if (EventOpenPurchaseForm != null)
                {
                    EventOpenPurchaseForm();
                }
            }
        }
        #endregion

        /// <summary>
        /// AdjustDocumentClick
        /// </summary>
        public async void AdjustDocumentClick()
        {
            // Only a posted quote can be adjusted. The flag is set by the transfer save and
            // cleared further down when editing starts.
            if (!IsPosted)
            {
                return;
            }
            _isContainerItemsOpened = false;

            #region Auth Screen
            // Admins and users holding the freehand-quote adjust right skip the prompt. Everyone
            // else needs another user to authorize the adjustment.
            if (!CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARFHQAdjAllowed)
            {
                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.ArAdjustInvoice, false);
                _authorizationViewModel.WindowTitle = "Adjustment " + _authorizationViewModel.WindowTitle;
                try
                {
                    // Offers as authorizers only receivable users who are admins or hold the
                    // adjust right.
                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(
                        from userEntity in new List<UserEntity>(await _commonAccessDB.GetARUsers())
                        where userEntity.IsAdmin || userEntity.ARFHQAdjAllowed
                        select userEntity);

                    // A declined or cancelled authorization leaves the quote posted and unchanged.
                    if (!Authorization())
                    {
                        return;
                    }

                    // Records which user authorized the adjustment for which current user, adding
                    // the reason code only when one was chosen, and queues the entry in
                    // _authorizeTrackingList.
                    var authorizeTracking = new AuthorizeTrackingEntity();
                    authorizeTracking.DocType = (int)TransactionDocType.SICredit;
                    authorizeTracking.IsAdjust = false;
                    authorizeTracking.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                    authorizeTracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    authorizeTracking.ChangeType = (int)AdjustmentType.Adjustment;
                    if (_authorizationViewModel.SelectedAuthorizationReason != null)
                    {
                        authorizeTracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                    }

                    _authorizeTrackingList.Add(authorizeTracking);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                    return;
                }
            }
            #endregion
            try
            {
                // Limits the editable document date to the system's earliest and latest allowed
                // dates.
                MinDocumentDate = mSysVariables.dteEarliestAllowed;
                MaxDocumentDate = mSysVariables.dteMaximumAllowed;

                // Turns totals recalculation back on. CalcContractPricing returns at once while
                // _isDontCalcTotals is true.
                _isDontCalcTotals = false;

                #region Set properties state
                // Clearing IsPosted puts the quote in edit mode. The flags below unlock the fields
                // and turn off adjust, transfer, convert and remove while editing.
                IsPosted = false;
                IsFieldEnabled = true;

                IsExchangeBtnEnabled = true;
                IsExchangeSpinEditEnabled = true;

                if (!SystemVariables.PL_DepartmentsEnabled)
                {
                    IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                }
                else
                {
                    // In this branch departments are enabled, so the conditional simply gives the
                    // user's ARChangeDept value: true yields PL_DepartmentsEnabled, which is true
                    // here, and false yields false.
                    IsDepartmentEnabled = CommonProperties.PL_oCurrentUser.ARChangeDept
                        ? SystemVariables.PL_DepartmentsEnabled
                        : CommonProperties.PL_oCurrentUser.ARChangeDept;
                }

                IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;
                IsSalesPersonEnabled = true;
                IsStatusTypeEnabled = true;
                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;

                IsAddInfoReadOnly = false;
                IsCustDescReadOnly = false;
                IsShipDescriptionReadOnly = false;
                IsReferenceReadOnly = false;
                SetAllowEditing(true);

                IsDocDateEnabled = true;
                IsReqDateEnabled = true;
                IsNotesReadOnly = false;
                IsDeliveryLocationEnabled = true;
                IsAdjustEnabled = false;
                IsTransferAREnabled = false;
                IsConvertAPEnabled = false;
                IsRemoveEnabled = false;
                IsRecordEnabled = true;
                IsContainerEnabled = true;


                _isContainerItemsOpened = false;
                IsHistoryDropDownEnabled = true;
                #endregion

                // Rebuilds each line's tax object from the tax codes, the customer exemptions and
                // the part's own inventory tax names, using the line's tax code and amount. When
                // tax is not set up, the line tax codes are cleared instead.
                for (int i = 0; i < FreehandEntites.Count; i++)
                {
                    if (!TaxCodes.TaxNotSetup)
                    {
                        try
                        {
                            clTaxExemptions itemExemption = new clTaxExemptions();

                            _taxNamesList = new List<string>(await _commonAccessDB.GetTaxInvName(FreehandEntites[i].PartNumber));
                            foreach (string item in _taxNamesList)
                            {
                                itemExemption.Add(item);
                            }

                            clTaxLine taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref itemExemption);

                            taxLine.InputTaxCode = FreehandEntites[i].TaxCode;
                            taxLine.InputLineAmount = FreehandEntites[i].Amount;

                            FreehandEntites[i].TaxObj = taxLine;                            
                        }
                        catch (Exception ex)
                        {
                            // A tax failure on any line clears the form and ends the adjustment,
                            // so none of the reloads below run.
                            ErrorDialog.ShowDialog(ex);
                            ClearForm(true);
                            return;
                        }
                    }
                    else
                    {
                        FreehandEntites.ElementAt(i).TaxCode = string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
                return;
            }            
            if( _isCopyNoUpsell == false)
            {
                // Upsell items are reloaded unless _isCopyNoUpsell is set.
                FetchUpsellItems(string.Empty, true, -1);
            }

            ValidateGridAddNewIfNeeded(true, false, false);

            // Reloads run in this order: delivery costs, contract pricing, totals, then customer
            // settings. Customer settings are loaded with loadCombosButDontSet true, so the terms,
            // department, discount and exchange rate already on the quote are kept.
            IsAdjusting = true;
            if (_deliveryCostList.Count > 0 && _deliveryCostList != null)
            {
                _deliveryCostList.Clear();
            }
            FetchDeliveryCosts();
            CalcContractPricing();
            await CalcTotals(true);
            RetrieveCustomerSettings(true);

            try
            {
                // Matches the delivery location to the first line of the ship description. For
                // example, "Depot A", a new line, then "12 Road" gives "Depot A". With no new
                // line, or one at index 0, the whole text is used, and no match leaves the
                // selection null.
                if (!string.IsNullOrEmpty(ShipDescription))
                {
                    string del = string.Empty;
                    if (ShipDescription.IndexOf(Environment.NewLine) > 0)
                    { del = ShipDescription.Substring(0, ShipDescription.IndexOf(Environment.NewLine)); }
                    else
                    { del = ShipDescription; }
                    DeliveryLocationSelected = DeliveryLocationList.Where(x => x.LocationName == del).FirstOrDefault();
                }
            }
            catch (Exception)
            {
                // If the lookup throws, falls back to the first location, or to none if that fails
                // as well.
                try
                {
                    DeliveryLocationSelected = DeliveryLocationList.FirstOrDefault();
                }
                catch
                {
                    DeliveryLocationSelected = null;
                }              
            }

        }

        #region Customer

        /// <summary>
        /// With loadCombosButDontSet true, the terms, department, trade discount, exchange-enabled
        /// flags and exchange rate are left untouched. The customer's currency, tax, pricing,
        /// exemptions, contract prices and trade discounts are still loaded.
        /// </summary>
        private async Task RetrieveCustomerSettings(bool loadCombosButDontSet)
        {
            string currency = string.Empty;

            if (CustName == null || CustName.Length == 0)
            {
                return;
            }

            try
            {
                // An unknown customer clears the form and throws; the catch below shows the
                // message and clears the form again.
                CustomerEntity customer = await _salesDB.GetCustomerForCreditCheck(CustName);

                if (customer == null)
                {
                    ClearForm(true);
                    throw new Exception(SystemVariables.PL_NameCustomer + ExceptionMessage.NotFoundMessage);
                }

                if (!loadCombosButDontSet) // This is for Reference TabControl Term and Department Set
                {
                    if (AllTerms != null)
                        SelectedTermsCombo = AllTerms.Where(x => x.Term == customer.Term).FirstOrDefault();

                    IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;

                    // Selects the department whose first four characters equal the customer's
                    // department code, unless _isARDefDept asks for the user's default instead.
                    // Shorter names are skipped and the last match wins; for example, code "0100"
                    // selects "0100 Sales".
                    if (customer.Department != null && System.Convert.ToBoolean(_isARDefDept) == false)
                    {
                        foreach (string department in DepartmentList)
                        {
                            if (department.ToString().Length >= 4)
                            {
                                string tempString = department.Substring(0, 4);
                                if (tempString == customer.Department.ToString())
                                {
                                    SelectedDepartment = department;
                                }
                            }
                        }
                    }
                    else if (DepartmentList != null)
                    {
                        SelectedDepartment = DepartmentList.First();
                    }

                    if (SystemVariables.PL_DepartmentsEnabled == false)
                    {
                        IsDepartmentEnabled = SystemVariables.PL_DepartmentsEnabled;
                    }
                    else
                    {
                        IsDepartmentEnabled = CommonProperties.PL_oCurrentUser.ARChangeDept
                        ? SystemVariables.PL_DepartmentsEnabled
                        : CommonProperties.PL_oCurrentUser.ARChangeDept;
                    }
                }

                currency = customer.Currency;
                // With multicurrency on, a customer billed in a non-home currency shows the
                // exchange controls and labels the total with that code, for example "Total
                // (EUR):".
                if (string.Compare(currency, SystemVariables.PL_HomeCurrencyCode) != 0 &&
                    SystemVariables.PL_MulticurrencyEnabled)
                {
                    IsExchangeVisible = true;

                    if (!loadCombosButDontSet)
                    {
                        IsExchangeEnabled = true;
                        IsExchangeBtnEnabled = true;
                        IsExchangeSpinEditEnabled = true;
                    }                    

                    TotalLabel = "Total (" + currency + "):";
                }
                else if (!SystemVariables.PL_MulticurrencyEnabled)
                {
                    IsExchangeVisible = false;
                }

                // A customer without a tax code leaves the previous _taxCode in place.
                if (!string.IsNullOrEmpty(customer.TaxCode))
                    _taxCode = customer.TaxCode;

                _customerPriceList = customer.Pricelist;
                _cellNumber = customer.CellPhone;

                if (!loadCombosButDontSet)
                    DiscountPercent = customer.TradeDiscPerc;

                _isMatrixType = customer.IsMatrixType;
                _matrixType = customer.MatrixType;
                // _contractPricing holds the customer's contract code, or empty when there is
                // none, and is the key for the contract price lookup further down.
                if (customer.ValueBased != null)
                    _contractPricing = customer.ValueBased;
                else
                    _contractPricing = string.Empty;

                // With _isARDefDept on, the user's default department replaces the customer's,
                // matched on the first four characters the same way; with no default set, the
                // first department is used.
                if (_defaultSalesPersons != null && !loadCombosButDontSet && System.Convert.ToBoolean(_isARDefDept) == true)
                {
                    if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.ARDefaultDepartment))
                    {
                        foreach (string department in DepartmentList)
                        {
                            if (department.ToString().Length >= 4)
                            {
                                string tempString = department.Substring(0, 4);
                                if (tempString == CommonProperties.PL_oCurrentUser.ARDefaultDepartment.ToString())
                                {
                                    SelectedDepartment = department;
                                }
                            }
                        }
                    }
                    else if (DepartmentList != null)
                    {
                        SelectedDepartment = DepartmentList.FirstOrDefault();
                    }
                }

                // IsPosted is held true while the currency combo is set and then cleared straight
                // after.
                IsPosted = true;


                // Picks the combo entry at the same position as the code in AllCurrencyCode: the
                // home currency without multicurrency, otherwise the customer's currency. A code
                // not in the list gives -1, ElementAt throws, and the catch shows the error and
                // clears the form.
                if (!SystemVariables.PL_MulticurrencyEnabled)
                {
                    var currencyTemp = AllCurrencyCode.IndexOf(SystemVariables.PL_HomeCurrencyCode);
                    SelectedCurrencyCombo = AllCurrency.ElementAt(currencyTemp);
                }
                else
                {
                    var currencyTemp = AllCurrencyCode.IndexOf(currency);
                    SelectedCurrencyCombo = AllCurrency.ElementAt(currencyTemp);
                }

                IsPosted = false;
                IsCurrencyEnabled = false;

                if (SystemVariables.PL_MulticurrencyEnabled && loadCombosButDontSet == false) 
                {
                    // The exchange rate is loaded only when the customer is being set, not during
                    // the adjustment reload.
                    LoadExchangeRate();
                }

                // Exemptions are rebuilt from the customer's tax names each time, replacing the
                // previous set that tax lines are built from.
                CustomerExemptions = new clTaxExemptions();
                foreach (var item in new List<string>(await _commonAccessDB.GetTaxName(CustName)))
                {
                    CustomerExemptions.Add(item.FirstOrDefault().ToString());
                }

                if (!IsPosted)
                {
                    IsHistoryDropDownEnabled = true;
                }
                #region Contract Pricing

                // Contract prices are fetched for the current document date, so a reload after a
                // date change can return a different list.
                var contractPrice = await _commonAccessDB.GetContractPrice(_contractPricing, DocumentDate);
                _contractPriceList = new List<ContractPriceEntity>(contractPrice);

                #endregion

                #region Trade Discounts

                // Trade discounts are loaded only for matrix-type customers; otherwise the
                // previous _tradeDiscountList stays as it was.
                if (_isMatrixType)
                {
                    var tradeDiscounts = await _commonAccessDB.GetTradeDiscounts(_matrixType, DocumentDate);
                    _tradeDiscountList = new List<TradeDiscountsEntity>(tradeDiscounts);
                }

                #endregion
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                ClearForm(true);
            }
        }
        #endregion

        #region Contract Pricing
        /// <summary>
        /// Returns early while totals are suspended, on a discount line, with no contract price
        /// list, or with an empty contract pricing class. Otherwise it works in two passes. The
        /// first sums every part line's value (quantity times price, rounded to cents and adjusted
        /// for tax). The second asks the contract pricing class for each part's discount against
        /// that combined total and writes it to the line.
        /// </summary>
        private async void CalcContractPricing()
        {
            if (_isDontCalcTotals)
            {
                return;
            }

            if (_isDiscountLine)
            {
                return;
            }

            if (_contractPriceList == null)
            {
                return;
            }

            if (_contractPricingClass != null && _contractPricingClass.Count == 0)
            {
                return;
            }

            decimal contPriceTotal = default(decimal);
            try
            {
                if (FreehandEntites != null)
                {
                    foreach (var item in FreehandEntites)
                    {
                            if (!string.IsNullOrEmpty(item.PartNumber))
                            {
                                // Rounds to cents before any tax handling; for example, Qty 2 at
                                // Price 12.345 gives 24.69.
                                decimal temp = Math.Round(item.Qty * item.Price, 2);
                                decimal contPrice = temp;
                                if (!TaxCodes.TaxNotSetup && !item.IsDiscountTax)
                                {
                                    clTaxExemptions taxEx = new clTaxExemptions();
                                    _taxNames = new List<string>(await _commonAccessDB.GetTaxInvName(item.PartNumber));
                                    foreach (string taxCd in _taxNames)
                                    {
                                        taxEx.Add(taxCd);
                                    }

                                    _taxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref taxEx);
                                    _taxLine.InputTaxCode = item.TaxCode;
                                    _taxLine.InputLineAmount = temp;
                                    // For a valid tax line, temp becomes the line amount without
                                    // tax.
                                    if (!_taxLine.LineNotValid)
                                    {
                                        temp = _taxLine.ReturnTotal() - _taxLine.ReturnTotalTax();
                                    }
                                        // The contract's tax setting decides which amount counts.
                                        // When tax is not excluded, the tax-inclusive total is
                                        // used (for tax-included lines only when valid). When tax
                                        // is excluded, valid tax-included lines use the tax-free
                                        // amount and all others keep the rounded value.
                                        if (!_contractPricingClass.ApplyTaxExcl())
                                        {
                                            if (_taxLine.ReturnTaxIncluded())
                                            {
                                                if (!_taxLine.LineNotValid)
                                                {
                                                    contPrice = _taxLine.ReturnTotal();
                                                }
                                            }
                                            else
                                            {
                                                contPrice = _taxLine.ReturnTotal();
                                            }
                                        }
                                        else if (_taxLine.ReturnTaxIncluded() && !_taxLine.LineNotValid)
                                        {
                                            contPrice = temp;
                                        }
                                }

                                // Each line keeps its counted value in CostPriceTotal. Lines
                                // without a part number add nothing to the total.
                                item.CostPriceTotal = contPrice;
                                contPriceTotal += contPrice;
                            }
                    }

                    // Every part line is priced against the same combined total, so one line's
                    // discount can depend on the value of the whole quote.
                    for (int i = 0; i < FreehandEntites.Count(); i++)
                    {
                        var item = FreehandEntites.ElementAt(i);
                            if (!string.IsNullOrEmpty(item.PartNumber))
                            {
                                decimal tempValue = _contractPricingClass.ApplyContractPricing(item.PartNumber, contPriceTotal);
                                if (tempValue > 0)
                                {
                                    // A positive contract discount is applied unless the line has
                                    // a default contract price whose discount no longer equals the
                                    // stored CostPriceValue, which keeps a user's change to that
                                    // line.
                                    if (!item.IsContPriceDefault || item.DiscountPercentage == item.CostPriceValue)
                                    {
                                        item.IsContPriceOverride = true;
                                        item.DiscountPercentage = tempValue;
                                        item.CostPriceValue = tempValue;
                                        // Runs the same handling as an edit of the discount column
                                        // for this row.
                                        GridAfterEdit(FreehandFieldName.DiscountPercentage.GetDescriptionAttribute(), i, false);
                                    }
                                }
                                else
                                {
                                    // Without a contract discount, the customer's own discount for
                                    // the part is used, or zero if there is none. The line loses
                                    // its default contract flag, and CostPriceValue follows the
                                    // new discount.
                                    decimal disc = await _commonAccessDB.GetDiscount(CustName, item.PartNumber);
                                    if (disc != 0)
                                    {
                                        FreehandEntites.ElementAt(i).DiscountPercentage = disc;
                                    }
                                    else
                                    {
                                        FreehandEntites.ElementAt(i).DiscountPercentage = 0;
                                    }

                                    item.IsContPriceDefault = false;
                                    item.CostPriceValue = item.DiscountPercentage;
                                    GridAfterEdit(FreehandFieldName.DiscountPercentage.GetDescriptionAttribute(), i, false);
                                }
                            }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure, including a tax or discount lookup, is shown to the user, and lines
                // already updated keep their new discounts.
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

    }
}
