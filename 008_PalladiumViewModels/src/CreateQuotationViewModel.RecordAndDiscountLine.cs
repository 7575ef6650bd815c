/*
 * Records the current sales document and adds a hidden discount line to the sales grid. FileRecord
 * blocks re-entry with _isRecordInProgress, may ask for an LPO on Tanzanian ESD invoices, checks
 * the VAT number and then calls ProcessInvoice, clearing its flags in finally. SaveDiscountLine
 * gets the sales-discount part number from GetPartNumber, which keeps asking until a journal code
 * exists or the user declines. It then fills the last grid row as a one-unit line priced at
 * Discount, runs the grid's after-edit handlers on it, drops blank rows and hides the discount
 * row.
 */
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.PivotGrid;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ViewModels;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using System.Windows.Media.Animation;
using System.Windows.Threading;
using Palladium.Common;
using DataGrid = DevExpress.Xpf.Grid.DataViewBase;
using GridColumn = DevExpress.Xpf.Grid.GridColumn;
using Popup = System.Windows.Controls.Primitives.Popup;
using MessageBox = System.Windows.Forms.MessageBox;
using Application = System.Windows.Forms.Application;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.ViewModels.ViewModels.PointOfSale;

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Commands
        private async void FileRecord()
        {
            // This focus call runs before the re-entry check, so it happens even when a record is
            // already in progress.
            FocusedGridCell(ProcessDocDTEntities.Count + 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
            _isShowRecordWarning = false;
            // FileRecord is async void and awaits while the LPO popup is built, so a second call
            // can arrive meanwhile; the flag set below and cleared in finally turns such calls
            // away.
            if (_isRecordInProgress)
            {
                return;
            }
            try
            {
                GetCRMCustomerNote();
                _isRecordInProgress = true;
                // _recordTag holds SystemVariables.RecordTag only while recording runs; finally
                // sets it back to empty.
                _recordTag = SystemVariables.RecordTag;
                if (_transactionType == WSTransactionType.Invoice && _defaultOptions.IsESDEnabled)
                {
                    if (_defaultOptions.ESDCountry == CountryTeleCodesEnum.Tanzania.ToString() && IsOrderNumberRequired)
                    {
                        // The LPO prompt only happens when a handler is attached; with no
                        // subscriber the invoice carries on without an LPO.
                        if (EventOpenAddLPO != null)
                        {
                            POSAddLPOViewModel addLPOPopup = new POSAddLPOViewModel(await getTaxCodeEntity(_taxCode));
                            EventOpenAddLPO(addLPOPopup);
                            // LPO is read as soon as the handler returns, so the handler must
                            // finish collecting input before returning.
                            LPO = addLPOPopup.LPO;
                            if (string.IsNullOrEmpty(LPO))
                            {
                                MessageBox.Show(ExceptionMessage.LPOBlankMessage, Application.ProductName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                // Returning here still runs finally, but skips the refocus on row
                                // 0 at the end of the method.
                                return;
                            }
                        }
                    }
                }
                // A false result stops recording; as with a blank LPO, the final refocus is
                // skipped.
                if (!CheckVATNumberBlank())
                    return;
                ProcessInvoice();
            }
            catch (Exception ex)
            {
                // After an error is shown, execution continues to the refocus below.
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                _isRecordInProgress = false;
                _recordTag = string.Empty;
            }
            try
            {
                // Any failure while moving focus back to the first row is swallowed so it cannot
                // mask the record outcome.
                FocusedGridCell(0, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
            }
            catch (Exception)
            {
                // ignored
            }
        }

        /// <summary>
        /// Returns null when the user declines to set up the journal code; otherwise loops until
        /// GetPartnumbers yields a non-empty part number for the sales-discount account. Answering
        /// Yes with no EventOpenInvJournalCodes subscriber just asks again.
        /// </summary>
        private async Task<Tuple<LinkedAccount, string>> GetPartNumber()
        {
            bool isAccount = false;
            LinkedAccount linkedAccount;
            string partNumber;
            do
            {
                linkedAccount = new LinkedAccount(mSysVariables.dteCurrentYearBegan);
                partNumber = await _salesDB.GetPartnumbers(linkedAccount.SalesDiscount);
                //Ask the user if they want to set up now or not.
                if (string.IsNullOrEmpty(partNumber))
                {
                    if (MessageBox.Show(SystemVariables.JounalCodeNotSetUp, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        // Declining clears the percentage, amount and _overAllDisc, then
                        // recalculates totals, so the requested discount is dropped entirely.
                        DiscountPercent = 0;
                        Discount = 0;
                        _overAllDisc = 0;
                        CalcTotals(false);
                        return null;
                    }
                    if (EventOpenInvJournalCodes != null)
                    {
                        InvJournalCodesViewModel invJournalCodes = new InvJournalCodesViewModel();
                        invJournalCodes.OpenCodeBuilder();
                        EventOpenInvJournalCodes.Invoke(invJournalCodes);
                    }
                }
                else
                {
                    isAccount = true;
                }
            } while (!isAccount);
            return new Tuple<LinkedAccount, string>(linkedAccount, partNumber);
        }

        public async void SaveDiscountLine()
        {
            try
            {
                // no grid rows, don't do anything
                if (!ProcessDocDTEntities.Any(a => !string.IsNullOrEmpty(a.Number)))
                {
                    return;
                }
                // A null tuple means the user chose not to set up the discount journal code, so no
                // line is added.
                var tmpTuple = await GetPartNumber();
                if (tmpTuple == null)
                {
                    return;
                }

                LinkedAccount linkedAccount = tmpTuple.Item1;
                string partNumber = tmpTuple.Item2;
                // Stays true while the row is built and is reset near the end once blank rows are
                // removed.
                _isDiscountLine = true;
                ValidateGridAddNewIfNeeded(true, false, false);
                // Called with true, the validate step leaves an extra row at the end; for 3 item
                // rows that row is index 3 and is replaced with a fresh entity.
                int currentRowHandle = ProcessDocDTEntities.Count - 1;
                ProcessDocDTEntities[currentRowHandle] = new SalesEntity();
                ProcessDocDTEntities.ElementAt(currentRowHandle).Number = partNumber;
                ProcessDocDTEntities.ElementAt(currentRowHandle).Location = DefaultInvLocation;
                ProcessDocDTEntities.ElementAt(currentRowHandle).Description = linkedAccount.SalesDiscountDESC;
                
                // Quantity sign: when Total is 0 or less and the row's UsedQty is already negative
                // it becomes +1, otherwise -1. With Total 500 the line gets -1 at price Discount
                // and so subtracts from the document.
                if (Total <= 0 && ProcessDocDTEntities.ElementAt(currentRowHandle).UsedQty < 0)
                {
                    ProcessDocDTEntities.ElementAt(currentRowHandle).UsedQty = 1;
                    ProcessDocDTEntities.ElementAt(currentRowHandle).StockQty = 1;
                }
                else
                {
                    ProcessDocDTEntities.ElementAt(currentRowHandle).UsedQty = -1;
                    ProcessDocDTEntities.ElementAt(currentRowHandle).StockQty = -1;
                }
                ProcessDocDTEntities.ElementAt(currentRowHandle).Price = Discount;
                ProcessDocDTEntities.ElementAt(currentRowHandle).TaxCode = _taxCode;

                ValidateGridAddNewIfNeeded(true, false, false);

                // The Number after-edit lets grid logic look the part up and may overwrite fields,
                // which is why quantity, tax code, price, amount and tax are set again afterwards.
                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Number), currentRowHandle);
                ProcessDocDTEntities.ElementAt(currentRowHandle).IsDiscountTAX = true;
                if (Total <= 0 && ProcessDocDTEntities.ElementAt(currentRowHandle).UsedQty < 0)
                {
                    ProcessDocDTEntities.ElementAt(currentRowHandle).UsedQty = 1;
                    ProcessDocDTEntities.ElementAt(currentRowHandle).StockQty = 1;
                }
                else
                {
                    ProcessDocDTEntities.ElementAt(currentRowHandle).UsedQty = -1;
                    ProcessDocDTEntities.ElementAt(currentRowHandle).StockQty = -1;
                }
                //assign values accordingly
                switch (_transactionType)
                {
                    // Each transaction type keeps its quantity in a different column; other types
                    // get no quantity after-edit.
                    case WSTransactionType.Order:
                        GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), currentRowHandle);
                        break;
                    case WSTransactionType.JobCard:
                        GridAfterEdit("JobQty", currentRowHandle);
                        break;
                    case WSTransactionType.Invoice:
                        GridAfterEdit("InvoicedQty", currentRowHandle);
                        break;
                }
                if (string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(currentRowHandle).TaxCode))
                    ProcessDocDTEntities.ElementAt(currentRowHandle).TaxCode = _taxCode;
                GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.TaxCode), currentRowHandle);
                // Price and Amount are both forced to Discount and Tax to DiscountVAT, overriding
                // whatever the after-edit handlers calculated.
                ProcessDocDTEntities.ElementAt(currentRowHandle).Price = ProcessDocDTEntities.ElementAt(currentRowHandle).Amount = Discount;
                ProcessDocDTEntities.ElementAt(currentRowHandle).Tax = DiscountVAT;
                // The reference is kept before blank rows are removed, since removal can shift
                // indexes.
                SalesEntity discountLine = ProcessDocDTEntities.ElementAt(currentRowHandle);
                // Rows with an empty Number, such as the spare row added by the validate step, are
                // removed from the collection.
                for (int i = 0; i < ProcessDocDTEntities.Count; i++)
                {
                    SalesEntity temp = ProcessDocDTEntities.ElementAt(i);

                    if (string.IsNullOrEmpty(temp.Number))
                    {
                        ProcessDocDTEntities.Remove(temp);
                    }
                }
                _isDiscountLine = false;
                // The discount line stays in the collection for totals but is marked invisible,
                // and the view is told through EventHideSalesGridRow to hide it.
                discountLine.IsVisible = false;
                if (EventHideSalesGridRow != null)
                {
                    EventHideSalesGridRow();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}
