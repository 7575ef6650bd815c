/*
 * Handles the quotation screen's secondary actions: split payments, picking the receipt account,
 * price and stock checks, installment-sale terms, assigning serial numbers to grid lines, showing
 * who entered a document, viewing its journal entry, editing its document info, and loading bin
 * locations. Most actions prepare a child view model or value and then raise an Event* delegate,
 * so the view opens the form and reports the result back. Errors are caught in each handler and
 * shown with ErrorDialog rather than passed on. The installment-term flow runs in order: the term
 * is looked up first, then the customer's category settings, and the outcome is kept in _isISTerm
 * for TermsChanged. Serial and bin picks are stored per grid row, in the row's UserData and in
 * _listInvBinExt.
 */
namespace Palladium.ViewModels.Workshop
{
    using NorreLio.Palladium.Common.Settings;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Threading.Tasks;
    using System.Windows.Forms;
    using DevExpress.Xpf.Grid;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository;
    using Palladium.DataAccess.Repository.AccountsReceivable;
    using Palladium.Reports;
    using Palladium.Entities;
    using Palladium.ViewModels.ControlPanel;
    using Palladium.Common.Enums;
    using Palladium.Common.Shared;
    using Palladium.Common.Helpers;
    using Palladium.DataAccess.Repository.Inventory;
    using Palladium.DataAccess.Repository.Workshop;
    using InvalidUserOperationException = Palladium.Common.Helpers.InvalidUserOperationException;
    using NoDataFoundException = Palladium.Common.Helpers.NoDataFoundException;

