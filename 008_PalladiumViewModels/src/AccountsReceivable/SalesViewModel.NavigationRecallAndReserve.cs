/*
 * Handles several actions on the sales document form: profit-centre allocation for posted
 * documents, stepping to the previous or next document, loading revision numbers, editing optional
 * line fields, recalling a saved recurring entry into the grid, and reserving or using reserved
 * document numbers. Dialogs are requested through the EventOpen... events, and most handlers treat
 * a missing subscriber as a cancel. The recall and reserve flows keep the dialog's view model in a
 * field (_salesREPickerViewModel, _salesReserveViewModel, _salesReserveUseViewModel), and the
 * public After... methods read the user's choice back from it, so they must run after the matching
 * click has created it. Most flows first call ClearForm(false) and stop if it returns false.
 * Because most entry points are async void, they catch their own exceptions and show them through
 * ErrorDialog instead of passing them on.
 */
namespace Palladium.ViewModels.AccountsReceivable
{
    #region Namespaces

    using Palladium.Common.Enums;
    using Palladium.Common.Shared;
    using Palladium.Entities;
    using Palladium.ViewModels.HelperClasses;
    using System;
    using System.ComponentModel;
    using System.Data;
    using System.Collections.Generic;
    using System.Linq;
    using System.Text;
    using System.Threading.Tasks;
    using System.Windows.Forms;
    using System.Collections.ObjectModel;
    using Microsoft.VisualBasic;

    #endregion

    /// <summary>
    /// Represents the sales view model class
    /// </summary>
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Sales Centers

        /// <summary>
        /// Sales the centers
        /// </summary>
        private async void SalesCenters()
        {
            // Allocation applies only to posted documents; an unposted one returns silently.
            if (!this.IsPosted)
            {
                return;
            }

            // AllowProfitCenterAlloc may ask to remove allocations already linked to banking
            // entries. A false result, meaning the user declined or an error occurred, stops here
            // before any allocation dialog opens.
            if (!await this.AllowProfitCenterAlloc(this.DocNumber))
            {
                return;
            }

            try
            {
                // The journal data is fetched again here, separately from the check above. If no
                // invoice document row is found, or its JourID is null, CentersAlloc gets 0.
                InvoiceDocEntity invoiceDoc = await this._salesDB.GetInvDocJournalData(this.DocNumber);
                long journalID = 0;
                if (invoiceDoc != null)
                {
                    journalID = invoiceDoc.JourID ?? 0;
                }

                // _isCenterCalledByAuto and _isCenterAllocPerc are passed with their current
                // values. The auto flag is reset in finally, so it applies to this one run.
                CentersAlloc profitCenter = new CentersAlloc(journalID, DocumentDate, _isCenterCalledByAuto, _isCenterAllocPerc);
                // The handlers are attached before AllocateCenters runs because the allocator
                // raises these events to have its dialogs shown, and this view model relays them
                // to its own events.
                profitCenter.EventOpenCentersAllocations += OpenCentersAllocations;
                profitCenter.EventOpenCentersAllocMenu += OpenCentersAllocMenu;
                await profitCenter.AllocateCenters();
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs after success or failure inside try. The two early returns above happen
                // before try, so they leave the flag as it was.
                this._isCenterCalledByAuto = false;
            }
        }

        /// <summary>
        /// Opens the banking center alloc menu
        /// </summary>
        /// <param name="centersAllocMenuViewModel">The centers alloc menu view model</param>
        /// <returns>Returns true or false</returns>
        private bool OpenCentersAllocMenu(CentersAllocMenuViewModel centersAllocMenuViewModel)
        {
            // With no handler attached this returns false, so the allocator sees the menu as not
            // confirmed; otherwise it passes back the handler's answer.
            return this.EventOpenCentersAllocMenu != null && this.EventOpenCentersAllocMenu(centersAllocMenuViewModel);
        }

        /// <summary>
        /// Opens the centers allocations
        /// </summary>
        /// <param name="centersAllocationsViewModel">The centers allocations view model</param>
        private void OpenCentersAllocations(CentersAllocationsViewModel centersAllocationsViewModel)
        {
            // With no subscriber the request is dropped without any message.
            if (this.EventOpenCentersAllocations != null)
            {
                this.EventOpenCentersAllocations(centersAllocationsViewModel);
            }
        }

