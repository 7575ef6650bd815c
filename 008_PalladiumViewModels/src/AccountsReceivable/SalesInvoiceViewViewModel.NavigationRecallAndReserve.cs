/*
 * Handles the secondary actions of a sales document screen: profit center allocation for posted
 * documents, stepping through documents by number or by customer, loading the revision list, the
 * optional line fields dialog, recalling a recurring entry into the grid, and reserving or using
 * reserved document numbers. Dialogs are opened through events that the view subscribes to, and
 * when nobody subscribes the action stops or reports that it did not open. The dialog view models
 * for recall, reserve and reserve-use are kept in fields, so the public After methods must run
 * after the matching handler has created them. Most actions first call ClearForm(false) and stop
 * when it returns false. Errors are shown through ErrorDialog or a message box instead of being
 * rethrown, since most entry points are async void.
 */
#region Using Directives
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;
using System.Threading.Tasks;
using System.Windows.Forms;
using WinForms = System.Windows.Forms;
#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    #region SalesInvoiceViewViewModel
    /// <summary>
    /// Window View Model of SalesInvoiceViewViewModel.
    /// </summary>
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Public Methods

        /// <summary>
        /// Gets Centers Allocations from Journal ID.
        /// </summary>
        private async void SalesCenters()
        {
            // Allocation is offered only for posted documents; an unposted one returns before any
            // database call.
            if (!IsPosted)
            {
                return;
            }

            // AllowProfitCenterAlloc can ask to remove allocations that already exist. It returns
            // false when the user declines or an error occurs. It also returns true without any
            // check when the journal predates the prior year.
            if (!await AllowProfitCenterAlloc(DocNumber)) 
            {
                return;
            }

            try
            {

                // The journal row is read again here instead of being passed from
                // AllowProfitCenterAlloc; a missing document or a null JourID gives journal ID 0.
                InvoiceDocEntity journalIDFromDocNum = await _salesDB.GetInvDocJournalData(DocNumber);
                long journalID = journalIDFromDocNum?.JourID == null ? 0 : (long) journalIDFromDocNum.JourID;

                // Both handlers are attached before AllocateCenters runs, so any dialog it raises
                // goes through this view model's own events to the view.
                CentersAlloc objCentersAlloc = new CentersAlloc(journalID, DocumentDate, _isCenterCalledByAuto, _isCenterAllocPerc);
                objCentersAlloc.EventOpenCentersAllocations += OpenCentersAllocations;
                objCentersAlloc.EventOpenCentersAllocMenu += OpenCentersAllocMenu;
                await objCentersAlloc.AllocateCenters();
            }
            catch (Exception ex)
            {
                // The error is shown and not rethrown, because an async void method has no caller
                // that could observe it.
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // The auto-call flag is reset whether allocation succeeded or failed. The early
                // returns above happen before the try, so they leave the flag as it was.
                _isCenterCalledByAuto = false;
            }
        }

        /// <summary>
        /// Open Centers Allocations Menu.
        /// </summary>
        /// <param name="centersAllocMenuViewModel">Centers Allocations Menu View Model Instance.</param>
        /// <returns>Returns the status.</returns>
        private bool OpenCentersAllocMenu(CentersAllocMenuViewModel centersAllocMenuViewModel)
        {
            // Returns false when the view has not subscribed; otherwise the subscriber's answer is
            // passed back to CentersAlloc.
            return EventOpenCentersAllocMenu != null && EventOpenCentersAllocMenu(centersAllocMenuViewModel);
        }

        /// <summary>
        /// Open Centers Allocations.
        /// </summary>
        /// <param name="centersAllocationsViewModel">Centers Allocations View Model Instance.</param>
        private void OpenCentersAllocations(CentersAllocationsViewModel centersAllocationsViewModel)
        {
            // Nothing happens when no handler is attached.
            if (EventOpenCentersAllocations != null)
            {
                EventOpenCentersAllocations(centersAllocationsViewModel);
            }
        }

        /// <summary>
        /// Checks whether the profit center allocation of a document may be done.
        /// </summary>
        /// <param name="docNumber">The document number.</param>
        /// <returns>Returns true if the allocation may go on.</returns>
        private async Task<bool> AllowProfitCenterAlloc(string docNumber)
        {
            try
            {
                // Stays false when no document is found. Part B then queries the prior-year center
                // data for journal ID 0, because Convert.ToInt64 turns a null ID into 0.
                bool _isCurrentYearAdj = false;
                StringBuilder message = new StringBuilder();
                InvoiceDocEntity invoiceDoc = await _salesDB.GetInvDocJournalData(docNumber);

                //PART A
                if(invoiceDoc != null)
                {
                    // The journal date selects the year to check. On or after the current year
                    // start means current-year data, and on or after the last year start means
                    // prior-year data. Anything older returns true at once, with no query and no
                    // prompt.
                    if (invoiceDoc.JournalDate >= mSysVariables.dteCurrentYearBegan)
                    {
                        _isCurrentYearAdj = true;
                    }
                    else if (invoiceDoc.JournalDate >= mSysVariables.dteLYStarted)
                    {
                        _isCurrentYearAdj = false;
                    }
                    else
                    {
                        return true;
                    }
                }

                //PART B
                IEnumerable<string> getJournalCenterData = await _salesDB.GetJournalCenterData(Convert.ToInt64(invoiceDoc?.JourID), _isCurrentYearAdj);
                // Each returned string becomes its own line in the prompt. A null or empty result
                // means there is nothing to remove, and the method returns true.
                if(getJournalCenterData != null && getJournalCenterData.Count() > 0)
                { 
                    foreach(string s in getJournalCenterData)
                    {
                        message.Append(s);
                        message.Append(Environment.NewLine);
                    }

                    // Yes removes the existing allocation for the same journal and year, and the
                    // method returns true so allocation can go on. No returns false, and
                    // SalesCenters stops.
                    if (MessageBox.Show(string.Format(SystemVariables.ProfitCenterAllocDisable, message), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == WinForms.DialogResult.Yes)
                    {
                        await _salesDB.RemoveCenterAllocation(Convert.ToInt64(invoiceDoc?.JourID), _isCurrentYearAdj);
                    }
                    else
                    {
                        return false;
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                // A failure blocks the allocation by returning false after the error is shown.
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// Navigate to Previous Customer.
        /// </summary>
        private void NavigatePreviousCustomer()
        {
            // Navigate takes the direction first and the mode second: true steps among the same
            // customer's documents, false steps by document number.
            Navigate(true, true);
        }

        /// <summary>
        /// Navigate to Next Customer.
        /// </summary>
        private void NavigateNextCustomer()
        {
            Navigate(false, true);
        }

        /// <summary>
        /// Navigate to Previous Document.
        /// </summary>
        private void NavigatePreviousDocNumber()
        {
            Navigate(true, false);
        }

        /// <summary>
        /// Navigate to Next Document.
        /// </summary>
        private void NavigateNextDocNumber()
        {
            Navigate(false, false);
        }

        #region Navigate
        /// <summary>
        /// Method to navigate.
        /// </summary>
        /// <param name="isPrevious">Indicates whether is previous or not.</param>
        /// <param name="isCustomer">Indicates whether the document number is customer or not.</param>
        private async void Navigate(bool isPrevious, bool isCustomer)
        {
            // For Customer Navigation
            if (isCustomer && !IsPosted)
            {
                // Customer stepping needs a posted document; number stepping works from any state.
                return;
            }

            try
            {
                string docNumber = string.Empty;
                // A setting value of 1 turns this flag on and any other value turns it off; both
                // lookups receive it.
                bool createReturnsWH = SystemVariables.PL_ARCreateReturn == 1;
                if (isCustomer)
                {
                    // The neighbouring number is looked up from the document and customer shown
                    // now, before the form is cleared.
                    docNumber = await _salesDB.NavigateDocumentNumberByCustomer(_transactionType, CustName, DocNumber, isPrevious, createReturnsWH);
                    // In customer mode the ClearForm result is not checked, so loading goes ahead
                    // either way.
                    await ClearForm(true);
                }
                else
                {
                    docNumber = await _salesDB.NavigateDocumentNumberByNumber(_transactionType, DocNumber, isPrevious, createReturnsWH);
                    // In number mode a false result from ClearForm(false) stops the step and
                    // leaves the current document on screen.
                    if (!await ClearForm(false))
                    {
                        return;
                    }
                }

                // Part numbers and the weight totals are reset before the next document loads.
                ClearPartNumbers();

                // Invoices and returns load through LoadInv, while quotes, orders and credit notes
                // load through LoadDocument; credit notes also enable apply-to. Any other type
                // loads nothing.
                if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.Returns)
                {
                    LoadInv(docNumber);
                }
                else if (_transactionType == ARSalesType.Quote || _transactionType == ARSalesType.Order || _transactionType == ARSalesType.CreditNote)
                {
                    if (_transactionType == ARSalesType.CreditNote)
                    {
                        IsApplyToCNEnable = true;
                    }

                    LoadDocument(docNumber);
                }

                // Revision details are refreshed only when stepping by number.
                if (!isCustomer)
                {
                    GetRevisionDetails();
                }

                // Set Attachment
                SetAttachedFiles(_tempGuid);
            }
            catch
            {
                // Every exception in the lookup or load is reported as the no-document message for
                // the active mode, without the error details.
                if (isCustomer)
                {
                    MessageBox.Show(SystemVariables.NoDocumentCustomerMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
                else
                {
                    MessageBox.Show(SystemVariables.NoDocumentMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
            }
        }
        #endregion

        /// <summary>
        /// Gets Revision Number.
        /// </summary>
        private async void GetRevisionDetails()
        {
            try
            {
                // GetRevisionNumber always returns at least one entry, so the last one is
                // selected; for example, revisions 1, 2 and 3 select 3.
                RevisionNumbers = await GetRevisionNumber();
                if (RevisionNumbers != null)
                {
                    int revCount = RevisionNumbers.Count;
                    SelectedRevisionNumber = RevisionNumbers[revCount - 1];
                }
            }
            catch (Exception ex)
            {
                // Errors from the revision queries are shown here, because GetRevisionNumber does
                // not catch them itself.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Gets Revision Number.
        /// </summary>
        /// <returns>Returns the Revision Number.</returns>
        private async Task<List<string>> GetRevisionNumber()
        {
                List<string> revisionNumbers = new List<string>();
                // Module is set from the transaction type and passed to the revision queries. A
                // type outside these five leaves Module as it was before.
                switch (_transactionType)
                {
                    case ARSalesType.Invoice:
                        Module = 1;
                        break;
                    case ARSalesType.Returns:
                        Module = 7;
                        break;
                    case ARSalesType.Quote:
                        Module = 2;
                        break;
                    case ARSalesType.Order:
                        Module = 3;
                        break;
                    case ARSalesType.CreditNote:
                        Module = 8;
                        break;
                }

                try
                {
                    if (!string.IsNullOrEmpty(DocNumber))
                    {
                        // When the text before the first hyphen is CN, module 7 is used whatever
                        // the transaction type. For example, CN-00045 is queried the same way as a
                        // return.
                        if (DocNumber.Split('-')[0] == "CN")
                        {
                            Module = 7;
                        }
                    }
                }
                catch
                {
                    //Do nothing
                }


                // Stored revisions for the document under the chosen module are read first.
                IEnumerable<string> revNumbers = await _salesDB.GetInvoiceDocRevisionNumber(DocNumber, Module);
                revisionNumbers = new List<string>(revNumbers);
                // With no stored revisions, exactly one entry is added, so the list is never
                // empty. It is the sales note count as text when that count is above 0, otherwise
                // the value from GetRevisionNumber. CheckRevisionNumber receives the transaction
                // type cast to int, not Module.
                if (revisionNumbers.Count == 0)
                {
                    int salesNoteCount = await _salesDB.CheckRevisionNumber(DocNumber, (int)_transactionType);
                    string revNum;
                    if (salesNoteCount > 0)
                    {
                        revisionNumbers.Add(salesNoteCount.ToString());
                    }
                    else
                    {
                        revNum = await _salesDB.GetRevisionNumber(DocNumber, Module);
                        revisionNumbers.Add(revNum);
                    }
                }
                else
                {
                    // With stored revisions present, _isRevAdjust appends one more number from
                    // GetRevisionNumber and is then cleared. Only the first call after the flag is
                    // set adds this extra entry.
                    if (_isRevAdjust)
                    {
                        string revNum = await _salesDB.GetRevisionNumber(DocNumber, Module);
                        revisionNumbers.Add(revNum);
                        _isRevAdjust = false;
                    }
                }

                return revisionNumbers;
        }

        private void ClearPartNumbers()
        {
            // Weight and Volumetric are zeroed only when there were part numbers to clear; a null
            // or empty list leaves them untouched.
            if(_lstPartNumbers!= null && _lstPartNumbers.Count() > 0)
            {
                _lstPartNumbers.Clear();
                Weight = 0;
                Volumetric = 0;
            }
        }

        #region OptDocLinesClickTask
        /// <summary>
        /// Handles the Line Document click.
        /// </summary>
        private void LineDocumentClick()
        {
            // Opens the dialog with isMandatory false, and the returned flag is not used.
            OptionalFields();
        }

        /// <summary>
        /// Method to populate Optional Fields.
        /// </summary>
        /// <param name="isMandatory">Indicates whether the optional fields is mandtory [not empty].</param>
        /// <returns>Returns true [with data] or false.</returns>
        private async Task<bool> OptionalFields(bool isMandatory = false)
        {
            try
            {
                // When no grid line has a part number, the method returns true without opening a
                // dialog.
                bool isExist = false;
                foreach (SalesEntity salesEntity in this.SalesEntities)
                {
                    if (!string.IsNullOrEmpty(salesEntity.Number))
                    {
                        isExist = true;
                        break;
                    }
                }

                if (!isExist)
                {
                    return true;
                }
                   
                // The dialog view model is created before the rows, because GoodToGo and the Save
                // caption below are applied to this instance.
                OptDocLinesViewModel optDocLinesViewModel = new OptDocLinesViewModel(LoadType.SalesDoc, isMandatory);

                List<OptDocLinesGridDataFillEntity> lstDataFillEntity = new List<OptDocLinesGridDataFillEntity>();

                foreach (SalesEntity salesEntity in this.SalesEntities)
                {
                    if (!string.IsNullOrEmpty(salesEntity.Number))
                    {
                        // Only part-numbered lines are sent, in grid order, each with its twelve
                        // line fields.
                        lstDataFillEntity.Add(new OptDocLinesGridDataFillEntity { Number = salesEntity.Number, Field1 = salesEntity.Line1, Field2 = salesEntity.Line2, Field3 = salesEntity.Line3, Field4 = salesEntity.Line4, Field5 = salesEntity.Line5, Field6 = salesEntity.Line6, Field7 = salesEntity.Line7, Field8 = salesEntity.Line8, Field9 = salesEntity.Line9, Field10 = salesEntity.Line10, Field11 = salesEntity.Line11, Field12 = salesEntity.Line12 });
                    }
                }

                bool isEnableSaveButton = false;
                // A record that cannot be edited gets a Save button, and its dialog results are
                // also written to the database below; otherwise the edits only go back to the
                // grid.
                if (!IsRecordEnabled)
                {
                    optDocLinesViewModel.OKSaveContent = "Save";
                    isEnableSaveButton = true;
                }

                // In mandatory mode the dialog is skipped when GoodToGo reports true for the newly
                // built view model.
                if (isMandatory && optDocLinesViewModel.GoodToGo())
                {
                    return true;
                }

                bool isOpenOptLines = false; 
                // With no subscriber the dialog counts as not opened, and the method returns false
                // below.
                if( EventOpenOptDocLines != null)
                {
                    isOpenOptLines = EventOpenOptDocLines(optDocLinesViewModel, lstDataFillEntity);
                }

                if (isOpenOptLines)
                {
                    if (optDocLinesViewModel.DataTableFromGridOptional != null && optDocLinesViewModel.DataTableFromGridOptional.Rows.Count > 0)
                    {
                        // The write-back loop reads from a copy of the returned table.
                        DataTable dataTable = optDocLinesViewModel.DataTableFromGridOptional.Copy();

                        // Dialog rows map by index to the grid lines with part numbers, since
                        // only those were sent to the dialog.
                        List<SalesEntity> numberedEntities = this.SalesEntities.Where(x => !string.IsNullOrEmpty(x.Number)).ToList();
                        // For example, grid lines A, B and C, where B has no part number, give
                        // dialog rows 0 and 1, which are written back to A and C. Rows with an
                        // empty Number are skipped.
                        for (int i = 0; i < dataTable.Rows.Count; i++)
                        {
                            if (!string.IsNullOrEmpty(dataTable.Rows[i]["Number"].ToString()))
                            {
                                // Each Field column replaces the matching Line value; an empty
                                // cell becomes an empty string.
                                numberedEntities[i].Line1 = string.IsNullOrEmpty(dataTable.Rows[i]["Field1"].ToString()) ? string.Empty : dataTable.Rows[i]["Field1"].ToString();
                                numberedEntities[i].Line2 = string.IsNullOrEmpty(dataTable.Rows[i]["Field2"].ToString()) ? string.Empty : dataTable.Rows[i]["Field2"].ToString();
                                numberedEntities[i].Line3 = string.IsNullOrEmpty(dataTable.Rows[i]["Field3"].ToString()) ? string.Empty : dataTable.Rows[i]["Field3"].ToString();
                                numberedEntities[i].Line4 = string.IsNullOrEmpty(dataTable.Rows[i]["Field4"].ToString()) ? string.Empty : dataTable.Rows[i]["Field4"].ToString();
                                numberedEntities[i].Line5 = string.IsNullOrEmpty(dataTable.Rows[i]["Field5"].ToString()) ? string.Empty : dataTable.Rows[i]["Field5"].ToString();
                                numberedEntities[i].Line6 = string.IsNullOrEmpty(dataTable.Rows[i]["Field6"].ToString()) ? string.Empty : dataTable.Rows[i]["Field6"].ToString();
                                numberedEntities[i].Line7 = string.IsNullOrEmpty(dataTable.Rows[i]["Field7"].ToString()) ? string.Empty : dataTable.Rows[i]["Field7"].ToString();
                                numberedEntities[i].Line8 = string.IsNullOrEmpty(dataTable.Rows[i]["Field8"].ToString()) ? string.Empty : dataTable.Rows[i]["Field8"].ToString();
                                numberedEntities[i].Line9 = string.IsNullOrEmpty(dataTable.Rows[i]["Field9"].ToString()) ? string.Empty : dataTable.Rows[i]["Field9"].ToString();
                                numberedEntities[i].Line10 = string.IsNullOrEmpty(dataTable.Rows[i]["Field10"].ToString()) ? string.Empty : dataTable.Rows[i]["Field10"].ToString();
                                numberedEntities[i].Line11 = string.IsNullOrEmpty(dataTable.Rows[i]["Field11"].ToString()) ? string.Empty : dataTable.Rows[i]["Field11"].ToString();
                                numberedEntities[i].Line12 = string.IsNullOrEmpty(dataTable.Rows[i]["Field12"].ToString()) ? string.Empty : dataTable.Rows[i]["Field12"].ToString();
                            }
                        }

                        // The update list is built from the original returned table, and it
                        // includes rows whose Number is empty.
                        if (isEnableSaveButton)
                        {
                            List<OptDocLinesGridDataFillEntity> lstInv1 = new List<OptDocLinesGridDataFillEntity>();
                            // Each saved row takes the line number of the part-numbered grid line
                            // at the same index and is keyed by the current document number.
                            for (int i = 0; i < optDocLinesViewModel.DataTableFromGridOptional.Rows.Count; i++)
                            {
                                lstInv1.Add(new OptDocLinesGridDataFillEntity
                                {
                                    Field1 = optDocLinesViewModel.DataTableFromGridOptional.Rows[i]["Field1"].ToString(),
                                    Field2 = optDocLinesViewModel.DataTableFromGridOptional.Rows[i]["Field2"].ToString(),
                                    Field3 = optDocLinesViewModel.DataTableFromGridOptional.Rows[i]["Field3"].ToString(),
                                    Field4 = optDocLinesViewModel.DataTableFromGridOptional.Rows[i]["Field4"].ToString(),
                                    Field5 = optDocLinesViewModel.DataTableFromGridOptional.Rows[i]["Field5"].ToString(),
                                    Field6 = optDocLinesViewModel.DataTableFromGridOptional.Rows[i]["Field6"].ToString(),
                                    Field7 = optDocLinesViewModel.DataTableFromGridOptional.Rows[i]["Field7"].ToString(),
                                    Field8 = optDocLinesViewModel.DataTableFromGridOptional.Rows[i]["Field8"].ToString(),
                                    Field9 = optDocLinesViewModel.DataTableFromGridOptional.Rows[i]["Field9"].ToString(),
                                    Field10 = optDocLinesViewModel.DataTableFromGridOptional.Rows[i]["Field10"].ToString(),
                                    Field11 = optDocLinesViewModel.DataTableFromGridOptional.Rows[i]["Field11"].ToString(),
                                    Field12 = optDocLinesViewModel.DataTableFromGridOptional.Rows[i]["Field12"].ToString(),
                                    DocID = DocNumber,
                                    LineNo = numberedEntities[i].LineNumber
                                });
                            }

                            // All rows are sent in a single update call.
                            await _salesDB.OptDocLinesUpdate(lstInv1);
                        }
                    }
                }
                else
                {
                    // A dialog that was not opened returns false, and nothing in the grid changes.
                    return false;
                }
            }
            catch (Exception ex)
            {
                // Errors from building, showing or saving the dialog data are shown here and
                // return false.
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }

            return true;
        }               
        #endregion

        /// <summary>
        /// Handles the Recall Button Click.
        /// </summary>
        private async void RecallButtonClick()
        {
            try
            {
                // When ClearForm(false) returns false, nothing is recalled over the current
                // document.
                if (!await ClearForm(false))
                {
                    return;
                }

                // The picker is kept in a field because AfterRecallButtonClick reads the chosen
                // entry name from it.
                _salesREPickerViewModel = new SalesREPickerViewModel(false);
                if (EventOpenSalesREPickerForm != null)
                {
                    // A false answer from the view stops the recall. Without a subscriber, nothing
                    // happens after the picker is created.
                    bool isSalesPickedREOpen = EventOpenSalesREPickerForm(_salesREPickerViewModel);
                    if (!isSalesPickedREOpen)
                    {
                        return;
                    }

                    AfterRecallButtonClick();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Loads the picked recurring entry into the document.
        /// </summary>
        public async void AfterRecallButtonClick()
        {
            try
            {
                IsLoadingInv = true;
                // Once set, no further tax objects are deserialized, and the tax objects are
                // recalculated at the end.
                bool isDeserializeException = false;
                // This reads the picker created by RecallButtonClick, so it must run after that
                // handler has set the field.
                RecurringName = _salesREPickerViewModel.PickedREName;

                SalesREEntity salesREEntity = new SalesREEntity();
                // When no header row comes back, the header fields are not set here; the lines and
                // customer details are still loaded.
                salesREEntity = await _salesDB.GetSalesREDataFromPickedRE(RecurringName);
                if (salesREEntity != null)
                {
                    CustName = salesREEntity.CustomerName;
                    ShipDescription = salesREEntity.ShipTo;
                    Reference = salesREEntity.Reference;
                    // Null amounts become 0.
                    SubTotal = salesREEntity.SubTotal == null ? 0 : Convert.ToDecimal(salesREEntity.SubTotal);
                    VAT = salesREEntity.VAT == null ? 0 : Convert.ToDecimal(salesREEntity.VAT);
                    Total = salesREEntity.Total == null ? 0 : Convert.ToDecimal(salesREEntity.Total);
                    Notes = salesREEntity.Notes;
                    SelectedPayment = salesREEntity.PaidBy;
                    // A missing account becomes 0000-0000, and that value skips the account
                    // description lookup below.
                    AccountNumber = !string.IsNullOrEmpty(salesREEntity.AccountNumber) ? salesREEntity.AccountNumber : "0000-0000";
                    SelectedSalesPerson = !string.IsNullOrEmpty(salesREEntity.SalesName) ? salesREEntity.SalesName : null;
                    AdditionalInfo = salesREEntity.AdditionalInfo;
                    // DiscountPercent is assigned only for a stored percentage above 0, and
                    // _isDiscountSetOnCust is true only while that setter runs.
                    if (salesREEntity.LineDiscPerc != null && salesREEntity.LineDiscPerc > 0)
                    {
                        _isDiscountSetOnCust = true; //discount changed event
                        DiscountPercent = Convert.ToDecimal(salesREEntity.LineDiscPerc);
                        _isDiscountSetOnCust = false;
                    }
                    // _overAllDisc and Discount are set for every header found. A null percentage
                    // or amount becomes 0 through Convert.ToDecimal.
                    _overAllDisc = Convert.ToDecimal(salesREEntity.LineDiscPerc);
                    Discount = Convert.ToDecimal(salesREEntity.LineDiscAmt);
                }

                IsAdjustingInv = false;
                if (AccountNumber != "0000-0000")
                {
                    // The description is looked up with the account number as converted by
                    // GetAccountNumber.
                    AccountDescription = await _salesDB.GetAccountDesc(mSysFunctions.GetAccountNumber(AccountNumber));
                }

                // The grid gets a new collection, so lines that were there before are dropped.
                SalesEntities = new ObservableCollection<SalesEntity>();
                ObservableCollection<SalesREDTCustomEntity> salesREDTCustomEntities = new ObservableCollection<SalesREDTCustomEntity>();
                salesREDTCustomEntities = new ObservableCollection<SalesREDTCustomEntity>(await _salesDB.GetSalesREDTEntity(RecurringName));
                if (salesREDTCustomEntities != null && salesREDTCustomEntities.Count > 0)
                {
                    object o = new object();
                    for (int i = 0; i < salesREDTCustomEntities.Count; i++)
                    {
                        o = null;
                        // Tax data is read only while no deserialization-error exception has
                        // occurred and the line has stored data.
                        if (!isDeserializeException && salesREDTCustomEntities[i].imgTaxObj != null)
                        {
                            try
                            {
                                o = modTxFunctions.TaxObjectDeserialize(salesREDTCustomEntities[i].imgTaxObj);
                            }
                            catch (SerializationException)
                            {
                                // Unreadable data of this kind leaves the line without a tax
                                // object, and later lines are still tried.
                                o = null;
                            }
                            catch (Exception ex)
                            {
                                // Any other exception is swallowed. Only one whose message equals
                                // DeserializationExceptionError sets the flag, which skips the
                                // remaining lines and triggers the recalculation at the end.
                                if (ex.Message.Equals(SystemVariables.DeserializationExceptionError))
                                {
                                    isDeserializeException = true;
                                }
                            }
                        }
                        // Each recalled line takes only the tax object read from its own stored
                        // tax data, and null when it has none or it could not be read. Lines with a dimension
                        // profile get a quantity of 1 or -1 that keeps the stored sign, so a
                        // stored -4 becomes -1 and 4 becomes 1. Every other line keeps its stored
                        // quantity.
                        SalesEntities.Add(new SalesEntity
                        {
                            Number = salesREDTCustomEntities[i].PartNumber,
                            Location = salesREDTCustomEntities[i].Location,
                            Description = salesREDTCustomEntities[i].PartDesc,
                            Qty = salesREDTCustomEntities[i].IsDimensionExist ? (salesREDTCustomEntities[i].Qty < 0 ? -1 : 1) : salesREDTCustomEntities[i].Qty,
                            Unit = salesREDTCustomEntities[i].Unit,
                            Price = salesREDTCustomEntities[i].PriceEaInc,
                            OrigPrice = salesREDTCustomEntities[i].PriceEaInc,
                            TaxCode = salesREDTCustomEntities[i].TaxCode,
                            Tax = salesREDTCustomEntities[i].LineTaxAmt,
                            Amount = salesREDTCustomEntities[i].LineTotInc,
                            TaxObject = o,
                            Type = salesREDTCustomEntities[i].Type,
                            IsAllowChngPrice = Convert.ToBoolean(salesREDTCustomEntities[i].IsAllowPrcChg),
                            SellQty = 0,
                            OpenQty = 0,
                            Inv1 = salesREDTCustomEntities[i].InvField1,
                            Inv2 = salesREDTCustomEntities[i].InvField2,
                            Inv3 = salesREDTCustomEntities[i].InvField3,
                            Inv4 = salesREDTCustomEntities[i].InvField4,
                            Inv5 = salesREDTCustomEntities[i].InvField5,
                            Inv6 = salesREDTCustomEntities[i].InvField6,
                            Line1 = salesREDTCustomEntities[i].LineField1,
                            Line2 = salesREDTCustomEntities[i].LineField2,
                            Line3 = salesREDTCustomEntities[i].LineField3,
                            Line4 = salesREDTCustomEntities[i].LineField4,
                            Line5 = salesREDTCustomEntities[i].LineField5,
                            Line6 = salesREDTCustomEntities[i].LineField6,
                            Line7 = salesREDTCustomEntities[i].LineField7,
                            Line8 = salesREDTCustomEntities[i].LineField8,
                            Line9 = salesREDTCustomEntities[i].LineField9,
                            Line10 = salesREDTCustomEntities[i].LineField10,
                            Line11 = salesREDTCustomEntities[i].LineField11,
                            Line12 = salesREDTCustomEntities[i].LineField12,
                            DiscountPercentage = salesREDTCustomEntities[i].LineDiscPerc,
                            OrigDiscountPercent = salesREDTCustomEntities[i].LineDiscPerc,
                            Discount = salesREDTCustomEntities[i].LineDiscAmt,
                            IsDiscountTAX = false,
                            ProjectName = string.Empty,
                            StockQty = salesREDTCustomEntities[i].StockQty,
                            StockUnit = salesREDTCustomEntities[i].StockUnit,
                            IsInventorySerial = salesREDTCustomEntities[i].IsInvSerialType,
                            SerialOrLot = salesREDTCustomEntities[i].IsInvSerialType ? "Unassigned" : string.Empty,
                            SalesPerson = salesREDTCustomEntities[i].SalesName != string.Empty ? salesREDTCustomEntities[i].SalesName : string.Empty,
                            PreviousSalesperson = salesREDTCustomEntities[i].SalesName != string.Empty ? salesREDTCustomEntities[i].SalesName : string.Empty,
                            MarginPercentage = GetLineMarginPercentage(i),
                            DimensionProfile = salesREDTCustomEntities[i].DimProCode,
                            SOQty = 0,
                            SOQtyRemain = 0,
                            ItemWeight = salesREDTCustomEntities[i].Mass,
                            VolumetricWeight = salesREDTCustomEntities[i].VolumetricWeight,
                            UnitOfMeasureWeight = salesREDTCustomEntities[i].UnitOfMeasure,
                            IsUpsellItem = false,
                            IsUpsellItemLaunched = false,
                            IsSerialDimension = salesREDTCustomEntities[i].IsDimensionExist,
                            TransactionFieldGUID = Guid.NewGuid()
                        });
                    }
                }

                // Earlier dimension profiles are removed, so only profiles for the recalled lines
                // remain.
                if(DimensionsList != null && DimensionsList.Count > 0)
                {
                    DimensionsList.Clear();
                }

                // All saved dimension rows for the recurring entry are read once and then matched
                // per line in the loop below.
                IEnumerable<InvoiceDocDimensionsEntity> savedDimensionList = await _salesDB.GetDimensionList(RecurringName);
                ObservableCollection<InvoiceDocDimensionsEntity> observableSavedDimensionList = new ObservableCollection<InvoiceDocDimensionsEntity>(savedDimensionList);
                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    // The image count is read for each part number. IsViewImagesEnabled is
                    // overwritten on each pass, so after the loop it follows the last line's
                    // count.
                    int count = await _salesDB.GetInvImageCount(SalesEntities[i].Number);
                    SalesEntities[i].ImageCount = count;

                    IsViewImagesEnabled = count > 0;

                    // Saved dimensions are matched by position in the recalled grid, so a
                    // dimension row whose DocLineNo is 2 attaches to the third line. All
                    // matches for each line are added to its profile.
                    InvoiceDocDimensionsEntity dimension = observableSavedDimensionList.Where(x => x.DocLineNo == i).FirstOrDefault();
                    if (observableSavedDimensionList != null && observableSavedDimensionList.Count > 0 && dimension != null)
                    {
                        // The new DimensionGUID on the line is also the profile's DocGUID, which
                        // ties the profile in DimensionsList to that line.
                        SalesEntities[i].DimensionGUID = Guid.NewGuid();

                        LineDimensionProfileEntity lineDimensionProfileEntity = new LineDimensionProfileEntity();
                        lineDimensionProfileEntity.DocGUID = SalesEntities[i].DimensionGUID;
                        foreach (InvoiceDocDimensionsEntity dimensionItem in observableSavedDimensionList.Where(x => x.DocLineNo == i))
                        {
                            DimensionsEntity dimensionData = new DimensionsEntity();
                            dimensionData.LineNo = dimensionItem.DimLineNo;
                            dimensionData.ColNo = dimensionItem.DimColNo;
                            dimensionData.Value = dimensionItem.Value;
                            dimensionData.ColHeading = dimensionItem.DimColHeading;
                            dimensionData.Visible = dimensionItem.IsVisible;
                            dimensionData.AllowEditing = dimensionItem.IsAllowEditing;

                            lineDimensionProfileEntity.ProfileItems.Add(dimensionData);
                        }

                        // Lines with no matching dimension row get no profile, and their
                        // DimensionGUID is not set here.
                        DimensionsList.Add(lineDimensionProfileEntity);
                    }
                }

                // Customer settings and the VAT number are applied only after the lines are in the
                // grid.
                await RetrieveCustomerSettings();
                SetVATNumber();

                         
                string temp = string.Empty;
                // CustDesc is built from the customer's account info. Description, the two street
                // lines and suburb each end with a new line. City and province follow on one line,
                // each with two trailing spaces. Postal code and country each start a new line,
                // and empty parts are left out.
                _customerAccountInfo = await _commonAccessDB.GetCustomerAccountInfo(CustName);
                if (!string.IsNullOrEmpty(_customerAccountInfo.Description))
                {
                    temp = _customerAccountInfo.Description + Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Street1))
                {
                    temp += _customerAccountInfo.Street1 + Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Street2))
                {
                    temp += _customerAccountInfo.Street2 + Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Suburb))
                {
                    temp += _customerAccountInfo.Suburb + Environment.NewLine;
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.City))
                {
                    temp += _customerAccountInfo.City + "  ";
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Province))
                {
                    temp += _customerAccountInfo.Province + "  ";
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Postal))
                {
                    temp += Environment.NewLine + _customerAccountInfo.Postal;
                }

                if (!string.IsNullOrEmpty(_customerAccountInfo.Country))
                {
                    temp += Environment.NewLine + _customerAccountInfo.Country;
                }

                CustDesc = temp;
                // Column visibility is applied before the per-line recalculation below.
                LoadHiddenColumns();
                
                int count2 = SalesEntities.Count;
                for (int i = 0; i < count2; i++)
                {
                    // The quantity after-edit handler runs once for each recalled line in grid
                    // order, using the current serial/lot cancel flag.
                    GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(), i, _isSNLotCancelled);
                }

                // Editing and deleting are enabled, and ValidateGridAddNewIfNeeded runs before
                // CalcTotals, so the totals cover the final grid.
                SetAllowEditing(true);
                _isAllowDeleting = true;
                ValidateGridAddNewIfNeeded();
                CalcTotals();
                
                // Focus goes to the part number cell of the last grid line.
                FocusedGridCell(SalesEntities.Count - 1, SalesFieldName.Number.GetDescriptionAttribute());

                // ReCalcuateTaxObject is called once for each grid line when a
                // deserialization-error exception stopped tax objects from being read.
                if (isDeserializeException) 
                {
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        ReCalcuateTaxObject();
                    }
                }
            }
            catch (Exception ex)
            {
                // On any failure the recalled name is cleared, the error is shown and the form is
                // cleared with ClearForm(true), so no half-loaded entry stays on screen.
                RecurringName = string.Empty;
                ErrorDialog.ShowDialog(ex, false);
                await ClearForm(true);
                return;
            }

        }

        /// <summary>
        /// Method call on Sales Reserve Click.
        /// </summary>
        private async void SalesReserveMenuClick()
        {
            try
            {
                // When ClearForm(false) returns false, the reserve dialog is not opened.
                if (!await ClearForm(false))
                {
                    return;
                }

                // The reserve view model is kept in a field, so AfterSalesMenuReserveClick can
                // read its numbers and checked choice later.
                _salesReserveViewModel = new SalesReserveViewModel();
                if (EventOpenSalesReserveForm != null)
                {
                    // The subscriber's return value is not used.
                    EventOpenSalesReserveForm(_salesReserveViewModel);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Method call on Sales Reserve Click.
        /// </summary>
        public async void AfterSalesMenuReserveClick()
        {
            try
            {
                // When both next numbers are 0, nothing changes and the form is not cleared.
                if (_salesReserveViewModel.NextInvoiceNumber == 0 && _salesReserveViewModel.NextCreditNoteNumber == 0)
                {
                    return;
                }

                // Only the chosen sequence advances by one; for example, NextInvoiceNumber 120
                // becomes 121 while the credit note number stays. Every case where
                // IsCheckedInvoice is false advances the credit note number.
                if (_salesReserveViewModel.IsCheckedInvoice)
                {
                    _salesReserveViewModel.NextInvoiceNumber = _salesReserveViewModel.NextInvoiceNumber + 1;
                }
                else
                {
                    _salesReserveViewModel.NextCreditNoteNumber = _salesReserveViewModel.NextCreditNoteNumber + 1;
                }

                // The form is cleared with ClearForm(true) only after the number has been
                // advanced.
                await ClearForm(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Method call on Sales Reserve Use Click.
        /// </summary>
        private async void SalesReserveUseMenuClick()
        {
            try
            {
                // Reserved numbers are used only for invoices and returns; other types return
                // before the form is cleared.
                if (_transactionType != ARSalesType.Invoice && _transactionType != ARSalesType.Returns)
                {
                    return;
                }

                if (!await ClearForm(false))
                {
                    return;
                }

                // The view model is kept in a field, because AfterSalesMenuReserveUseClick reads
                // the selected reservation from it.
                _salesReserveUseViewModel = new SalesReserveUseViewModel();
                if (EventOpenSalesReserveUseForm != null)
                {
                    EventOpenSalesReserveUseForm(_salesReserveUseViewModel);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Method call on Sales Reserve Use Click.
        /// </summary>
        public void AfterSalesMenuReserveUseClick()
        {
            try
            {
                // With no reservation selected, the document number is left unchanged.
                if (_salesReserveUseViewModel.SelectedReservedInvoiceEntity == null)
                {
                    return;
                }

                // The reserved document ID becomes the document number, its field is shown in red
                // and _isFixDocNumber is set.
                DocNumber = _salesReserveUseViewModel.SelectedReservedInvoiceEntity.InvDocID;
                DocNumberBackground = "Red";
                _isFixDocNumber = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

    }
    #endregion
}
