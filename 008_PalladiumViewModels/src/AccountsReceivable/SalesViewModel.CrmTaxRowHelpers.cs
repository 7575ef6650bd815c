/*
 * Keeps the CRM badge, customer notes, tax-code lookups, country transaction entities and
 * line-to-bin bookkeeping of the sales document in step with what the user has entered. Most
 * methods catch their own exceptions and show them through ErrorDialog instead of passing them on.
 * Lines in SalesEntities and entries in _listInvBinExt and _listInvBinExtRowid are linked only by
 * RowId. CorrectRowNumberForAddDeleteRow rewrites that link after rows change, and
 * CheckBinQtyandRowIds relies on it when it sums issued quantities per line. The two Fill methods
 * copy header values and, for Kenya, per-line tax and HS data into a new helper entity on each
 * call.
 */
using Palladium.Common;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using Palladium.Common.Enums;
using System.Linq;
using Palladium.Common.Shared;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.ViewModels.HelperClasses;
using Palladium.Reports;
using Palladium.Model;
using NorreLio.Palladium.Common.Tax;
using System.Windows.Documents;
using System.Windows;
using DevExpress.XtraRichEdit;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Fire-and-forget (async void), so callers cannot await it or see its errors. A blank
        /// customer resets the badge to plain "CRM" with count 0 and disabled. Otherwise the count
        /// returned by the repository as a string drives both the label and CRMCount.
        /// </summary>
        private async void GetDocNumberdetailsCRMdetails(string customerName, string docnumber)
        {
            try
            {
                if (string.IsNullOrWhiteSpace(customerName))
                {
                    IsCRMEnabled = false;
                    CRMLabel = "CRM";
                    CRMCount = 0;
                    return;
                }
                CRMActivityDB cRMActivityDB = new CRMActivityDB();
                var responseString = await cRMActivityDB.GetCRMCustomerByDocDetails(customerName, docnumber);
                // For example "0" gives "CRM" and "3" gives "CRM (3)". The label is set before the
                // number is parsed, so a non-numeric reply still changes the label and then fails
                // in Convert.ToInt32, which lands in the catch.
                CRMLabel = responseString == "0" ? "CRM" : "CRM (" + responseString + ")";
                CRMCount = Convert.ToInt32(responseString);
                // Only a positive count enables the button. A zero count leaves IsCRMEnabled at
                // whatever value it already had.
                if (CRMCount > 0)
                {
                    IsCRMEnabled = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Fetches the unread CRM action notes for the current user and customer. It records each
        /// one, shows them all in a single box, and only then marks them read. If an insert fails
        /// partway, the catch shows the error, no box appears and no note is marked read.
        /// </summary>
        public async void GetCRMCustomerNote()
        {
            try
            {
                if (string.IsNullOrWhiteSpace(this.CustName))
                {
                    return;
                }
                CRMActivityDB cRMActivtiyDB = new CRMActivityDB();
                var note = await cRMActivtiyDB.GetCRMActionCustomerNote(CommonProperties.PL_oCurrentUser.UserName, this.CustName);
                // The ObservableCollection constructor throws on a null source, so a null reply
                // ends up in the catch rather than at the count check below.
                ObservableCollection<CRMActivityActionEntity> cRMActivityActionEntities = new ObservableCollection<CRMActivityActionEntity>(note);
                if (cRMActivityActionEntities != null && cRMActivityActionEntities.Count() > 0)
                {
                    // The text is a heading, a blank line, then one bullet line per note in the
                    // order the repository returned them.
                    String Message = "Customer Note:" + Environment.NewLine + Environment.NewLine;

                    foreach (var actionDetails in cRMActivityActionEntities)
                    {
                        Message += "•  " + actionDetails.ActionDescription + Environment.NewLine;
                        CRMCustomerNoteEntitiy customerNote = new CRMCustomerNoteEntitiy();

                        customerNote.ActivityActionId = actionDetails.ActivityActionID;
                        customerNote.ActivityID = actionDetails.ActivityID;
                        customerNote.CustomerNote = actionDetails.ActionDescription;
                        customerNote.UserName = CommonProperties.PL_oCurrentUser.UserName;
                        customerNote.PoupModule = this._transactionType.ToString();
                        customerNote.CustomerName = this.CustName;
                        await cRMActivtiyDB.InsertCRMActionCustomerNote(customerNote);
                    }
                    // The WinForms box is modal, so the read flags below are written only after
                    // the user presses OK.
                    System.Windows.Forms.MessageBox.Show(Message, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);

                    // The second pass sends only the ids and IsRead, and the repository matches on
                    // those ids to flag the notes shown above.
                    foreach (var actionDetails in cRMActivityActionEntities)
                    {
                        CRMCustomerNoteEntitiy customerNote = new CRMCustomerNoteEntitiy();
                        customerNote.ActivityActionId = actionDetails.ActivityActionID;
                        customerNote.ActivityID = actionDetails.ActivityID;
                        customerNote.IsRead = true;
                        await cRMActivtiyDB.UpdateCRMActionCustomerNote(customerNote);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Raises the open-CRM event with the customer name when anyone has subscribed, then
        /// refreshes the badge. The refresh is async void and is not awaited, so it finishes later
        /// and handles its own errors.
        /// </summary>
        private void OpenCRMClick()
        {
            try
            {
                if (EventOpenCRMUserProcessingForm != null)
                {
                    EventOpenCRMUserProcessingForm(CustName);
                }
                GetDocNumberdetailsCRMdetails(CustName, DocNumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public bool GetPricelistbyDocId(SalesDocPickerViewModel salesDocPickerViewModel)
        {
            try
            {
                // .Result blocks the calling thread until the query finishes. A failure arrives
                // wrapped in an AggregateException and is thrown again to the caller.
                return _salesDB.GetPricelistbyDocId(salesDocPickerViewModel.PickedDocNumber).Result;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Returns false when no tax code with that name is found, and otherwise the code's
        /// IsRequiresOrderNumber flag.
        /// </summary>
        private async Task<bool> isOrederNumberRequired(string taxCode)
        {
            TaxCodeAccessDB taxCodeAccessDB = new TaxCodeAccessDB();
            var taxCodeEntity = await taxCodeAccessDB.GetTaxCodeByName(taxCode);
            return taxCodeEntity != null ? taxCodeEntity.IsRequiresOrderNumber : false;
        }

        /// <summary>
        /// Blocking counterpart of isOrederNumberRequired built on GetTaxCodeByNameForVB, with the
        /// same false result for an unknown code.
        /// </summary>
        public bool isOrederNumberRequiredForVB(string taxCode)
        {
            TaxCodeAccessDB taxCodeAccessDB = new TaxCodeAccessDB();
            var taxCodeEntity =  taxCodeAccessDB.GetTaxCodeByNameForVB(taxCode);
            if (taxCodeEntity == null)
            {
                return false;
            }
            return taxCodeEntity.IsRequiresOrderNumber;
        }


        /// <summary>
        /// Passes on whatever GetTaxCodeByName returns, so callers have to handle a missing code
        /// themselves.
        /// </summary>
        private async Task<TaxCodeEntity> getTaxCodeEntity(string taxCode)
        {
            TaxCodeAccessDB taxCodeAccessDB = new TaxCodeAccessDB();
            return await taxCodeAccessDB.GetTaxCodeByName(taxCode);
        }
        /// <summary>
        /// Blocking counterpart of getTaxCodeEntity, likewise returning the repository result
        /// unchanged.
        /// </summary>
        public TaxCodeEntity getTaxCodeEntityForVB(string taxCode)
        {
            TaxCodeAccessDB taxCodeAccessDB = new TaxCodeAccessDB();
            return  taxCodeAccessDB.GetTaxCodeByNameForVB(taxCode);
        }

        public void FillDataInZambiaCountryTransactionHelperEntity()
        {
            // A new entity replaces the old one on each call, so values from an earlier document
            // never carry over.
            ZambiaCountryTransactionHelperEntity = new ZambiaCountryTransactionHelperEntity();
            ZambiaCountryTransactionHelperEntity.DiscountPerc = this.DiscountPercent;
            ZambiaCountryTransactionHelperEntity.IsInvoiceChecked = (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.SalesReturn) ? true : false; //For ZAMBIA it only applicable for Invoices and Returns
            ZambiaCountryTransactionHelperEntity.GrandTotal = this.Total;
            ZambiaCountryTransactionHelperEntity.Reference = this.Reference;
            ZambiaCountryTransactionHelperEntity.IsOrderNumberRequired = this.IsOrderNumberRequired;
            ZambiaCountryTransactionHelperEntity.LPO = this.LPO;
            ZambiaCountryTransactionHelperEntity.Customer = this.CustName;
            ZambiaCountryTransactionHelperEntity.VATNo = this.VATNoText;
            // The picked document number is sent only for a negative total on a document that is
            // not being converted. A total of -150 sends PickedDocumentNumber, while a total of
            // 150, or any converting document, sends an empty string.
            ZambiaCountryTransactionHelperEntity.ReturnsInvoiceNo = (!this._isConverting && Total < 0) ? this.PickedDocumentNumber : string.Empty;
            ZambiaCountryTransactionHelperEntity.CNReason = this.SelectedCreditNote;
            ZambiaCountryTransactionHelperEntity.RetrieveCustomerSetting = this.RetrieveCustomerSetting;
            // Both tests must hold: the customer currency differs from the home currency, and
            // multicurrency is switched on. A differing code with multicurrency off still counts
            // as not foreign.
            ZambiaCountryTransactionHelperEntity.IsForeignCustomer = (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && (SystemVariables.PL_MulticurrencyEnabled == true)) ? true : false;
            ZambiaCountryTransactionHelperEntity.CurrencyType = CustomerCurrencyCode;
            ZambiaCountryTransactionHelperEntity.ConversionRate = this.ExchangeValue;
            ZambiaCountryTransactionHelperEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
            // An empty EFDInvoiceEntity is attached so that consumers find a non-null object to
            // fill.
            ZambiaCountryTransactionHelperEntity.EFDInvoiceData = new EFDInvoiceEntity();
            // A null line collection is replaced by an empty one so that consumers can iterate
            // without a null check.
            ZambiaCountryTransactionHelperEntity.SalesEntities = this.SalesEntities != null ? this.SalesEntities : new ObservableCollection<SalesEntity>();
        }

        /// <summary>
        /// It runs to completion before it returns. Lines is assigned only after every line has
        /// been processed, so a caller that reads the entity after a failure may find Lines unset.
        /// </summary>
        public void FillDataInKenyaCountryTransactionHelperEntity()
        {
            // RetrieveCustomerSetting is read below without a null check and there is no catch
            // here, so any failure in this method goes straight to the caller.
            KenyaCountryTransactionHelperEntity = new Palladium.Entities.KenyaCountryTransactionHelperEntity();
            KenyaCountryTransactionHelperEntity.CustomerDescription = RetrieveCustomerSetting.CustomerDesc;
            KenyaCountryTransactionHelperEntity.CustomerName = this.CustName;
            KenyaCountryTransactionHelperEntity.DocNumber = this.DocNumber;
            KenyaCountryTransactionHelperEntity.Headquarters = RetrieveCustomerSetting.City;
            // Parts are joined with ", " even when empty, so a missing second street line gives
            // text like "A, , C".
            KenyaCountryTransactionHelperEntity.Address = RetrieveCustomerSetting.Street1 + ", " + RetrieveCustomerSetting.Street2 + ", " + RetrieveCustomerSetting.Province;
            KenyaCountryTransactionHelperEntity.PostalCode = RetrieveCustomerSetting.Postal;
            KenyaCountryTransactionHelperEntity.RIN = "";//keep it empty
            KenyaCountryTransactionHelperEntity.ExemptionNo = "";//keep it empty
            // A zero total counts as an invoice; only a negative total marks the document as a
            // return.
            KenyaCountryTransactionHelperEntity.IsInvoice = (this.Total < 0) ? false : true;
            KenyaCountryTransactionHelperEntity.ReturnsInvoiceNo = (!this._isConverting && Total < 0) ? this.PickedDocumentNumber : string.Empty;
            KenyaCountryTransactionHelperEntity.IsPOS = false;
            KenyaCountryTransactionHelperEntity.Total = this.Total;
            KenyaCountryTransactionHelperEntity.DocDate = DocumentDate;
            KenyaCountryTransactionHelperEntity.DiscountAmount = Discount;
            KenyaCountryTransactionHelperEntity.DiscountPer = DiscountPercent;
            KenyaCountryTransactionHelperEntity.SubTotal = SubTotal;
            KenyaCountryTransactionHelperEntity.CurrencyCode = this.CustomerCurrencyCode;
            KenyaCountryTransactionHelperEntity.TaxAmount = this.VAT;

            List<KenyaLinesEntity> kenyaLinesEntities = new List<KenyaLinesEntity>();
            // One repository instance serves the HS code lookup for every line.
            CommonAccessDB commonDB = new CommonAccessDB();
            foreach (SalesEntity item in SalesEntities)
            {
                KenyaLinesEntity kenyaLinesEntity = new KenyaLinesEntity();
                kenyaLinesEntity.LineNo = item.LineNumber;
                kenyaLinesEntity.PartNumber = item.Number;
                kenyaLinesEntity.TaxCode = item.TaxCode;
                // Each line's TaxObject must be a clTaxLine, or the cast throws. Rate and the
                // tax-inclusive flag come from it rather than from the TaxCode string.
                var s = (NorreLio.Palladium.Common.Tax.clTaxLine)item.TaxObject;
                kenyaLinesEntity.TaxRate = s.ReturnTotalRate();
                kenyaLinesEntity.IsInclusive = s.ReturnTaxIncluded();
                kenyaLinesEntity.Unit = item.Unit;

                // Each line needs an HS code for its part number. The first part without one stops
                // the whole build with an error message, and no Lines list is assigned.
                InvEntity invEntity = Task.Run(() => commonDB.GetHSCodeByPartNumber(kenyaLinesEntity.PartNumber)).GetAwaiter().GetResult();
                // The HS lookup just above runs through Task.Run and is waited on synchronously.
                // This blocks the caller until the repository answers, while the async work itself
                // runs on a pool thread.
                if (invEntity != null)
                {
                    kenyaLinesEntity.HSCode = invEntity.HSCode;
                    kenyaLinesEntity.HSDesc = invEntity.HSDesc;
                }
                else
                {
                    ErrorDialog.ShowDialog(new Exception("Please enter valid HS Code"));
                    return;
                }
                kenyaLinesEntity.Price = item.Price;
                kenyaLinesEntity.Qty = item.Qty;
                kenyaLinesEntity.LineDiscPer = item.DiscountPercentage;
                kenyaLinesEntity.LineDiscAmount = item.Discount;
                kenyaLinesEntities.Add(kenyaLinesEntity);
            }

            // Lines are attached in the same order as SalesEntities.
            KenyaCountryTransactionHelperEntity.Lines = kenyaLinesEntities;
        }

        /// <summary>
        /// Sets each line that has a part Number to its 1-based position, i + 1, and moves matching
        /// entries in both bin lists from the old RowId to the new one before changing the line.
        /// Bin entries tied to a line with a blank Number are dropped. The direction of the walk
        /// matters, because renaming in place could merge two lines' entries. After an insert, ids
        /// move up: lines [1, 2, 3] become rows 1, 3, 4 for ids 2 and 3. Walking from the end turns
        /// 3 into 4 before 2 into 3, so 2 never collides with the still-unprocessed 3.
        /// </summary>
        public void CorrectRowNumberForAddDeleteRow(int row, bool isRowAdding)
        {
            try
            {
                if (isRowAdding)
                {
                    for (int i = SalesEntities.Count() - 1; i >= 0; i--)
                    {
                        if (!string.IsNullOrWhiteSpace(SalesEntities[i].Number))
                        {
                            int correctRow = i + 1;
                            var salesRowId = SalesEntities[i].RowId;

                            if (_listInvBinExt.Count() != 0)
                            {
                                foreach (var item in _listInvBinExt.Where(s => s.RowId == salesRowId))
                                {
                                    item.RowId = correctRow;
                                }
                            }
                            if (_listInvBinExtRowid.Count() != 0)
                            {
                                foreach (var item in _listInvBinExtRowid.Where(s => s.RowId == salesRowId))
                                {
                                    item.RowId = correctRow;
                                }
                            }

                            SalesEntities[i].RowId = correctRow;
                        }
                        else
                        {
                            _listInvBinExt.RemoveAll(x => x.RowId == SalesEntities[i].RowId);
                            _listInvBinExtRowid.RemoveAll(x => x.RowId == SalesEntities[i].RowId);
                        }
                    }
                }
                else
                {
                    for (int i = 0; i < SalesEntities.Count(); i++)
                    {
                        if (!string.IsNullOrWhiteSpace(SalesEntities[i].Number))
                        {
                            int correctRow = i + 1;
                            var salesRowId = SalesEntities[i].RowId;
                            if (_listInvBinExt.Count() != 0)
                            {
                                foreach (var item in _listInvBinExt.Where(s => s.RowId == salesRowId))
                                {
                                    item.RowId = correctRow;
                                }
                            }

                            if (_listInvBinExtRowid.Count() != 0)
                            {
                                foreach (var item in _listInvBinExtRowid.Where(s => s.RowId == salesRowId))
                                {
                                    item.RowId = correctRow;
                                }
                            }

                            SalesEntities[i].RowId = correctRow;

                        }
                        else
                        {
                            _listInvBinExt.RemoveAll(x => x.RowId == SalesEntities[i].RowId);
                            _listInvBinExtRowid.RemoveAll(x => x.RowId == SalesEntities[i].RowId);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Only invoices and returns are checked, and every other document type passes. For each
        /// line of Type 1, the IssueQty values in _listInvBinExtRowid with the same RowId are
        /// summed and compared with the line Qty. The first mismatch shows a warning and returns
        /// false, so RowIds must be current, as set by CorrectRowNumberForAddDeleteRow.
        /// </summary>
        public bool CheckBinQtyandRowIds()
        {
            try
            {
                if (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.SalesReturn)
                {
                    foreach (var item in SalesEntities)
                    {
                        if (item.Type == 1)
                        {
                            decimal totalIssueQty = _listInvBinExtRowid.Where(s => s.RowId == item.RowId).Sum(s => s.IssueQty);
                            if (_transactionType == ARSalesType.SalesReturn && item.Qty > 0)
                            {
                                // On a return with a positive line quantity the sum is negated, so
                                // issue entries totalling -5 match a Qty of 5.
                                totalIssueQty = -1 * totalIssueQty;
                            }

                            if (totalIssueQty != item.Qty)
                            {
                                MessageBox.Show($"Issued Qty (" + totalIssueQty + ") is not equal to Sales Qty (" + item.Qty + ") on line item " + item.RowId + ".",
                                SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                                return false;
                            }
                        }
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                // Any exception is shown and treated as a failed check, so the caller does not
                // proceed.
                return false;
            }
        }

        private List<string> GetCreatedSerialNumbers(int Row)
        {
            List<string> addedSerial = new List<string>();
            var serialNumber = SalesEntities[Row].Number;
            for (int i = 0; i < SalesEntities.Count; i++)
            {
                if (serialNumber == SalesEntities[i].Number && SalesEntities[i].IsInventorySerial && SalesEntities[i].UserData != null)
                {
                    List<SerialNumberEntity> serialList = new List<SerialNumberEntity>();
                    serialList = SalesEntities[i].UserData;
                    for (int j = 0; j < serialList.Count; j++)
                    {
                        addedSerial.Add(serialList[j].SerialNumber);
                    }
                }
            }
            return addedSerial;
        }
    }
}