    /// <summary>
    /// CreateQuotationViewViewModel.
    /// </summary>
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        /// <summary>
        /// Opens the split payment form.
        /// </summary>
        private async void SplitPaymentButtonClick()
        {
            try
            {
                // The split payment view model is created once and reused, so each later click
                // reloads the same instance through LoadTheForm.
                if (this._splitPaymentsViewModel == null)
                {
                    this._splitPaymentsViewModel = new SplitPaymentsViewModel();
                }

                // The document number is what gets passed to the split form as its term code.
                string termCode = this.DocNumber;

                string customerCurrencyCode = string.Empty;
                // The customer's currency is used only when multicurrency is on and it differs
                // from the home currency. For example, with a home currency of USD and a customer
                // in EUR, the form gets EUR. With multicurrency off, it gets USD.
                if (SystemVariables.PL_MulticurrencyEnabled == true && string.Compare(this.CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0)
                {
                    customerCurrencyCode = this.CustomerCurrencyCode;
                }
                else
                {
                    customerCurrencyCode = SystemVariables.PL_HomeCurrencyCode;
                }

                bool isCODTermSelected = false;

                // SelectedTerms is a string, so Count() > 0 means it is not empty. The COD flag is
                // set only when the selected term name is one of the known COD term names.
                if (this._CODTermNames != null && this._CODTermNames.Count > 0 && this.SelectedTerms != null && this.SelectedTerms.Count() > 0)
                {
                    isCODTermSelected = this._CODTermNames.Contains(this.SelectedTerms);
                }

                // Before throwing, the payment is reset to OnAccount, so a zero-total document
                // never keeps a split payment selection. The catch below then shows the message.
                if (this.Total == decimal.Zero)
                {
                    this.SelectedPayment = OnAccount;

                    throw new InvalidUserOperationException(ExceptionMessage.SplitPaymentWithZeroTotal);
                }

                // The form's data is loaded and awaited before the form is opened, so the view
                // receives a fully populated split payment view model.
                await this._splitPaymentsViewModel.LoadTheForm((Decimal)this.Total, (bool)this.IsEnabledRecordButton, false, termCode, customerCurrencyCode, this.IsSplitPmtUsed, isCODTermSelected, "", false, false, "", false, false, false, false, false, decimal.Zero, ExchangeValue);

                // The payment switches to split only when the form reports success and the
                // document can still be recorded.
                if (this.OpenSplitPayment() && (bool)this.IsEnabledRecordButton == true)
                {
                    // If the payment list has no entry named as the split payment, the selection
                    // is set to null instead.
                    this.SelectedPayment = this.PaymentList.Any(p => p.Name == SystemVariables.SplitPayment) ? SystemVariables.SplitPayment : null;
                    this.IsSplitPmtUsed = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This method is used to open the split payment window.
        /// </summary>
        /// <returns>Indicator whether the payment was successful.</returns>
        private bool OpenSplitPayment()
        {
            // Returns false when no view has subscribed, so a missing handler counts as a
            // cancelled payment.
            return this.EventOpenSplitPaymentForm != null && this.EventOpenSplitPaymentForm(this._splitPaymentsViewModel);
        }

        /// <summary>
        /// This method used to change the receipt account.
        /// </summary>
        private void ReceiptAccountChangeButtonClick()
        {
            try
            {
                // The picker is limited to debtor accounts in the customer's currency. Whatever
                // the user picks is handled by the view through the event.
                AccountPickerViewModel accp = new AccountPickerViewModel(AcctToFind.Debtors, false, false, this.CustomerCurrencyCode, String.Empty, NorreLio.Palladium.Common.Settings.mEnums.PL_DepartmentReq.NO_ALERT_IF_EMPTY, null);

                if (this.EventOpenAccountPickerForm != null)
                {
                    this.EventOpenAccountPickerForm(accp);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// this method is used to open the price check window when the 
        /// user hits the Check Price button.
        /// </summary>
        public void OpenPriceStockCheck()
        {
            // With no lines or no selected line, the price check opens with an empty item number.
            string docNo = string.Empty;

            if (this.ProcessDocDTEntities != null && this.ProcessDocDTEntities.Count > 0 && this.SelectedProcessDocDTEntity != null)
            {
                // A selected line with no item number stops here with a warning, and the price
                // check window is not opened.
                if (string.IsNullOrEmpty(this.SelectedProcessDocDTEntity.Number))
                {
                    MessageBox.Show(SystemVariables.SelectDocumentLineMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    return;
                }

                docNo = this.SelectedProcessDocDTEntity.Number;
            }

            if (this.EventOpenPriceCheck != null)
            {
                this.EventOpenPriceCheck(docNo);
            }
        }

        /// <summary>
        /// Check whether selected term is IS or not
        /// </summary>
        public async Task<bool> IsISTermSelected()
        {
            // The flag is reset on every call, so a null term, or a failed lookup, reports the
            // term as not an installment sale.
            this._isISTerm = false;

            if (this.SelectedTerms == null)
            {
                return this._isISTerm;
            }

            try
            {
                // ConfigureAwait(true) resumes on the captured context, which is needed because
                // the code after it sets bound properties such as RequiredDate.
                this._termSingleEntity = await this._salesDB.GetISTerm(this._selectedTerms).ConfigureAwait(true);

                // Only a term whose TermType equals the InstallmentSale enum value counts. A null
                // result from GetISTerm is treated as a normal term.
                if (this._termSingleEntity != null && this._termSingleEntity.TermType == Convert.ToInt16(TermTypeEnum.InstallmentSale))
                {
                    this._isISTerm = true;

                    this._period = this._termSingleEntity.ISMonths;
                    this._dateStatCalc = this.TermSingleEntity.StatCalculated;
                    // The installment period and the statement calculation day come from the term.
                    // The day is then turned into the required date of the first instalment.
                    this.RequiredDate = this.GetFirstInstalmentDate(this._dateStatCalc);
                }
                else
                {
                    this._isISTerm = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            // Category settings are fetched only for installment terms. For any other term, the
            // finance charge service and tax code are cleared so stale values are not kept.
            if (this._isISTerm)
            {
                try
                {
                    // The installment defaults for finance charge, tax code, deposit, instalments
                    // and arrears penalty come from the customer's category settings.
                    this._retrieveCategorySettings = await this._salesDB.GetISCatSettings(this.CustomerName).ConfigureAwait(true);
                    this._finChargeService = this._retrieveCategorySettings.InstallSaleFC;
                    this._installSaleTaxCode = this._retrieveCategorySettings.InstallSaleTaxCode;
                    this._defDep = this._retrieveCategorySettings.ISDefDep;
                    this._defIns = this._retrieveCategorySettings.ISDefIns;
                    this._defFinCharge = this._retrieveCategorySettings.ISDefFinChrge;
                    this._arrPenCharge = this._retrieveCategorySettings.ArrPenalty;
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }

                // Once the settings are loaded, the term selection is re-synced with the
                // customer's own term.
                this.IsCustTerm();
            }
            else
            {
                this._finChargeService = string.Empty;
                this._installSaleTaxCode = string.Empty;
            }

            return this._isISTerm;
        }

        /// <summary>
        /// Gets the date for the first installment
        /// </summary>
        /// <param name="CalDay">calendar date</param>
        /// <returns>gets first installment date</returns>
        public DateTime GetFirstInstalmentDate(Int32 CalDay)
        {
            // The first instalment falls in the current month when the session date has not yet
            // passed the calculation day, and otherwise in the next month. For example, with a
            // session date of 20 March and a day of 15, 20 > 15 gives 17 April. With a session
            // date of 10 March, it gives 17 March.
            DateTime initialDate = mSysVariables.dteSessionDate;
            if (initialDate.Day > CalDay)
            {
                initialDate = initialDate.AddMonths(1);
            }
            else
            {
                initialDate = initialDate.AddMonths(0);
            }

            initialDate = new DateTime(initialDate.Year, initialDate.Month, CalDay + 2);
            return initialDate;
        }

        /// <summary>
        /// Method to select customer term automatically
        /// </summary>
        public async void IsCustTerm()
        {
            // The customer's term is selected only if it appears in TermsList. Otherwise the
            // selection is cleared to null.
            string custTerm = await this._salesDB.GetDistinctTerm(this.CustomerName);

            this.SelectedTerms = this.TermsList.Contains(custTerm) ? custTerm : null;
        }

        /// <summary>
        /// Upon Selecting the terms.
        /// </summary>
        public async void TermsChanged()
        {
            // Term changes are ignored while an invoice is loading, so loading a saved document
            // does not overwrite its payment.
            if (!IsLoadingInv)
            {
                if (await this.IsISTermSelected())
                {

                    // For an installment term, the payment is forced to the first entry of
                    // PaymentList and locked, except while interest billing is in progress. In
                    // that case the term is not treated as an installment sale.
                    if (!SystemVariables.PL_InterestBillingInProgress)
                    {
                        SelectedPayment = PaymentList.FirstOrDefault().Name;
                        this.IsPaymentEnabled = false;
                        this._isISTerm = true;
                    }
                    else
                    {
                        this._isISTerm = false;
                    }
                }
                else
                {
                    // Any non-installment term unlocks payment selection again.
                    this.IsPaymentEnabled = true;
                    this._isISTerm = false;
                }
            }
        }

        /// <summary>
        /// Method to execute after picking serial number.
        /// </summary>
        /// <param name="row">grid row number.</param>
        /// <param name="quantity">quantity of the item.</param>
        /// <param name="isDimension">indicator whether the item has dimensions.</param>
        public void AfterPickingSerialNumber(int row, decimal quantity, bool isDimension)
        {
            try
            {
                decimal newQuanSerNumber = decimal.Zero;
                // Each call marks the serial or lot pick as not cancelled before the picked
                // entries are applied.
                this._isSNLotCancelled = false;

                // There are two modes. In single-serial mode, each non-zero pick gets its own
                // one-entry list. Otherwise, all picks are gathered into one list on the given
                // row.
                if (this._serialTypeData.IsDPSingleSN)
                {
                    foreach (SerialNumberEntity snItem in this.SerialNumbersEntities)
                    {
                        // Entries with zero quantity are skipped in single-serial mode.
                        if (snItem.Quantity != decimal.Zero)
                        {
                            newQuanSerNumber = snItem.Quantity;

                            this._serialNumber = new SerialNumberEntity();
                            this._serialNumbers = new List<SerialNumberEntity>();

                            // LastDoc and LastStatus are copied only when the pick has a last
                            // document.
                            if (snItem.LastDoc != null)
                            {
                                this._serialNumber.LastDoc = snItem.LastDoc;
                                this._serialNumber.LastStatus = snItem.LastStatus;
                            }

                            this._serialNumber.SerialNumber = snItem.SerialNumber;
                            this._serialNumber.Location = snItem.Location;
                            this._serialNumber.Quantity = snItem.Quantity;
                            this._serialNumber.Unit = snItem.Unit;
                            this._serialNumber.IsExpiryDateExists = snItem.IsExpiryDateExists;
                            this._serialNumber.ExpiryDate = snItem.ExpiryDate;
                            this._serialNumber.SerialLotType = snItem.SerialLotType;
                            this._serialNumber.LineNumber = snItem.LineNumber;
                            // The dimension flag comes from the grid line, not from the picked
                            // entry.
                            this._serialNumber.IsDimensionExists = this.ProcessDocDTEntities.ElementAt(row).IsSerialDimension;
                            this._serialNumber.Dimension = snItem.Dimension;

                            if (!string.IsNullOrEmpty(this._serialNumber.OldSerialNumber) && string.Compare(this._serialNumber.SerialNumber, this._serialNumber.OldSerialNumber) != 0)
                            {
                                this._serialNumber.OldSerialNumber = snItem.OldSerialNumber;
                                this._serialNumber.OldQuantity = snItem.OldQuantity;
                                this._serialNumber.OldExpiryDate = snItem.OldExpiryDate;
                            }
                            else
                            {
                                this._serialNumber.OldSerialNumber = string.Empty;
                                this._serialNumber.OldQuantity = decimal.Zero;
                                this._serialNumber.OldExpiryDate = DateTime.Now;
                            }

                            this._serialNumber.BinId = snItem.BinId;
                            this._serialNumber.Bin = snItem.Bin;

                            this._serialNumbers.Add(this._serialNumber);

                            // The first picked entry is attached to the given row, which is marked
                            // as assigned. Its used quantity keeps the line's sign: a line with
                            // UsedQty -1 and a pick of 2 becomes -2.
                            if (snItem == this.SerialNumbersEntities.FirstOrDefault())
                            {
                                this.ProcessDocDTEntities.ElementAt(row).UserData = this._serialNumbers;
                                this.ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Assigned";
                                this.ProcessDocDTEntities.ElementAt(row).UsedQty = this.ProcessDocDTEntities.ElementAt(row).UsedQty < decimal.Zero ? (newQuanSerNumber * decimal.MinusOne) : newQuanSerNumber;
                            }
                            else
                            {
                                this.ValidateGridAddNewIfNeeded();

                                int lastRow = this.ProcessDocDTEntities.Count - 1;

                                SalesEntity salesEntity = this.ProcessDocDTEntities.ElementAt(lastRow);
                                this.ProcessDocDTEntities.ElementAt(row).Qty = this.ProcessDocDTEntities.ElementAt(lastRow).UsedQty < decimal.Zero ? (newQuanSerNumber * decimal.MinusOne) : newQuanSerNumber;
                                this.ProcessDocDTEntities.ElementAt(row).UserData = this._serialNumbers;
                            }
                        }
                    }

                    foreach (SalesEntity item in this.ProcessDocDTEntities)
                    {
                        if (!string.IsNullOrEmpty(this.ProcessDocDTEntities.ElementAt(row).Number))
                        {
                            this.GridAfterEdit("UsedQty", row, false, true);
                        }
                    }
                }
                else
                {
                    // In multi-entry mode, the picked quantities are summed while every pick is
                    // copied into one list.
                    decimal selectedQuanSerNumber = decimal.Zero;
                    this._serialNumbers = new List<SerialNumberEntity>();
                    foreach (SerialNumberEntity snItem in this.SerialNumbersEntities)
                    {
                        selectedQuanSerNumber = selectedQuanSerNumber + snItem.Quantity;

                        this._serialNumber = new SerialNumberEntity();

                        if (snItem.LastDoc != null)
                        {
                            this._serialNumber.LastDoc = snItem.LastDoc;
                            this._serialNumber.LastStatus = snItem.LastStatus;
                        }

                        this._serialNumber.SerialNumber = snItem.SerialNumber;
                        this._serialNumber.Location = snItem.Location;
                        this._serialNumber.Quantity = snItem.Quantity;
                        this._serialNumber.Unit = snItem.Unit;
                        this._serialNumber.IsExpiryDateExists = snItem.IsExpiryDateExists;
                        this._serialNumber.ExpiryDate = snItem.ExpiryDate;
                        this._serialNumber.SerialLotType = snItem.SerialLotType;
                        this._serialNumber.LineNumber = snItem.LineNumber;
                        this._serialNumber.IsDimensionExists = this.ProcessDocDTEntities.ElementAt(row).IsSerialDimension;
                        this._serialNumber.Dimension = snItem.Dimension;

                        if (!string.IsNullOrEmpty(this._serialNumber.OldSerialNumber) && string.Compare(this._serialNumber.SerialNumber, this._serialNumber.OldSerialNumber) != 0)
                        {
                            this._serialNumber.OldSerialNumber = snItem.OldSerialNumber;
                            this._serialNumber.OldQuantity = snItem.OldQuantity;
                            this._serialNumber.OldExpiryDate = snItem.OldExpiryDate;
                        }
                        else
                        {
                            this._serialNumber.OldSerialNumber = string.Empty;
                            this._serialNumber.OldQuantity = decimal.Zero;
                            this._serialNumber.OldExpiryDate = DateTime.Now;
                        }

                        this._serialNumber.BinId = snItem.BinId;
                        this._serialNumber.Bin = snItem.Bin;

                        this._serialNumbers.Add(this._serialNumber);
                    }

                    // The whole list is attached to the row and the row is marked as assigned,
                    // whether or not the total matches the requested quantity.
                    this.ProcessDocDTEntities.ElementAt(row).UserData = this._serialNumbers;
                    this.ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Assigned";

                    // The used quantity is rewritten only when the picked total differs from the
                    // requested one. For example, a request for 5 with picks of 2 and 1 sets
                    // UsedQty to 3, or to -3 on a negative line, and then reruns the grid edit
                    // logic.
                    if (quantity != selectedQuanSerNumber)
                    {
                        this.ProcessDocDTEntities.ElementAt(row).UsedQty = this.ProcessDocDTEntities.ElementAt(row).UsedQty < decimal.Zero ? (selectedQuanSerNumber * decimal.MinusOne) : selectedQuanSerNumber;

                        // Lines of type 1, and dimension items, rerun the edit with the last flag
                        // set to true. All other lines pass false.
                        if (this.ProcessDocDTEntities.ElementAt(row).Type == 1)
                        {
                            this.GridAfterEdit("UsedQty", row, false, true);
                        }
                        else if (isDimension)
                        {
                            this.GridAfterEdit("UsedQty", row, false, true);
                        }
                        else
                        {
                            this.GridAfterEdit("UsedQty", row, false, false);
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
        /// OpenUserForm.
        /// </summary>
        public async void OpenUserForm()
        {
            try
            {
                // User details are read only for posted documents. Unposted ones stop with a user
                // message.
                if (this.IsPosted == false)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);
                }

                // The entering user is looked up by transaction type and document number. A null
                // result is reported as no data found.
                ProcessDocEntity processDocEntity = await this._createQuotationDB.GetWSUserData(this._transactionType, this.DocNumber);

                if (processDocEntity == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                }

                // A missing system date is passed on as the default DateTime value.
                this.OpenUserEntered(processDocEntity.UserName, processDocEntity.SystemDate.GetValueOrDefault());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// This method is used to show the user entered form.
        /// </summary>
        /// <param name="user">User name of the creator.</param>
        /// <param name="entryDate">Date entery of the user created the document.</param>
        private void OpenUserEntered(string user, DateTime entryDate)
        {
            if (this.EventOpenUserEnteredForm != null)
            {
                this.EventOpenUserEnteredForm(user, entryDate);
            }
        }

        /// <summary>
        /// ViewJournalEntryClick.
        /// </summary>
        private async void ViewJournalEntryClick()
        {
            try
            {
                // The journal cannot be viewed while the document can still be recorded, so the
                // user is warned and nothing else happens.
                if (IsEnabledRecordButton)
                {
                    MessageBox.Show(ExceptionMessage.ViewJournalEntry, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    return;
                }

                // Only invoices have a journal here. For other transaction types, the click does
                // nothing.
                if (this._transactionType == WSTransactionType.Invoice)
                {
                    long journalId = await this._createQuotationDB.GetJournalIdFromCode(this.DocNumber);

                    // The report view model builds the journal reports for the journal found by
                    // document number. They are stored in _arJEReports for the viewer that the
                    // event opens.
                    SalesFormJEReportViewModel sfj = new SalesFormJEReportViewModel(journalId, this.DocumentDate, this.DocNumber, false, false);

                    this._arJEReports = sfj.arJEReports;

                    if (this.EventOpenActiveReportViewer != null)
                    {
                        this.EventOpenActiveReportViewer();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// RecordEnabled
        /// </summary>
        public void RecordEnabled()
        {
            if (!this.IsSerialOrLotVisible)
            {
                this.IsSerialOrLotVisible = false;
            }
            else
            {
                this.IsSerialOrLotVisible = true;
            }
        }

        /// <summary>
        /// To load the Doc Info grid.
        /// </summary>
        private async void DocumentInfo()
        {
            try
            {
                // Document info can be changed only on posted documents, and only when a view has
                // subscribed to open the form. Otherwise the click is ignored.
                if (this.IsPosted == false)
                {
                    return;
                }

                if (this.EventOpenWorkshopDocDefChgForm == null)
                {
                    return;
                }

                // The dialog's lists are loaded first, so the current salesperson, status and
                // technician can be preselected only if they appear in those lists.
                await this._workshopDocRefChgViewModel.InitializeData();

                if (this._workshopDocRefChgViewModel.SalesPersonList != null && this.SelectedSalesPerson != null && this._workshopDocRefChgViewModel.SalesPersonList.Contains(this.SelectedSalesPerson))
                {
                    this._workshopDocRefChgViewModel.SelectedSalesPerson = this.SelectedSalesPerson;
                }

                if (this._workshopDocRefChgViewModel.StatusList != null && this.SelectedStatusType != null && this._workshopDocRefChgViewModel.StatusList.Contains(this.SelectedStatusType))
                {
                    this._workshopDocRefChgViewModel.SelectedStatus = this.SelectedStatusType;
                }

                if (this._workshopDocRefChgViewModel.TechnicianList != null && this.SelectedTechnician != null && this._workshopDocRefChgViewModel.TechnicianList.Contains(this.SelectedTechnician))
                {
                    this._workshopDocRefChgViewModel.SelectedTechnician = this.SelectedTechnician;
                }

                // With no grid line selected the tag is null. Because the step below copies the
                // tag back into the selected salesperson, the dialog then opens with no
                // salesperson selected.
                if (this.SelectedProcessDocDTEntity == null)
                {
                    this._workshopDocRefChgViewModel.SalesPersonTag = null;
                }
                else
                {
                    this._workshopDocRefChgViewModel.SalesPersonTag = this._workshopDocRefChgViewModel.SelectedSalesPerson;
                }

                if (this._workshopDocRefChgViewModel.SalesPersonList != null && this.SelectedSalesPerson != null)
                {
                    this._workshopDocRefChgViewModel.SelectedSalesPerson = this._workshopDocRefChgViewModel.SalesPersonTag;
                }

                this._workshopDocRefChgViewModel.Reference = this.Reference;
                this._workshopDocRefChgViewModel.AdditionalInfo = this.AdditionalInfo;

                // The job instruction handler is raised with false before Notes is copied into the
                // dialog, and with true again after the save attempt.
                if (this.EventGetJobInstructionDataFromRichEditControl != null)
                {
                    this.EventGetJobInstructionDataFromRichEditControl(false);
                }

                this._workshopDocRefChgViewModel.Notes = this.Notes;

                // A false return from the form means it was cancelled, so nothing is saved or
                // changed.
                if (!this.EventOpenWorkshopDocDefChgForm(this._workshopDocRefChgViewModel))
                {
                    return;
                }

                // The edited notes are copied back even if the database update fails later.
                this.Notes = this._workshopDocRefChgViewModel.Notes;
                ProcessDocEntity ProcessDoc = new ProcessDocEntity
                {
                    ReferenceNumber = this._workshopDocRefChgViewModel.Reference,
                    Notes = this._workshopDocRefChgViewModel.Notes,
                    SalesName = this._workshopDocRefChgViewModel.SelectedSalesPerson,
                    AddInfo = this._workshopDocRefChgViewModel.AdditionalInfo,
                    ProcessDocID = this.DocNumber,
                    StatusTypeCode = this._workshopDocRefChgViewModel.SelectedStatus,
                    Technician = this._workshopDocRefChgViewModel.SelectedTechnician
                };

                try
                {
                    // The screen's fields take the edited values only when UpdateProcessDocData
                    // reports success. The inner catch keeps a failed save from skipping the job
                    // instruction handler below.
                    if (await this._createQuotationDB.UpdateProcessDocData(ProcessDoc))
                    {
                        //resetting workshop Docinfo component fields
                        this.Reference = this._workshopDocRefChgViewModel.Reference;
                        this.Notes = this._workshopDocRefChgViewModel.Notes;
                        this.AdditionalInfo = this._workshopDocRefChgViewModel.AdditionalInfo;
                        this.SelectedSalesPerson = this._workshopDocRefChgViewModel.SelectedSalesPerson;
                        this.SelectedStatusType = this._workshopDocRefChgViewModel.SelectedStatus;
                        this.SelectedTechnician = this._workshopDocRefChgViewModel.SelectedTechnician;
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }

                if (this.EventGetJobInstructionDataFromRichEditControl != null)
                {
                    this.EventGetJobInstructionDataFromRichEditControl(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Sets the notes for the document info.
        /// </summary>
        public void SetDocumentInfoNotes()
        {
            try
            {
                // The document info view model is asked to set its notes, with the argument true.
                this._workshopDocRefChgViewModel.NotesForDocumentInfo(true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Method to handle a change of the used quantity.
        /// </summary>
        public void UsedQtyChanged()
        {
            try
            {
                // The check applies only to invoices, and it reads the tooltip flag from the first
                // grid line only.
                if (this._transactionType == WSTransactionType.Invoice)
                {
                    if (this.ProcessDocDTEntities.ElementAt(0).IsVisibleUsedQtyTooltip)
                    {
                        // If the user does not confirm the change, focus goes to the Number
                        // column, whose name is read from the enum's description attribute.
                        if (MessageBox.Show(SystemVariables.UsedQtyChangedMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                        {
                            this.FocusedGridCell(this.ProcessDocDTEntities.Count + 1, SalesFieldName.Number.GetDescriptionAttribute(true));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #region BIN
        /// <summary>
        /// Method to get all bin items.
        /// </summary>
        /// <param name="partNumber">part number of the item.</param>
        /// <param name="location">location of the item.</param>
        /// <param name="rowId">grid row id.</param>
        /// <param name="docId">document id.</param>
        public async void GetAllBinItems(string partNumber, string location, int rowId, string docId = "")
        {
            try
            {
                // The search criteria carry the part, location, grid row and document. IsAllowed
                // is always set to true.
                InvExtBinEntity inventExtBin = new InvExtBinEntity();
                inventExtBin.IsAllowed = true;
                inventExtBin.PartNumber = partNumber;
                inventExtBin.LocName = location;
                inventExtBin.RowId = rowId;
                inventExtBin.DocId = docId;

                // Earlier bin results for the same row and document are removed first, so a
                // repeated lookup replaces the cached entries instead of adding duplicates.
                if (_listInvBinExt != null)
                {
                    this._listInvBinExt.RemoveAll(x => x.RowId == rowId && x.DocId == docId);
                }

                IEnumerable<InvExtBinEntity> binEntity = await this._commonAccessDB.BinExt_Search(inventExtBin);
                this._listInvBinExtTemp = new List<InvExtBinEntity>(binEntity);


                // When bins are enabled and the search finds none, the part's missing bin setup is
                // reported, and nothing is added to the cache.
                if (SystemVariables.PL_BinAllow && this._listInvBinExtTemp.Count == 0)
                {
                    throw new InvalidUserOperationException(string.Format(SystemVariables.BinLocNotSetup, partNumber));
                }

                // Each result is tagged with the grid row before it is cached, so it can be
                // matched and removed by row on the next lookup.
                foreach (InvExtBinEntity item in this._listInvBinExtTemp)
                {
                    item.RowId = rowId;
                    this._listInvBinExt.Add(item);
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
