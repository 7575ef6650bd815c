/*
 * Sets up and resets the accounts receivable sales entry form for invoices and invoice copies,
 * sales orders, return authority debits, credit requests and sales quotes. GetOptionalFieldNames
 * loads tender types, document form choices and visibility flags for the current type, then clears
 * the form and ends loading. GetNextDocNumber and GetCreditRequest produce document numbers and
 * set the printed document title. FromNewSalesMethod starts a new document: it clears the form,
 * lets the user choose a customer or takes a smart-search match, may hand off to delivery advice
 * conversion, and then seeds the grid with one blank line. The methods share the view model's
 * fields: the setup, numbering and new-sales methods branch on _transactionType, and setup fills
 * DocumentFormList and the per-type default indices.
 */
using GalaSoft.MvvmLight;
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Inventory;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;


namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Prepares the form for the current _transactionType. Each step inside the try sets
        /// display flags, tender types or document form choices, and the catch only shows the
        /// error. A failure midway therefore leaves the later steps in the try undone, while the
        /// steps after the try still run: revision details, form clear, weight flags and the end of
        /// loading.
        /// </summary>
        public async Task GetOptionalFieldNames()
        {
            try
            {
                CheckForOptionalFields();

                // To determine whether the form (SO / RAD / CR / SQ) should be showing the serial column
                int intSetupCount = await _salesDB.GetSerialLotTypes(_transactionType);
                // For SO, RAD and CR, serial/lot visibility is switched on when the setup count is
                // above zero and otherwise left as it was. For SI and SI copy it follows the
                // count: true above zero, false at zero. Any other type, such as SQ, is always
                // hidden. Example: a sales quote with a count of 3 meets the first clause of the
                // else-if and is hidden.
                if (_transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.ReturnAuthorityDebit || _transactionType == ARSalesType.CreditRequest)
                {
                    if (intSetupCount > 0)
                    {
                        IsSerialOrLotVisible = true;
                    }
                }
                else if ((_transactionType != ARSalesType.SalesInvoice && _transactionType != ARSalesType.SalesInvoiceCopy) || intSetupCount == 0)
                {
                    IsSerialOrLotVisible = false;
                }
                else
                {
                    IsSerialOrLotVisible = true;
                }

                // A non-hybrid application always prints one copy. In hybrid mode the number of
                // copies comes from the current user's settings.
                if (!SystemVariables.IsHybridApplication)
                {
                    NoOfSalesCopy = 1;
                }
                else
                {
                    NoOfSalesCopy = mSysVariables.PL_UserSettings.NoSalesCopies;
                }

                // The existing collection is emptied before it is replaced, so anything still
                // holding the old instance sees it cleared.
                if (PaymentList != null)
                {
                    PaymentList.Clear();
                }

                IEnumerable<TenderTypesEntity> tenderTypes = await _commonAccessDB.GetTenderTypes();

                PaymentList = new ObservableCollection<TenderTypesEntity>(tenderTypes);

                // LastOrDefault returns null when no tender type has IsAccount set; OnAccount is
                // then null and the setup goes on.
                OnAccount = PaymentList.Where(p => p.IsAccount == true).LastOrDefault()?.Name;

                // Starts with the first tender type as the selection; every branch of the InvRec
                // check below replaces it. With no tender types, FirstOrDefault gives null and
                // reading Name throws. The outer catch reports that, and the rest of the try is
                // skipped.
                SelectedPayment = PaymentList.FirstOrDefault().Name;
                // The air information is read, and its five fields decrypted in place with the
                // airtime key, only when voucher integration is not disabled. Otherwise _airInfo
                // keeps whatever value it had.
                if (!SystemVariables.PL_VoucherIntegrationDisabled)
                {
                    _airInfo = await _commonAccessDB.GetAirInformation();
                    _airInfo.AirURL = EncryptionHelper.DecryptString(_airInfo.AirURL, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirAccNo = EncryptionHelper.DecryptString(_airInfo.AirAccNo, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirUsername = EncryptionHelper.DecryptString(_airInfo.AirUsername, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirPassword = EncryptionHelper.DecryptString(_airInfo.AirPassword, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirKey = EncryptionHelper.DecryptString(_airInfo.AirKey, SystemVariables.PL_EncryptKeyAirtime);
                }

                // Two different on-account names are used. OnAccount is the name of the last
                // tender type flagged IsAccount, while onAccount here is the tender whose name is
                // literally "On Account". Split-payment and installment-sales modes use the
                // flagged name and all other modes the literal one; either yields null when
                // nothing matches.
                if (DefaultOptions.InvRec == true)
                {
                    TenderTypesEntity onAccount = PaymentList.Where(p => p.Name == "On Account").FirstOrDefault();
                    if (_salesPayViaReplace == SystemVariables.SalesPaySplitPayment || _salesPayViaReplace == SystemVariables.SalesPayInstallmentSales)
                    {
                        SelectedPayment = PaymentList.Any(p => p.Name == OnAccount) ? OnAccount : null;
                    }
                    else
                    {
                        SelectedPayment = onAccount == null ? null : onAccount.Name;
                    }

                }
                else
                {
                    // Without InvRec the selection is fixed to the flagged account tender, or null
                    // if there is none, and payment input is disabled. The type switch further
                    // down sets the toolbar flag again and shows it for invoices.
                    SelectedPayment = PaymentList.Where(p => p.Name == OnAccount).FirstOrDefault()?.Name;
                    IsPaymentEnabled = false;
                    IsToolPaymentVisible = false;
                }

                // Builds DocumentFormList and picks the selected form for the transaction type.
                // All four cases share one pattern: LoadData fills _formDocSets for the document
                // type, and entries are appended in order. The index of the entry marked
                // DocDefault for the matching type is kept in that type's default field.
                switch (_transactionType)
                {
                    case ARSalesType.SalesInvoice:
                    case ARSalesType.SalesInvoiceCopy:
                        bool localExist = false;
                        await _formDocSets.LoadData(false, PL_INV_SO_DocType.SalesInvoice, true, false);
                        // Non-global forms are always added, and the first one sets localExist; a
                        // global form is added only while no non-global form has been seen.
                        // Example: sets ordered G1, L1, G2 give the list G1, L1. G2 is skipped
                        // because L1 came before it.
                        for (int i = 0; i <= _formDocSets.Count - 1; i++)
                        {
                            if (!_formDocSets[i].GlobalDoc)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                // The default index is a position in DocumentFormList, not in
                                // _formDocSets, because skipped global forms shift the two apart.
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.SalesInvoiceCopy && _formDocSets[i].DocDefault)
                                {
                                    _siCopyDefault = DocumentFormList.Count - 1;
                                }
                                else if (_formDocSets[i].Type == PL_INV_SO_DocType.SalesInvoice && _formDocSets[i].DocDefault)
                                {
                                    _salesInvoiceDefault = DocumentFormList.Count - 1;
                                }
                                if (!localExist)
                                {
                                    localExist = true;
                                }
                            }
                            else if (_formDocSets[i].GlobalDoc && !localExist)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.SalesInvoiceCopy && _formDocSets[i].DocDefault)
                                {
                                    _siCopyDefault = DocumentFormList.Count - 1;
                                }
                                else if (_formDocSets[i].Type == PL_INV_SO_DocType.SalesInvoice && _formDocSets[i].DocDefault)
                                {
                                    _salesInvoiceDefault = DocumentFormList.Count - 1;
                                }
                            }
                        }

                        // With no forms at all, the invoice falls back to two built-in entries:
                        // <<ORIGINAL>> at index 0 and <<COPY>> at index 1. _siCopyDefault points
                        // at the copy.
                        if (DocumentFormList == null || DocumentFormList.Count == 0)
                        {
                            DocumentFormList.Add("<<ORIGINAL>>");
                            DocumentFormList.Add("<<COPY>>");
                            _isDocFormDefault = true;
                            _siCopyDefault = DocumentFormList.Count - 1;
                        }
                        else
                        {
                            // A copy default index of 0 leads to a <<COPY>> entry being appended
                            // and made the copy default. Example: forms Inv A and Inv B, with
                            // _siCopyDefault at 0, give the list Inv A, Inv B, <<COPY>> and
                            // _siCopyDefault 2.
                            if (_siCopyDefault == 0)
                            {
                                DocumentFormList.Add("<<COPY>>");
                                // If <<COPY>> does not exist
                                _siCopyDefault = DocumentFormList.Count - 1;
                                _isDocFormDefault = false;
                            }
                        }

                        // The selection by name here is replaced straight away. The invoice path
                        // ends with SelectedDocumentForm holding "0" outside hybrid mode, or in
                        // hybrid mode the user's SalesDocForm setting as text, with "-1" when
                        // reading that setting throws. ElementAt throws if _salesInvoiceDefault is
                        // past the end of the list, and the outer catch reports that.
                        SelectedDocumentForm = DocumentFormList.ElementAt(_salesInvoiceDefault);

                        if (!SystemVariables.IsHybridApplication)
                        {
                            SelectedDocumentForm = "0";
                        }
                        else
                        {
                            try
                            {
                                SelectedDocumentForm = mSysVariables.PL_UserSettings.SalesDocForm.ToString();
                            }
                            catch
                            {
                                SelectedDocumentForm = "-1";
                            }
                        }

                        if (!SystemVariables.IsHybridApplication)
                        {
                            IsDocumentFormChecked = false;
                        }
                        else
                        {
                            IsDocumentFormChecked = mSysVariables.PL_UserSettings.SalesDocFormAll;
                        }


                        break;
                    // Sales orders and return authority debits share this case, the default field
                    // _salesOrderDefault and the user setting SalesOrderDocForm. Only the document
                    // type passed to LoadData differs.
                    case ARSalesType.SalesOrder:
                    case ARSalesType.ReturnAuthorityDebit:


                        // The case labels guarantee that one of the two ifs below assigns the
                        // type, so the default value is never passed to LoadData.
                        PL_INV_SO_DocType salesOrderDocType = default(PL_INV_SO_DocType);
                        if (_transactionType == ARSalesType.SalesOrder)
                        {
                            salesOrderDocType = PL_INV_SO_DocType.SalesOrder;
                        }
                        if (_transactionType == ARSalesType.ReturnAuthorityDebit)
                        {
                            salesOrderDocType = PL_INV_SO_DocType.ReturnAuthorityDebit;
                        }

                        localExist = false;
                        await _formDocSets.LoadData(false, salesOrderDocType, true, false);
                        for (int i = 0; i <= _formDocSets.Count - 1; i++)
                        {
                            if (!_formDocSets[i].GlobalDoc)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == salesOrderDocType && _formDocSets[i].DocDefault)
                                {
                                    _salesOrderDefault = DocumentFormList.Count - 1;
                                }
                                if (!localExist)
                                {
                                    localExist = true;
                                }
                            }
                            else if (_formDocSets[i].GlobalDoc && !localExist)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == salesOrderDocType && _formDocSets[i].DocDefault)
                                {
                                    _salesOrderDefault = DocumentFormList.Count - 1;
                                }
                            }
                        }

                        // When there are no forms, both document form controls are hidden; unlike
                        // invoices, no built-in entries are added.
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
                            // The default form is selected first, then replaced by the form at the
                            // index stored in the user's settings. When that lookup throws, for
                            // example because the stored index is past the end of the list,
                            // nothing is selected.
                            SelectedDocumentForm = DocumentFormList.ElementAt(_salesOrderDefault);

                            try
                            {
                                SelectedDocumentForm = DocumentFormList.ElementAt(mSysVariables.PL_UserSettings.SalesOrderDocForm);
                            }
                            catch
                            {
                                SelectedDocumentForm = null;
                            }
                        }

                        IsDocumentFormChecked = false;

                        break;
                    // Credit requests follow the same pattern with _creditRequestDefault and the
                    // CreditRequestDocForm setting.
                    case ARSalesType.CreditRequest:
                        localExist = false;
                        await _formDocSets.LoadData(false, PL_INV_SO_DocType.CreditRequest, true, false);
                        for (int i = 0; i <= _formDocSets.Count - 1; i++)
                        {
                            if (!_formDocSets[i].GlobalDoc)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.CreditRequest && _formDocSets[i].DocDefault)
                                {
                                    _creditRequestDefault = DocumentFormList.Count - 1;
                                }
                                if (!localExist)
                                {
                                    localExist = true;
                                }
                            }
                            else if (_formDocSets[i].GlobalDoc && !localExist)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.CreditRequest && _formDocSets[i].DocDefault)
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
                            SelectedDocumentForm = DocumentFormList.ElementAt(_creditRequestDefault);

                            try
                            {
                                SelectedDocumentForm = DocumentFormList.ElementAt(mSysVariables.PL_UserSettings.CreditRequestDocForm);
                            }
                            catch
                            {
                                SelectedDocumentForm = null;
                            }
                        }

                        IsDocumentFormChecked = false;

                        break;
                    // Sales quotes follow the same pattern with _salesQuoteDefault and the
                    // SalesQuoteDocForm setting.
                    case ARSalesType.SalesQuote:
                        localExist = false;
                        await _formDocSets.LoadData(false, PL_INV_SO_DocType.SalesQuote, true, false);
                        for (int i = 0; i <= _formDocSets.Count - 1; i++)
                        {
                            if (!_formDocSets[i].GlobalDoc)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.SalesQuote && _formDocSets[i].DocDefault)
                                {
                                    _salesQuoteDefault = DocumentFormList.Count - 1;
                                }
                                if (!localExist)
                                {
                                    localExist = true;
                                }
                            }
                            else if (_formDocSets[i].GlobalDoc && !localExist)
                            {
                                DocumentFormList.Add(_formDocSets[i].Name);
                                if (_formDocSets[i].Type == PL_INV_SO_DocType.SalesQuote && _formDocSets[i].DocDefault)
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
                            SelectedDocumentForm = DocumentFormList.ElementAt(_salesQuoteDefault);

                            try
                            {
                                SelectedDocumentForm = DocumentFormList.ElementAt(mSysVariables.PL_UserSettings.SalesQuoteDocForm);
                            }
                            catch
                            {
                                SelectedDocumentForm = null;
                            }
                        }

                        IsDocumentFormChecked = false;

                        break;
                }

                // Only invoice types show the payment toolbar. This switch runs after the InvRec
                // block, so for the listed types it decides the final value.
                switch (_transactionType)
                {
                    case ARSalesType.SalesInvoice:
                    case ARSalesType.SalesInvoiceCopy:
                        IsToolPaymentVisible = true;
                        break;
                    case ARSalesType.SalesOrder:
                    case ARSalesType.ReturnAuthorityDebit:
                        IsToolPaymentVisible = false;
                        break;
                    case ARSalesType.SalesQuote:
                        IsToolPaymentVisible = false;
                        break;
                    case ARSalesType.CreditRequest:
                        IsToolPaymentVisible = false;
                        break;
                }

                // DocumentType starts as the upper-cased title. GetNextDocNumber later overwrites
                // it with fixed text for each non-invoice type.
                DocumentType = _title.ToUpper();

                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;

                // The negative-inventory company option is read only for invoices; for other types
                // _isAllowNegInv keeps its previous value.
                if (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.SalesInvoiceCopy)
                {
                    _isAllowNegInv = await _salesDB.GetNegInvFromCompanyOption();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            // These steps run whether or not the try above completed.
            GetRevisionDetails();
            // The form is cleared only after the setup values are in place, and _isLoading is
            // reset last, once that clear has finished.
            await ClearForm(true, true);

            // Weight and volumetric inputs are turned off when processing documents are not
            // active; otherwise their flags are left unchanged.
            if (!DefaultOptions.ActivateProcessingDocument)
            {
                IsWeightBtnEnabled = false;
                IsWeightEnabled = false;
                IsVolumetricEnabled = false;
            }

            _isLoading = false;
        }

        /// <summary>
        /// Returns the next number for the current transaction type from the data layer, passing
        /// addIncrement through unchanged. For non-invoice types it also sets DocumentType to a
        /// fixed title. A type not listed returns an empty string.
        /// </summary>
        public async Task<string> GetNextDocNumber(long addIncrement = 0)
        {
            string number = string.Empty;

            if (_transactionType == ARSalesType.SalesInvoice || _transactionType == ARSalesType.SalesInvoiceCopy)
            {
                // Invoices draw from the backorderable sequence when BSNumbered is on and from the
                // invoice sequence otherwise. DocumentType is left as setup set it.
                if (DefaultOptions.BSNumbered)
                {
                    number = await _salesDB.GetBackorderableNumber(addIncrement);
                }
                else
                {
                    number = await _salesDB.GetInvoiceNumber(addIncrement);
                }
            }
            else if (_transactionType == ARSalesType.SalesOrder)
            {
                number = await _salesDB.GetOrderNumber(addIncrement);
                DocumentType = "SALES ORDER";
            }
            else if (_transactionType == ARSalesType.ReturnAuthorityDebit)
            {
                number = await _salesDB.GetRadNumber(addIncrement);
                DocumentType = "RETURN AUTHORITY DEBIT";
            }
            else if (_transactionType == ARSalesType.CreditRequest)
            {
                number = await _salesDB.GetCRNumber(addIncrement);
                DocumentType = "CREDIT REQUEST";
            }
            else if (_transactionType == ARSalesType.SalesQuote)
            {
                number = await _salesDB.GetQuoteNumber(addIncrement);
                DocumentType = "SALES QUOTE";
            }
            return number;
        }

        /// <summary>
        /// Builds a credit request number locally from _nextCRNumber instead of asking the data
        /// layer. addIncrement is added to the field itself, so each call moves the counter on for
        /// later calls.
        /// </summary>
        public string GetCreditRequest(long addIncrement, string number)
        {
            _nextCRNumber += addIncrement;
            string zero = string.Empty;
            // Pads the number to eight digits by adding 8 minus its digit count in zeros. Example:
            // 42 has two digits, so loopTo is 7 and i runs 1 to 6, giving six zeros and 00000042.
            // A number of eight or more digits gets no padding.
            for (int i = 1, loopTo = (9 - _nextCRNumber.ToString().Length); i < loopTo; i++)
            {
                zero = zero + "0";
            }

            // A non-empty user CR prefix goes between the fixed CR- and the padded number.
            // Example: prefix A1 and counter 42 give CR-A1-00000042; without a prefix the result
            // is CR-00000042.
            if (CommonProperties.PL_oCurrentUser.CRNumber.Length > 0)
            {
                zero = CommonProperties.PL_oCurrentUser.CRNumber + "-" + zero;
            }

            number = "CR-" + zero + _nextCRNumber;
            DocumentType = "CREDIT REQUEST";
            return number;
        }

        public void CustomerDataValidationForEnviron()
        {
        }

        /// <summary>
        /// Starts a new document with IsSmartSearch false. FromNewSalesMethod is async void, so
        /// this returns as soon as that method first awaits.
        /// </summary>
        public async void NewSales()
        {
            FromNewSalesMethod();
        }

        /// <summary>
        /// Starts a new sales document. It clears the form, then either re-applies the customer or
        /// lets the user pick one. It may hand off to delivery advice conversion, and finally seeds
        /// the grid with one blank line focused on its part number.
        /// </summary>
        public async void FromNewSalesMethod(bool IsSmartSearch = false)
        {
            // ClearForm's result decides further down whether the new document may proceed.
            // Revision details, attachments and the customer picker are reset before that result
            // is checked.
            bool checkFrm = await ClearForm(false);
            GetRevisionDetails();
            SetAttachedFiles(_tempGuid);
            SetPODAttachedFiles(_pODGuid);
            CustomerPicker = string.Empty;

            // An empty _salesEntities is treated as having no part number on the first line.
            if (CustName != null && !string.IsNullOrEmpty(_salesEntities.FirstOrDefault()?.Number))
            {
                // The form already has a customer and a first line with a part number, so the
                // customer is re-applied through ChangeCustomer and the change-tracking fields are
                // reset. Picking, grid seeding and focus below are all skipped.
                ChangeCustomer();
                _isCustomerChanged = false;
                _oldCustomerName = string.Empty;
            }
            else
            {
                try
                {
                    // Returning inside the try still runs the finally block, which may load the
                    // customer description and always resets IsLaunchConvertDeliveryAdvice. The
                    // grid focus after the try is skipped.
                    if (!checkFrm)
                    {
                        return;
                    }

                    // Free-hand quotes skip customer selection entirely and go straight to
                    // SetCustomer.
                    if (!IsSalesFreeHandQuotes)
                    {
                        // _isInvoice is only ever set to true here, never cleared, and it is
                        // passed to the smart-search picker below.
                        if (_transactionType == ARSalesType.SalesInvoice)
                        {
                            _isInvoice = true;
                        }

                        // Smart search accepts CustNameTemp directly when the picker data holds a
                        // customer of exactly that name; otherwise the picker form is opened. If
                        // no handler is attached to EventOpenCustomerPickerForm, the flow goes on
                        // to SetCustomer with CustName unchanged.
                        if (IsSmartSearch)
                        {
                            CustomerPickViewModel customerPickViewModel = new CustomerPickViewModel(true, "", false, "", "", false, false, _isInvoice);
                            if (customerPickViewModel.CustomerPickerData.Any(x => x.CustName == CustNameTemp))
                            {
                                CustName = CustNameTemp;
                                // For invoices with AutoInvokeDA, a customer whose count from
                                // GetCustomerName is above zero opens delivery advice conversion
                                // instead of a blank invoice.
                                if (DefaultOptions.AutoInvokeDA && _transactionType == ARSalesType.SalesInvoice)
                                {
                                    int intReturn = 0;
                                    Exception dateError = null;
                                    try
                                    {
                                        CustName = CustNameTemp;
                                        // The flag is raised before conversion starts. If
                                        // ConvertDeliveryAdviceClick leaves it true, the method
                                        // returns and the finally skips the description load. If
                                        // the flag was cleared, setup continues to SetCustomer.
                                        IsLaunchConvertDeliveryAdvice = true;

                                        int custCount = await _salesDB.GetCustomerName(CustName);
                                        DateTime minCustomerDate = await _salesDB.GetMinCustomerDate(CustName);
                                        if (custCount > 0)
                                        {
                                            // Smart search starts the date range one month before
                                            // the session date, while both picker paths start it
                                            // at the customer's earliest date from
                                            // GetMinCustomerDate. In every path the range ends at
                                            // the current year end.
                                            PickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
                                            PickerEndDate = mSysVariables.dteCurrentYearEnds;
                                            ConvertDeliveryAdviceClick();

                                            if (IsLaunchConvertDeliveryAdvice)
                                            {
                                                return;
                                            }
                                        }

                                    }
                                    catch (Exception ex)
                                    {
                                        // The error is kept and handled after the catch: it is
                                        // shown, the form is fully cleared, and the method returns
                                        // with the rest of the setup undone.
                                        dateError = ex;
                                        intReturn = 1;
                                    }
                                    if (intReturn == 1)
                                    {
                                        ErrorDialog.ShowDialog(dateError);

                                        await ClearForm(true, true);
                                        return;
                                    }
                                }
                            }
                            else if (EventOpenCustomerPickerForm != null)
                            {
                                // A picker that returns false cancels the new document.
                                if (EventOpenCustomerPickerForm.Invoke())
                                {
                                    CustName = CustNameTemp;
                                    if (DefaultOptions.AutoInvokeDA && _transactionType == ARSalesType.SalesInvoice)
                                    {
                                        int intReturn = 0;
                                        Exception dateError = null;
                                        try
                                        {
                                            CustName = CustNameTemp;
                                            IsLaunchConvertDeliveryAdvice = true;
                                            int custCount = await _salesDB.GetCustomerName(CustName);
                                            DateTime minCustomerDate = await _salesDB.GetMinCustomerDate(CustName);
                                            if (custCount > 0)
                                            {
                                                PickerStartDate = minCustomerDate;
                                                PickerEndDate = mSysVariables.dteCurrentYearEnds;
                                                ConvertDeliveryAdviceClick();

                                                if (IsLaunchConvertDeliveryAdvice)
                                                {
                                                    return;
                                                }
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            dateError = ex;
                                            intReturn = 1;
                                        }
                                        if (intReturn == 1)
                                        {
                                            ErrorDialog.ShowDialog(dateError);

                                            await ClearForm(true, true);
                                            return;
                                        }
                                    }
                                }
                                else
                                {
                                    return;
                                }
                            }
                        }
                        else
                        {
                            // Without smart search, the picker form is the only way to choose a
                            // customer. The steps after choosing match the smart-search branch
                            // except for the start of the date range.
                            if (EventOpenCustomerPickerForm != null)
                            {
                                if (EventOpenCustomerPickerForm.Invoke())
                                {
                                    CustName = CustNameTemp;
                                    if (DefaultOptions.AutoInvokeDA && _transactionType == ARSalesType.SalesInvoice)
                                    {
                                        int intReturn = 0;
                                        Exception dateError = null;
                                        try
                                        {
                                            IsLaunchConvertDeliveryAdvice = true;

                                            int custCount = await _salesDB.GetCustomerName(CustName);
                                            DateTime minCustomerDate = await _salesDB.GetMinCustomerDate(CustName);
                                            if (custCount > 0)
                                            {
                                                PickerStartDate = minCustomerDate;
                                                PickerEndDate = mSysVariables.dteCurrentYearEnds;
                                                ConvertDeliveryAdviceClick();

                                                if (IsLaunchConvertDeliveryAdvice)
                                                {
                                                    return;
                                                }
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            dateError = ex;
                                            intReturn = 1;
                                        }
                                        if (intReturn == 1)
                                        {
                                            ErrorDialog.ShowDialog(dateError);

                                            await ClearForm(true, true);
                                            return;
                                        }
                                    }
                                }
                                else
                                {
                                    return;
                                }
                            }
                        }
                    }

                    // Reached after customer selection when no return was taken, including
                    // free-hand quotes and the case where no picker handler is attached.
                    // SetCustomer runs before the grid is replaced.
                    await SetCustomer();

                    IsStatusTypeEnabled = true;
                    IsShipDescriptionReadOnly = false;
                    // A fresh collection with one empty SalesEntity replaces the old lines, so the
                    // focus call below targets row 0.
                    SalesEntities = new ObservableCollection<SalesEntity>();
                    SalesEntities.Add(new SalesEntity());

                    SetAllowEditing(true);

                    _isAllowDeleting = true;

                }
                catch (Exception ex)
                {
                    // Errors from selection or setup are shown and the form is fully cleared; the
                    // finally and the grid focus still run afterwards.
                    ErrorDialog.ShowDialog(ex);
                    await ClearForm(true, true);
                }
                finally
                {
                    // The description is loaded only when no delivery advice conversion took over.
                    // The flag is reset in every case, so the next new document starts with it
                    // false.
                    if (!IsLaunchConvertDeliveryAdvice)
                    {
                        if (CustName != null)
                        {
                            GetCustomerDescription();
                        }
                    }
                    IsLaunchConvertDeliveryAdvice = false;
                }

                // Focuses the part number cell of the last row; on the normal path that row is the
                // single blank line added above.
                FocusedGridCell(SalesEntities.Count - 1, SalesFieldName.Number.GetDescriptionAttribute());

                // Processing and Easpack documents open the inventory picker on that row at once.
                if (this.ReferenceProcessDocsSales == ProcessingEnum.Processing || this.ReferenceProcessDocsSales == ProcessingEnum.Easpack)
                {
                    PickInventoryItem(SalesEntities.Count - 1, SalesFieldName.Number.GetDescriptionAttribute(), "");
                }
            }

        }

        /// <summary>
        /// Switches all six grid editing flags together, so part number, location, quantities,
        /// serial/lot and the other grid columns are editable or locked as one.
        /// </summary>
        public void SetAllowEditing(bool isEditing)
        {
            IsAllowEditingPartNumber = isEditing;
            IsAllowEditingLocation = isEditing;
            IsAllowEditingQty = isEditing;
            IsAllowEditingOpenQty = isEditing;
            IsAllowEditingSerialOrLot = isEditing;
            IsAllowEditingGridCol = isEditing;
        }

    }
}
