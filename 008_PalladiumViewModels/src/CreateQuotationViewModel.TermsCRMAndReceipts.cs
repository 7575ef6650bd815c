/*
 * Supports the quotation screen with instalment-sale term handling, serial and lot pick results,
 * CRM and allocated-receipt counters, editing the header of a posted document, and bin lookups.
 * Most methods act only through view events (the Event... delegates), and only when a handler is
 * attached, so the view does all the dialog work. Most methods also catch exceptions and show them
 * through ErrorDialog instead of passing them up. IsISTermSelected fills the instalment fields
 * that TermsChanged relies on, and AfterPickingSerialNumber writes picks into a grid row before
 * rerunning GridAfterEdit. Several methods are async void, so callers cannot await them or see
 * their failures.
 */
#region Using Directives

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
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
using Palladium.Model;
using Palladium.Reports;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.HelperClasses;
using System.Net.Mail;
using NorreLio.Palladium.Common.Settings;
using System.Windows.Forms;
using Palladium.DataAccess.Repository.CRM;
using GrapeCity.ActiveReports.Export.Pdf.Page;

#endregion

namespace Palladium.ViewModels
{
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Methods

        /// <summary>
        /// Builds an account picker limited to ReceiptBankUnrealGl accounts in the customer's
        /// currency and passes it to the view through EventOpenAccountPickerForm; nothing happens
        /// when no handler is attached.
        /// </summary>
        private void ReceiptAccountChangeButtonClick()
        {
            try
            {
                var accountPickerViewModel = new AccountPickerViewModel(AcctToFind.ReceiptBankUnrealGl, false, false, CustomerCurrencyCode);
                if (EventOpenAccountPickerForm != null)
                {
                    EventOpenAccountPickerForm(accountPickerViewModel);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Sends the Number of the selected grid line to the price and stock check view. An empty
        /// string is sent when the grid is empty, nothing is selected, or the selected line has no
        /// number.
        /// </summary>
        public void OpenPriceStockCheck()
        {
            string docnumber = string.Empty;
            if (ProcessDocDTEntities != null && ProcessDocDTEntities.Count > 0 && SelectedProcessDocDTEntity != null)
                docnumber = SelectedProcessDocDTEntity.Number;

            if (EventOpenPriceCheck != null)
            {
                if (!string.IsNullOrEmpty(docnumber))
                    EventOpenPriceCheck(docnumber);
                else
                    EventOpenPriceCheck("");
            }
        }

        /// <summary>
        /// Works out whether the selected term is an instalment-sale term and returns that flag.
        /// _isISTerm is reset first, so a failed term lookup leaves it false and the fallback
        /// branch then clears the charge codes. For an instalment term it also stores the period,
        /// the stat-calculation day, a new RequiredDate and the customer's category defaults.
        /// </summary>
        public async Task<bool> IsISTermSelected()
        {
            _isISTerm = false;
            if (SelectedTerms == null)
                return _isISTerm;
           
                try
                {
                    // An exception here is shown and swallowed, so the method still continues and
                    // returns false.
                    _termSingleEntity = await _salesDB.GetISTerm(_selectedTerms);
                    if (_termSingleEntity != null)
                    {
                        // TermType holds a short value, so the enum is converted before comparing.
                        if (_termSingleEntity.TermType == Convert.ToInt16(TermTypeEnum.InstalmentSale))
                        {
                            _isISTerm = true;
                            _period = _termSingleEntity.ISMonths;
                            _dateStatCalc = TermSingleEntity.StatCalculated;
                            // RequiredDate is derived from the stat-calculation day; see
                            // GetFirstInstalmentDate for a worked example.
                            RequiredDate = GetFirstInstalmentDate(_dateStatCalc);

                        }
                        else
                        {
                            _isISTerm = false;
                        }
                    }
                }
                catch (Exception exceptionObj)
                {
                    ErrorDialog.ShowDialog(exceptionObj);
                }

            if (_isISTerm)
            {
                try
                {
                    // The category settings are looked up by customer name and supply the finance
                    // charge service, the tax code, and the default deposit, insurance, finance
                    // charge and arrears penalty.
                    _retrieveCategorySettings = await _salesDB.GetISCatSettings(CustomerName);
                    _finChargeService = _retrieveCategorySettings.InstallSaleFC;
                    _installSaleTaxCode = _retrieveCategorySettings.InstallSaleTaxCode;
                    _defDep = _retrieveCategorySettings.ISDefDep;
                    _defIns = _retrieveCategorySettings.ISDefIns;
                    _defFinCharge = _retrieveCategorySettings.ISDefFinChrge;
                    _arrPenCharge = _retrieveCategorySettings.ArrPenalty;
                }
                catch (Exception exceptionObj)
                {
                    ErrorDialog.ShowDialog(exceptionObj);
                }
                // IsCustTerm is async void and is not awaited, so SelectedTerms may be replaced
                // after this method has already returned.
                IsCustTerm();
            }
            else
            {
                // Only the finance charge service and the tax code are cleared here; the deposit,
                // insurance and penalty fields keep whatever values they held before.
                _finChargeService = string.Empty;
                _installSaleTaxCode = string.Empty;
            }

            return _isISTerm;

            
        }

        /// <summary>
        /// Moves to the next month when the session day is past CalDay, then uses day CalDay + 2 of
        /// that month. Example: session date on the 20th with CalDay 15 gives the 17th of the
        /// following month; session date on the 10th or the 15th gives the 17th of the same month.
        /// </summary>
        public DateTime GetFirstInstalmentDate(int CalDay)
        {
            DateTime current = mSysVariables.dteSessionDate;
            if (current.Day > CalDay)
            {
                current = current.AddMonths(1);
            }
            else
            {
                current = current.AddMonths(0);
            }
            current = new DateTime(current.Year, current.Month, CalDay + 2);
            return current;
        }

        /// <summary>
        /// Looks up the term code stored for the customer and selects it only if it is in
        /// TermsList; otherwise the selection is cleared to null.
        /// </summary>
        public async void IsCustTerm()
        {
            string storedTermCode = await _salesDB.GetDistinctTerm(CustomerName);
            SelectedTerms = TermsList.Contains(storedTermCode) ? storedTermCode : null;
        }

        /// <summary>
        /// Reacts to a term change but does nothing while IsLoadingInv is set, so loading a saved
        /// document leaves its payment settings as they are.
        /// </summary>
        public async void TermsChanged()
        {
            if (!IsLoadingInv)
            {
                if (await IsISTermSelected())
                {
                    if (!SystemVariables.PL_InterestBillingInProgress)
                    {
                        // For an instalment term, the first PaymentList entry is forced and
                        // payment selection is locked.
                        SelectedPayment = PaymentList.FirstOrDefault().Name; IsPaymentEnabled = false;
                        _isISTerm = true;
                    }
                    else
                    {
                        // While interest billing is in progress, an instalment term is still
                        // detected, but the payment stays editable and the flag is cleared.
                        _isISTerm = false;
                    }

                }
                else
                {
                    // Any term that is not an instalment term unlocks payment selection again.
                    IsPaymentEnabled = true;
                    _isISTerm = false;
                }
            }

        }


        /// <summary>
        /// Copies the picked serials or lots in SerialNumbersEntities onto grid line row. The
        /// quantity parameter is compared only in the multi-pick branch, and isDimension chooses
        /// the GridAfterEdit variant for lines that are not stock lines.
        /// </summary>
        public void AfterPickingSerialNumber(int row, decimal quantity, bool isDimension)
        {
            try
            {
                decimal selectedTotQty = 0;
                _isSNLotCancelled = false;
                // In single-serial mode, each pick with a non-zero quantity gets its own one-item
                // list; the first pick goes on row and each later pick adds a grid line first.
                if (_serialTypeData.IsDPSingleSN)
                {
                    foreach (var serial in SerialNumbersEntities)
                    {
                        if (serial.Quantity != 0)
                        {
                            selectedTotQty = serial.Quantity;
                            // A new entity and a new list are made on each pass, so the lists
                            // stored on different rows never share instances.
                            _serialNumber = new SerialNumberEntity();
                            _serialNumbers = new List<SerialNumberEntity>();

                            if (serial.LastDoc != null)
                            {
                                _serialNumber.LastDoc = serial.LastDoc;
                                _serialNumber.LastStatus = serial.LastStatus;
                            }

                            _serialNumber.SerialNumber = serial.SerialNumber;
                            _serialNumber.Location = serial.Location;
                            _serialNumber.Quantity = serial.Quantity;
                            _serialNumber.Unit = serial.Unit;
                            _serialNumber.IsExpiryDateExists = serial.IsExpiryDateExists;
                            _serialNumber.ExpiryDate = serial.ExpiryDate;
                            _serialNumber.SerialLotType = serial.SerialLotType;
                            _serialNumber.LineNumber = serial.LineNumber;
                            _serialNumber.IsDimensionExists = ProcessDocDTEntities.ElementAt(row).IsSerialDimension;
                            _serialNumber.Dimension = serial.Dimension;
                            // When this condition is false, the old serial fields are set to an
                            // empty string, zero and the current time.
                            if (!string.IsNullOrEmpty(_serialNumber.OldSerialNumber) && string.Compare(_serialNumber.SerialNumber, _serialNumber.OldSerialNumber) != 0)
                            {
                                _serialNumber.OldSerialNumber = serial.OldSerialNumber;
                                _serialNumber.OldQuantity = serial.OldQuantity;
                                _serialNumber.OldExpiryDate = serial.OldExpiryDate;
                            }
                            else
                            {
                                _serialNumber.OldSerialNumber = string.Empty;
                                _serialNumber.OldQuantity = 0;
                                _serialNumber.OldExpiryDate = DateTime.Now;
                            }

                            _serialNumber.BinId = serial.BinId;
                            _serialNumber.Bin = serial.Bin;
                            _serialNumbers.Add(_serialNumber);

                            // This is a reference comparison with the first element of
                            // SerialNumbersEntities, not a comparison of serial values.
                            if (serial == SerialNumbersEntities.FirstOrDefault())
                            {
                                ProcessDocDTEntities.ElementAt(row).UserData = _serialNumbers;
                                ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Assigned";
                                // Keeps the line's sign, so a return line stays negative. Example:
                                // UsedQty -1 with a picked quantity of 3 becomes -3.
                                ProcessDocDTEntities.ElementAt(row).UsedQty = (ProcessDocDTEntities.ElementAt(row).UsedQty < 0) ? selectedTotQty * -1 : selectedTotQty;
                            }
                            else
                            {
                                // Adds a new grid line if needed; count is then the index of the
                                // last grid line, and that line's UsedQty sign decides the sign
                                // written to Qty.
                                ValidateGridAddNewIfNeeded(false, false, false);
                                int count = ProcessDocDTEntities.Count - 1;

                                ProcessDocDTEntities.ElementAt(row).Qty = (ProcessDocDTEntities.ElementAt(count).UsedQty < 0) ? (selectedTotQty * -1) : selectedTotQty;
                                ProcessDocDTEntities.ElementAt(row).UserData = _serialNumbers;

                            }
                        }
                    }

                    // GridAfterEdit recalculates UsedQty on row only when row has a part number;
                    // the call is made once for each grid line.
                    foreach (var processdocItem in ProcessDocDTEntities)
                    {
                        if (!(string.IsNullOrEmpty(ProcessDocDTEntities.ElementAt(row).Number)))
                            GridAfterEdit("UsedQty", row, false, true, false, false, false, false, false, false, true);
                    }
                }
                else
                {
                    // In multi-pick mode, every pick goes into one list on row, and Sumqty totals
                    // their quantities.
                    decimal Sumqty = 0;
                    _serialNumbers = new List<SerialNumberEntity>();
                    foreach (var serial in SerialNumbersEntities)
                    {
                        Sumqty = Sumqty + serial.Quantity;
                        _serialNumber = new SerialNumberEntity();


                        if (serial.LastDoc != null)
                        {
                            _serialNumber.LastDoc = serial.LastDoc;
                            _serialNumber.LastStatus = serial.LastStatus;
                        }

                        _serialNumber.SerialNumber = serial.SerialNumber;
                        _serialNumber.Location = serial.Location;
                        _serialNumber.Quantity = serial.Quantity;
                        _serialNumber.Unit = serial.Unit;
                        _serialNumber.IsExpiryDateExists = serial.IsExpiryDateExists;
                        _serialNumber.ExpiryDate = serial.ExpiryDate;
                        _serialNumber.SerialLotType = serial.SerialLotType;
                        _serialNumber.LineNumber = serial.LineNumber;
                        _serialNumber.IsDimensionExists = ProcessDocDTEntities.ElementAt(row).IsSerialDimension;
                        _serialNumber.Dimension = serial.Dimension;
                        if (!string.IsNullOrEmpty(_serialNumber.OldSerialNumber) && string.Compare(_serialNumber.SerialNumber, _serialNumber.OldSerialNumber) != 0)
                        {
                            _serialNumber.OldSerialNumber = serial.OldSerialNumber;
                            _serialNumber.OldQuantity = serial.OldQuantity;
                            _serialNumber.OldExpiryDate = serial.OldExpiryDate;
                        }
                        else
                        {
                            _serialNumber.OldSerialNumber = string.Empty;
                            _serialNumber.OldQuantity = 0;
                            _serialNumber.OldExpiryDate = DateTime.Now;
                        }

                        _serialNumber.BinId = serial.BinId;
                        _serialNumber.Bin = serial.Bin;
                        _serialNumbers.Add(_serialNumber);


                    }

                    // UserData carries the pick list for the line, and SerialOrLot marks the line
                    // as assigned even when the total matches the entered quantity.
                    ProcessDocDTEntities.ElementAt(row).UserData = _serialNumbers;
                    ProcessDocDTEntities.ElementAt(row).SerialOrLot = "Assigned";

                    //If User clicks on entered quantity and closes the lot pick window, For return / negative entry qty should not convert to positive and added new line in the document
                    if (quantity != Sumqty)
                    {
                        // Example: entered quantity 5, picks totalling 3, existing UsedQty -5
                        // gives UsedQty -3.
                        ProcessDocDTEntities.ElementAt(row).UsedQty = (ProcessDocDTEntities.ElementAt(row).UsedQty < 0) ? Sumqty * -1 : Sumqty;

                        // Stock lines and dimension lines are recalculated with the fourth
                        // GridAfterEdit argument set to true; other lines pass false.
                        if (ProcessDocDTEntities.ElementAt(row).Type == (int)LineTypeEnum.Stock)
                        {

                            GridAfterEdit("UsedQty", row, false, true, false, false, false, false, false, false, true);

                        }
                        else
                        {
                            if (isDimension)
                            {
                                GridAfterEdit("UsedQty", row, false, true, false, false, false, false, false, false, true);
                            }
                            else
                            {
                                GridAfterEdit("UsedQty", row, false, false, false, false, false, false, false, false, true);
                            }
                        }
                    }
                }
                
            }
            catch (Exception exceptionObj)
            {
                ErrorDialog.ShowDialog(exceptionObj);
            }
        }

        /// <summary>
        /// Shows who entered a posted document and when. An unposted document raises
        /// InvalidUserOperationException, and missing user data raises NoDataFoundException; both
        /// are shown through ErrorDialog.
        /// </summary>
        public async void OpenUserForm()
        {
            try
            {
                if (IsPosted == false)
                    throw new InvalidUserOperationException(ExceptionMessage.UserReadExceptionMessage);

                var processdoc = await _createQuotationDB.GetWSUserData(_transactionType, DocNumber);

                if (processdoc == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.UserNotFoundMessage);
                }

                // A missing SystemDate is passed on as the default DateTime value.
                OpenUserEntered(processdoc.UserName, processdoc.SystemDate.GetValueOrDefault());
            }
            catch (Exception exceptionObj)
            {
                ErrorDialog.ShowDialog(exceptionObj);
            }
        }

        private void OpenUserEntered(string user, DateTime entryDate)
        {
            if (EventOpenUserEnteredForm != null)
            {
                EventOpenUserEnteredForm(user, entryDate);
            }
        }

        /// <summary>
        /// Opens the journal entry report, but only for Return transactions. While
        /// IsEnabledRecordButton is true, a warning is shown and nothing else runs.
        /// </summary>
        private async void ViewJournalEntryClick()
        {
            try
            {
                if (IsEnabledRecordButton)
                {
                    MessageBox.Show(ExceptionMessage.ViewJournalEntry, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    return;
                }

                if (_transactionType != WSTransactionType.Return) return;
                // The journal id is found from DocNumber. The reports built by
                // SalesFormJEReportViewModel are kept in _arJEReports so the viewer opened by the
                // event can read them.
                var id = await _createQuotationDB.GetJournalIdFromCode(DocNumber);
                var viewmodelObj = new SalesFormJEReportViewModel(id, DocumentDate, DocNumber, false, false);
                _arJEReports = viewmodelObj.arJEReports;
                if (EventOpenActiveReportViewer != null)
                {
                    EventOpenActiveReportViewer();
                }
            }
            catch (Exception exceptionObj)
            {
                ErrorDialog.ShowDialog(exceptionObj);
            }
        }

        /// <summary>
        /// The CRM button is enabled exactly when recording is not.
        /// </summary>
        public void RecordEnabled()
        {
            IsCRMEnabled = !IsRecordEnabled;
            if (IsSerialOrLotVisible)
            {
                IsSerialOrLotVisible = true;
            }
            else
            {
                IsSerialOrLotVisible = false;
            }
        }

        /// <summary>
        /// Sets the CRM button label from the customer's CRM record count. The count comes back as
        /// a string, so "0" gives "CRM" and "4" gives "CRM (4)". A blank customer name disables the
        /// button.
        /// </summary>
        private async void GetCustomerCRMdetails(string customerName)
        {
            if (string.IsNullOrWhiteSpace(customerName))
            {
                this.IsCRMEnabled = false;
                this.CRMLabel = "CRM";
                return;
            }
            else
            {
                var count = await new CRMActivityDB().GetCRMCustomerDetails(customerName);
                this.CRMLabel = (count == "0" ? "CRM" : "CRM (" + count + ")");
                this.IsCRMEnabled = true;
            }
        }

        /// <summary>
        /// Shows the allocated receipts button only for Return transactions. The label and
        /// ReceiptCount are reset before the lookup, so a lookup failure leaves them at their empty
        /// state.
        /// </summary>
        private async void GetReceiptDetails(string docnumber)
        {
            try
            {
                if (_transactionType == WSTransactionType.Return)
                {
                    this.IsVisibleReceipt = true;
                    this.IsEnabledReceipt = true;
                    this.ReceiptCount = 0;
                    this.ReceiptLabel = "Allocated Receipts";
                    var preceiptDocInfo = new ObservableCollection<DocumentViewEntity>(await new CommonAccessDB().GetPaymentDocuments(docnumber));
                    if (preceiptDocInfo != null && preceiptDocInfo.Count > 0)
                    {
                        // Example: two payment documents give the label "Allocated Receipts (2)"
                        // and ReceiptCount 2.
                        this.ReceiptLabel = (preceiptDocInfo.Count.ToString() == "0" ? "Allocated Receipts" : "Allocated Receipts (" + preceiptDocInfo.Count.ToString() + ")");
                        this.ReceiptCount = preceiptDocInfo.Count;
                    }
                }
                else
                {
                    // For other transaction types, the button is hidden and disabled and its
                    // counter is cleared.
                    this.IsVisibleReceipt = false;
                    this.IsEnabledReceipt = false;
                    this.ReceiptCount = 0;
                    this.ReceiptLabel = "Allocated Receipts";
                    return;
                }
            }
            catch (Exception exceptionObj)
            {
                ErrorDialog.ShowDialog(exceptionObj);
            }
        }

        /// <summary>
        /// Opens the document viewer for DocNumber and then recounts allocated receipts so the
        /// label reflects any change; neither step runs when no handler is attached.
        /// </summary>
        private void OpenAllocatedReceiptDocument()
        {
            try
            {
                if (EventOpenDocumentViewer != null)
                {
                    EventOpenDocumentViewer(DocNumber);
                    GetReceiptDetails(DocNumber);
                }
            }
            catch (Exception exceptionObj)
            {
                ErrorDialog.ShowDialog(exceptionObj);
            }
        }

        /// <summary>
        /// Counts the CRM records for this customer and document. CRMCount is parsed from the
        /// returned string, so a non-numeric value ends in ErrorDialog.
        /// </summary>
        private async void GetDocNumberdetailsCRMdetails(string customerName, string docnumber)
        {
            try
            {
                if (string.IsNullOrWhiteSpace(customerName))
                {
                    this.IsCRMEnabled = false;
                    this.CRMLabel = "CRM";
                    this.CRMCount = 0;
                    return;
                }
                else
                {
                    var count = await new CRMActivityDB().GetCRMCustomerByDocDetails(customerName, docnumber);
                    this.CRMLabel = (count == "0" ? "CRM" : "CRM (" + count + ")");
                    this.CRMCount = Convert.ToInt32(count);

                    // IsCRMEnabled is only ever set to true here; a zero count leaves it at its
                    // previous value.
                    if (CRMCount > 0)
                    {
                        this.IsCRMEnabled = true;
                    }
                }
            }
            catch (Exception exceptionObj)
            {
                ErrorDialog.ShowDialog(exceptionObj);
            }
        }

        /// <summary>
        /// Shows the CRM customer notes returned for the current user and customer in one message
        /// box. Before the box is shown, a CRMCustomerNoteEntitiy is inserted for each note with
        /// the user, the transaction type as module and the customer. After the user closes the
        /// box, each note is marked IsRead.
        /// </summary>
        public async void GetCRMCustomerNote()
        {
            try
            {
                if (string.IsNullOrWhiteSpace(CustomerName))
                {
                    return;
                }
                else
                {
                    var CRMActivtiyDB = new CRMActivityDB();
                    var CustomerNotelist = await CRMActivtiyDB.GetCRMActionCustomerNote(Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.UserName, CustomerName);
                    ObservableCollection<CRMActivityActionEntity> CRMActionCustomerNotelist = new ObservableCollection<CRMActivityActionEntity>(CustomerNotelist);
                    if (CRMActionCustomerNotelist != null && CRMActionCustomerNotelist.Count() > 0)
                    {
                        // Example message: the "Customer Note:" heading, a blank line, then one
                        // bullet line per note.
                        string Message = "Customer Note:" + Environment.NewLine + Environment.NewLine;
                        foreach (var action in CRMActionCustomerNotelist)
                        {
                            Message += "•  " + action.ActionDescription + Environment.NewLine;
                            CRMCustomerNoteEntitiy crmactionnoteEntity = new CRMCustomerNoteEntitiy();
                            crmactionnoteEntity.ActivityActionId = action.ActivityActionID;
                            crmactionnoteEntity.ActivityID = action.ActivityID;
                            crmactionnoteEntity.CustomerNote = action.ActionDescription;
                            crmactionnoteEntity.UserName = Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.UserName;
                            crmactionnoteEntity.PoupModule = _transactionType.ToString();
                            crmactionnoteEntity.CustomerName = CustomerName;
                            // One awaited insert is made per note; if one fails, the rest are
                            // skipped, no message is shown and no note is marked read.
                            await CRMActivtiyDB.InsertCRMActionCustomerNote(crmactionnoteEntity);
                        }

                        System.Windows.Forms.MessageBox.Show(Message, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                        // The read flags are written only after the message box returns, so a
                        // failure before this point leaves the notes unread.
                        foreach (var action in CRMActionCustomerNotelist)
                        {
                            CRMCustomerNoteEntitiy updatecrmactionnoteEntity = new CRMCustomerNoteEntitiy();
                            updatecrmactionnoteEntity.ActivityActionId = action.ActivityActionID;
                            updatecrmactionnoteEntity.ActivityID = action.ActivityID;
                            updatecrmactionnoteEntity.IsRead = true;
                            await CRMActivtiyDB.UpdateCRMActionCustomerNote(updatecrmactionnoteEntity);
                        }
                    }
                }
            }
            catch (Exception exceptionObj)
            {
                ErrorDialog.ShowDialog(exceptionObj);
            }
        }


        /// <summary>
        /// Opens the CRM form for the customer and then recounts the document's CRM records; the
        /// recount runs even when no handler is attached.
        /// </summary>
        private void OpenCRMClick()
        {
            try
            {
                if (EventOpenCRMUserProcessingForm != null)
                {
                    EventOpenCRMUserProcessingForm(CustomerName);
                }
                GetDocNumberdetailsCRMdetails(CustomerName, DocNumber);
            }
            catch (Exception exceptionObj)
            {
                ErrorDialog.ShowDialog(exceptionObj);
            }
        }


        /// <summary>
        /// Lets the user edit the reference, notes, additional info, sales person, status and
        /// technician of a posted document and saves the result. It returns without doing anything
        /// when the document is not posted or no dialog handler is attached.
        /// </summary>
        private async void DocumentInfo()
        {
            try
            {
                if (IsPosted == false)
                    return;

                if (EventOpenWorkshopDocDefChgForm == null)
                    return;

                // The dialog's lists are loaded first, so the Contains checks below can preselect
                // only values those lists offer.
                await _workshopDocRefChgViewModel.InitializeData();
                 if (_workshopDocRefChgViewModel.SalesPersonList != null && SelectedSalesPerson != null && _workshopDocRefChgViewModel.SalesPersonList.Contains(SelectedSalesPerson))
                {
                    _workshopDocRefChgViewModel.SelectedSalesPerson = SelectedSalesPerson;
                }
                if (_workshopDocRefChgViewModel.StatusList != null && SelectedStatusType != null && _workshopDocRefChgViewModel.StatusList.Contains(SelectedStatusType))
                {
                    _workshopDocRefChgViewModel.SelectedStatus = SelectedStatusType;
                }

                if (_workshopDocRefChgViewModel.TechnicianList != null && SelectedTechnician != null && _workshopDocRefChgViewModel.TechnicianList.Contains(SelectedTechnician))
                {
                    _workshopDocRefChgViewModel.SelectedTechnician = SelectedTechnician;
                }

                // SalesPersonTag holds the dialog's sales person only while a grid line is
                // selected. The copy back below therefore clears the dialog's sales person when no
                // line is selected.
                if (SelectedProcessDocDTEntity == null)
                    _workshopDocRefChgViewModel.SalesPersonTag = null;
                else
                    _workshopDocRefChgViewModel.SalesPersonTag = _workshopDocRefChgViewModel.SelectedSalesPerson;

                if (_workshopDocRefChgViewModel.SalesPersonList != null && SelectedSalesPerson != null)
                {
                    _workshopDocRefChgViewModel.SelectedSalesPerson = _workshopDocRefChgViewModel.SalesPersonTag;
                }

                _workshopDocRefChgViewModel.Reference = Reference;
                _workshopDocRefChgViewModel.AdditionalInfo = AdditionalInfo;
                // The rich edit event is raised with false before Notes is copied to the dialog,
                // and with true after the save attempt.
                if (EventGetJobInstructionDataFromRichEditControl != null)
                    EventGetJobInstructionDataFromRichEditControl(false);
                _workshopDocRefChgViewModel.Notes = Notes;

                // Reopens the dialog until the reference passes the check; if the dialog returns
                // false, nothing is saved.
                while (true)
                {
                    if (!EventOpenWorkshopDocDefChgForm(_workshopDocRefChgViewModel))
                        return;

                    // Notes is taken from the dialog after each close, before the save, so it
                    // keeps the edited text even if the save fails.
                    Notes = _workshopDocRefChgViewModel.Notes;
                    // The reference check runs only for Return transactions with a non-empty
                    // reference and a non-zero _referenceCheckEnforced.
                    if (String.IsNullOrEmpty(_workshopDocRefChgViewModel.Reference) || _referenceCheckEnforced == 0 || _transactionType != WSTransactionType.Return)
                        break;

                    try
                    {
                        // Lists other documents of this customer that use the same reference; the
                        // current DocNumber is left out of the list.
                        var alldocs = await _salesDB.GetDocumentsForReference(DocNumber, _workshopDocRefChgViewModel.Reference, CustomerName);

                        if (alldocs != null && alldocs.Count() > 0)
                        {
                            StringBuilder documentlist = new StringBuilder();
                            foreach (string s in alldocs)
                            {
                                if (DocNumber != s)
                                {
                                    documentlist.Append(s); documentlist.Append(" ");
                                }
                            }
                            if (!String.IsNullOrEmpty(Convert.ToString(documentlist)))
                            {
                                // Mode 1 asks the user: Yes accepts the reference, and No reopens
                                // the dialog. Mode 2 shows an error and always reopens it.
                                if (_referenceCheckEnforced == 1)
                                {
                                    if (MessageBox.Show(string.Format(SystemVariables.ReferenceUsedInDocumentsWarning, documentlist), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                                    {
                                        break;
                                    }
                                    continue;
                                }
                                else if (_referenceCheckEnforced == 2)
                                {
                                    MessageBox.Show(string.Format(SystemVariables.ReferenceUsedInDocumentsError, documentlist), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                                    continue;
                                }
                            }
                        }

                        // Reached when no other document uses the reference, or the mode is
                        // neither 1 nor 2.
                        break;
                    }
                    catch (Exception exceptionObj)
                    {
                        // After a lookup error, the loop shows the dialog again.
                        ErrorDialog.ShowDialog(exceptionObj);
                    }
                }

                var processData = new ProcessDocEntity()
                {
                    ReferenceNumber = _workshopDocRefChgViewModel.Reference,
                    Notes = _workshopDocRefChgViewModel.Notes,
                    SalesName = _workshopDocRefChgViewModel.SelectedSalesPerson,
                    AddInfo = _workshopDocRefChgViewModel.AdditionalInfo,
                    ProcessDocID = DocNumber,
                    StatusTypeCode = _workshopDocRefChgViewModel.SelectedStatus,
                    Technician = _workshopDocRefChgViewModel.SelectedTechnician,
                };

                try
                {
                    // The screen's header values are updated only when the database update reports
                    // success.
                    if (await _createQuotationDB.UpdateProcessDocData(processData))
                    {
                        Reference = _workshopDocRefChgViewModel.Reference;
                        Notes = _workshopDocRefChgViewModel.Notes;
                        AdditionalInfo = _workshopDocRefChgViewModel.AdditionalInfo;
                        SelectedSalesPerson = _workshopDocRefChgViewModel.SelectedSalesPerson;
                        SelectedStatusType = _workshopDocRefChgViewModel.SelectedStatus;
                        SelectedTechnician = _workshopDocRefChgViewModel.SelectedTechnician;
                    }
                }
                catch (Exception exceptionObj)
                {
                    ErrorDialog.ShowDialog(exceptionObj);
                }
                if (EventGetJobInstructionDataFromRichEditControl != null)
                    EventGetJobInstructionDataFromRichEditControl(true);

            }
            catch (Exception exceptionObj)
            {
                ErrorDialog.ShowDialog(exceptionObj);
            }
        }

        /// <summary>
        /// For Return transactions whose first grid line shows the used-quantity tooltip, asks the
        /// user to confirm the change. On No, focus moves to the Number cell of the last grid line.
        /// The grid must hold at least one line.
        /// </summary>
        public void UsedQtyChanged()
        {
            try
            {
                bool Reply;
                if (_transactionType == WSTransactionType.Return && this.ProcessDocDTEntities.ElementAt(0).IsVisibleUsedQtyTooltip)
                {
                    Reply = MessageBox.Show(SystemVariables.UsedQtyChangedMessage, SystemVariables.ApplicationProductName,
                      MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes;

                    if (!Reply)
                        FocusedGridCell(ProcessDocDTEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
                }
            }
            catch (Exception exceptionObj)
            {
                ErrorDialog.ShowDialog(exceptionObj);
            }
        }

        /// <summary>
        /// Passes true to NotesForDocumentInfo on the document info view model.
        /// </summary>
        public void SetDocumentInfoNotes()
        {
            try
            {
                _workshopDocRefChgViewModel.NotesForDocumentInfo(true);
            }
            catch (Exception exceptionObj)
            {
                ErrorDialog.ShowDialog(exceptionObj);
            }
        }

        /// <summary>
        /// Loads the bin entries for a part at a location for grid row rowId and keeps them in
        /// _listInvBinExt. Earlier entries for the same row and document id are removed first.
        /// </summary>
        public async void GetAllBinItems(string partNumber, string location, int rowId, string docId = "")
        {

            try
            {
                var itemEntity = new InvExtBinEntity
                {
                    IsAllowed = true,
                    PartNumber = partNumber,
                    LocName = location,
                    RowId = rowId,
                    DocId = docId
                };

                if (_listInvBinExt != null)
                    _listInvBinExt.RemoveAll(x => (x.RowId == rowId && x.DocId == docId));

                var binlist = await _commonAccessDB.BinExt_Search(itemEntity, string.Empty);

                _listInvBinExtTemp = new List<InvExtBinEntity>(binlist);

                // Show warning message if data not setup 
                if (ProcessDocDTEntities != null &&  ProcessDocDTEntities.Count > rowId && ProcessDocDTEntities[rowId].IsDiscountTAX == false && SystemVariables.PL_BinAllow == true && (_listInvBinExtTemp.Count == 0))
                {
                    throw new InvalidUserOperationException(string.Format(SystemVariables.BinLocNotSetup, partNumber));
                }

                foreach (var bin in _listInvBinExtTemp)
                {
                    // Each entry is stamped with rowId so the next call for that row can find and
                    // remove it.
                    bin.RowId = rowId;
                    _listInvBinExt.Add(bin);
                }
            }
            catch (Exception exceptionObj)
            {
                ErrorDialog.ShowDialog(exceptionObj);
            }
        }
        #endregion
    }
}
