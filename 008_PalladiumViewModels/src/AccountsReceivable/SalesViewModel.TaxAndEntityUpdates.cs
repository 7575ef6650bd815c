using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Threading.Tasks;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// A view model to perform the logic of sales entry
    /// </summary>
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Internal Methods
        /// <summary>
        /// Validates the tax codes.
        /// </summary>
        async private void ValidateTaxCodes()
        {
            // This is an async void method, so callers cannot await it; any failure is shown in a
            // dialog instead of being passed back.
            try
            {
                string _strTaxCode = string.Empty;
                IEnumerable<string> taxName;
                List<string> taxList;
                clTaxExemptions _oTaxExemptions;
                clTaxLine _oTaxLine;

                //Update invoice amounts with defaults
                foreach (SalesEntity _oEntity in this.SalesEntities)
                {
                    //If Tax is disabled, skip
                    if (TaxCodes.TaxNotSetup == true)
                    {
                        // With tax not set up, every line is skipped and no tax is changed.
                        continue;
                    }


                    //If there is not a tax code continue on to next line
                    _strTaxCode = _oEntity.TaxCode;
                    // Lines whose tax code is not known to the tax codes are left with their
                    // current tax and tax object.
                    if (TaxCodes.CodeExists(_strTaxCode) == false)
                        continue;

                    //Setup the tax line 
                    _oTaxExemptions = new clTaxExemptions();
                    taxName = await _commonAccessDB.GetTaxInvName(_oEntity.Number);

                    taxList = new List<string>(taxName);
                    // Each tax name is added as its own exemption entry.
                    foreach (string name in taxList)
                        _oTaxExemptions.Add(name);

                    //Set the tax codes, exemptions, ...
                    _oTaxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref _oTaxExemptions);
                    _oTaxLine.InputTaxCode = _strTaxCode;
                    _oTaxLine.InputLineAmount = _oEntity.Amount;

                    //Store the tax object with the line entry
                    _oEntity.TaxObject = _oTaxLine;

                    //If only 1 tax line exists and tax is already filled in 
                    //then don't overwrite it.  Allowing user to change TAx code and
                    //have tax stay the same!  This is standard product behavior!!!!
                    if (_oTaxLine.Count == 1 && _oEntity.Tax != 0)
                    {
                        // A single detail line with a tax already on the entity keeps that amount
                        // as entered tax, so a changed tax code leaves the tax the same; with more
                        // lines, or a zero tax, the tax is recalculated.
                        _oTaxLine.get_DetailLine(0).EnterTaxAmount = _oEntity.Tax;
                        //We readjust our final tax to the calculated one too
                        _oEntity.Tax = _oTaxLine.ReturnTotalTax();
                    }
                    else
                    {
                        _oEntity.Tax = _oTaxLine.ReturnTotalTax();
                    }
                }
            }


            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion

        /// <summary>
        /// Updates the sales entities.
        /// </summary>
        /// <param name="isRecall">if set to <c>true</c> [is recall].</param>
        /// <param name="isLoadDocumentForConversion">if set to <c>true</c> [is load document for conversion].</param>
        /// <param name="isMultipleSOSQ">if set to <c>true</c> [is multiple sosq].</param>
        async private void UpdateSalesEntities(
            bool isRecall = false,
            bool isLoadDocumentForConversion = false,
            bool isMultipleSOSQ = false)
        {
            try
            {
                // this sub routine gets call when_
                // someone gets sales order, sales qoute
                // or AR invoice
                //
                List<string> taxList;
                IEnumerable<string> taxName;

                clTaxLine _oTaxLine;
                clTaxExemptions _oTaxExemptions;

                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    // Bin items are reloaded only for recalled documents, and lines of type 5 are
                    // skipped. Type is read here before it is refreshed from inventory below, so
                    // the check uses the stored type.
                    if (isRecall && Convert.ToInt32(SalesEntities[i].Type) != 5)
                    {
                        if (isLoadDocumentForConversion)
                        {
                            // For a converted document, bins are looked up against the current
                            // document number.
                            GetAllBinItems(
                                SalesEntities[i].Number,
                                SalesEntities[i].Location,
                                SalesEntities[i].RowId,
                                DocNumber);
                        }
                        if (isMultipleSOSQ)
                        {
                            // For several sales orders or quotes, each line looks up bins against
                            // its own source document number. Both calls run when both flags are
                            // set.
                            GetAllBinItems(
                                SalesEntities[i].Number,
                                SalesEntities[i].Location,
                                SalesEntities[i].RowId,
                                SalesEntities[i].SODocNum);
                        }
                    }
                    InvEntity invEntity = await _commonAccessDB.GetHiddenColumns(SalesEntities[i].Number);
                    if (invEntity != null)
                    {
                        SalesEntities[i].Type = invEntity.Type;
                        SalesEntities[i].IsAllowChngPrice = invEntity.AllowPriceChg;
                        SalesEntities[i].SellFromStock = invEntity.SellFromStock;
                    }
                    else
                    {
                        // A line with no inventory record stops the whole update; lines after it
                        // are not refreshed and the error is shown in a dialog.
                        throw new InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, SalesEntities[i].Number));
                    }

                    //If tax is not setup simply set the line tax code to blank 
                    //since there are no legistical taxes setup.

                    if (TaxCodes.TaxNotSetup)
                    {
                        // With tax not set up, the code is cleared but the line's existing tax
                        // amount is left unchanged.
                        SalesEntities[i].TaxCode = string.Empty;
                        continue;
                    }

                    //Setup the tax line 
                    _oTaxExemptions = new clTaxExemptions();
                    taxName = await _commonAccessDB.GetTaxInvName(SalesEntities[i].Number);

                    taxList = new List<string>(taxName);
                    foreach (string name in taxList)
                        _oTaxExemptions.Add(name);

                    //Set the tax codes, exemptions, ...
                    _oTaxLine = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref _oTaxExemptions);
                    // Here the tax code is used without the existence check made during
                    // validation.
                    _oTaxLine.InputTaxCode = SalesEntities[i].TaxCode;
                    _oTaxLine.InputLineAmount = SalesEntities[i].Amount;

                    //Store the tax object with the line entry
                    SalesEntities[i].TaxObject = _oTaxLine;

                    //If only 1 tax line exists and tax is already filled in 
                    //then don't overwrite it.  Allowing user to change TAx code and
                    //have tax stay the same!  This is standard product behavior!!!!
                    if (_oTaxLine.Count == 1 && SalesEntities[i].Tax != 0)
                    {
                        _oTaxLine.get_DetailLine(0).EnterTaxAmount = SalesEntities[i].Tax;
                        //We readjust our final tax to the calculated one too
                        SalesEntities[i].Tax = _oTaxLine.ReturnTotalTax();
                    }
                    else
                    {
                        SalesEntities[i].Tax = _oTaxLine.ReturnTotalTax();
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The method contains no await and runs synchronously, although it returns a Task.
        /// </summary>
        async private Task<string> IncrementRCNumber(long addIncrement = 1)
        {
            try
            {
                string result = string.Empty;

                // The counter is advanced before formatting, so the returned number is the new
                // value and each call uses up one or more numbers.
                _nextRCNumber = _nextRCNumber + addIncrement;

                string offset = string.Empty; // Needs to be a minimum of 9 characters
                // Zeros pad the counter to nine digits, e.g. 1234 gives "000001234". A counter of
                // nine or more digits gives qty at zero or below, so no zeros are added and the
                // number is not cut.
                int qty = 9 - _nextRCNumber.ToString().Length;

                for (int i = 1; i <= qty; i++)
                {
                    offset += "0";
                }

                if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.RCNumber))
                {
                    offset = CommonProperties.PL_oCurrentUser.RCNumber + "-" + offset;
                }

                // With user prefix "AB" and counter 42 the result is "RC-AB-000000042"; without a
                // prefix it is "RC-000000042".
                result = "RC-" + offset + Convert.ToString(_nextRCNumber);

                return result;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