        /// <summary>
        /// Allows the Profit Centre to allocate against the document
        /// based on whether it has been allocated before to an existing banking entry
        /// </summary>
        /// <param name="docNumber">The document number</param>
        /// <returns>True or false</returns>
        private async Task<bool> AllowProfitCenterAlloc(string docNumber)
        {
            try
            {
                // Chooses which year's journal data the lookup and the removal use: true for a
                // journal in the current year, false for one in last year.
                bool _isCurrentYearAdj = false;
                StringBuilder message = new StringBuilder();

                // A null result, meaning no journal data for the document, skips every check and
                // allows allocation.
                InvoiceDocEntity invoiceDoc = await this._salesDB.GetInvDocJournalData(docNumber);

                if (invoiceDoc != null)
                {
                    // The journal date is compared against the system's current-year start and
                    // last-year start. A journal on or after the first is current-year. One before
                    // it but on or after the second is prior-year. Anything older returns true at
                    // once, with no lookup or prompt.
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

                    // Convert.ToInt64 turns a null JourID into 0 before the lookup.
                    IEnumerable<string> dynJrnEntries = await this._salesDB.GetJournalCenterData(Convert.ToInt64(invoiceDoc.JourID), _isCurrentYearAdj);

                    // Each returned string is one line of the prompt, listing entries that already
                    // carry an allocation. A null or empty result means nothing blocks allocation.
                    if (dynJrnEntries != null && dynJrnEntries.Count() > 0)
                    {
                        foreach (string line in dynJrnEntries)
                        {
                            message.Append(line);
                            message.Append(Environment.NewLine);
                        }

                        // ProfitCenterAllocDisable is used as a format string, with the collected
                        // lines as its argument. Yes removes the existing allocations for that
                        // journal and year and goes on to return true; No returns false.
                        if (MessageBox.Show(string.Format(SystemVariables.ProfitCenterAllocDisable, message), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                        {
                            await this._salesDB.RemoveCenterAllocation(Convert.ToInt64(invoiceDoc.JourID), _isCurrentYearAdj);
                        }
                        else
                        {
                            return false;
                        }
                    }
                }
                // Reached when no document row was found, when no existing entries were listed, or
                // after they were removed.
                return true;
            }
            catch (Exception ex)
            {
                // Any failure, including one during removal, is shown and treated as not allowed.
                CustomControls.ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        #endregion

        #region Navigate Next/Previous Document Number

        /// <summary>
        /// Navigates the previous customer.
        /// </summary>
        private void NavigatePreviousCustomer()
        {
            // The first argument chooses previous (true) or next; the second chooses stepping
            // through the current customer's documents instead of by document number.
            this.Navigate(true, true);
        }

        /// <summary>
        /// Navigates the next customer.
        /// </summary>
        private void NavigateNextCustomer()
        {
            this.Navigate(false, true);
        }

        /// <summary>
        /// Navigates the previous document number.
        /// </summary>
        private void NavigatePreviousDocNumber()
        {
            this.Navigate(true, false);
        }

        /// <summary>
        /// Navigates the next document number
        /// </summary>
        private void NavigateNextDocNumber()
        {
            this.Navigate(false, false);
        }

        /// <summary>
        /// Navigates the specified previous document number
        /// </summary>
        /// <param name="isPrevious">If set to true [is previous]</param>
        /// <param name="isCustomer">If set to true [is customer]</param>
        private async void Navigate(bool isPrevious, bool isCustomer)
        {
            // Customer stepping needs a posted document; stepping by number works either way.
            if (isCustomer && !this.IsPosted)
            {
                return;
            }

            try
            {
                string docNumber = string.Empty;
                // The returns setting goes to both lookups and is on only when its value is
                // exactly 1.
                bool isReturns = SystemVariables.PL_ARCreateReturn == 1;
                if (isCustomer)
                {
                    // The next number is looked up before the form is cleared, because the lookup
                    // takes the current customer name and document number. In customer mode
                    // ClearForm() is awaited but its result is not checked.
                    docNumber = await this._salesDB.NavigateDocumentNumberByCustomer(this._transactionType, this.CustName, this.DocNumber, isPrevious, isReturns);
                    await this.ClearForm();
                }
                else
                {
                    // In number mode ClearForm(false) is used, and a false result stops navigation
                    // with the found number unused.
                    docNumber = await this._salesDB.NavigateDocumentNumberByNumber(this._transactionType, this.DocNumber, isPrevious, isReturns);
                    if (!await this.ClearForm(false))
                    {
                        return;
                    }
                }

                // Part numbers, and with them Weight and Volumetric, are reset before the next
                // document loads.
                this.ClearPartNumbers();
                // Invoices and closed jobs load through LoadInv, and the four other listed types
                // through LoadDocument. Any other type loads nothing but still goes through the
                // attachment steps below.
                if (this._transactionType == ARSalesType.Invoice || this._transactionType == ARSalesType.ClosedJob)
                {
                    this.LoadInv(docNumber);
                }
                else if (this._transactionType == ARSalesType.Quote || this._transactionType == ARSalesType.SalesOrder || this._transactionType == ARSalesType.CreditNote || this._transactionType == ARSalesType.Delivery)
                {
                    if (this._transactionType == ARSalesType.CreditNote)
                    {
                        // Credit notes also turn on the apply-to-credit-note option before
                        // loading.
                        this.IsApplyToCNEnable = true;
                    }

                    this.LoadDocument(docNumber);
                }

                // Revision numbers are refreshed only when stepping by number.
                if (!isCustomer)
                {
                    this.GetRevisionDetails();
                }

                // The attachment lists are refreshed from the current _tempGuid and _pODGuid
                // fields.
                this.SetAttachedFiles(this._tempGuid);
                this.SetPODAttachedFiles(this._pODGuid);
            }
            catch
            {
                // Any exception in the steps above ends here and is shown only as an information
                // message saying there is no document, worded for the mode. The exception itself
                // is not shown.
                if (isCustomer)
                {
                    MessageBox.Show(SystemVariables.NoDocumentCustomerMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
                else
                {
                    MessageBox.Show(SystemVariables.NoDocumentMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
        }

        #endregion
             
        #region RevisionNumber

        /// <summary>
        /// Gets the revision details
        /// </summary>
        private async void GetRevisionDetails()
        {
            try
            {
                // GetRevisionNumber adds at least one entry whenever its lookups succeed, so the
                // last-index pick below has an item to take.
                this.RevisionNumbers = await this.GetRevisionNumber();
                if (this.RevisionNumbers != null)
                {
                    int count = this.RevisionNumbers.Count;
                    // The last item in list order is selected; for example, with ["1","2","3"] the
                    // selection is "3".
                    this.SelectedRevisionNumber = this.RevisionNumbers[count - 1]; 
                }
            }
            catch (Exception ex)
            {
                // Errors passed back from GetRevisionNumber are shown here.
                CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Gets the revision number
        /// </summary>
        /// <returns>Returns RevisionNumber</returns>
        async Task<List<string>> GetRevisionNumber()
        {
            try
            {
                // oldVatID is used only when no stored revisions exist.
                int oldVatID = 0;
                List<string> revisionNumbers = new List<string>();
                // Each listed transaction type sets the Module code that the revision lookups
                // take. A type not listed leaves Module at its previous value.
                switch (this._transactionType)
                {
                    case ARSalesType.Invoice:
                        Module = 1;
                        break;
                    case ARSalesType.ClosedJob:
                        Module = 7;
                        break;
                    case ARSalesType.Quote:
                        Module = 2;
                        break;
                    case ARSalesType.Delivery:
                        Module = 13;
                        break;
                    case ARSalesType.SalesOrder:
                        Module = 3;
                        break;
                    case ARSalesType.CreditNote:
                        Module = 8;
                        break;
                }
                try
                {
                    // A document number whose text before the first hyphen is exactly "CN" sets
                    // the same code as ClosedJob, whatever the transaction type. For example,
                    // "CN-0012" gives 7, while "CN0012" keeps the type's code.
                    if (!string.IsNullOrEmpty(this.DocNumber) && this.DocNumber.Split('-')[0] == "CN")
                    {
                        Module = 7;
                    }
                }
                catch { }

                // Stored revisions for this document and module come first in the list.
                IEnumerable<string> docVersions = await this._salesDB.GetInvoiceDocRevisionNumber(this.DocNumber, Module);

                revisionNumbers = new List<string>(docVersions);
                // With no stored revisions the list gets exactly one entry and returns at once, so
                // the _isRevAdjust step below is skipped.
                if (revisionNumbers.Count == 0)
                {
                    // This check takes the transaction type's integer value, not Module. A
                    // positive result becomes the only entry; otherwise the data layer's revision
                    // number for the module is used.
                    oldVatID = await this._salesDB.CheckRevisionNumber(this.DocNumber, (int)this._transactionType);
                    if (oldVatID > 0)
                    {
                        revisionNumbers.Add(oldVatID.ToString());
                    }
                    else
                    {
                        revisionNumbers.Add(await this._salesDB.GetRevisionNumber(this.DocNumber, Module));
                    }

                    return revisionNumbers;
                }

                // _isRevAdjust appends one more number from the data layer after the stored ones.
                // It is then cleared, so only the next load after it is set gets the extra entry.
                if (this._isRevAdjust)
                {
                    revisionNumbers.Add(await this._salesDB.GetRevisionNumber(this.DocNumber, this.Module));
                    this._isRevAdjust = false;
                }

                return revisionNumbers;
            }
            catch (Exception ex)
            {
                // Errors go back to the caller, GetRevisionDetails, which shows them.
                throw ex;
            }
        }
        #endregion

        #region PartNumberOperations

        /// <summary>
        /// Clears the part numbers.
        /// </summary>
        private void ClearPartNumbers()
        {
            // Weight and Volumetric are reset only when the list had entries; a null or empty list
            // leaves them unchanged.
            if (this._lstPartNumbers != null && this._lstPartNumbers.Count() > 0)
            {
                this._lstPartNumbers.Clear();
                this.Weight = 0;
                this.Volumetric = 0;
            }
        }

        #endregion

        #region MenuButtonBarClick

        /// <summary>
        /// Lines the document click
        /// </summary>
        private void LineDocumentClick()
        {
            // Called without isMandatory, so the dialog is optional here; the returned task and
            // its result are not used.
            this.OptionalFields();
        }

        /// <summary>
        /// Optionals the fields
        /// </summary>
        /// <param name="isMandatory">If set to true [is mandatory]</param>
        /// <returns>Returns true or false</returns>
        private async Task<bool> OptionalFields(bool isMandatory = false)
        {
            try
            {
                // Only lines with a part number take part. If there are none, there is nothing to
                // edit and the method reports success without opening the dialog.
                bool isNonEmptyFirstRow = false;
                foreach (SalesEntity line in this.SalesEntities)
                {
                    if (!string.IsNullOrEmpty(line.Number))
                    {
                        isNonEmptyFirstRow = true;
                        break;
                    }
                }

                if (!isNonEmptyFirstRow)
                {
                    return true;
                }

                // The dialog view model starts from the current DataTableFromGridOptional.
                OptDocLinesViewModel lineDocumentViewModel = new OptDocLinesViewModel(LoadType.Sales, isMandatory, this.DataTableFromGridOptional);
                List<OptDocLinesGridDataFillEntity> lines = new List<OptDocLinesGridDataFillEntity>();
                // lines holds one entry per numbered grid line, in grid order. That order fixes
                // the index used when values are written back below.
                foreach (var line in this.SalesEntities)
                {
                    if (!string.IsNullOrEmpty(line.Number))
                    {
                        lines.Add(new OptDocLinesGridDataFillEntity { Number = line.Number, Field1 = line.Line1, Field2 = line.Line2, Field3 = line.Line3, Field4 = line.Line4, Field5 = line.Line5, Field6 = line.Line6, Field7 = line.Line7, Field8 = line.Line8, Field9 = line.Line9, Field10 = line.Line10, Field11 = line.Line11, Field12 = line.Line12 });
                    }
                }

                bool attrs = false;
                // When IsRecordEnabled is false, the dialog's button reads "Save" and confirmed
                // values are also written to the database below. Otherwise they update only the
                // grid lines.
                if (!this.IsRecordEnabled)
                {
                    lineDocumentViewModel.OKSaveContent = "Save";
                    attrs = true;
                }

                // In mandatory mode, GoodToGo returning true counts as success without opening the
                // dialog; otherwise the dialog opens as usual.
                if (isMandatory)
                {
                    if (lineDocumentViewModel.GoodToGo())
                    {
                        return true;
                    }
                }

                // With no subscriber, saveLines stays false and the method returns false, the same
                // as a declined dialog.
                bool saveLines = false;
                if (this.EventOpenOptDocLines != null)
                {
                    saveLines = this.EventOpenOptDocLines(lineDocumentViewModel, lines);
                }

                if (saveLines)
                {
                    // A null or empty table after confirmation changes nothing, and the method
                    // still returns true.
                    if (lineDocumentViewModel.DataTableFromGridOptional != null && lineDocumentViewModel.DataTableFromGridOptional.Rows.Count > 0)
                    {
                        // Works on a copy, so later changes to the dialog's table do not affect
                        // this loop.
                        DataTable dt = lineDocumentViewModel.DataTableFromGridOptional.Copy();

                        // Table rows are written back by index into the grid lines with part
                        // numbers, since only those were sent to the dialog; rows with no part
                        // number are skipped and null or empty fields become empty strings.
                        List<SalesEntity> numberedLines = this.SalesEntities.Where(x => !string.IsNullOrEmpty(x.Number)).ToList();
                        // The table must have no more rows than there are numbered lines, since
                        // each row index is used directly on numberedLines.
                        for (int i = 0; i < dt.Rows.Count; i++)
                        {
                            if (!string.IsNullOrEmpty(dt.Rows[i]["Number"].ToString()))
                            {
                                // Field1 to Field12 map in order to Line1 to Line12. A DBNull cell
                                // gives an empty string through ToString and is stored as
                                // string.Empty.
                                numberedLines[i].Line1 = string.IsNullOrEmpty(dt.Rows[i]["Field1"].ToString()) ? string.Empty : dt.Rows[i]["Field1"].ToString();
                                numberedLines[i].Line2 = string.IsNullOrEmpty(dt.Rows[i]["Field2"].ToString()) ? string.Empty : dt.Rows[i]["Field2"].ToString();
                                numberedLines[i].Line3 = string.IsNullOrEmpty(dt.Rows[i]["Field3"].ToString()) ? string.Empty : dt.Rows[i]["Field3"].ToString();
                                numberedLines[i].Line4 = string.IsNullOrEmpty(dt.Rows[i]["Field4"].ToString()) ? string.Empty : dt.Rows[i]["Field4"].ToString();
                                numberedLines[i].Line5 = string.IsNullOrEmpty(dt.Rows[i]["Field5"].ToString()) ? string.Empty : dt.Rows[i]["Field5"].ToString();
                                numberedLines[i].Line6 = string.IsNullOrEmpty(dt.Rows[i]["Field6"].ToString()) ? string.Empty : dt.Rows[i]["Field6"].ToString();
                                numberedLines[i].Line7 = string.IsNullOrEmpty(dt.Rows[i]["Field7"].ToString()) ? string.Empty : dt.Rows[i]["Field7"].ToString();
                                numberedLines[i].Line8 = string.IsNullOrEmpty(dt.Rows[i]["Field8"].ToString()) ? string.Empty : dt.Rows[i]["Field8"].ToString();
                                numberedLines[i].Line9 = string.IsNullOrEmpty(dt.Rows[i]["Field9"].ToString()) ? string.Empty : dt.Rows[i]["Field9"].ToString();
                                numberedLines[i].Line10 = string.IsNullOrEmpty(dt.Rows[i]["Field10"].ToString()) ? string.Empty : dt.Rows[i]["Field10"].ToString();
                                numberedLines[i].Line11 = string.IsNullOrEmpty(dt.Rows[i]["Field11"].ToString()) ? string.Empty : dt.Rows[i]["Field11"].ToString();
                                numberedLines[i].Line12 = string.IsNullOrEmpty(dt.Rows[i]["Field12"].ToString()) ? string.Empty : dt.Rows[i]["Field12"].ToString();
                            }
                        }

                        // Database rows are built only in the "Save" mode chosen above.
                        if (attrs == true)
                        {
                            List<OptDocLinesGridDataFillEntity> dbLines = new List<OptDocLinesGridDataFillEntity>();
                            // The database rows take their line number from the part-numbered
                            // grid line at the same index.
                            for (int i = 0; i < lineDocumentViewModel.DataTableFromGridOptional.Rows.Count; i++)
                            {
                                // Unlike the grid write-back, every table row is sent here,
                                // including rows with an empty Number. Values are passed exactly
                                // as ToString returns them, and each row carries the current
                                // DocNumber.
                                dbLines.Add(new OptDocLinesGridDataFillEntity { Field1 = lineDocumentViewModel.DataTableFromGridOptional.Rows[i]["Field1"].ToString(), Field2 = lineDocumentViewModel.DataTableFromGridOptional.Rows[i]["Field2"].ToString(), Field3 = lineDocumentViewModel.DataTableFromGridOptional.Rows[i]["Field3"].ToString(), Field4 = lineDocumentViewModel.DataTableFromGridOptional.Rows[i]["Field4"].ToString(), Field5 = lineDocumentViewModel.DataTableFromGridOptional.Rows[i]["Field5"].ToString(), Field6 = lineDocumentViewModel.DataTableFromGridOptional.Rows[i]["Field6"].ToString(), Field7 = lineDocumentViewModel.DataTableFromGridOptional.Rows[i]["Field7"].ToString(), Field8 = lineDocumentViewModel.DataTableFromGridOptional.Rows[i]["Field8"].ToString(), Field9 = lineDocumentViewModel.DataTableFromGridOptional.Rows[i]["Field9"].ToString(), Field10 = lineDocumentViewModel.DataTableFromGridOptional.Rows[i]["Field10"].ToString(), Field11 = lineDocumentViewModel.DataTableFromGridOptional.Rows[i]["Field11"].ToString(), Field12 = lineDocumentViewModel.DataTableFromGridOptional.Rows[i]["Field12"].ToString(), DocID = this.DocNumber, LineNo = numberedLines[i].LineNumber });
                            }

                            // All rows go to the database in a single OptDocLinesUpdate call after
                            // the loop.
                            await this._salesDB.OptDocLinesUpdate(dbLines);
                        }
                    }
                }
                else
                {
                    // A declined dialog, or no subscriber, returns false.
                    return false;
                }
            }
            catch (Exception ex)
            {
                // Any failure is shown and reported as false.
                CustomControls.ErrorDialog.ShowDialog(ex, false);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Recalls the button click
        /// </summary>
        private async void RecallButtonClick()
        {
            try 
            {
                // A false result from ClearForm(false) stops the recall before the picker opens.
                if (!await this.ClearForm(false))
                {
                    return;
                }

                // The picker view model is kept in a field because AfterRecallButtonClick reads
                // the picked name from it.
                this._salesREPickerViewModel = new SalesREPickerViewModel(false);
                // With no subscriber nothing opens and no recall happens. A false return from the
                // handler means the user cancelled.
                if(this.EventOpenSalesREPickerForm != null)
                {
                    if(!this.EventOpenSalesREPickerForm(_salesREPickerViewModel))
                    {
                        return;
                    }

                    this.AfterRecallButtonClick();
                }
            }
            catch(Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// After recall button click
        /// </summary>
        public async void AfterRecallButtonClick()
        {
            try
            {
                // IsLoadingInv is set before any field changes, and this method does not clear it.
                IsLoadingInv = true;

                // After one tax object fails with the specific deserialization message, the
                // remaining lines skip deserialization and tax objects are recalculated at the
                // end.
                bool isDeserializeException = false;
                // The name comes from the picker created in RecallButtonClick, so that field must
                // be set before this runs.
                this.RecurringName = this._salesREPickerViewModel.PickedREName;
                SalesREEntity salesPickerSalesREEntity = new SalesREEntity();
                salesPickerSalesREEntity = await this._salesDB.GetSalesREDataFromPickedRE(this.RecurringName);
                // Header fields are filled only when a recurring entry is found.
                if (salesPickerSalesREEntity != null)
                {
                    this.CustName = salesPickerSalesREEntity.CustomerName;
                    this.ShipDescription = salesPickerSalesREEntity.ShipTo;
                    this.Reference = salesPickerSalesREEntity.Reference;
                    // Null amounts become 0.
                    this.SubTotal = salesPickerSalesREEntity.SubTotal == null ? 0 : Convert.ToDecimal(salesPickerSalesREEntity.SubTotal);
                    this.VAT = salesPickerSalesREEntity.VAT == null ? 0 : Convert.ToDecimal(salesPickerSalesREEntity.VAT);
                    this.Total = salesPickerSalesREEntity.Total == null ? 0 : Convert.ToDecimal(salesPickerSalesREEntity.Total);
                    this.Notes = salesPickerSalesREEntity.Notes;
                    this.SelectedPayment = salesPickerSalesREEntity.PaidBy;
                    // An empty account number becomes "0000-0000", which also skips the account
                    // description lookup below.
                    this.AccountNumber = !string.IsNullOrEmpty(salesPickerSalesREEntity.AccountNumber) ? salesPickerSalesREEntity.AccountNumber : "0000-0000";
                    // An empty salesperson name is stored as null, not as an empty string.
                    this.SelectedSalesPerson = !string.IsNullOrEmpty(salesPickerSalesREEntity.SalesName) ? salesPickerSalesREEntity.SalesName : null;
                    this.AdditionalInfo = salesPickerSalesREEntity.AdditionalInfo;

                    // _isDiscountSetOnCust is true only while DiscountPercent is being assigned,
                    // and only for a positive stored percentage.
                    if (salesPickerSalesREEntity.LineDiscPerc != null && salesPickerSalesREEntity.LineDiscPerc > 0)
                    {
                        _isDiscountSetOnCust = true;
                        this.DiscountPercent = Convert.ToDecimal(salesPickerSalesREEntity.LineDiscPerc);
                        _isDiscountSetOnCust = false;
                    }

                    // _overAllDisc takes the stored percentage even when it is zero; a null value
                    // converts to 0.
                    this._overAllDisc = Convert.ToDecimal(salesPickerSalesREEntity.LineDiscPerc);
        
                    this.Discount = Convert.ToDecimal(salesPickerSalesREEntity.LineDiscAmt);
                }

                this.IsAdjustingInv = false;
                if (this.AccountNumber != "0000-0000")
                {
                    // The description lookup uses the account number converted by
                    // GetAccountNumber.
                    this.AccountDescription = await this._salesDB.GetAccountDesc(NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumber(this.AccountNumber));
                }

                // The grid is rebuilt from an empty collection and _rowId restarts at 0. _rowId
                // counts lines as they are added, so after the i-th addition it is i + 1, and
                // _rowId - 1 indexes the line just added.
                this.SalesEntities = new ObservableCollection<SalesEntity>();
                this._rowId = 0;

                ObservableCollection<SalesREDTCustomEntity> salesPickerSalesREDTEntityResults = new ObservableCollection<SalesREDTCustomEntity>();
                // The recurring entry's detail lines are loaded by the same name as the header.
                salesPickerSalesREDTEntityResults = new ObservableCollection<SalesREDTCustomEntity>(await this._salesDB.GetSalesREDTEntity(this.RecurringName));
                if (salesPickerSalesREDTEntityResults != null && salesPickerSalesREDTEntityResults.Count > 0)
                {
                    for (int i = 0; i < salesPickerSalesREDTEntityResults.Count; i++)
                    {
                        this._rowId++;
                        // Dimensioned lines get a quantity of 1, or -1 when the stored quantity is
                        // negative; for example, a stored -4 becomes -1 and 4 becomes 1. Lines
                        // without dimensions keep the stored quantity. Serial-tracked lines start
                        // as "Unassigned", the sell, open and sales order quantities start at 0,
                        // and each line gets a new TransactionFieldGUID.
                        this.SalesEntities.Add(new SalesEntity
                        {
                            Number = salesPickerSalesREDTEntityResults[i].PartNumber, 
                            Location = salesPickerSalesREDTEntityResults[i].Location, 
                            Description = salesPickerSalesREDTEntityResults[i].PartDesc, 
                            Qty = salesPickerSalesREDTEntityResults[i].IsDimensionExist ? (salesPickerSalesREDTEntityResults[i].Qty < 0 ? -1 : 1) : salesPickerSalesREDTEntityResults[i].Qty, 
                            Unit = salesPickerSalesREDTEntityResults[i].Unit, 
                            Price = salesPickerSalesREDTEntityResults[i].PriceEaInc, 
                            OrigPrice = salesPickerSalesREDTEntityResults[i].PriceEaInc, 
                            TaxCode = salesPickerSalesREDTEntityResults[i].TaxCode, 
                            Tax = salesPickerSalesREDTEntityResults[i].LineTaxAmt, 
                            Amount = salesPickerSalesREDTEntityResults[i].LineTotInc, 
                            Type = salesPickerSalesREDTEntityResults[i].Type, 
                            IsAllowChngPrice = Convert.ToBoolean(salesPickerSalesREDTEntityResults[i].IsAllowPrcChg), 
                            SellQty = 0, 
                            OpenQty = 0, 
                            Inv1 = salesPickerSalesREDTEntityResults[i].InvField1, 
                            Inv2 = salesPickerSalesREDTEntityResults[i].InvField2, 
                            Inv3 = salesPickerSalesREDTEntityResults[i].InvField3, 
                            Inv4 = salesPickerSalesREDTEntityResults[i].InvField4, 
                            Inv5 = salesPickerSalesREDTEntityResults[i].InvField5, 
                            Inv6 = salesPickerSalesREDTEntityResults[i].InvField6, 
                            Line1 = salesPickerSalesREDTEntityResults[i].LineField1, 
                            Line2 = salesPickerSalesREDTEntityResults[i].LineField2, 
                            Line3 = salesPickerSalesREDTEntityResults[i].LineField3, 
                            Line4 = salesPickerSalesREDTEntityResults[i].LineField4, 
                            Line5 = salesPickerSalesREDTEntityResults[i].LineField5, 
                            Line6 = salesPickerSalesREDTEntityResults[i].LineField6, 
                            Line7 = salesPickerSalesREDTEntityResults[i].LineField7, 
                            Line8 = salesPickerSalesREDTEntityResults[i].LineField8, 
                            Line9 = salesPickerSalesREDTEntityResults[i].LineField9, 
                            Line10 = salesPickerSalesREDTEntityResults[i].LineField10, 
                            Line11 = salesPickerSalesREDTEntityResults[i].LineField11, 
                            Line12 = salesPickerSalesREDTEntityResults[i].LineField12, 
                            DiscountPercentage = salesPickerSalesREDTEntityResults[i].LineDiscPerc, 
                            OrigDiscountPercent = salesPickerSalesREDTEntityResults[i].LineDiscPerc, 
                            Discount = salesPickerSalesREDTEntityResults[i].LineDiscAmt, 
                            IsDiscountTAX = false, ProjectName = string.Empty, 
                            StockQty = salesPickerSalesREDTEntityResults[i].StockQty, 
                            StockUnit = salesPickerSalesREDTEntityResults[i].StockUnit, 
                            IsInventorySerial = salesPickerSalesREDTEntityResults[i].IsInvSerialType, 
                            SerialOrLot = salesPickerSalesREDTEntityResults[i].IsInvSerialType ? "Unassigned" : string.Empty, 
                            SalesPerson = salesPickerSalesREDTEntityResults[i].SalesName != string.Empty ? salesPickerSalesREDTEntityResults[i].SalesName : string.Empty, 
                            PreviousSalesperson = salesPickerSalesREDTEntityResults[i].SalesName != string.Empty ? salesPickerSalesREDTEntityResults[i].SalesName : string.Empty, 
                            DimensionProfile = salesPickerSalesREDTEntityResults[i].DimProCode, 
                            SOQty = 0, 
                            SOQtyRemain = 0, 
                            ItemWeight = salesPickerSalesREDTEntityResults[i].Mass, 
                            VolumetricWeight = salesPickerSalesREDTEntityResults[i].VolumetricWeight, 
                            UnitOfMeasureWeight = salesPickerSalesREDTEntityResults[i].UnitOfMeasure, 
                            IsUpsellItem = false, IsUpsellItemLaunched = false, 
                            IsSerialDimension = salesPickerSalesREDTEntityResults[i].IsDimensionExist, 
                            TransactionFieldGUID = Guid.NewGuid()
                        });

                        // The stored tax blob is deserialized only while no line has hit the
                        // specific deserialization error.
                        if (!isDeserializeException && salesPickerSalesREDTEntityResults[i].imgTaxObj != null)
                        {
                            try
                            {
                                this.SalesEntities.Last().TaxObject = NorreLio.Palladium.Common.Tax.modTxFunctions.TaxObjectDeserialize(salesPickerSalesREDTEntityResults[i].imgTaxObj);
                            }
                            catch (System.Runtime.Serialization.SerializationException)
                            {
                                // A SerializationException clears only this line's tax object;
                                // later lines still try.
                                this.SalesEntities.Last().TaxObject = null;
                            }
                            catch (Exception ex)
                            {
                                // Other exceptions are swallowed. Only one whose message equals
                                // DeserializationExceptionError sets the flag, which stops
                                // deserialization for the remaining lines.
                                if (ex.Message.Equals(SystemVariables.DeserializationExceptionError))
                                {
                                    isDeserializeException = true;
                                }
                            }
                        }
                        
                        // Index i matches the line just added because the grid was rebuilt from
                        // empty.
                        this.SalesEntities.Last().MarginPercentage = this.GetLineMarginPercentage(i);

                        // Bin items are loaded for the new line's part and location, keyed by that
                        // line's RowId.
                        this.GetAllBinItems(salesPickerSalesREDTEntityResults[i].PartNumber, salesPickerSalesREDTEntityResults[i].Location, this.SalesEntities.ElementAt(this._rowId - 1).RowId);
                    }
                }


                // Old dimension profiles are removed before the recurring entry's profiles are
                // loaded.
                if (this.DimensionsList != null && this.DimensionsList.Count > 0)
                {
                    this.DimensionsList.Clear();
                }

                // Dimension rows are fetched once for the whole recurring entry and then split by
                // line below.
                IEnumerable<InvoiceDocDimensionsEntity> dimensions = await this._salesDB.GetDimensionList(this.RecurringName);

                ObservableCollection<InvoiceDocDimensionsEntity> invoiceDocDimensionsEntity = new ObservableCollection<InvoiceDocDimensionsEntity>(dimensions);
                for (int i = 0; i < this.SalesEntities.Count; i++)
                {
                    // Each line's image count is looked up by part number. IsViewImagesEnabled is
                    // overwritten on every pass, so it ends up reflecting only the last line; an
                    // empty grid leaves it unchanged.
                    int invoiceDocDimensionsCount = await this._salesDB.GetInvImageCount(this.SalesEntities[i].Number);
                    this.SalesEntities[i].ImageCount = invoiceDocDimensionsCount;

                    if (invoiceDocDimensionsCount > 0)
                    {
                        this.IsViewImagesEnabled = true;
                    }
                    else
                    {
                        this.IsViewImagesEnabled = false;
                    }

                    // Dimension rows are matched to grid lines by zero-based position, so
                    // DocLineNo must count from 0 in the same order the recurring lines were added
                    // above; all matches for a line are added to its profile.
                    InvoiceDocDimensionsEntity docDimensions = invoiceDocDimensionsEntity.Where(x => x.DocLineNo == i).FirstOrDefault();

                    // Lines with no dimension rows get no DimensionGUID and no profile.
                    if (docDimensions != null)
                    {
                        // The new DimensionGUID links the line to the profile added below through
                        // DocGUID.
                        this.SalesEntities[i].DimensionGUID = Guid.NewGuid();

                        LineDimensionProfileEntity lineDimensionProfileEntity = new LineDimensionProfileEntity();
                        lineDimensionProfileEntity.DocGUID = this.SalesEntities[i].DimensionGUID;

                        foreach (InvoiceDocDimensionsEntity docDimension in invoiceDocDimensionsEntity.Where(x => x.DocLineNo == i))
                        {
                            // Each stored cell copies its position, value, heading, visibility and
                            // editability into the profile.
                            DimensionsEntity dimension = new DimensionsEntity();
                            dimension.LineNo = docDimension.DimLineNo;
                            dimension.ColNo = docDimension.DimColNo;
                            dimension.Value = docDimension.Value;
                            dimension.ColHeading = docDimension.DimColHeading;
                            dimension.Visible = docDimension.IsVisible;
                            dimension.AllowEditing = docDimension.IsAllowEditing;

                            lineDimensionProfileEntity.ProfileItems.Add(dimension);
                        }

                        // Only lines that have dimension rows add a profile, so DimensionsList can
                        // hold fewer entries than the grid has lines.
                        this.DimensionsList.Add(lineDimensionProfileEntity);
                    }
                }
                
                // Customer settings and the VAT number are loaded for the recalled customer before
                // the address is built.
                await this.RetrieveCustomerSettings(false, false);
                this.SetVATNumber(false);

                // The address puts description, streets and suburb each on its own line. City and
                // province follow on one line, each followed by two spaces, and postal code and
                // country each start a new line; empty parts are skipped. For example, city "A",
                // province "B" and postal "1" give "A  B  ", a line break, then "1".
                string tempAddr = string.Empty;
                this._customerAccountInfo = await this._commonAccessDB.GetCustomerAccountInfo(this.CustName);
                if (!string.IsNullOrEmpty(this._customerAccountInfo.Description))
                {
                    tempAddr = this._customerAccountInfo.Description + Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(this._customerAccountInfo.Street1))
                {
                    tempAddr = tempAddr + this._customerAccountInfo.Street1 + Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(this._customerAccountInfo.Street2))
                {
                    tempAddr = tempAddr + this._customerAccountInfo.Street2 + Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(this._customerAccountInfo.Suburb))
                {
                    tempAddr = tempAddr + this._customerAccountInfo.Suburb + Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(this._customerAccountInfo.City))
                {
                    tempAddr = tempAddr + this._customerAccountInfo.City + "  ";
                }

                if (!string.IsNullOrEmpty(this._customerAccountInfo.Province))
                {
                    tempAddr = tempAddr + this._customerAccountInfo.Province + "  ";
                }

                if (!string.IsNullOrEmpty(this._customerAccountInfo.Postal))
                {
                    tempAddr = tempAddr + Environment.NewLine + this._customerAccountInfo.Postal;
                }

                if (!string.IsNullOrEmpty(this._customerAccountInfo.Country))
                {
                    tempAddr = tempAddr + Environment.NewLine + this._customerAccountInfo.Country;
                }

                this.CustDesc = tempAddr;
                this.LoadHiddenColumns(false);

                // Each line goes through the same after-edit handling as a quantity edit, using
                // the current _isSNLotCancelled value; the count is read once before the loop.
                int cnt = this.SalesEntities.Count;
                for (int i = 0; i < cnt; i++)
                {
                    this.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty, true), i, this._isSNLotCancelled);
                }

                // Editing and deleting are then enabled, and a new empty row is added if the grid
                // needs one. Totals are then recalculated and focus moves to the Number cell of
                // the last row.
                this.SetAllowEditing(true);
                this._isAllowDeleting = true;
                this.ValidateGridAddNewIfNeeded(false);
                this.CalcTotals(false);
                this.FocusedGridCell(this.SalesEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));

                // When the deserialization flag was set, ReCalcuateTaxObject is called once for
                // each grid line.
                if (isDeserializeException)
                {
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        this.ReCalcuateTaxObject();
                    }
                }
            }
            catch(Exception ex)
            {
                // On any failure the recurring name is cleared, the error is shown, and the form
                // is cleared with ClearForm().
                this.RecurringName = string.Empty;
                CustomControls.ErrorDialog.ShowDialog(ex, false);
                await this.ClearForm();
                return;
            }
        }

        /// <summary>
        /// Sales the menu reserve click
        /// </summary>
        private async void SalesReserveMenuClick()
        {
            try
            {
                // The reserve dialog does not open if ClearForm(false) returns false.
                if (!await this.ClearForm(false))
                {
                    return;
                }

                // A new view model is created on each click, and AfterSalesMenuReserveClick reads
                // the outcome from it.
                this._salesReserveViewModel = new SalesReserveViewModel();
                // The dialog gets the opposite of this form's IsPODRequired value.
                this._salesReserveViewModel.IsPODRequired = !IsPODRequired;
                if (this.EventOpenSalesReserveForm != null)
                {
                    // The handler's result is not used here; the choice is read back in
                    // AfterSalesMenuReserveClick.
                    this.EventOpenSalesReserveForm(this._salesReserveViewModel);
                }
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Afters the sales menu reserve click
        /// </summary>
        public async void AfterSalesMenuReserveClick()
        {
            try
            {
                // When both counters are 0, nothing is treated as reserved and the form is left
                // unchanged.
                if (this._salesReserveViewModel.NextInvoiceNumber == 0 && this._salesReserveViewModel.NextCreditNoteNumber == 0)
                {
                    return;
                }

                // Only the counter of the chosen kind goes up by one. For example, with the
                // invoice option checked and NextInvoiceNumber at 105, it becomes 106 and
                // NextCreditNoteNumber is unchanged.
                if (this._salesReserveViewModel.IsCheckedInvoice)
                {
                    this._salesReserveViewModel.NextInvoiceNumber = this._salesReserveViewModel.NextInvoiceNumber + 1;
                }
                else
                {
                    this._salesReserveViewModel.NextCreditNoteNumber = this._salesReserveViewModel.NextCreditNoteNumber + 1;
                }

                // After the counter update the form is cleared with ClearForm().
                await this.ClearForm();
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Sales the menu reserve use click
        /// </summary>
        private async void SalesReserveUseMenuClick()
        {
            try
            {
                // Reserved numbers can be used only for invoices and closed jobs. Other types
                // return without clearing the form or opening the dialog.
                if ((this._transactionType != ARSalesType.Invoice && this._transactionType != ARSalesType.ClosedJob))
                {
                    return;
                }

                // A false result from ClearForm(false) stops before the dialog opens.
                if (!await this.ClearForm(false))
                {
                    return;
                }

                // A new view model is created per click, and AfterSalesMenuReserveUseClick reads
                // the selection from it.
                this._salesReserveUseViewModel = new SalesReserveUseViewModel();
                if (this.EventOpenSalesReserveUseForm != null)
                {
                    this.EventOpenSalesReserveUseForm(this._salesReserveUseViewModel);
                }
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Afters the sales menu reserve use click
        /// </summary>
        public void AfterSalesMenuReserveUseClick()
        {
            try
            {
                // With no selection the document number is left unchanged.
                if (this._salesReserveUseViewModel.SelectedReservedInvoiceEntity == null)
                {
                    return;
                }

                // Use the selected document number 
                this.DocNumber = this._salesReserveUseViewModel.SelectedReservedInvoiceEntity.InvDocID;
                // Besides taking the reserved number, this sets the field's background to "Red"
                // and _isFixDocNumber to true; this method never resets either one.
                this.DocNumberBackground = "Red";
                this._isFixDocNumber = true;
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
