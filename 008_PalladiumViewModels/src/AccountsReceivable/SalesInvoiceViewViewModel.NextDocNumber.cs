/*
 * Builds a request from this view model's document state, the current user's numbering settings
 * and system credit settings, then asks the sales data layer for the next document number. When
 * the reply carries a second item, that item replaces DocumentType before the number is returned.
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
    #region SalesInvoiceViewVM

    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Private Objects

        #region string
        #endregion string

        #region List
        #endregion List

        #region Method_Access



        /// <summary>
        /// addIncrement defaults to 0 and is passed unchanged to _salesDB.GetNextDocNumber together
        /// with the filled helper, so any offsetting of the number happens in the data layer.
        /// </summary>
        private async Task<string> GetNextDocNumber(long addIncrement = 0)
        {
            ArrayList arrayList;
            SalesHelperEntity salesHelper = new SalesHelperEntity();

            // The transaction type is narrowed to a byte because that is how the helper stores it.
            salesHelper.TransactionType = (byte)this._transactionType;
            salesHelper.IsFixDocNumber = this._isFixDocNumber;
            salesHelper.DocumentNumber = this.DocNumber;
            salesHelper.SalesEntities = this.SalesEntities;
            salesHelper.Total = this.Total;
            salesHelper.IsCreditRequestConvert = _isCreditRequestConvert;
            // The view model's own next numbers for invoices, sales orders, credit notes, quotes
            // and credit requests are sent as one set.
            salesHelper.NextInvoiceNumber = _nextInvoiceNumber;
            salesHelper.NextSONumber = _nextSONumber;
            salesHelper.NextCNNumber = _nextCNNumber;
            salesHelper.NextQuoteNumber = _nextQuoteNumber;
            salesHelper.NextCRNumber = _nextCRNumber;
            // The current user's numbers for the same five document types are sent as a second
            // set.
            salesHelper.InvNumber = CommonProperties.PL_oCurrentUser.InvNumber;
            salesHelper.SONumber = CommonProperties.PL_oCurrentUser.SONumber;
            salesHelper.CNNumber = CommonProperties.PL_oCurrentUser.CNNumber;
            salesHelper.QuoteNumber = CommonProperties.PL_oCurrentUser.QuoteNumber;
            salesHelper.CRNumber = CommonProperties.PL_oCurrentUser.CRNumber;
            salesHelper.DocumentType = this.DocumentType;
            salesHelper.Title = _title;
            // System-wide credit note and credit request settings go in as well.
            salesHelper.CreditNote = Common.Shared.SystemVariables.CreditNote;
            salesHelper.CreditRequest = Common.Shared.SystemVariables.CreditRequest;
            arrayList = await _salesDB.GetNextDocNumber(salesHelper, addIncrement);
            // Only a two-item reply changes DocumentType. A one-item reply such as ["1001"] leaves
            // DocumentType as it was and returns "1001".
            if (arrayList != null && arrayList.Count == 2)
            {
                this.DocumentType = Convert.ToString(arrayList[1]);
            }
            // Convert.ToString turns a null first item into an empty string.
            return Convert.ToString(arrayList[0]);
        }
        #endregion Method_Access

        #region Delegate

        #region BackgroundWorker
        #endregion BackgroundWorker

        #region Command

        #region DiscountGivenCommand

        #endregion DiscountGivenCommand

        #region NewlyAddedCODTagRows

        #endregion NewlyAddedCODTagRows
        #endregion Command
        #endregion Delegate
        #endregion Private Objects
    }

    #endregion SalesInvoiceViewVM
}
