/*
 * Records a sales document of any type (standard sale, credit note, order, quotation or delivery
 * advice). The path starts when the customer is selected and moves through the pre-record checks
 * and the type-specific processing to the post-record steps. SetCustomer sets _isISTerm and
 * applies the credit-hold rules. LoadPaymentPlan checks instalment totals, opens the payment plan
 * through an event, may add a finance charge line, and then hands off to ProcessRecord, which
 * picks the processing routine by _transactionType. RecordInvoice adds tender-type and cashbook
 * handling for standard sales, and AfterProcessInvoice runs profit centers, project allocation,
 * printing, SMS, clearing and parcels in a fixed order. The methods share _transactionType,
 * _isISTerm, _recordTag and the SalesEntities grid, so SetCustomer must run before LoadPaymentPlan
 * reads the term flag.
 */
namespace Palladium.ViewModels.AccountsReceivable
{
    using Newtonsoft.Json;
    using Palladium.Common;
    using Palladium.Common.Enums;
    using Palladium.Common.Helpers;
    using Palladium.Common.Shared;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository;
    using Palladium.DataAccess.Repository.AccountsReceivable;
    using Palladium.Entities;
    using Palladium.ViewModels.HelperClasses;
    using Palladium.ViewModels.Warehouse;
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.Data;
    using System.Linq;
    using System.Threading.Tasks;
    using System.Windows.Forms;

    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Functions
        /// <summary>
        /// Loads customer settings and then applies the gates that can reject the customer. An
        /// instalment term is rejected on a standard sale or credit note unless required fields are
        /// skipped. A credit hold is rejected on any type other than quotation, delivery advice,
        /// credit note or order. A rejection shows an error, clears the form and returns before
        /// account info is loaded. A hold on a quotation or order only shows an information message
        /// and the method continues.
        /// </summary>
        public async Task SetCustomer(bool loadCombosButDontSet, bool ignoreHold = false)
        {
            await RetrieveCustomerSettings(loadCombosButDontSet);

            // Clearing the flag here skips every credit-hold branch below, including the quotation
            // and order information messages.
            if (ignoreHold)
                _isCreditHold = false;

            // Kept in a field because LoadPaymentPlan, ProcessRecord and RecordInvoice read it
            // later to decide on the payment plan and on removing the finance charge row.
            _isISTerm = await IsISTermSelected();

            if (_transactionType == Palladium.Common.Enums.ARSalesType.StandardSale || _transactionType == Palladium.Common.Enums.ARSalesType.CreditNote)
            {
                if (_isISTerm && !_isSkipRequiredFields)
                {
                    // The exception is thrown and caught at once so the message goes through
                    // ErrorDialog. ClearForm(true, true) then drops the customer, and the return
                    // keeps account info from loading.
                    try
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.InstalmentSalesMessage);
                    }
                    catch (Exception e)
                    {
                        ErrorDialog.ShowDialog(e, false);
                        await ClearForm(true, true);
                        return;
                    }
                }
            }

            // For example, a hold on a StandardSale gives an error and clears the form. A hold on
            // a DeliveryAdvice or CreditNote falls through every branch without a message. A hold
            // on a Quotation or Order shows a message and carries on.
            if (_isCreditHold && (_transactionType != Palladium.Common.Enums.ARSalesType.Quotation && _transactionType != Palladium.Common.Enums.ARSalesType.DeliveryAdvice
                                  && _transactionType != Palladium.Common.Enums.ARSalesType.CreditNote && _transactionType != Palladium.Common.Enums.ARSalesType.Order))
            {
                try
                {
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.CustomerCreditHoldMessage, SystemVariables.PL_NameCustomer));
                }
                catch (Exception e)
                {
                    ErrorDialog.ShowDialog(e, false);
                    await ClearForm(true, true);
                    return;
                }
            }
            else if (_isCreditHold && _transactionType == Palladium.Common.Enums.ARSalesType.Quotation)
            {
                MessageBox.Show(string.Format(ExceptionMessage.CustomerQuotationStatusMessage, SystemVariables.PL_NameCustomer),
                    SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }
            else if (_isCreditHold && _transactionType == Palladium.Common.Enums.ARSalesType.Order)
            {
                MessageBox.Show(string.Format(ExceptionMessage.CustomerOrderStatusMessage, SystemVariables.PL_NameCustomer),
                    SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            }

            // Without a customer name there is no account to look up, so account info retrieval is
            // skipped.
            if (String.IsNullOrEmpty(CustName))
            {
                return;
            }

            RetrieveCustomerAccountInfo();
        }
        /// <summary>
        /// Runs the checks before recording and returns false when the record must stop: a zero
        /// instalment total, a negative instalment total on anything but a credit note, a cancelled
        /// or failed payment plan, or a declined zero-price warning. Most of these paths also clear
        /// _recordTag. Only when an instalment term is set does it validate the total and, for new
        /// standard sales, orders and quotations, open the payment plan form.
        /// </summary>
        private async Task<bool> LoadPaymentPlan()
        {
            // -1 means no finance charge line was written. The removal code in ProcessRecord and
            // RecordInvoice only acts when the index is 0 or above.
            int isFinChrgeRow = -1;
            if (_isISTerm)
            {
                try
                {
                    // Before rejecting a zero total, the payment is reset to the OnAccount entry,
                    // or to null when the list has no such entry.
                    if (Total == 0)
                    {
                        var selPayment = PaymentList.Where(p =>
                        {
                            return p.Name == OnAccount;
                        }).FirstOrDefault();
                        SelectedPayment = selPayment == null ? null : selPayment.Name;

                        throw new InvalidUserOperationException(ExceptionMessage.InstallmentSaleWithZeroTotal);
                    }

                    // A negative total passes only for credit notes. For example, Total -50 on a
                    // credit note continues, while Total -50 on an order is rejected.
                    if (Total < 0 && _transactionType != Palladium.Common.Enums.ARSalesType.CreditNote) // 'Not CN
                    {
                        var selPayment = PaymentList.Where(p =>
                        {
                            return p.Name == OnAccount;
                        }).FirstOrDefault();
                        SelectedPayment = selPayment == null ? null : selPayment.Name;

                        throw new InvalidUserOperationException(ExceptionMessage.InstallmentSaleWithNegativeTotal);
                    }
                }
                catch (Exception e)
                {
                    // Both rejections end here: the dialog is shown, the tag is cleared and the
                    // record stops.
                    ErrorDialog.ShowDialog(e, false);
                    _recordTag = string.Empty;
                    return false;
                }
                //getting duedate from first installment
                if (_transactionType == Palladium.Common.Enums.ARSalesType.StandardSale)
                {
                    try
                    {
                        // The first instalment is looked up by the quote number when converting a
                        // quote and by the sales order number otherwise. Any lookup or date
                        // conversion failure is swallowed and _dueDate keeps its previous value.
                        var strrr = await _salesDB.GetFirstInstallmentDate(IsQuoteToInvoice ? _existingQuoteNumber : _existingSoNumber);
                        _dueDate = Convert.ToDateTime(strrr);
                    }
                    catch { }
                }
                if (_transactionType == Palladium.Common.Enums.ARSalesType.StandardSale || _transactionType == Palladium.Common.Enums.ARSalesType.Order
                     || _transactionType == Palladium.Common.Enums.ARSalesType.Quotation)
                {
                    // The plan form opens only for new documents, not for sales order, quote or
                    // delivery advice conversions. For a standard sale those conversions keep the
                    // due date from the lookup above.
                    if (!IsSoToInvoice && !IsQuoteToInvoice)
                    {
                        if (!IsConvertingDA)//Delivery Advice
                        {
                            try
                            {
                                // Earlier finance charge lines are stripped and totals are
                                // recalculated first. This keeps the Total passed to the plan free
                                // of a charge from an earlier attempt, so recording again does not
                                // stack a second charge.
                                await RemoveHPFinanceCharge();

                                CalcTotals(true);

                                // When no handler is attached, no plan is shown and the record
                                // goes on with isFinChrgeRow still -1.
                                if (EventOpenPaymentPlanForm != null)
                                {
                                    #region Creating Datatable for Details
                                    // Snapshot of the grid lines handed to the plan form. The COGS
                                    // column is filled from SellFromStock.
                                    DataTable dtblSalesDetails = new DataTable();
                                    dtblSalesDetails.Columns.Add("Code", typeof(string));
                                    dtblSalesDetails.Columns.Add("Description", typeof(string));
                                    dtblSalesDetails.Columns.Add("Quantity", typeof(int));
                                    dtblSalesDetails.Columns.Add("Unit", typeof(string));
                                    dtblSalesDetails.Columns.Add("Price", typeof(decimal));
                                    dtblSalesDetails.Columns.Add("Tax", typeof(decimal));
                                    dtblSalesDetails.Columns.Add("Amount", typeof(decimal));
                                    dtblSalesDetails.Columns.Add("Discount", typeof(decimal));
                                    dtblSalesDetails.Columns.Add("COGS", typeof(decimal));

                                    foreach (var sale in SalesEntities)
                                    {
                                        DataRow drRow = dtblSalesDetails.NewRow();

                                        drRow["Code"] = sale.Number;
                                        drRow["Description"] = sale.Description;
                                        drRow["Quantity"] = sale.Qty;
                                        drRow["Unit"] = sale.Unit;
                                        drRow["Price"] = sale.Price;
                                        drRow["Tax"] = sale.Tax;
                                        drRow["Amount"] = sale.Amount;
                                        drRow["Discount"] = sale.Discount;
                                        drRow["COGS"] = sale.SellFromStock;
                                        dtblSalesDetails.Rows.Add(drRow);
                                    }
                                    #endregion Creating Datatable for Details

                                    bool multiCurrency = false;
                                    decimal exchRate = 1;
                                    // The rate stays 1 unless multicurrency is enabled and the
                                    // customer currency differs from the home currency. In that
                                    // case ExchangeValue is used and the multicurrency flag is
                                    // passed on.
                                    if (SystemVariables.PL_MulticurrencyEnabled && (string.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0))
                                    {
                                        multiCurrency = true;
                                        exchRate = ExchangeValue;
                                    }

                                    _paymentPlanViewModel = new PaymentPlanViewModel();

                                    // Only a quotation sets this flag. Standard sales and orders
                                    // reaching this point leave it at its default.
                                    if (_transactionType == Palladium.Common.Enums.ARSalesType.Quotation)
                                    {
                                        _paymentPlanViewModel.isSalesQuote = true;
                                    }

                                    // The plan is set up in this order: grid details and totals,
                                    // then term settings, then category defaults (deposit,
                                    // insurance, finance charge, tax code), then header values for
                                    // its report.
                                    _paymentPlanViewModel.LoadTheForm(dtblSalesDetails, _paymentPlanDepositViewModel, Total, multiCurrency, CustomerCurrencyCode, exchRate);
                                    _paymentPlanViewModel.SetTermParameters(_period, _dateStatCalc);
                                    _paymentPlanViewModel.SetCategoryParameters(_defDep, _defIns, _defFinCharge, _installSaleTaxCode);
                                    _paymentPlanViewModel.SetReportParameters(CustDesc, ShipDescription, DocNumber, DocumentDate, Reference, CustName, VATNoText, SelectedSalesPerson);

                                    // Cancelling the plan form stops the record without writing a
                                    // finance charge line.
                                    if (!EventOpenPaymentPlanForm(_paymentPlanViewModel))
                                    {
                                        _recordTag = string.Empty;
                                        return false;
                                    }

                                    // After acceptance the due date comes from the plan's first
                                    // instalment and ISSaleValue from its contract value. The
                                    // plan's finance charge is written as a new grid line using
                                    // the _finChargeService part, and its row index is kept so it
                                    // can be removed if posting does not happen.
                                    _dueDate = _paymentPlanViewModel.GetFirstInstallmentDate();
                                    ISSaleValue = _paymentPlanViewModel.TotalContractVal();
                                    isFinChrgeRow = WriteISFinChrgeEntry(_finChargeService, _paymentPlanViewModel.FinanceCharge(), NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate);
                                }
                            }
                            catch (Exception e)
                            {
                                ErrorDialog.ShowDialog(e, false);
                                return false;
                            }
                            finally
                            {
                                // Runs on every outcome, including the early false return and the
                                // error path, so no plan view model outlives one record attempt.
                                _paymentPlanViewModel = null;
                            }
                        }
                    }
                }
            }

            if (!_isSkipRequiredFields)
            {
                if (_isShowRecordWarning)
                {
                    // Shown only when _isShowRecordWarning is set and required fields are not
                    // skipped. Any answer but Yes stops the record.
                    if (MessageBox.Show(ExceptionMessage.ZeroSellingPriceWarning,
                      SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                    {
                        _recordTag = string.Empty;
                        return false;
                    }
                }
            }

            // ProcessRecord is async void and is not awaited. This method resumes and returns true
            // once ProcessRecord reaches its first incomplete await, not once processing has
            // finished.
            ProcessRecord(isFinChrgeRow);

            //workaround. Otherwise system would try to record an invoice again.
            _recordTag = string.Empty;

            return true;
        }

        /// <summary>
        /// Picks the processing routine by transaction type. Delivery advice and quotation go
        /// through ProcessDocument, order adds an optional pick ticket, and credit note and
        /// standard sale go through invoice processing. Afterwards the selected payment is stored
        /// as the user's default, except for delivery advice and for an unposted instalment credit
        /// note, which returns early.
        /// </summary>
        private async void ProcessRecord(int isFinChrgeRow)
        {
            switch (_transactionType)
            {
                case Palladium.Common.Enums.ARSalesType.DeliveryAdvice:
                    // DA
                    await ProcessDocument();
                    // After a delivery advice that has repair checked, a separate sales order is
                    // built and recorded by SaveSO.
                    if (IsRepairChecked)
                    {
                        SaveSO();
                    }
                    break;

                case Palladium.Common.Enums.ARSalesType.Quotation:
                    // SQ
                    await ProcessDocument();
                    break;

                case Palladium.Common.Enums.ARSalesType.Order:

                    // The pick ticket prompt appears only when ProcessDocument reports success and
                    // automatic pick ticket issue is enabled.
                    if (await ProcessDocument())
                    {
                        //pop up asking user if they want to auto create a pick ticket
                        //if yes then create a pt then make a pop up to issue this pick ticket
                        if (SystemVariables.PL_AutoIssuePT)
                        {
                            if (MessageBox.Show(SystemVariables.AutoIssuePickTicketsConfirmation, SystemVariables.ApplicationProductName,
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                            {
                                //Automatically generate and issue a Pick Ticket
                                AutoIssuePT();
                            }
                        }
                    }
                    break;

                // Same as the standard sale path but without tender-type or cashbook handling: DA
                // conversion uses ProcessInvoiceConvert, otherwise ProcessInvoice.
                case Palladium.Common.Enums.ARSalesType.CreditNote:
                    // Credit Note
                    if (!IsConvertingDA)//Delivery Advice
                    {
                        await ProcessInvoice();
                    }
                    else
                    {
                        await ProcessInvoiceConvert();
                    }

                    // A posted document is reloaded. An unposted instalment sale has its finance
                    // charge row removed so that a retry can add it again, and the method returns
                    // before the payment default is saved.
                    if (IsPosted)
                    {
                        LoadInv(DocNumber);
                    }
                    else if (_isISTerm)
                    {
                        //if the payment is cancelled this finance charge entry should be cancleed
                        if (isFinChrgeRow >= 0)
                            SalesEntities.RemoveAt(isFinChrgeRow);
                        return;
                    }
                    break;

                case Palladium.Common.Enums.ARSalesType.StandardSale:
                    // Sales Invoice
                    await RecordInvoice(isFinChrgeRow);
                    break;

                // An unrecognised type only shows a message, and the payment default below is
                // still saved.
                default:
                    MessageBox.Show(SystemVariables.SalesTransTypeNotDetermined, SystemVariables.ApplicationProductName,
                        MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    break;
            }

            if (_transactionType != Palladium.Common.Enums.ARSalesType.DeliveryAdvice)
            {
                // Saves the selected payment method in the user's settings for later sales
                // documents.
                NorreLio.Palladium.Common.Settings.mSysVariables.PL_UserSettings.SalesPayVia = SelectedPayment;
            }
        }

        /// <summary>
        /// Shows the back order form through its event. Cancelling throws the record-cancel message
        /// to the caller. Accepting without a reason reopens the form recursively until a reason is
        /// chosen or the form is cancelled. Without a handler it returns false. The catch passes
        /// every exception on to the caller.
        /// </summary>
        private bool OpenBackOrder(BackOrdersViewModel backOrdersViewModel)
        {
            try
            {
                if (EventOpenBackOrderForm != null)
                {
                    if (!EventOpenBackOrderForm(backOrdersViewModel))
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.RecordCancelMessage);
                    }

                    if (string.IsNullOrEmpty(backOrdersViewModel.SelectedReason))
                    {
                        return OpenBackOrder(backOrdersViewModel);
                    }

                    return true;
                }

                return false;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Runs the steps after an invoice is recorded, in this order: lock the form, decide
        /// whether profit centers must be edited, run project allocation, clear the adjusting
        /// flags, auto print, send SMS, clear or reload the document, and handle parcels. Any
        /// exception is passed on to the caller.
        /// </summary>
        private void AfterProcessInvoice(SalesHelperEntity salesHelper, bool isInvoiceConvert = false)
        {
            try
            {
                LockDownAfterRecord();

                bool isEditCenter = false;

                // When profit centers are auto-assigned, no center edit is ever opened. When
                // adjusting an invoice that is not a conversion and the helper does not maintain
                // centers: if centers were removed and neither PCSales nor PCAllocPerc is set, the
                // user is asked; otherwise either option opens the edit. A null helper, or one
                // that maintains centers, opens the edit only with PCAllocPerc. New documents and
                // conversions open it when PCSales or PCAllocPerc is set.
                if (!_isProfitCenterAutoAssign)
                {
                    if (IsAdjustingInv && !isInvoiceConvert)
                    {
                        if (salesHelper != null && !salesHelper.IsMaintainCenters)
                        {
                            if (salesHelper != null && salesHelper.CentersRemoved > 0 && !_defaultOptions.PCSales && !_defaultOptions.PCAllocPerc)
                            {
                                if (MessageBox.Show(SystemVariables.CenterAllocationLost, SystemVariables.ApplicationProductName,
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                                {
                                    isEditCenter = true;
                                }
                            }
                            else if (_defaultOptions.PCSales || _defaultOptions.PCAllocPerc)
                            {
                                isEditCenter = true;
                            }
                        }
                        else if (_defaultOptions.PCAllocPerc)
                        {
                            isEditCenter = true;
                        }

                        // The detail-lines-changed flag is reset only on this adjusting,
                        // non-conversion path.
                        _isDTLinesChanged = false;
                    }
                    else if (_defaultOptions.PCSales || _defaultOptions.PCAllocPerc)
                    {
                        isEditCenter = true;
                    }
                }

                if (isEditCenter)
                {
                    // Set before SalesCenters so the centers form knows it was opened by the
                    // record flow and not by the user.
                    _isCenterCalledByAuto = true;
                    SalesCenters();
                }

                // Opens project allocation when project sales is on and the helper reports lines
                // not fully allocated. isEditCenter is set so the document is reloaded afterwards.
                if (_defaultOptions.ProjSales && salesHelper != null && salesHelper.IsProjNotAllocAll)
                {
                    OpenProjectAllocation();
                    isEditCenter = true;
                }

                IsAdjusting = false;
                IsAdjustingInv = false;

                if (isInvoiceConvert)
                {
                    IsConvertingDA = false;
                }

                if (_defaultOptions.ARAutoPrintInv && !_isSkipRequiredFields)
                {
                    // Printing runs with the record flag and tag cleared. Both are then restored
                    // to their in-progress values, so the steps after printing still see a record
                    // in progress.
                    _isRecordInProgress = false;
                    _recordTag = string.Empty;
                    PrintData();
                    _isRecordInProgress = true;
                    _recordTag = SystemVariables.RecordTag;
                }

                SendSMSIfNecessary();

                // With ARClearDocs on, a new document starts only when IsMustStartNewAfterRecord
                // is true, and no reload happens even after a center or project edit. With
                // ARClearDocs off, an edit reloads the document to show the saved allocations.
                if (_defaultOptions.ARClearDocs && !_isSkipRequiredFields)
                {
                    if (IsMustStartNewAfterRecord)
                    {
                        NewSales();
                    }
                }
                else if (isEditCenter)
                {
                    LoadInv(DocNumber);
                }

                // ManageParcels is async void and handles its own errors, so a parcel failure
                // shows a dialog without reaching this catch.
                ManageParcels();
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// For standard sales whose delivery method has environment integration enabled for sales
        /// invoices, stores a parcel header built from the item details view model, stores
        /// per-parcel dimensions when there is more than one detail row, and then runs the
        /// integration. Errors show a dialog and are not passed on.
        /// </summary>
        private async void ManageParcels()
        {
            try
            {
                if (_transactionType == Palladium.Common.Enums.ARSalesType.StandardSale && SelectedDeliveryMethod != null)
                {
                    var environmentSetting = await _salesDB.GetEnvironmentSetting(SelectedDeliveryMethod);

                    if (environmentSetting != null && environmentSetting.IsEnableEnvironment && environmentSetting.IsSalesInvoice)
                    {
                        var obj = new InvoiceDocParcelsEntity();

                        obj.InvDocID = DocNumber;
                        obj.WaybillNo = _salesInvoiceItemDetailsViewModel.WaybillNumber;
                        obj.ServiceType = _salesInvoiceItemDetailsViewModel.ServiceType;
                        obj.NoOfParcel = _salesInvoiceItemDetailsViewModel.NoOfParcel;
                        obj.Mass = _salesInvoiceItemDetailsViewModel.Weight;
                        obj.Height = _salesInvoiceItemDetailsViewModel.Height;
                        obj.Length = _salesInvoiceItemDetailsViewModel.Length;
                        obj.Width = _salesInvoiceItemDetailsViewModel.Width;
                        obj.ReceiverAddr1 = _salesInvoiceItemDetailsViewModel.Street1;
                        obj.ReceiverAddr2 = _salesInvoiceItemDetailsViewModel.Street2;
                        obj.ReceiverAddr3 = _salesInvoiceItemDetailsViewModel.Suburb;
                        obj.ReceiverAddr4 = _salesInvoiceItemDetailsViewModel.City;
                        obj.ReceiverAddr5 = _salesInvoiceItemDetailsViewModel.PostCode;

                        await _salesDB.InvDocParcelInsert(obj);

                        // Dimensions are stored only when there is more than one detail row. With
                        // a single row, only the header above is written.
                        if (_salesInvoiceItemDetailsViewModel.ParcelDetailData != null && _salesInvoiceItemDetailsViewModel.ParcelDetailData.Count > 1)
                        {
                            await _salesDB.InvoiceDocParcelDimensionInsert(DocNumber, _salesInvoiceItemDetailsViewModel.ParcelDetailData.ToList());
                        }

                        await EnvironIntegrationProcess();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Requires authorization when Total is zero or less, the first line has a negative
        /// quantity, and the current user is neither admin nor allowed credit note adjustments. It
        /// returns false when authorization is cancelled or an error occurs. It returns true
        /// otherwise, including when no authorization handler is attached.
        /// </summary>
        private async Task<bool> GetCNActiveCheck()
        {
            //Only CN & IR flows require Auth
            if (Total <= 0 && SalesEntities.FirstOrDefault().Qty < 0 &&
                  !CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.ARCNAdjAllowed)
            {
                try
                {
                    if (EventOpenAuthorization != null)
                    {
                        _authorizationViewModel = new AuthorizationViewModel(Palladium.Common.Enums.AuthorizationType.CreditNote, false);

                        _authorizationViewModel.WindowTitle = string.Format(SystemVariables.AuthorizationCreditNoteTitle, _authorizationViewModel.WindowTitle);
                        // Only AR users who are admins or may make credit note changes are offered
                        // as authorizers.
                        _authorizationViewModel.UserList = new ObservableCollection<UserEntity>((from a in new List<UserEntity>(await _commonAccessDB.GetARUsers()) where a.IsAdmin || a.ARCNChangesAllowed select a));

                        // The form reopens until the password matches the selected user's password
                        // or the form is cancelled. A wrong password shows a message and blanks
                        // the field first.
                        while (true)
                        {
                            if (!EventOpenAuthorization(_authorizationViewModel))
                            {
                                return false;
                            }

                            if (CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                            {
                                break;
                            }

                            MessageBox.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                            _authorizationViewModel.Password = null;
                        }

                        // Each authorization is logged in _authorizeTrackingList under the current
                        // user and the authorizer. The reason code is set only when one was
                        // chosen.
                        AuthorizeTrackingEntity entity = new AuthorizeTrackingEntity();
                        entity.DocType = 1;
                        entity.IsAdjust = false;
                        entity.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                        entity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                        entity.ChangeType = 1;//'Over Ride Disc
                        if (_authorizationViewModel.SelectedAuthorizationReason != null)
                            entity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;

                        _authorizeTrackingList.Add(entity);

                        //Only transfer the Overall discount if PW is entered or retained CN or Standard Sale (others not editable) 	
                        _overAllDisc = DiscountPercent;
                    }
                }
                catch (Exception e)
                {
                    ErrorDialog.ShowDialog(e, false);
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Builds a new sales order for the same customer from the current lines: each quantity is
        /// negated and each price is set to the pallet repair charge for that part, and the order
        /// is then recorded through FileRecordClick. IsLoadingOrConverting is true while this runs
        /// and false afterwards, on success or failure.
        /// </summary>
        private async void SaveSO()
        {
            try
            {
                IsLoadingOrConverting = true;
                //New SO that will go to the same customer
                SalesInvoiceViewViewModel salesInvoiceViewViewModel = new SalesInvoiceViewViewModel(Palladium.Common.Enums.ARSalesType.Order, true, false, false, "", "", 0, "", "", false, false);
                salesInvoiceViewViewModel.CustName = CustName;
                salesInvoiceViewViewModel.DocNumber = await salesInvoiceViewViewModel.GetNextDocNumber(0);

                salesInvoiceViewViewModel.Reference = Reference;
                await salesInvoiceViewViewModel.RetrieveCustomerSettings(false);
                salesInvoiceViewViewModel.RetrieveCustomerLocation();
                await PopulateCustomerDeliveryMethods(); // delivery method
                await salesInvoiceViewViewModel.SetCustomer(false);

                salesInvoiceViewViewModel._isCopyNoUpsell = true;

                var PalletData = await _salesDB.GetPallet();

                //Load detail with negative values confirmed documents
                for (int i = 0; (i < SalesEntities.Count); i++)
                {
                    // The repair charge of the first pallet entry with a matching part number is
                    // used. A part with no pallet entry gets decimal's default of 0.
                    decimal PalletPrice = PalletData.Where(x => x.PartNumber == SalesEntities[i].Number).Select(y => y.RepairCharge).FirstOrDefault();

                    // Each field is assigned and then GridAfterEdit runs for that field at row i,
                    // so the new order reacts to part number, quantity and price as if they had
                    // been typed.
                    salesInvoiceViewViewModel.SalesEntities[i].Number = SalesEntities[i].Number;
                    salesInvoiceViewViewModel.GridAfterEdit(SalesFieldName.Number.GetDescriptionAttribute(true), i);

                    salesInvoiceViewViewModel.SalesEntities[i].Location = SalesEntities[i].Location;
                    salesInvoiceViewViewModel.SalesEntities[i].Description = SalesEntities[i].Description;

                    //Negative Invoice to SO
                    salesInvoiceViewViewModel.SalesEntities[i].Qty = SalesEntities[i].Qty * -1;  //Qty

                    salesInvoiceViewViewModel.GridAfterEdit(SalesFieldName.Qty.GetDescriptionAttribute(true), i);

                    salesInvoiceViewViewModel.SalesEntities[i].Price = PalletPrice;

                    salesInvoiceViewViewModel.GridAfterEdit(SalesFieldName.Price.GetDescriptionAttribute(true), i);
                }

                salesInvoiceViewViewModel.SelectedSalesPerson = SelectedSalesPerson;

                salesInvoiceViewViewModel.CalcTotals(false);
                salesInvoiceViewViewModel.FileRecordClick();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                IsLoadingOrConverting = false;
            }

            IsLoadingOrConverting = false;
        }

        /// <summary>
        /// Handles a standard sale before it is processed. The tender type of the selected payment
        /// is loaded, and its stored IP address is decrypted with the ownership key to reach the
        /// payment socket. When Total is zero or less, tenderType stays null and nothing below
        /// runs. Errors are shown in a dialog and not passed on.
        /// </summary>
        private async Task RecordInvoice(int isFinChrgeRow)
        {
            try
            {
                string socketIP = string.Empty;
                int portNo = 0; TenderTypesEntity tenderType = null;

                if (Total > 0)
                {
                    tenderType = await _salesDB.GetTenderTypeData(SelectedPayment);

                    // Decrypt Socket IP
                    tenderType.IPAddress = EncryptionHelper.DecryptString(tenderType.IPAddress, SystemVariables.PL_EncryptKeyOwnership);

                    socketIP = tenderType.IPAddress;
                    portNo = tenderType.PortNumber;
                }

                if (tenderType != null)
                {
                    bool goAhead = false;

                    // With cashbook integration, the cash/bank form gets the total and the socket
                    // endpoint, and only a true result continues. When no handler is attached, the
                    // sale is not processed.
                    if (tenderType.IsCashbookIntegration == true)
                    {
                        bool proceed = false;

                        decimal creditVal = Total;

                        if (EventOpenCashBankForm != null)
                        {
                            proceed = EventOpenCashBankForm(creditVal, socketIP, portNo);
                        }

                        if (proceed)
                        {
                            goAhead = true;
                        }
                    }
                    else
                    {
                        goAhead = true;
                    }

                    if (goAhead)
                    {
                        // When the ERP send reports false, processing is skipped, but the posted
                        // check below still runs.
                        bool recordFlag = Convert.ToBoolean(await ERPSendInvoiceData());

                        if (recordFlag)
                        {
                            if (!IsConvertingDA)
                            {
                                await ProcessInvoice();
                            }
                            else
                            {
                                await ProcessInvoiceConvert();
                            }
                        }

                        // Same handling as the credit note path: reload when posted, otherwise
                        // drop the finance charge row of an instalment sale.
                        if (IsPosted)
                        {
                            LoadInv(DocNumber);
                        }
                        else if (_isISTerm)
                        {
                            //if the payment is cancelled this finance charge entry should be cancleed
                            if (isFinChrgeRow >= 0)
                                SalesEntities.RemoveAt(isFinChrgeRow);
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
        /// Issues a pick ticket for the current document through a new pick tickets view model set
        /// to flow scenario 1, and prints it when automatic pick ticket printing is enabled.
        /// </summary>
        private void AutoIssuePT()
        {
            _warehousePickTicketsViewModel = new Palladium.ViewModels.Warehouse.PickTicketsViewModel();
            _warehousePickTicketsViewModel.SetFlowScenario(1);

            _warehousePickTicketsViewModel.AutoIssue(DocNumber);

            if (SystemVariables.PL_AutoPrintPT)
            {
                AutoPrintPT();
            }
        }

        private void AutoPrintPT()
        {
            _warehousePickTicketsPrintViewModel = new Palladium.ViewModels.Warehouse.PrintPickTicketsViewModel();
            _warehousePickTicketsPrintViewModel.AutoPrint(DocNumber);
        }

        /// <summary>
        /// Returns true only when a handler is attached and the split payment form returns true.
        /// </summary>
        private bool OpenSplitPayment()
        {
            if (EventOpenSplitPaymentForm != null)
            {
                if (EventOpenSplitPaymentForm(_splitPaymentsViewModel))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Checks the term again and, when it is an instalment term, replaces SalesEntities with a
        /// new collection that has no lines for the finance charge part. Errors show a dialog, and
        /// the grid is then left unchanged.
        /// </summary>
        private async Task RemoveHPFinanceCharge()
        {
            try
            {
                var isISTerm = await IsISTermSelected();
                if (isISTerm)
                {
                    SalesEntities = new ObservableCollection<SalesEntity>
                    (
                        SalesEntities.Where(s => s.Number != _finChargeService)
                    );
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Writes a finance charge line into the last grid row and returns that row's index. Part
        /// number, price and tax code are set one at a time, each followed by GridAfterEdit so the
        /// grid recalculates as it would for typed input. Errors show a dialog and return 0.
        /// </summary>
        private int WriteISFinChrgeEntry(string partNumber, decimal amount, DateTime dueDate)
        {
            try
            {
                ValidateGridAddNewIfNeeded(true, false, false);

                // For example, with four lines plus the blank row ensured above, the count is 5
                // and the index is 4.
                int row = SalesEntities.Count() - 1;

                SalesEntity newInv = SalesEntities.LastOrDefault();

                newInv.Number = partNumber;
                GridAfterEdit(SalesFieldName.Number.GetDescriptionAttribute(true), row);

                newInv.Price = amount;
                GridAfterEdit(SalesFieldName.Price.GetDescriptionAttribute(true), row);

                newInv.TaxCode = _installSaleTaxCode;
                GridAfterEdit(SalesFieldName.TaxCode.GetDescriptionAttribute(true), row);

                return row;
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
                return 0;
            }
        }
        #endregion Functions
    }
}
