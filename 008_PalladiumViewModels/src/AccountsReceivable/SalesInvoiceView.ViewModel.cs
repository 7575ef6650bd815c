/*
 * Prepares the sales invoice screen for the current transaction type and starts new sales on it.
 * GetOptionalFieldNames runs as the load step: it sets serial/lot visibility, loads tender types
 * and the default payment, reads and decrypts voucher settings when that integration is on, fills
 * DocumentFormList with the forms for the transaction type, then clears the form and ends loading.
 * FromNewSalesMethod clears the form, finds a customer through a smart-search match or the picker
 * event, and either hands over to delivery advice conversion or opens a grid with one empty row.
 * GetCreditRequest advances the shared _nextCRNumber counter and formats it.
 */
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using System.Threading.Tasks;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Only the setup steps are inside the try; an error there is shown in ErrorDialog and the
        /// steps after the catch still run, so revision details, ClearForm, the weight flags and
        /// _isLoading = false run even when loading fails part way.
        /// </summary>
        public async Task GetOptionalFieldNames()
        {
            try
            {
                CheckForOptionalFields();

                // The count of serial/lot types for this transaction type decides whether the
                // serial/lot column is shown; any count above zero shows it.
                var fieldCount = await _salesDB.GetSerialLotTypes(_transactionType);

                // For LaybyPaid, FreeHand and LayBuild a zero count leaves IsSerialOrLotVisible at
                // its current value instead of clearing it; only Invoice and Cash set it both
                // ways, and every other type hides it.
                if (_transactionType == ARSalesType.LaybyPaid || _transactionType == ARSalesType.FreeHand || _transactionType == ARSalesType.LayBuild)
                {
                    if (fieldCount > 0)
                    {
                        IsSerialOrLotVisible = true;
                    }
                }
                else if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.Cash)
                {
                    if (fieldCount > 0)
                    {
                        IsSerialOrLotVisible = true;
                    }
                    else
                    {
                        IsSerialOrLotVisible = false;
                    }
                }
                else
                {
                    IsSerialOrLotVisible = false;
                }

                // Outside the hybrid application one sales copy is used; the hybrid application
                // takes the count from the user's settings.
                if (SystemVariables.IsHybridApplication == false)
                {
                    NoOfSalesCopy = 1;
                }
                else
                {
                    NoOfSalesCopy = mSysVariables.PL_UserSettings.NoSalesCopies;
                }

                // Clearing the old collection raises a reset for any view still bound to it before
                // the property is given a new collection.
                if (PaymentList != null)
                    PaymentList.Clear();
                var payTypes = await _commonAccessDB.GetTenderTypes();
                PaymentList = new ObservableCollection<TenderTypesEntity>(payTypes);
                // OnAccount holds the name of the last tender type flagged IsAccount, or null when
                // no tender has that flag.
                OnAccount = PaymentList.Where(p => p.IsAccount).LastOrDefault()?.Name;
                // The first tender is the starting choice; an empty tender list makes
                // FirstOrDefault return null, so reading Name throws and the catch below shows the
                // error.
                SelectedPayment = PaymentList.FirstOrDefault().Name;

                // When voucher integration is on, the stored air information is fetched and each
                // of its five fields is decrypted with the airtime key, so _airInfo holds
                // decrypted values from here on.
                if (!SystemVariables.PL_VoucherIntegrationDisabled)
                {
                    _airInfo = await _commonAccessDB.GetAirInformation();
                    _airInfo.AirURL = EncryptionHelper.DecryptString(_airInfo.AirURL, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirAccNo = EncryptionHelper.DecryptString(_airInfo.AirAccNo, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirUsername = EncryptionHelper.DecryptString(_airInfo.AirUsername, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirPassword = EncryptionHelper.DecryptString(_airInfo.AirPassword, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirKey = EncryptionHelper.DecryptString(_airInfo.AirKey, SystemVariables.PL_EncryptKeyAirtime);
                }

                // With InvRec on, the default payment becomes an account tender: split payment and
                // installment sales use the IsAccount tender name found above, other pay modes
                // look for a tender named exactly "On Account", and either case falls back to null
                // when no match exists.
                if (_defaultOptions.InvRec == true)
                {
                    var onAccountList = PaymentList.Where(p => p.Name == "On Account").FirstOrDefault();
                    if (_salesPayViaReplace == SystemVariables.SalesPaySplitPayment || _salesPayViaReplace == SystemVariables.SalesPayInstallmentSales)
                    {
                        SelectedPayment = PaymentList.Any(p => p.Name == OnAccount) ? OnAccount : null;
                    }
                    else
                    {
                        SelectedPayment = onAccountList == null ? null : onAccountList.Name;
                    }

                }
                else
                {
                    // With InvRec off the account tender is still preselected, but the payment
                    // controls are disabled and hidden; the switch further down sets
                    // IsToolPaymentVisible again for the types it lists.
                    SelectedPayment = PaymentList.Where(p => p.Name == OnAccount).FirstOrDefault()?.Name;
                    IsPaymentEnabled = false;
                    IsToolPaymentVisible = false;
                }

                // Each case loads the document sets for its document type and fills
                // DocumentFormList the same way: every non-global set is added, but a global set
                // is added only while no non-global set has been added yet. Example: sets [G1, N1,
                // G2, N2] give the list G1, N1, N2. A default index is the list position of the
                // last matching set marked DocDefault.
                switch (_transactionType)
                {
                    case ARSalesType.Invoice:
                    case ARSalesType.Cash:
                        var exist = false;
                        // The form document sets for sales invoices are loaded into _formDocSets
                        // and read by index below.
                        await _formDocSets.LoadData(false, PL_INV_SO_DocType.SALES_INVOICE, true, false);
                        for (int i = 0; i < _formDocSets.Count; i++)
                        {
                            if (!_formDocSets[i].GlobalDoc)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);

                                // Default indexes are list positions taken right after Add, so
                                // they match the combo box order, not the order in _formDocSets.
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.SERVICE_INVOICE_COPY && _formDocSets[i].DocDefault)
                                {
                                    _siCopyDefault = DocumentFormList.Count - 1;
                                }
                                else if (_formDocSets[i].Type == PL_INV_SO_DocType.SALES_INVOICE && _formDocSets[i].DocDefault)
                                {
                                    _salesInvoiceDefault = DocumentFormList.Count - 1;
                                }

                                if (exist == false)
                                    exist = true;
                            }
                            else if (_formDocSets[i].GlobalDoc && exist == false)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);

                                if (_formDocSets[i].Type == PL_INV_SO_DocType.SERVICE_INVOICE_COPY && _formDocSets[i].DocDefault)
                                {
                                    _siCopyDefault = DocumentFormList.Count - 1;
                                }
                                else if (_formDocSets[i].Type == PL_INV_SO_DocType.SALES_INVOICE && _formDocSets[i].DocDefault)
                                {
                                    _salesInvoiceDefault = DocumentFormList.Count - 1;
                                }
                            }
                        }

                        // When no form was found the list gets two built-in entries and the copy
                        // index points at the second (1). Otherwise, if _siCopyDefault is still 0
                        // after the loop, a copy entry is appended and becomes the copy index.
                        // Example: list [A, B] with no copy default becomes [A, B, <<COPY>>] with
                        // _siCopyDefault = 2.
                        if (DocumentFormList == null || DocumentFormList.Count == 0)
                        {
                            DocumentFormList.Add("<<ORIGINAL>>");
                            DocumentFormList.Add("<<COPY>>");
                            _isDocFormDefault = true;
                            _siCopyDefault = DocumentFormList.Count - 1;
                        }
                        else if (_siCopyDefault == 0)
                        {
                            DocumentFormList.Add("<<COPY>>");
                            _siCopyDefault = DocumentFormList.Count - 1;
                            _isDocFormDefault = false;
                        }

                        // SelectedDocumentForm holds a list index as text; this value is replaced
                        // right away by either branch below.
                        SelectedDocumentForm = _salesInvoiceDefault.ToString();

                        if (SystemVariables.IsHybridApplication == false)
                        {
                            SelectedDocumentForm = "0";
                        }
                        else
                        {
                            // A failure while reading the user's saved form index leaves "-1",
                            // which selects no entry.
                            try
                            {
                                SelectedDocumentForm = mSysVariables.PL_UserSettings.SalesDocForm.ToString();
                            }
                            catch
                            {
                                SelectedDocumentForm = "-1";
                            }
                        }

                        // Only the hybrid application takes the "all document forms" check state
                        // from the user's settings.
                        if (SystemVariables.IsHybridApplication == false)
                        {
                            IsDocumentFormChecked = false;
                        }
                        else
                        {
                            IsDocumentFormChecked = mSysVariables.PL_UserSettings.SalesDocFormAll;
                        }

                        break;
                    // Layby paid uses sales order forms and the same filtering. An empty list
                    // hides both form controls and marks the form as default; otherwise the saved
                    // user index replaces the default index, or null if reading it throws. Unlike
                    // the invoice case, there is no hybrid check here.
                    case ARSalesType.LaybyPaid:
                        exist = false;
                        await _formDocSets.LoadData(false, PL_INV_SO_DocType.SALES_ORDER, true, false);
                        for (int i = 0; i < _formDocSets.Count; i++)
                        {
                            if (!_formDocSets[i].GlobalDoc)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.SALES_ORDER && _formDocSets[i].DocDefault)
                                {
                                    _salesOrderDefault = DocumentFormList.Count - 1;
                                }
                                if (exist == false)
                                    exist = true;
                            }
                            else if (_formDocSets[i].GlobalDoc && exist == false)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.SALES_ORDER && _formDocSets[i].DocDefault)
                                {
                                    _salesOrderDefault = DocumentFormList.Count - 1;
                                }
                            }
                        }
                        if (DocumentFormList.Count == 0)
                        {
                            IsDocumentFormVisible = false;
                            IsDocumentFormComboBoxVisible = false;
                            _isDocFormDefault = true;
                        }
                        else
                        {
                            IsDocumentFormVisible = true;
                            IsDocumentFormComboBoxVisible = true;
                            SelectedDocumentForm = _salesOrderDefault.ToString();
                            try
                            {
                                SelectedDocumentForm = mSysVariables.PL_UserSettings.SalesOrderDocForm.ToString();
                            }
                            catch
                            {
                                SelectedDocumentForm = null;
                            }
                        }
                        IsDocumentFormChecked = false;
                        break;
                    // Lay build uses credit request forms with the same filtering, hiding and
                    // fallback as layby paid, taking the saved credit request index from the
                    // user's settings.
                    case ARSalesType.LayBuild:
                        exist = false;
                        await _formDocSets.LoadData(false, PL_INV_SO_DocType.CREDIT_REQUEST, true, false);
                        for (int i = 0; i < _formDocSets.Count; i++)
                        {
                            if (!_formDocSets[i].GlobalDoc)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.CREDIT_REQUEST && _formDocSets[i].DocDefault)
                                {
                                    _creditRequestDefault = DocumentFormList.Count - 1;
                                }

                                if (exist == false)
                                    exist = true;
                            }
                            else if (_formDocSets[i].GlobalDoc && exist == false)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.CREDIT_REQUEST && _formDocSets[i].DocDefault)
                                {
                                    _creditRequestDefault = DocumentFormList.Count - 1;
                                }
                            }
                        }
                        if (DocumentFormList.Count == 0)
                        {
                            IsDocumentFormVisible = false;
                            IsDocumentFormComboBoxVisible = false;
                            _isDocFormDefault = true;
                        }
                        else
                        {
                            IsDocumentFormVisible = true;
                            IsDocumentFormComboBoxVisible = true;
                            SelectedDocumentForm = _creditRequestDefault.ToString();
                            try
                            {
                                SelectedDocumentForm = mSysVariables.PL_UserSettings.CreditRequestDocForm.ToString();
                            }
                            catch
                            {
                                SelectedDocumentForm = null;
                            }
                        }
                        IsDocumentFormChecked = false;
                        break;
                    // Quotes use sales quote forms with the same filtering, hiding and fallback,
                    // taking the saved sales quote index from the user's settings.
                    case ARSalesType.Quote:
                        exist = false;
                        await _formDocSets.LoadData(false, PL_INV_SO_DocType.SALES_QUOTE, true, false);
                        for (int i = 0; i < _formDocSets.Count; i++)
                        {
                            if (!_formDocSets[i].GlobalDoc)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.SALES_QUOTE && _formDocSets[i].DocDefault)
                                {
                                    _salesQuoteDefault = DocumentFormList.Count - 1;
                                }

                                if (exist == false)
                                    exist = true;
                            }
                            else if (_formDocSets[i].GlobalDoc && exist == false)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.SALES_QUOTE && _formDocSets[i].DocDefault)
                                {
                                    _salesQuoteDefault = DocumentFormList.Count - 1;
                                }
                            }
                        }
                        if (DocumentFormList.Count == 0)
                        {
                            IsDocumentFormVisible = false;
                            IsDocumentFormComboBoxVisible = false;
                            _isDocFormDefault = true;
                        }
                        else
                        {
                            IsDocumentFormVisible = true;
                            IsDocumentFormComboBoxVisible = true;
                            SelectedDocumentForm = _salesQuoteDefault.ToString();
                            try
                            {
                                SelectedDocumentForm = mSysVariables.PL_UserSettings.SalesQuoteDocForm.ToString();
                            }
                            catch
                            {
                                SelectedDocumentForm = null;
                            }
                        }
                        IsDocumentFormChecked = false;
                        break;
                }

                // The payment toolbar is shown only for Invoice and Cash; types not listed here,
                // such as FreeHand, keep the value set in the payment step above.
                switch (_transactionType)
                {
                    case ARSalesType.Invoice:
                    case ARSalesType.Cash:
                        IsToolPaymentVisible = true;
                        break;
                    case ARSalesType.LaybyPaid:
                        IsToolPaymentVisible = false;
                        break;
                    case ARSalesType.Quote:
                        IsToolPaymentVisible = false;
                        break;
                    case ARSalesType.LayBuild:
                        IsToolPaymentVisible = false;
                        break;
                }

                // The window title in upper case becomes the document type text.
                DocumentType = _title.ToUpper();
                // Whether the delivery method can be changed comes from the current user's
                // permission.
                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            this.GetRevisionDetails();
            await ClearForm(true, true);
            // When document processing is not active, the weight, weight button and volumetric
            // inputs stay disabled for the new form.
            if (_defaultOptions.ActivateProcessingDocument == false)
            {
                IsWeightBtnEnabled = false;
                IsWeightEnabled = false;
                IsVolumetricEnabled = false;
            }

            // Clearing _isLoading marks the end of setup; it runs on the success path and after a
            // caught error alike.
            _isLoading = false;
        }


        /// <summary>
        /// Adds addIncrement to the shared _nextCRNumber, so each call advances the counter, and
        /// builds the result from the counter and the user's CR prefix only; the incoming number is
        /// overwritten. The loop adds (9 - digits - 1) zeros. Example: counter 42 has 2 digits,
        /// CrStringLength = 7, six zeros, giving "CR-00000042", or "CR-P-00000042" with user prefix
        /// P. Counters of 9 or more digits get no padding.
        /// </summary>
        public string GetCreditRequest(long addIncrement, string number)
        {
            _nextCRNumber = _nextCRNumber + addIncrement;
            var CrString = string.Empty;
            var CrStringLength = 9 - _nextCRNumber.ToString().Length;

            for (int i = 1; i < CrStringLength; i++)
            {
                CrString = CrString + "0";
            }

            if (CommonProperties.PL_oCurrentUser.CRNumber.Length > 0)
            {
                CrString = CommonProperties.PL_oCurrentUser.CRNumber + "-" + CrString;
            }

            number = "CR-" + CrString + _nextCRNumber;
            DocumentType = "CREDIT REQUEST";
            return number;
        }

        public void CustomerDataValidationForEnviron()
        {

        }

        /// <summary>
        /// Starts a new sale without smart search; as an async void call that is not awaited, it
        /// returns before the clearing and customer selection finish.
        /// </summary>
        public async void NewSales()
        {
            FromNewSalesMethod();
        }

        /// <summary>
        /// IsSmartSearch first tries an exact match of CustNameTemp against the customer list and
        /// opens the picker only when there is no match; without it the picker is always used.
        /// Returns inside the try skip the grid focus at the end, but the finally block still runs.
        /// </summary>
        public async void FromNewSalesMethod(bool IsSmartSearch = false)
        {
            // ClearForm's result decides whether a new sale may start; false ends the method
            // further down without changing the grid.
            var clr = await ClearForm(false, true);

            GetRevisionDetails();
            SetAttachedFiles(_tempGuid);

            CustomerPicker = string.Empty;
            // When a customer is set and the first grid row already has a number, the call is
            // handled as a customer change instead of a fresh pick, and the change tracking fields
            // are reset afterwards.
            if (CustName != null && !string.IsNullOrEmpty(_salesEntities.FirstOrDefault()?.Number))
            {
                ChangeCustomer();
                _isCustomerChanged = false;
                _oldCustomerName = string.Empty;
            }
            else
            {
                try
                {
                    if (clr == true)
                    {
                        // Free-hand quotes skip customer selection entirely but still get a fresh
                        // grid below.
                        if (IsSalesFreeHandQuotes == false)
                        {
                            if (_transactionType == ARSalesType.Invoice)
                                _isInvoice = true;

                            if (IsSmartSearch == true)
                            {

                                int cusCount;
                                // A customer picker model is built only to read its customer list
                                // and test CustNameTemp for an exact name match.
                                var model = new CustomerPickViewModel(true, "", false, "", "", false, false, false, false);
                                if (model.CustomerPickerData.Any(x => x.CustName == CustNameTemp))
                                {
                                    CustName = CustNameTemp;

                                    // For invoices with AutoInvokeDA, the flag is set before the
                                    // lookups. When the customer has records, the picker range
                                    // runs from one month before the session date to the year end
                                    // and the delivery advice conversion is launched; if the flag
                                    // is still true afterwards, the method returns and leaves the
                                    // grid to that flow. A count of zero falls through to normal
                                    // setup.
                                    if (_defaultOptions.AutoInvokeDA == true && _transactionType == ARSalesType.Invoice)
                                    {
                                        try
                                        {
                                            CustName = CustNameTemp;
                                            IsLaunchConvertDeliveryAdvice = true;
                                            cusCount = await _salesDB.GetCustomerName(CustName);
                                            DateTime date = await _salesDB.GetMinCustomerDate(CustName);
                                            if (cusCount > 0)
                                            {
                                                PickerStartDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddMonths(-1);
                                                PickerEndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;

                                                ConvertDeliveryAdviceClick();
                                                if (IsLaunchConvertDeliveryAdvice == true)
                                                {
                                                    return;
                                                }
                                            }
                                        }
                                        catch (Exception ex)
                                        {

                                            // A failed lookup shows the error and clears the form
                                            // before returning; the finally block then resets the
                                            // launch flag.
                                            ErrorDialog.ShowDialog(ex);
                                            await ClearForm(true, true);
                                            return;
                                        }
                                        
                                    }
                                }
                                else
                                {
                                    // The picker event returning false means the pick was
                                    // cancelled and the sale does not start. With no handler
                                    // attached, no customer is picked and setup goes on to
                                    // SetCustomer.
                                    if (EventOpenCustomerPickerForm != null)
                                    {
                                        if (EventOpenCustomerPickerForm() == false)
                                        {
                                            return;
                                        }
                                        else
                                        {
                                            CustName = CustNameTemp;
                                            if (_defaultOptions.AutoInvokeDA == true && _transactionType == ARSalesType.Invoice)
                                            {
                                                try
                                                {
                                                    CustName = CustNameTemp;
                                                    IsLaunchConvertDeliveryAdvice = true;
                                                    cusCount = await _salesDB.GetCustomerName(CustName);
                                                    DateTime date = await _salesDB.GetMinCustomerDate(CustName);
                                                    if (cusCount > 0)
                                                    {
                                                        PickerStartDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddMonths(-1);
                                                        PickerEndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;

                                                        ConvertDeliveryAdviceClick();
                                                        if (IsLaunchConvertDeliveryAdvice == true)
                                                        {
                                                            return;
                                                        }
                                                    }
                                                }

                                                catch (Exception ex)
                                                {

                                                    ErrorDialog.ShowDialog(ex);
                                                    await ClearForm(true, true);
                                                    return;
                                                }
                                                
                                            }
                                        }
                                    }
                                }
                            }
                            else
                            {

                                int cusCount;
                                if (EventOpenCustomerPickerForm != null)
                                {
                                    if (EventOpenCustomerPickerForm() == false)
                                    {
                                        return;
                                    }
                                    else
                                    {
                                        CustName = CustNameTemp;
                                        if (_defaultOptions.AutoInvokeDA == true && _transactionType == ARSalesType.Invoice)
                                        {
                                            try
                                            {
                                                IsLaunchConvertDeliveryAdvice = true;
                                                cusCount = await _salesDB.GetCustomerName(CustName);
                                                DateTime date = await _salesDB.GetMinCustomerDate(CustName);
                                                if (cusCount > 0)
                                                {
                                                    // On this path the picker range starts at the
                                                    // customer's earliest date from GetMinCustomerDate,
                                                    // not one month before the session date as on the
                                                    // smart-search paths.
                                                    PickerStartDate = date;
                                                    PickerEndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;
                                                    ConvertDeliveryAdviceClick();
                                                    if (IsLaunchConvertDeliveryAdvice == true)
                                                    {
                                                        return;
                                                    }
                                                }
                                            }

                                            catch (Exception ex)
                                            {

                                                ErrorDialog.ShowDialog(ex);
                                                await ClearForm(true, true);
                                                return;
                                            }
                                          
                                        }

                                    }
                                }
                            }
                        }

                        // After a customer is settled, the grid is replaced by a new collection
                        // with one empty row and editing and deleting are turned on.
                        await SetCustomer(false, false);
                        IsStatusTypeEnabled = true;
                        IsShipDescriptionReadOnly = false;
                        SalesEntities = new ObservableCollection<SalesEntity>();
                        SalesEntities.Add(new SalesEntity());
                        SetAllowEditing(true);
                        _isAllowDeleting = true;
                    }
                    else
                    {
                        return;
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                    await ClearForm(true, true);
                }
                finally
                {
                    // The customer description is fetched only when no delivery advice conversion
                    // was launched and a customer is set; the flag is then reset so the next call
                    // starts from false.
                    if ((!IsLaunchConvertDeliveryAdvice) && (CustName != null))
                        GetCustomerDescription();

                    IsLaunchConvertDeliveryAdvice = false;
                }
            }

            // Focus goes to the Number cell of the last grid row, which is the new empty row after
            // a fresh sale.
            FocusedGridCell(SalesEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
            // In Lookup mode an Enter key is sent through the event so the focused cell runs its
            // own lookup; in LookupProcess mode the inventory picker opens directly for the last
            // row.
            if (ReferenceProcessDocsSales == ProcessingEnum.Lookup)
            {
                if (EventSendKeys != null)
                {
                    EventSendKeys.Invoke("{ENTER}");
                }
            }
            else if (ReferenceProcessDocsSales == ProcessingEnum.LookupProcess)
            {
                PickInventoryItem(SalesEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true), "");
            }
        }

        /// <summary>
        /// Sets all eight grid editing flags to one value together, so the columns are locked or
        /// unlocked as a set; a new sale calls it with true.
        /// </summary>
        public void SetAllowEditing(bool isEditing)
        {
            // Editing Columns
            IsAllowEditingPartNumber = isEditing;
            IsAllowEditingLocation = isEditing;
            IsAllowEditingQty = isEditing;
            IsAllowEditingOpenQty = isEditing;
            IsAllowEditingMarginPercentage = isEditing;
            IsAllowEditingAmount = isEditing;
            IsAllowEditingSerialOrLot = isEditing;
            IsAllowEditingGridCol = isEditing;
        }
    }
}
