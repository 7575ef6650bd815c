/*
 * Recalculates tax on each line of a sales invoice and fills in per-item inventory settings. Both
 * methods walk SalesEntities and build a tax calculator for each line from TaxCodes,
 * CustomerExemptions and the item's own exemption names read through _commonAccessDB. Both are
 * async void, so callers cannot await them, and any exception is shown in an error dialog.
 */
using System;
using System.Windows;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Helpers;
using DevExpress.Xpf.Grid;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.Entities;
using System.Collections.Generic;
using DevExpress.XtraEditors.DXErrorProvider;
using System.ComponentModel;
using Palladium.Common.Shared;
using System.Data.SqlClient;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        public async void ValidSales()
        {
            string _tmpTax;
            try
            {
                foreach (var item in SalesEntities)
                {
                    // Tax is recomputed only when tax is set up and the line's code is known.
                    // Because of short-circuit evaluation, _tmpTax is assigned only when the first
                    // test passes.
                    if (TaxCodes.TaxNotSetup == false && TaxCodes.CodeExists(_tmpTax = item.TaxCode) == true)
                    {
                        var _taxExemptions = new clTaxExemptions();
                        // The item's exemption names are copied into a fresh exemption set, so
                        // each line's calculator sees only its own item's exemptions.
                        var _detailLine = new List<string>(await _commonAccessDB.GetTaxInvName(item.Number));
                        foreach (var _name in _detailLine) _taxExemptions.Add(_name);

                        var _tax = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref _taxExemptions);

                        _tax.InputTaxCode = _tmpTax;
                        _tax.InputLineAmount = item.Amount;
                        item.TaxObject = _tax;
                        // When the code gives a single detail line and the line already has tax,
                        // that tax is entered on the detail line before the total is read back.
                        // For example, an existing tax of 5.00 becomes the entered amount and
                        // feeds ReturnTotalTax. Otherwise the tax is fully recomputed.
                        if (_tax.Count == 1 && item.Tax != 0)
                        {
                            var _entertax = _tax.get_DetailLine(0);
                            _entertax.EnterTaxAmount = item.Tax;
                            item.Tax = _tax.ReturnTotalTax();
                        }
                        else
                        {
                            item.Tax = _tax.ReturnTotalTax();
                        }
                    }
                }
            }
            catch (Exception exm)
            {
                ErrorDialog.ShowDialog(exm);
            }
        }

        public async void CheckSalesAccounts()
        {
            try
            {
                // we need to check if any of the items are configured to hide the columns
                for (int item = 0; item < SalesEntities.Count; item++)
                {
                    // The per-item lookup sets the item type, whether the price may be changed and
                    // whether the item sells from stock.
                    var _result = await _commonAccessDB.GetHiddenColumns(SalesEntities[item].Number);

                    // A missing item throws, which ends the loop. Earlier lines keep their
                    // updates, later lines are left unchanged, and the error is shown in the
                    // dialog.
                    if (_result != null)
                    {
                        SalesEntities[item].Type = _result.Type;
                        SalesEntities[item].IsAllowChngPrice = _result.AllowPriceChg;
                        SalesEntities[item].SellFromStock = _result.SellFromStock;
                    }
                    else 
                        throw new InventoryNotFoundException(string.Format(SystemVariables.ItemNotFound, SalesEntities[item].Number));

                    // Unlike ValidSales, this method does not check that the tax code exists. When
                    // tax is not set up, each line's tax code is cleared instead.
                    if (TaxCodes.TaxNotSetup == false)
                    {
                        var _taxExemptions = new clTaxExemptions();
                        var _detailLine = new List<string>(await _commonAccessDB.GetTaxInvName(SalesEntities[item].Number));
                        foreach (var _name in _detailLine) _taxExemptions.Add(_name);

                        var _tax = new clTaxLine(ref TaxCodes, ref CustomerExemptions, ref _taxExemptions);

                        _tax.InputTaxCode = SalesEntities[item].TaxCode;
                        _tax.InputLineAmount = SalesEntities[item].Amount;
                        SalesEntities[item].TaxObject = _tax;
                        if (_tax.Count == 1 && SalesEntities[item].Tax != 0)
                        {
                            var _entertax = _tax.get_DetailLine(0);
                            _entertax.EnterTaxAmount = SalesEntities[item].Tax;
                            SalesEntities[item].Tax = _tax.ReturnTotalTax();
                        }
                        else SalesEntities[item].Tax = _tax.ReturnTotalTax();
                    }
                    else SalesEntities[item].TaxCode = string.Empty;

                }
            }
            catch (Exception exm)
            {
                ErrorDialog.ShowDialog(exm);
            }
        }

    }

}
