/*
 * Provides the owner, allocation and line-maintenance logic of the workshop document view model,
 * whose behaviour depends on _transactionType (quotation, sales order or tax invoice). Owner
 * address text and display names come from async lookups on _serviceableItemsDB. The two country
 * helper entities are filled from document totals, customer settings and ProcessDocDTEntities.
 * After processing, AfterProcessInvoiceJob decides whether to run SalesCenters, which first asks
 * AllowProfitCenterAlloc, and whether to open project allocation. RowIds in ProcessDocDTEntities
 * are kept in step with _listInvBinExt and _listInvBinExtRowid, whose issue quantities
 * CheckBinQtyandRowIds checks. Windows open only through events a view subscribes to, so with no
 * handler attached nothing opens.
 */
#region Using Directives

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.Entities.Workshop;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using Microsoft.Practices.ServiceLocation;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Threading.Tasks;
using System.Windows;
using NorreLio.Palladium.Common.Tax;
using System.Xml.Schema;

#endregion

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        /// <summary>
        /// Rebuilds OwnerDetails as multi-line address text. It is cleared first, so a blank owner
        /// name or a failed lookup never leaves an earlier owner's text behind. Only non-empty
        /// fields are added. Description, both street lines and suburb each end with a newline.
        /// City and province share one line, each followed by two spaces. Postal starts a new line,
        /// then ', country'. For example City 'Lusaka', empty Province, Postal '10101' and Country
        /// 'Zambia' give 'Lusaka  ', a newline, then '10101, Zambia'. Being async void, it fills
        /// OwnerDetails only after the lookup completes, and callers cannot await it.
        /// </summary>
        async public void RetrieveOwnerLocation()
        {
            OwnerDetails = string.Empty;
            if (string.IsNullOrWhiteSpace(OwnerName))
                return;

            OwnerEntity ownerEntity = await _serviceableItemsDB.GetOwnerAccountInfo(OwnerName);
            if (ownerEntity == null)
            {
                // With no owner record and same-as-customer checked, the customer's address text
                // is reused. Otherwise OwnerDetails stays empty.
                if (IsCheckedSameAsCustomer)
                {
                    OwnerDetails = CustomerDetails;
                }
                return;
            }
            if (!string.IsNullOrEmpty(ownerEntity.OwnerDesc))
            {
                // Plain assignment starts the text. With an empty description, the later += steps
                // append to the empty string set at the top.
                OwnerDetails = ownerEntity.OwnerDesc + Environment.NewLine;
            }

            if (!string.IsNullOrEmpty(ownerEntity.Street1))
            {
                OwnerDetails += ownerEntity.Street1 + Environment.NewLine;
            }

            if (!string.IsNullOrEmpty(ownerEntity.Street2))
            {
                OwnerDetails += ownerEntity.Street2 + Environment.NewLine;
            }

            if (!string.IsNullOrEmpty(ownerEntity.Suburb))
            {
                OwnerDetails += ownerEntity.Suburb + Environment.NewLine;
            }

            if (!string.IsNullOrEmpty(ownerEntity.City))
            {
                OwnerDetails += ownerEntity.City + "  ";
            }

            if (!string.IsNullOrEmpty(ownerEntity.Province))
            {
                OwnerDetails += ownerEntity.Province + "  ";
            }

            if (!string.IsNullOrEmpty(ownerEntity.Postal))
            {
                // The two spaces left after city or province stay at the end of that line, before
                // the postal line break.
                OwnerDetails += Environment.NewLine + ownerEntity.Postal;
            }

            if (!string.IsNullOrEmpty(ownerEntity.Country))
            {
                OwnerDetails += ", " + ownerEntity.Country;
            }

            if (!string.IsNullOrEmpty(ownerEntity.Email))
            {
                OwnerDetails += Environment.NewLine + ownerEntity.Email;
            }

            if (!string.IsNullOrEmpty(ownerEntity.Phone))
            {
                OwnerDetails += Environment.NewLine + ownerEntity.Phone;
            }


        }

        /// <summary>
        /// Sets CustomerDisplayName to 'name-description' from the customer record, or to empty
        /// when no customer is chosen. The name is set only after the awaited lookup returns. Any
        /// error in the lookup or formatting is shown in the error dialog and not passed on to the
        /// caller.
        /// </summary>
        async private void SetCustomerDisplayNames()
        {
            try
            {
                if (CustomerName != null && CustomerName != "")
                {
                    CustomerEntity customerEntity = await _serviceableItemsDB.GetCustomerDetails(CustomerName);
                    CustomerDisplayName = string.Format("{0}-{1}", customerEntity.CustomerName, customerEntity.Description);
                }
                else
                {
                    CustomerDisplayName = "";
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Works like SetCustomerDisplayNames, but for the owner. When no owner record exists and
        /// same-as-customer is checked, it copies CustomerDisplayName, so that value should already
        /// be set. A missing record without that box checked gives an empty name.
        /// </summary>
        async private void SetOwnerDisplayNames()
        {
            try
            {

                if (!string.IsNullOrEmpty(OwnerName))
                {
                    OwnerEntity ownerEntity = await _serviceableItemsDB.GetOwnerAccountInfo(OwnerName);

                    if (ownerEntity == null && IsCheckedSameAsCustomer)
                    {
                        OwnerDisplayName = CustomerDisplayName;
                    }
                    else if (ownerEntity != null)
                    {
                        OwnerDisplayName = string.Format("{0}-{1}", ownerEntity.OwnerName, ownerEntity.OwnerDesc);
                    }
                    else
                    {
                        OwnerDisplayName = "";
                    }

                }
                else
                {
                    OwnerDisplayName = "";
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #region Show Project Allocation
        /// <summary>
        /// Maps the document's transaction type to the matching allocation type and raises
        /// EventOpenProjectAllocationForm with it. Unposted documents are skipped. Any other
        /// transaction type throws, and the catch turns that into an error dialog without raising
        /// the event.
        /// </summary>
        private void OpenProjectAllocation()
        {
            if (IsPosted == false)
                return;

            try
            {
                ProjectAllocationType allocType;
                switch (_transactionType)
                {
                    case WSTransactionType.Quotation:
                        allocType = ProjectAllocationType.Quotation;
                        break;
                    case WSTransactionType.SalesOrder:
                        allocType = ProjectAllocationType.SalesOrder;
                        break;
                    case WSTransactionType.TaxInvoice:
                        allocType = ProjectAllocationType.TaxInvoice;
                        break;
                    default:
                        throw new Palladium.Common.Helpers.ArgumentException(ExceptionMessage.UnknownAllocationDocType);
                }

                if (EventOpenProjectAllocationForm != null)
                    EventOpenProjectAllocationForm(allocType);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        /// <summary>
        /// Looks up the tax code by name and reports whether it demands an order number. An unknown
        /// code counts as not required.
        /// </summary>
        async private Task<bool> isOrederNumberRequired(string taxCode)
        {
            TaxCodeAccessDB taxCodeAccessDB = new TaxCodeAccessDB();
            TaxCodeEntity taxCodeEntity = await taxCodeAccessDB.GetTaxCodeByName(taxCode);
            return taxCodeEntity != null ? taxCodeEntity.IsRequiresOrderNumber : false;
        }


        /// <summary>
        /// Creates a new TaxCodeAccessDB on each call, as isOrederNumberRequired does, and returns
        /// the lookup result unchanged.
        /// </summary>
        async private Task<TaxCodeEntity> getTaxCodeEntity(string taxCode)
        {
            TaxCodeAccessDB taxCodeAccessDB = new TaxCodeAccessDB();
            return await taxCodeAccessDB.GetTaxCodeByName(taxCode);
        }

        /// <summary>
        /// Replaces ZambiaCountryTransactionHelperEntity with a new instance filled from the
        /// document as it stands, so call it after totals, customer settings and lines are loaded.
        /// IsInvoiceChecked is true only for tax invoices. The returns invoice number and
        /// credit-note reason start empty.
        /// </summary>
        public void FillDataInZambiaCountryTransactionHelperEntity()
        {
            ZambiaCountryTransactionHelperEntity = new ZambiaCountryTransactionHelperEntity();
            ZambiaCountryTransactionHelperEntity.DiscountPerc = this.DiscountPercent;
            ZambiaCountryTransactionHelperEntity.IsInvoiceChecked = _transactionType == WSTransactionType.TaxInvoice ? true : false;
            ZambiaCountryTransactionHelperEntity.GrandTotal = this.Total;
            ZambiaCountryTransactionHelperEntity.Reference = this.Reference;
            ZambiaCountryTransactionHelperEntity.IsOrderNumberRequired = IsOrderNumberRequired;
            ZambiaCountryTransactionHelperEntity.LPO = this.LPO;
            ZambiaCountryTransactionHelperEntity.Customer = this.CustomerName;
            ZambiaCountryTransactionHelperEntity.UserName = HelperClasses.CommonProperties.PL_oCurrentUser.UserName;
            ZambiaCountryTransactionHelperEntity.VATNo = VATNoText;
            ZambiaCountryTransactionHelperEntity.ReturnsInvoiceNo = string.Empty;
            ZambiaCountryTransactionHelperEntity.CNReason = string.Empty;
            ZambiaCountryTransactionHelperEntity.RetrieveCustomerSetting = RetrieveCustomerSetting;
            // The customer counts as foreign only when multicurrency is enabled and its currency
            // code differs from the home code. With multicurrency off, a different code still
            // gives false.
            if (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled)
            {
                ZambiaCountryTransactionHelperEntity.IsForeignCustomer = true;
            }
            else
            {
                ZambiaCountryTransactionHelperEntity.IsForeignCustomer = false;
            }
            ZambiaCountryTransactionHelperEntity.CurrencyType = CustomerCurrencyCode;
            ZambiaCountryTransactionHelperEntity.ConversionRate = ExchangeValue;
            ZambiaCountryTransactionHelperEntity.EFDInvoiceData = new EFDInvoiceEntity();
            ZambiaCountryTransactionHelperEntity.IsWorkShop = true;
            // A null line collection becomes an empty one, so SalesEntities is never null.
            // Otherwise the view model's own collection is shared by reference, so later edits to
            // the lines show through.
            ZambiaCountryTransactionHelperEntity.SalesEntities = ProcessDocDTEntities != null ? ProcessDocDTEntities : new ObservableCollection<SalesEntity>();
        }

        /// <summary>
        /// Each line needs an HS code for its part. The first part without one throws, and the
        /// entity is left with no Lines. The method runs to completion before it returns, so that
        /// exception reaches the caller. RetrieveCustomerSetting and ProcessDocDTEntities must not be null.
        /// </summary>
        public void FillDataInKenyaCountryTransactionHelperEntity()
        {
            KenyaCountryTransactionHelperEntity = new KenyaCountryTransactionHelperEntity();
            KenyaCountryTransactionHelperEntity.CustomerDescription = this.RetrieveCustomerSetting.CustomerDesc;
            KenyaCountryTransactionHelperEntity.CustomerName = this.CustomerName;
            KenyaCountryTransactionHelperEntity.DocNumber = this.DocNumber;
            KenyaCountryTransactionHelperEntity.Headquarters = this.RetrieveCustomerSetting.City;
            // Street 1, street 2 and province are joined with ', ' and empty parts are not
            // skipped. For example 'Main Rd', an empty street 2 and 'Central' give 'Main Rd, ,
            // Central'.
            KenyaCountryTransactionHelperEntity.Address = this.RetrieveCustomerSetting.Street1 + ", " + this.RetrieveCustomerSetting.Street2 + ", " + this.RetrieveCustomerSetting.Province;
            KenyaCountryTransactionHelperEntity.PostalCode = this.RetrieveCustomerSetting.Postal;
            KenyaCountryTransactionHelperEntity.KenyaCustPin = string.IsNullOrEmpty(this.RetrieveCustomerSetting.KenyaCustPin) ? "" : this.RetrieveCustomerSetting.KenyaCustPin;
            KenyaCountryTransactionHelperEntity.RIN = "";
            KenyaCountryTransactionHelperEntity.ExemptionNo = "";
            // Only a negative total marks the document as not an invoice. A zero total still
            // counts as an invoice.
            KenyaCountryTransactionHelperEntity.IsInvoice = this.Total >= 0 ? true : false;
            KenyaCountryTransactionHelperEntity.ReturnsInvoiceNo = string.Empty;
            KenyaCountryTransactionHelperEntity.IsPOS = false;
            KenyaCountryTransactionHelperEntity.Total = this.Total;
            KenyaCountryTransactionHelperEntity.DocDate = this.DocumentDate;
            KenyaCountryTransactionHelperEntity.DiscountAmount = this.Discount;
            KenyaCountryTransactionHelperEntity.DiscountPer = this.DiscountPercent;
            KenyaCountryTransactionHelperEntity.SubTotal = this.SubTotal;
            KenyaCountryTransactionHelperEntity.CurrencyCode = this.CustomerCurrencyCode;
            KenyaCountryTransactionHelperEntity.TaxAmount = this.VAT;
            List<KenyaLinesEntity> kenyaLinesEntities = new List<KenyaLinesEntity>();
            CommonAccessDB commonDB = new CommonAccessDB();
            foreach (var line in ProcessDocDTEntities)
            {
                KenyaLinesEntity kenyaLinesEntity = new KenyaLinesEntity();
                kenyaLinesEntity.LineNo = line.LineNumber;
                kenyaLinesEntity.PartNumber = line.Number;
                kenyaLinesEntity.TaxCode = line.TaxCode;
                // TaxObject must hold a clTaxLine. Any other non-null type makes the cast throw.
                // The line's total rate and tax-inclusive flag are read from that object.
                clTaxLine taxObj = (clTaxLine)line.TaxObject;
                kenyaLinesEntity.TaxRate = taxObj.ReturnTotalRate();
                kenyaLinesEntity.IsInclusive = taxObj.ReturnTaxIncluded();
                kenyaLinesEntity.Unit = line.Unit;
                // The HS lookup runs on the thread pool and is waited for synchronously. Lines are
                // therefore handled one at a time, and the method returns only after every lookup
                // has finished.
                var c = Task.Run(() => commonDB.GetHSCodeByPartNumber(kenyaLinesEntity.PartNumber)).GetAwaiter().GetResult();
                if (c != null)
                {
                    kenyaLinesEntity.HSCode = c.HSCode;
                    kenyaLinesEntity.HSDesc = c.HSDesc;
                }
                else
                {
                    // A part with no HS code shows an error dialog and ends the method at once.
                    // Lines built so far are dropped and Lines is not assigned by this call,
                    // though the header fields above are already set.
                    ErrorDialog.ShowDialog(new Exception("Please enter valid HS Code"));
                    return;
                }
                kenyaLinesEntity.Price = line.Price;
                // Qty takes the invoiced quantity, while CheckBinQtyandRowIds compares bins
                // against UsedQty.
                kenyaLinesEntity.Qty = line.InvoicedQty;
                kenyaLinesEntity.LineDiscPer = line.DiscountPercentage;
                kenyaLinesEntity.LineDiscAmount = line.Discount;
                kenyaLinesEntities.Add(kenyaLinesEntity);

            }
            KenyaCountryTransactionHelperEntity.Lines = kenyaLinesEntities;
        }
               
        /// <summary>
        /// Runs profit-centre allocation for a posted document once AllowProfitCenterAlloc
        /// approves. The journal id comes from the invoice journal data. It is 0 when no data
        /// exists or JourID is null. CentersAlloc's two window events are passed on through this
        /// view model's own events. Being async void, callers do not wait for it to finish.
        /// </summary>
        async private void SalesCenters()
        {
            // These early returns happen before the try block. On these paths the finally block
            // does not run, so _isCenterCalledByAuto keeps its current value.
            if (IsPosted == false)
                return;

            if (!await AllowProfitCenterAlloc(DocNumber))
                return;

            try
            {

               InvoiceDocEntity invoiceDocEntity = await _salesDB.GetInvDocJournalData(DocNumber);
                long jourId = 0;
                if (invoiceDocEntity != null)
                {
                    jourId = invoiceDocEntity.JourID ?? 0;
                }

                CentersAlloc center = new CentersAlloc(jourId, DocumentDate, _isCenterCalledByAuto, _isCenterAllocPerc);
                center.EventOpenCentersAllocations += OpenCentersAllocations;
                center.EventOpenCentersAllocMenu += OpenCentersAllocMenu;
                await center.AllocateCenters();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Clears the flag that AfterProcessInvoiceJob sets, so the next run that reaches
                // this block starts with it false.
                _isCenterCalledByAuto = false;
            }
        }

        /// <summary>
        /// Forwards the allocations view model to any subscribed view. Without a handler the
        /// request is dropped.
        /// </summary>
        private void OpenCentersAllocations(CentersAllocationsViewModel centersAllocationsViewModel)
        {
            if (EventOpenCentersAllocations != null)
                EventOpenCentersAllocations(centersAllocationsViewModel);
        }

        /// <summary>
        /// Returns the handler's answer, or false when no view has subscribed.
        /// </summary>
        private bool OpenCentersAllocMenu(CentersAllocMenuViewModel centersAllocMenuViewModel)
        {
            if (EventOpenCentersAllocMenu != null)
                return EventOpenCentersAllocMenu(centersAllocMenuViewModel);

            return false;
        }


        /// <summary>
        /// Decides whether centre allocation may go ahead. No journal data, a journal dated before
        /// last year's start, or no existing centre rows all allow it. When rows exist, they are
        /// listed in a Yes/No prompt. Yes removes them and allows allocation; No refuses it. Any
        /// error shows a dialog and refuses.
        /// </summary>
        async private Task<bool> AllowProfitCenterAlloc(string docNumber)
        {
            try
            {
                bool _isCurrentYearAdj = false;
                StringBuilder message = new StringBuilder();

                InvoiceDocEntity invoiceDoc = await _salesDB.GetInvDocJournalData(docNumber);
                if (invoiceDoc != null)
                {
                    // The journal date picks which set of centre records is read and removed.
                    // Dates on or after the current year start use the current-year set. Dates
                    // from last year's start up to that point use the last-year set.
                    if (invoiceDoc.JournalDate >= NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan)
                    {
                        _isCurrentYearAdj = true;
                    }
                    else if (invoiceDoc.JournalDate >= NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
                    {
                        _isCurrentYearAdj = false;
                    }
                    else
                    {
                        return true;
                    }

                    // Convert.ToInt64 turns a null JourID into 0 here.
                    IEnumerable<string> reponse = await _salesDB.GetJournalCenterData(Convert.ToInt64(invoiceDoc.JourID), _isCurrentYearAdj);

                    if (reponse != null && reponse.Count() > 0)
                    {
                        foreach (var data in reponse)
                        {
                            message.Append(data);
                            message.Append(Environment.NewLine);
                        }
                                               

                        // The collected lines, one per row, fill the ProfitCenterAllocDisable
                        // format string. Only a Yes answer removes the existing allocation and
                        // lets SalesCenters go on.
                        if (System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ProfitCenterAllocDisable, message), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                        {
                            await _salesDB.RemoveCenterAllocation(Convert.ToInt64(invoiceDoc.JourID), _isCurrentYearAdj);
                        }
                        else
                        {
                            return false;
                        }
                    }

                }
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// Runs after the document is processed. It locks the record, decides whether to start
        /// centre allocation and may open project allocation. Any exception is rethrown to the
        /// caller instead of being shown here.
        /// </summary>
        private void AfterProcessInvoiceJob(WorkshopHelperEntity workshopHelper, bool isInvoiceConvert)
        {
            try
            {
                
                LockDownAfterRecord();
                bool allocateProfitCenter = false;
                // With automatic centre assignment on, this whole branch is skipped and allocation
                // is not started here.
                if (_isProfitCenterAutoAssign == false)
                {
                    // For an updated record that is not an invoice conversion, the rules depend on
                    // the helper. If the helper does not maintain centres and centres were removed
                    // while neither PCWorkshop nor PCAllocPerc is set, the user is asked. If
                    // either option is set, allocation runs directly. If the helper is null or
                    // maintains centres, only PCAllocPerc starts it. New records and conversions
                    // allocate when either option is set.
                    if (_isUpdateRecord && !isInvoiceConvert)
                    {
                        if (workshopHelper != null && workshopHelper.IsMaintainCenters == false)
                        {
                            if (workshopHelper != null && workshopHelper.CentersRemoved > 0 && _defaultOptions.PCWorkshop == false && _defaultOptions.PCAllocPerc == false)
                            {
                                if (System.Windows.Forms.MessageBox.Show(SystemVariables.CenterAllocationLost, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                                    allocateProfitCenter = true;
                            }
                            else if (_defaultOptions.PCWorkshop || _defaultOptions.PCAllocPerc)
                            {
                                allocateProfitCenter = true;
                            }
                        }
                        else if (_defaultOptions.PCAllocPerc)
                        {
                            allocateProfitCenter = true;
                        }

                        // _isDTLinesChanged is cleared only on this update path, whatever was
                        // decided about allocation.
                        _isDTLinesChanged = false;
                    }
                    else if (_defaultOptions.PCWorkshop || _defaultOptions.PCAllocPerc)
                    {
                        allocateProfitCenter = true;
                    }
                }

                // call profit center 
                if (allocateProfitCenter)
                {
                    // The flag must be set before SalesCenters runs, because SalesCenters passes
                    // it to CentersAlloc and clears it in its finally block. SalesCenters is async
                    // void, so this method goes on without waiting for allocation to finish.
                    _isCenterCalledByAuto = true;
                    this.SalesCenters();
                }

                // Project allocation opens only when the project option is on and the helper
                // reports lines not fully allocated. OpenProjectAllocation itself does nothing for
                // unposted documents.
                if (_defaultOptions.ProjWorkshop && workshopHelper != null && workshopHelper.IsProjNotAllocAll)
                {
                    OpenProjectAllocation();
                    allocateProfitCenter = true;
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sets each line's RowId to its 1-based position and moves its bin entries in both bin
        /// lists to the new number. Lines with no part number keep their RowId, and their bin
        /// entries are removed. After an add, the walk runs backwards; after a delete, it runs
        /// forwards. This way a new id never equals the old id of a line not yet visited. For
        /// example, a line inserted before row 2 of three: the backward walk moves 3 to 4, then 2
        /// to 3. A forward walk would send row 2's bins to 3 and then on to 4 with row 3's.
        /// </summary>
        public void CorrectRowNumberForAddDeleteRow(bool isRowAdding)
        {
            try
            {
                if (isRowAdding)
                {
                    for (int i = ProcessDocDTEntities.Count() - 1; i >= 0; i--)
                    {
                        if (!string.IsNullOrWhiteSpace(ProcessDocDTEntities[i].Number))
                        {
                            int newrowid = (i + 1);

                            // The old id is captured before the line is renumbered, so the bin
                            // filters below match the entries that belonged to this line.
                            int salesRowId = ProcessDocDTEntities[i].RowId;
                            
                            if (_listInvBinExt.Count() != 0)
                            {
                                foreach (var InvBin in _listInvBinExt.Where(s => s.RowId == salesRowId))
                                InvBin.RowId = newrowid;
                            }
                            
                            if (_listInvBinExtRowid.Count() != 0)
                            {
                                foreach (var InvBin in _listInvBinExtRowid.Where(s => s.RowId == salesRowId))
                                InvBin.RowId = newrowid;
                            }
                            

                            ProcessDocDTEntities[i].RowId = newrowid;
                        }
                        else
                        {
                            // Bin entries of a line with no part number are discarded, matched by
                            // that line's current RowId.
                            _listInvBinExt.RemoveAll(x => x.RowId == ProcessDocDTEntities[i].RowId);
                            _listInvBinExtRowid.RemoveAll(x => x.RowId == ProcessDocDTEntities[i].RowId);
                        }
                    }
                }
                else
                {
                    // After a delete, ids only shrink or stay the same. Walking forwards means
                    // each new id was already taken from a line handled earlier.
                    for (int i = 0; i < ProcessDocDTEntities.Count(); i++)
                    {
                        if (!string.IsNullOrWhiteSpace(ProcessDocDTEntities[i].Number))
                        {
                            int newrowid = (i + 1);

                            int salesRowId = ProcessDocDTEntities[i].RowId;
                            

                            if (_listInvBinExt.Count() != 0)
                            {
                                foreach (var InvBin in _listInvBinExt.Where(s => s.RowId == salesRowId))
                                InvBin.RowId = newrowid;
                            }
                            
                            if (_listInvBinExtRowid.Count() != 0)
                            {
                                foreach (var InvBin in _listInvBinExtRowid.Where(s => s.RowId == salesRowId))
                                InvBin.RowId = newrowid;
                            }
                            
                            ProcessDocDTEntities[i].RowId = newrowid;
                        }
                        else
                        {
                            _listInvBinExt.RemoveAll(x => x.RowId == ProcessDocDTEntities[i].RowId);
                            _listInvBinExtRowid.RemoveAll(x => x.RowId == ProcessDocDTEntities[i].RowId);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        

        /// <summary>
        /// Applies only to tax invoices. For each type 1 line, the IssueQty values in
        /// _listInvBinExtRowid with its RowId must add up to exactly its UsedQty. For example, bins
        /// issuing 2 and 3 pass against UsedQty 5 and fail against 4. A line with no bin entries
        /// sums to 0. The first mismatch shows a message naming the line's RowId and returns false.
        /// Other document types return true unless an exception occurs, in which case false is
        /// returned.
        /// </summary>
        public Boolean CheckBinQtyandRowIds()
        {
            try
            {
                if (_transactionType ==  WSTransactionType.TaxInvoice)
                {
                    foreach (var ProcessDocDTEntity in ProcessDocDTEntities)
                    {
                        if (ProcessDocDTEntity.Type == 1) 
                        {
                            var qty = _listInvBinExtRowid.Where(s => s.RowId == ProcessDocDTEntity.RowId).Sum(s => s.IssueQty);
                            if (qty != ProcessDocDTEntity.UsedQty)
                            {
                                MessageBox.Show("Issued Qty (" + qty.ToString() + ") is not equal to Used Qty (" + ProcessDocDTEntity.UsedQty.ToString() + ") on line item " + ProcessDocDTEntity.RowId.ToString() + ".", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                                return false;
                            }
                        }
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// For a sales order that has lines and editing enabled, finds the clWPFOptions form class
        /// by name, creates it and calls OpenPurchaseReorderFromQuotation with the document number
        /// through reflection. A missing type or method does nothing. Errors from the call arrive
        /// wrapped by MethodInfo.Invoke and are shown in the error dialog.
        /// </summary>
        private void CreatePO()
        {
            try
            {
                if (_transactionType == WSTransactionType.SalesOrder)
                {
                    if (IsRecordEnabled && ProcessDocDTEntities.Count > 0)
                    {
                        Type winClassType = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                        if (winClassType != null)
                        {
                            Object winFormObject = Activator.CreateInstance(winClassType);
                            MethodInfo method = winClassType.GetMethod("OpenPurchaseReorderFromQuotation");
                            if (method != null)
                            {
                                method.Invoke(winFormObject, new object[] { this.DocNumber });
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Raises the owner picker event and then rebuilds the owner address. Without a handler,
        /// neither step runs. RetrieveOwnerLocation reads OwnerName after the handler returns, so
        /// it uses any name the picker set before returning.
        /// </summary>
        private void OpenOwnerPicker()
        {
            try
            {
                if (EventOpenOwnerPickerForm != null)
                {
                    EventOpenOwnerPickerForm();
                    RetrieveOwnerLocation();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Handles a change of the selected serviceable item. With auto-complete on, a matching
        /// item fills owner, customer, ship-to, extra info, job templates and optional fields, and
        /// locks the customer and owner inputs. No match clears those fields and the balance texts.
        /// The customer location is refreshed in both cases. A named selection then enables the
        /// fields but locks location editing; an empty selection marks the item as optional.
        /// </summary>
        public void SelectedServiceableItemNameChanged()
        {
            try
            {
                // The optional fields are reset first, so they stay empty when auto-complete is
                // off or no item matches.
                ServiceableItemTypeFieldEntities = new ObservableCollection<ServiceableItemTypeOptFieldsEntity>();
                if (_isAutoCompleteServiceableItemType && SelectedServiceableItemName != null)
                {
                    // When several items share a name, only the first is used.
                    var serItem = _serviceableItemsEntity
                        .Where(x => x.ServiceableItemName == SelectedServiceableItemName.ServiceableItemName)
                        .FirstOrDefault();

                    if (serItem != null)
                    {
                        SelectedServiceableItemCode = serItem.ServiceableItemCode;

                        OwnerName = serItem.OwnerCode;
                        OwnerDetails = serItem.OwnerDetails;

                        CustomerName = serItem.CustomerCode;
                        CustomerDetails = serItem.CustomerDetails;

                        // Same-as-customer is set when the owner and customer codes are equal, and
                        // two empty codes also count as equal.
                        IsCheckedSameAsCustomer = OwnerName == CustomerName;
                        ShipDescription = serItem.ShipTo;
                        AdditionalInfo = serItem.AddInfo;
                        LoadJobTemplateCodeList(SelectedServiceableItemCode);
                        ServiceableItemsDB serviceableItemsDb = new ServiceableItemsDB();
                        var fieldstask = serviceableItemsDb.GetOptFieldsAndValueFromItemCode(serItem.ServiceableItemCode);
                        // Result blocks until the optional-field query finishes, so the collection
                        // is complete before the next property is set.
                        ServiceableItemTypeFieldEntities = new ObservableCollection<ServiceableItemTypeOptFieldsEntity>(fieldstask.Result);
                        IsEnabledSameAsCustomer = false;
                        IsEnabledCustomer = false;
                        IsEnabledOwner = false;
                    }
                    else
                    {
                        OwnerName = string.Empty;
                        OwnerDetails = string.Empty;
                        CustomerName = string.Empty;
                        CustomerDetails = string.Empty;
                        IsCheckedSameAsCustomer = false;
                        ShipDescription = string.Empty;
                        AccountBalanceText = string.Empty;
                        OpenOrdersText = string.Empty;
                        OpenQuotesText = string.Empty;
                        CreditAvailableText = string.Empty;
                    }
                    RetrieveCustomerLocation();

                }

                // if the item type selected is not null/Empty
                if (SelectedServiceableItemName != null && !string.IsNullOrEmpty(SelectedServiceableItemName.ServiceableItemName) && !string.IsNullOrWhiteSpace(SelectedServiceableItemName.ServiceableItemName))
                {
                    SetAllFieldsEnableStat(true);
                    SetAllowEditing(false);
                    // Quantity editing is switched on for quotations in both branches. Other
                    // document types keep their current setting.
                    if (_transactionType == WSTransactionType.Quotation)
                    {
                        IsAllowEditingQty = true;
                    }
                    IsAllowEditingGridCol = true;
                    IsAllowEditingPartNumber = true;
                    IsAllowEditingLocation = false;
                    isServiceableItemOptional = false;
                    IsEnabledSameAsCustomer = false;
                    IsEnabledCustomer = false;
                    IsEnabledOwner = false;
                }
                else
                {
                    isServiceableItemOptional = true;
                    if (_transactionType == WSTransactionType.Quotation)
                    {
                        IsAllowEditingQty = true;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
