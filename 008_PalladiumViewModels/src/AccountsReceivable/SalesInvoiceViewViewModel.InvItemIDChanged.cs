/*
 * Handles a change of a sale line's item. Outside change orders and converted credits, it stops
 * with an error message when the quantity's text is too long. Otherwise it awaits the item's unit
 * price and refreshes the row with it, then rebuilds the row's serial list. Last, it sets the row
 * buttons from whether the row now holds an item.
 */
#region Using Directives

using DevExpress.Data;
using DevExpress.Data.Entity;
using DevExpress.Mvvm;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using Newtonsoft.Json;
using OpenPop.Mime;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Model;
using Palladium.ViewModels.HelperClasses;
using System;
using Palladium.Common.Enums;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;

#endregion Using Directives

namespace Palladium.ViewModels.AccountsReceivable
{
    // Not compiled: nothing calls this method, and the members it uses (GetInvUnitPrice,
    // SerialGrid, SaleType, IsAddRowEnabled …) are not in this class.

    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        private async void InvItemIDChanged(string fieldName, int row)
        {
            string result;
            if (this._transactionType != PL_TransactionType.ChangeOrder && this._transactionType != PL_TransactionType.CreditConverted)
            {
                SalesEntity rowSalesEntity = this.SalesEntities[row];
                // The check counts the characters of the quantity's text: a quantity of 123456789
                // has nine and stops here. Only the message is set, with no price lookup or
                // refresh.
                if (rowSalesEntity.Qty.ToString().Length > 8)
                {
                    this._errorMessage = "Qty ကိန်း စာလုံးရေ အရမ်းကြီးနေပါတယ်.။";
                }
                else
                {
                    Task<string> invPriceTask = this.GetInvUnitPrice(rowSalesEntity.InvItemID, rowSalesEntity.InvItemUnitID, rowSalesEntity.Qty, rowSalesEntity.LocID.ToString(), string.Empty);
                    await invPriceTask;
                    result = invPriceTask.Result;
                    // Each step is awaited in turn: the refresh takes the price text, and the
                    // serial list is rebuilt only after the refresh.
                    await this.RefreshDataAfterInvItemIDChangedOp(row, result);
                    await this.SetGCAddSerialDemoListWithRowAsync(row);

                    // The serial grid is bound again only when it exists and SaleType differs from
                    // this text.
                    if (SerialGrid != null && SaleType.CompareTo("ဝယ်ယူနိုင်ပါသေးသည်။") != 0)
                    {
                        SerialGrid.ItemsSource = serialchecklist;
                    }

                    this.SaveProgressBarVisibility = Visibility.Collapsed;

                    // A blank or whitespace item ID, or a loading form, turns off Delete only; Add
                    // and Copy keep their current state.
                    if (!this.isFormLoading && (this.SalesEntities[row].InvItemID != null) && (this.SalesEntities[row].InvItemID.ToString().Trim() != String.Empty))
                    {
                        this.IsAddRowEnabled = true;
                        this.IsDeleteRowEnabled = true;
                        this.IsCopySearchRowEnabled = true;
                    }
                    else
                    {
                        this.IsDeleteRowEnabled = false;
                    }
                }
            }
        }
    }
}
