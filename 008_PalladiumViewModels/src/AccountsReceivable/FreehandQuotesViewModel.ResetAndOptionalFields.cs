/*
 * Resets, numbers and reloads the freehand quote screen's view-model state. ClearForm is the
 * central reset: it may ask the user before discarding entered lines, then clears header, totals,
 * flags and grid lines, reapplies the current user's defaults, reloads optional-field suggestion
 * lists and fetches the next quote system number. GetNextDocNumber and GetDocumentNumber build the
 * zero-padded document number shown in the header. CheckForOptionalFields builds the
 * optional-field labels and the list of fields to check before saving. NewFreehandand OpenFreehand
 * both start from ClearForm; opening then raises a picker event and loads the chosen document.
 */
using DevExpress.Mvvm.POCO;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using Microsoft.Practices.ServiceLocation;
using Palladium.Common;
using Palladium.Common.Enums;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Markup;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class FreehandQuotesViewModel : BaseViewModel
    {
        /// <summary>
        /// Returns false only when the user declines to discard the current lines, leaving all
        /// state untouched; otherwise resets everything and returns true. Passing forceClear skips
        /// the question.
        /// </summary>
        public async Task<bool> ClearForm(bool forceClear)
        {
            // Posted documents and forced clears never prompt, because nothing unsaved can be lost
            // in those cases.
            if (!IsPosted && !forceClear)
            {
                bool anyItem = false;
                // A line counts as entered only when its PartNumber is non-empty, so a grid
                // holding just the blank starter line clears without asking.
                for (int i = 0; i < FreehandEntites.Count; i++)
                {
                    if (!string.IsNullOrEmpty(FreehandEntites.ElementAt(i).PartNumber))
                    {
                        anyItem = true;
                        break;
                    }
                }
                if (anyItem)
                {
                    // Button2 makes "No" the default, so pressing Enter keeps the current document
                    // instead of discarding it.
                    if (
                System.Windows.Forms.MessageBox.Show(
                SystemVariables.DiscardTransactionConfirmation,
                SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                MessageBoxDefaultButton.Button2) == DialogResult.No)
                        return false;
                }
            }

            // default forms OPS settings
            _isRecordInProgress = false;

            // Runs against the old line collection before it is replaced, removing delivery-cost
            // lines and recalculating totals. The totals are zeroed further down anyway.
            RemoveDeliveryCostLines();

            // A fresh exemption object means no customer tax exemptions carry over to the next
            // document.
            CustomerExemptions = new clTaxExemptions();

            _recordTag = string.Empty;

            CustName = string.Empty;
            _customerPriceList = string.Empty;
            // Tab index 0 brings the user back to the first tab.
            SelectedTab = 0;
            IsCustomerSearchEnabled = true;
            IsDeliveryLocationEnabled = false;
            DeliveryLocationList = null;
            IsVendorMessageVisible = false;

            // Terms are editable only for users who have AR credit control rights.
            IsTermsEnabled = CommonProperties.PL_oCurrentUser.ARCreditControl;
            IsDepartmentEnabled = true;
            IsCurrencyEnabled = true;
            IsExchangeSpinEditEnabled = true;
            IsExchangeBtnEnabled = true;
            // Department defaulting applies only when _isARDefDept is set. Otherwise
            // SelectedDepartment keeps whatever value it had before.
            if (_isARDefDept)
            {
                // A default department that converts to 0 or less means "none", so the first list
                // entry is chosen instead.
                if (Convert.ToInt32(CommonProperties.PL_oCurrentUser.ARDefaultDepartment) > 0)
                {
                    foreach (string deptLine in DepartmentList)
                    {
                        // Each list entry is matched on its first four characters against the
                        // user's default in string form. For example, an entry starting "1001"
                        // matches a default of 1001. There is no break, so if several entries
                        // match, the last one wins. Entries shorter than four characters are
                        // skipped by the length check.
                        if (deptLine.ToString().Length >= 4 &&
                deptLine.Substring(0, 4) ==
                CommonProperties.PL_oCurrentUser.ARDefaultDepartment.ToString())
                            SelectedDepartment = deptLine;
                    }
                }
                else
                    SelectedDepartment = DepartmentList.FirstOrDefault();
            }
            // clear no locking data settings
            _isLoading = false;
            // These private flags are cleared directly rather than through properties, so no
            // change handlers run while the form resets.
            _isDontCalcTotals = false;
            IsAdjusting = false;
            _isCopyNoUpsell = false;

            // clear header fields
            Reference = null;
            IsReferenceReadOnly = false;
            IsPosted = false;

            IsHistoryDropDownEnabled = false;

            // Each new document starts at the current user's default inventory location.
            DefaultInvLocation = CommonProperties.PL_oCurrentUser.DefaultInvLocation;
            IsProjectEnabled = false;
            IsUpsellItemEnabled = false;

            ShipDescription = string.Empty;
            IsShipDescriptionReadOnly = false;
            CustDesc = string.Empty;
            IsCustDescReadOnly = false;
            IsFieldEnabled = true;

            _isMatrixType = false;
            _matrixType = string.Empty;
            _contractPricing = string.Empty;

            // Awaited here so that all twelve optional fields are empty and the suggestion lists
            // are rebuilt before the rest of the reset continues.
            await LoadOptionalFieldsAutoComplete();

            IsNotesReadOnly = false;
            Notes = string.Empty;
            AdditionalInfo = string.Empty;
            IsAddInfoReadOnly = false;

            // clear container
            IsRecordEnabled = true;
            IsContainerEnabled = true;
            _isContainerItemsOpened = false;
            IsAdjustEnabled = false;
            IsOptionalEnabled = true;
            IsTransferAREnabled = false;
            IsConvertAPEnabled = false;
            IsRemoveEnabled = false;
            IsDiscountPercEnabled = false;
            IsApproveVisible = false;
            IsDeclineVisible = false;
            Notes = _autoQu;
            IsCRMEnabled = false;

            // populate default settings
            IsDocDateEnabled = true;
            IsReqDateEnabled = true;
            // Sets the app-wide date bounds first. The next lines then narrow the document date
            // range to the session's earliest and maximum allowed dates.
            ResetDateCombo();
            MinDocumentDate = mSysVariables.dteEarliestAllowed;
            MaxDocumentDate = mSysVariables.dteMaximumAllowed;
            DocumentDate = mSysVariables.dteSessionDate;
            MinRequiredDate = mSysVariables.dteEarliestAllowed;
            // The required date is the session date plus _reqDays. For example, with _reqDays = 14
            // the required date is two weeks after the session date.
            RequiredDatePicker = mSysVariables.dteSessionDate.AddDays(_reqDays);

            // The grid always starts with one empty line so the user can type the first part
            // straight away.
            FreehandEntites = new ObservableCollection<FreehandQuotesEntity>();
            FreehandEntites.Add(
                    new FreehandQuotesEntity
                    {
                        
                    });

            SubTotal = 0;
            DiscountPercent = 0;
            Discount = 0;
            DiscountVAT = 0;
            VAT = 0;
            Total = 0;
            TotalCost = 0;
            TotalMarkup = 0;

            IsSalesPersonEnabled = true;
            _selectedSalesPersonTag = null;
            SelectedSalesPerson = null;

            IsDeliverMethodEnabled = false;
            SelectedDeliveryMethod = null;
            IsStatusTypeEnabled = true;
            SelectedStatusType = null;

            //lookup sales person profiles (for user)
            if (_isARDefSP && !string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson))
            {
                // The user's default salesperson is applied only if it appears in
                // SalesPersonsList. Otherwise the selection stays null, so the combo never holds a
                // value it does not list.
                SelectedSalesPerson = SalesPersonsList.Contains(
                    CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson)
                    ? CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson
                    : null;
            }

            // If the database call fails, the error is shown and _nextQuoteSystemNumber keeps its
            // previous value. The document number below is then built from that old value.
            try
            {
                _nextQuoteSystemNumber = await _freehandQuotesDB.GetNextQuoteSystemNumber();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            // The "QS" branch with no increment only formats the number just fetched; it does not
            // fetch again.
            DocNumber = await GetNextDocNumber("QS");

            // Authorisation tracking starts empty, and the line collection is recreated with one
            // blank line, so the grid is again a single empty row.
            _authorizeTrackingList = new List<AuthorizeTrackingEntity>();
            FreehandEntites = new ObservableCollection<FreehandQuotesEntity>();
            FreehandEntites.Add(new FreehandQuotesEntity());
            SetAllowEditing(true);
            // A new GUID identifies this unsaved document. NewFreehand uses it to look up attached
            // files before a real document number exists.
            _tempGuid = Guid.NewGuid().ToString();


            return true;
        }

        /// <summary>
        /// Controls whether the grid's editable columns accept input. ClearForm turns editing on.
        /// </summary>
        public void SetAllowEditing(bool isEditing)
        {
            IsAllowEditingGridCol = isEditing;
        }

        #region Load Doc Numbers
        /// <summary>
        /// Returns the formatted next number for the given transaction type. Any code other than
        /// "QS", "SI", "SO" or "SQ" gives an empty string.
        /// </summary>
        public async Task<string> GetNextDocNumber(string transType, long addIncrement = 0)
        {
            switch (transType)
            {
                // The quote system number comes from the cached _nextQuoteSystemNumber plus
                // addIncrement, so repeated calls with an increment advance the cached value
                // without a database round trip.
                case "QS":
                    {
                        _nextQuoteSystemNumber = _nextQuoteSystemNumber + addIncrement;


                        return GetDocumentNumber(_nextQuoteSystemNumber,
                            CommonProperties.PL_oCurrentUser.QuSysNumber, "QS-");
                    }
                // For the "SI", "SO" and "SQ" types, the value after adding addIncrement is then
                // replaced by a fresh database fetch. The number returned is therefore the one the
                // database gives.
                case "SI":
                    {
                        _nextInvoiceNumber = _nextInvoiceNumber + addIncrement;
                        _nextInvoiceNumber = await _freehandQuotesDB.GetNextInvNumber();

                        return GetDocumentNumber(_nextInvoiceNumber, CommonProperties.PL_oCurrentUser.InvNumber, "IN-");
                    }
                case "SO":
                    {
                        _nextSONumber = _nextSONumber + addIncrement;
                        _nextSONumber = await _freehandQuotesDB.GetNextSONumber();

                        return GetDocumentNumber(_nextSONumber, CommonProperties.PL_oCurrentUser.SONumber, "SO-");
                    }
                case "SQ":
                    {
                        _nextQuoteNumber = _nextQuoteNumber + addIncrement;
                        _nextQuoteNumber = await _freehandQuotesDB.GetNextQuoteNumber();

                        return GetDocumentNumber(_nextQuoteNumber, CommonProperties.PL_oCurrentUser.QuoteNumber, "QU-");
                    }
            }

            return string.Empty;

        }

        /// <summary>
        /// Builds prefix + optional user code + "-" + zeros + number, padding the number to nine
        /// digits. For example, nextNumber 42, documentNumber "AB" and prefix "QS-": lenToGrab = 9
        /// − 2 = 7, which gives "QS-AB-000000042". With an empty documentNumber the same call gives
        /// "QS-000000042".
        /// </summary>
        public string GetDocumentNumber(long nextNumber, string documentNumber, string prefix)
        {
            string newNumber = string.Empty;

            // Numbers of nine or more digits make lenToGrab zero or negative. The loop then adds
            // no zeros, and the number appears unpadded.
            int lenToGrab = 9 - nextNumber.ToString().Length;

            for (int i = 1; i <= lenToGrab; i++)
            {
                newNumber = newNumber + "0";
            }

            // The separating dash is added only when the user has a document-number code, so an
            // empty code leaves no stray dash.
            if (!string.IsNullOrEmpty(documentNumber))
            {
                newNumber = documentNumber + "-" + newNumber;
            }

            return $"{prefix}{newNumber}{nextNumber}";
        }


        #endregion

        /// <summary>
        /// Widens the document and required date pickers to the application's overall minimum and
        /// maximum dates. Callers can then narrow them further.
        /// </summary>
        public void ResetDateCombo()
        {
            MinDocumentDate = SystemVariables.PL_MinDate;
            MaxDocumentDate = SystemVariables.PL_MaxDate;
            MinRequiredDate = SystemVariables.PL_MinDate;


        }

        /// <summary>
        /// Clears the twelve optional field values and rebuilds their suggestion lists from the
        /// auto-complete data stored for freehand quotes/sales orders.
        /// </summary>
        public async Task LoadOptionalFieldsAutoComplete()
        {
            try
            {
                // The fields are emptied before the fetch. If the fetch fails, the fields stay
                // empty but FieldDataList keeps its old lists.
                OptionalField0 = string.Empty;
                OptionalField1 = string.Empty;
                OptionalField2 = string.Empty;
                OptionalField3 = string.Empty;
                OptionalField4 = string.Empty;
                OptionalField5 = string.Empty;
                OptionalField6 = string.Empty;
                OptionalField7 = string.Empty;
                OptionalField8 = string.Empty;
                OptionalField9 = string.Empty;
                OptionalField10 = string.Empty;
                OptionalField11 = string.Empty;
                var autoCompleteFieldsData = new ObservableCollection<AutoCompleteEntity>(await _commonAccessDB.GetAutoCompleteData((byte)OptFieldTypesEnum.FreehandQUSalesOrder));
                // FieldDataList must already have at least twelve slots, because its slots are
                // replaced by index, not added.
                for (int i = 0; i < 12; i++)
                {
                    FieldDataList[i] = new ObservableCollection<string>();
                }
                foreach (var autoCompleteField in autoCompleteFieldsData)
                {
                    try
                    {
                        // Entry Field numbers are 1-based, so Field 3 fills FieldDataList[2]. A
                        // Field outside 1–12 throws on the index and is skipped by the empty
                        // catch, so one bad row does not stop the rest.
                        FieldDataList[autoCompleteField.Field - 1].Add(autoCompleteField.Value);
                    }
                    catch { }
                }
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex, false);
            }

        }


        #region Delivery Costs handling methods

        /// <summary>
        /// Deletes every line marked IsDelCost, then recalculates totals. When convert is true,
        /// each removed line is first copied into a DeliveryCostsEntity with its part, description,
        /// price as DeliveryCost, tax code and billing method.
        /// </summary>
        public void RemoveDeliveryCostLines(bool convert = false)
        {
            try
            {
                List<DeliveryCostsEntity> delCosts = new List<DeliveryCostsEntity>();
                if (FreehandEntites != null)
                {
                    // Walks backwards so that RemoveAt never shifts a line that has not been
                    // checked yet.
                    for (int i = (FreehandEntites.Count) - 1; i >= 0; i--)
                    {
                        // A failure on one line is swallowed and the loop moves on to the next
                        // index.
                        try
                        {
                            if (FreehandEntites.ElementAt(i).IsDelCost)
                            {
                                if (convert)
                                {
                                    delCosts.Add(new DeliveryCostsEntity
                                    {
                                        IsInclude = true,
                                        PartNumber = FreehandEntites.ElementAt(i).PartNumber,
                                        PartDescription = FreehandEntites.ElementAt(i).PartDesc,
                                        DeliveryCost = FreehandEntites.ElementAt(i).Price,
                                        TaxCode = FreehandEntites.ElementAt(i).TaxCode,
                                        BillingMethod = FreehandEntites.ElementAt(i).BillingMethod
                                    });
                                }
                                FreehandEntites.RemoveAt(i);

                            }
                        }
                        catch (Exception ex)
                        {
                        }
                    }
                    // Totals are recalculated whenever the collection exists, even if no line was
                    // removed.
                    CalcTotals(false);
                }
            }
            catch { }
        }
        #endregion

        /// <summary>
        /// Replaces DeliveryMethodList with a new list copied from the fetched delivery methods. On
        /// failure the error is shown and the old list stays.
        /// </summary>
        public async Task PopulateCustomerDeliveryMethods()
        {
            try
            {
                // update deliveries
                var par = await _salesDB.GetCustomerDeliveryMethods();
                DeliveryMethodList = new List<string>(par);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Calls CheckForOptionalFields without awaiting it, because that method is async void.
        /// This task completes before the field names have loaded.
        /// </summary>
        public async Task GetOptionalFieldNames()
        {
            CheckForOptionalFields();
        }

        /// <summary>
        /// Builds FieldNameList and _mandatoryFields from the configured optional-field labels.
        /// Each of the twelve slots follows the same pattern, with slot n using RecDocn/IsRecDocn,
        /// OptionalField(n−1) and SelectedFieldDataList[n−1].
        /// </summary>
        private async void CheckForOptionalFields()
        {
            try
            {
                var optFields = await _commonAccessDB.GetOptionalFieldNames();
                OptionalFieldsNames = new ObservableCollection<OptFieldsEntity>(optFields);
                // FieldNameList is recreated on every call. If no label rows come back, it stays
                // empty and _mandatoryFields keeps its previous contents.
                FieldNameList = new ObservableCollection<string>();
                if (OptionalFieldsNames != null)
                {
                    if (OptionalFieldsNames.Count > 0)
                    {
                        // _mandatoryFields is rebuilt only when at least one label row exists.
                        _mandatoryFields = new List<MandatoryFieldsDetail>();
                        // Each row adds twelve entries to FieldNameList in slot order, so with one
                        // row, index i holds the label or placeholder for slot i + 1.
                        foreach (var optionalField in OptionalFieldsNames)
                        {
                            MandatoryFieldsDetail objLabel = new MandatoryFieldsDetail();
                            // A slot with no configured label still gets the placeholder "Field1",
                            // which keeps the list positions aligned with the slots.
                            if (!string.IsNullOrEmpty(optionalField.RecDoc1))
                            {
                                // Slot 1 is the only slot that also requires OptionalField0Text to
                                // be empty before it is treated as unfilled.
                                if (string.IsNullOrEmpty(OptionalField0) && string.IsNullOrEmpty(OptionalField0Text))
                                {
                                    FieldNameList.Add(optionalField.RecDoc1);
                                    objLabel = new MandatoryFieldsDetail();
                                    objLabel.LabelText = optionalField.RecDoc1;
                                    objLabel.ControlName = "Field1";
                                    objLabel.ControlType = ControlType.ComboBox;
                                    // Every labelled slot whose value is empty is added for
                                    // checking, whether or not it is flagged mandatory; the
                                    // ControlName ties it to the "Field1" control.
                                    _mandatoryFields.Add(objLabel);
                                    // For slots flagged mandatory, the slot's selection is set to
                                    // the prompt text so the user sees that a value is required.
                                    if (Convert.ToBoolean(optionalField.IsRecDoc1))
                                        SelectedFieldDataList[0] = "This is mandatory field.";
                                }
                                else
                                {
                                    // When the slot already has a value, the label is still listed
                                    // but no check entry is added, and the selection slot is
                                    // cleared to null.
                                    FieldNameList.Add(optionalField.RecDoc1);
                                    SelectedFieldDataList[0] = null;
                                }

                            }
                            else
                            {
                                // Placeholder keeps slot 1 at its list position when no label is
                                // configured.
                                FieldNameList.Add("Field1");
                            }
                            if (!string.IsNullOrEmpty(optionalField.RecDoc2))
                            {
                                // Slots 2–12 check only their own OptionalField value, without the
                                // extra Text check used by slot 1.
                                if (string.IsNullOrEmpty(OptionalField1))
                                {
                                    FieldNameList.Add(optionalField.RecDoc2);
                                    objLabel = new MandatoryFieldsDetail();
                                    objLabel.LabelText = optionalField.RecDoc2;
                                    objLabel.ControlName = "Field2";
                                    objLabel.ControlType = ControlType.ComboBox;
                                    _mandatoryFields.Add(objLabel);
                                    if (Convert.ToBoolean(optionalField.IsRecDoc2))
                                        SelectedFieldDataList[1] = "This is mandatory field.";
                                }
                                else
                                {
                                    FieldNameList.Add(optionalField.RecDoc2);
                                    SelectedFieldDataList[1] = null;
                                }
                            }
                            else
                            {
                                FieldNameList.Add("Field2");
                            }
                            if (!string.IsNullOrEmpty(optionalField.RecDoc3))
                            {
                                if (string.IsNullOrEmpty(OptionalField2))
                                {
                                    FieldNameList.Add(optionalField.RecDoc3);
                                    objLabel = new MandatoryFieldsDetail();
                                    objLabel.LabelText = optionalField.RecDoc3;
                                    objLabel.ControlName = "Field3";
                                    objLabel.ControlType = ControlType.ComboBox;
                                    _mandatoryFields.Add(objLabel);
                                    if (Convert.ToBoolean(optionalField.IsRecDoc3))
                                        SelectedFieldDataList[2] = "This is mandatory field.";
                                }
                                else
                                {
                                    FieldNameList.Add(optionalField.RecDoc3);
                                    SelectedFieldDataList[2] = null;
                                }
                            }
                            else
                            {
                                FieldNameList.Add("Field3");
                            }
                            if (!string.IsNullOrEmpty(optionalField.RecDoc4))
                            {
                                if (string.IsNullOrEmpty(OptionalField3))
                                {
                                    FieldNameList.Add(optionalField.RecDoc4);
                                    objLabel = new MandatoryFieldsDetail();
                                    objLabel.LabelText = optionalField.RecDoc4;
                                    objLabel.ControlName = "Field4";
                                    objLabel.ControlType = ControlType.ComboBox;
                                    _mandatoryFields.Add(objLabel);
                                    if (Convert.ToBoolean(optionalField.IsRecDoc4))
                                        SelectedFieldDataList[3] = "This is mandatory field.";
                                }
                                else
                                {
                                    FieldNameList.Add(optionalField.RecDoc4);
                                    SelectedFieldDataList[3] = null;
                                }
                            }
                            else
                            {
                                FieldNameList.Add("Field4");
                            }
                            if (!string.IsNullOrEmpty(optionalField.RecDoc5))
                            {
                                if (string.IsNullOrEmpty(OptionalField4))
                                {
                                    FieldNameList.Add(optionalField.RecDoc5);
                                    objLabel = new MandatoryFieldsDetail();
                                    objLabel.LabelText = optionalField.RecDoc5;
                                    objLabel.ControlName = "Field5";
                                    objLabel.ControlType = ControlType.ComboBox;
                                    _mandatoryFields.Add(objLabel);
                                    if (Convert.ToBoolean(optionalField.IsRecDoc5))
                                        SelectedFieldDataList[4] = "This is mandatory field.";
                                }
                                else
                                {
                                    FieldNameList.Add(optionalField.RecDoc5);
                                    SelectedFieldDataList[4] = null;
                                }
                            }
                            else
                            {
                                FieldNameList.Add("Field5");
                            }
                            if (!string.IsNullOrEmpty(optionalField.RecDoc6))
                            {
                                if (string.IsNullOrEmpty(OptionalField5))
                                {
                                    FieldNameList.Add(optionalField.RecDoc6);
                                    objLabel = new MandatoryFieldsDetail();
                                    objLabel.LabelText = optionalField.RecDoc6;
                                    objLabel.ControlName = "Field6";
                                    objLabel.ControlType = ControlType.ComboBox;
                                    _mandatoryFields.Add(objLabel);
                                    if (Convert.ToBoolean(optionalField.IsRecDoc6))
                                        SelectedFieldDataList[5] = "This is mandatory field.";
                                }
                                else
                                {
                                    FieldNameList.Add(optionalField.RecDoc6);
                                    SelectedFieldDataList[5] = null;
                                }
                            }
                            else
                            {
                                FieldNameList.Add("Field6");
                            }
                            if (!string.IsNullOrEmpty(optionalField.RecDoc7))
                            {
                                if (string.IsNullOrEmpty(OptionalField6))
                                {
                                    FieldNameList.Add(optionalField.RecDoc7);
                                    objLabel = new MandatoryFieldsDetail();
                                    objLabel.LabelText = optionalField.RecDoc7;
                                    objLabel.ControlName = "Field7";
                                    objLabel.ControlType = ControlType.ComboBox;
                                    _mandatoryFields.Add(objLabel);
                                    if (Convert.ToBoolean(optionalField.IsRecDoc7))
                                        SelectedFieldDataList[6] = "This is mandatory field.";
                                }
                                else
                                {
                                    FieldNameList.Add(optionalField.RecDoc7);
                                    SelectedFieldDataList[6] = null;
                                }
                            }
                            else
                            {
                                FieldNameList.Add("Field7");
                            }
                            if (!string.IsNullOrEmpty(optionalField.RecDoc8))
                            {
                                if (string.IsNullOrEmpty(OptionalField7))
                                {
                                    FieldNameList.Add(optionalField.RecDoc8);
                                    objLabel = new MandatoryFieldsDetail();
                                    objLabel.LabelText = optionalField.RecDoc8;
                                    objLabel.ControlName = "Field8";
                                    objLabel.ControlType = ControlType.ComboBox;
                                    _mandatoryFields.Add(objLabel);
                                    if (Convert.ToBoolean(optionalField.IsRecDoc8))
                                        SelectedFieldDataList[7] = "This is mandatory field.";
                                }
                                else
                                {
                                    FieldNameList.Add(optionalField.RecDoc8);
                                    SelectedFieldDataList[7] = null;
                                }
                            }
                            else
                            {
                                FieldNameList.Add("Field8");
                            }
                            if (!string.IsNullOrEmpty(optionalField.RecDoc9))
                            {
                                if (string.IsNullOrEmpty(OptionalField8))
                                {
                                    FieldNameList.Add(optionalField.RecDoc9);
                                    objLabel = new MandatoryFieldsDetail();
                                    objLabel.LabelText = optionalField.RecDoc9;
                                    objLabel.ControlName = "Field9";
                                    objLabel.ControlType = ControlType.ComboBox;
                                    _mandatoryFields.Add(objLabel);
                                    if (Convert.ToBoolean(optionalField.IsRecDoc9))
                                        SelectedFieldDataList[8] = "This is mandatory field.";
                                }
                                else
                                {
                                    FieldNameList.Add(optionalField.RecDoc9);
                                    SelectedFieldDataList[8] = null;
                                }
                            }
                            else
                            {
                                FieldNameList.Add("Field9");
                            }
                            if (!string.IsNullOrEmpty(optionalField.RecDoc10))
                            {
                                if (string.IsNullOrEmpty(OptionalField9))
                                {
                                    FieldNameList.Add(optionalField.RecDoc10);
                                    objLabel = new MandatoryFieldsDetail();
                                    objLabel.LabelText = optionalField.RecDoc10;
                                    objLabel.ControlName = "Field10";
                                    objLabel.ControlType = ControlType.ComboBox;
                                    _mandatoryFields.Add(objLabel);
                                    if (Convert.ToBoolean(optionalField.IsRecDoc10))
                                        SelectedFieldDataList[9] = "This is mandatory field.";
                                }

                                else
                                {
                                    FieldNameList.Add(optionalField.RecDoc10);
                                    SelectedFieldDataList[9] = null;
                                }
                            }
                            else
                            {
                                FieldNameList.Add("Field10");
                            }
                            if (!string.IsNullOrEmpty(optionalField.RecDoc11))
                            {
                                if (string.IsNullOrEmpty(OptionalField10))
                                {
                                    FieldNameList.Add(optionalField.RecDoc11);
                                    objLabel = new MandatoryFieldsDetail();
                                    objLabel.LabelText = optionalField.RecDoc11;
                                    objLabel.ControlName = "Field11";
                                    objLabel.ControlType = ControlType.ComboBox;
                                    _mandatoryFields.Add(objLabel);
                                    if (Convert.ToBoolean(optionalField.IsRecDoc11))
                                        SelectedFieldDataList[10] = "This is mandatory field.";
                                }
                                else
                                {
                                    FieldNameList.Add(optionalField.RecDoc11);
                                    SelectedFieldDataList[10] = null;
                                }
                            }
                            else
                            {
                                FieldNameList.Add("Field11");
                            }
                            // Slot 12 is the last slot and maps to OptionalField11 and
                            // SelectedFieldDataList[11].
                            if (!string.IsNullOrEmpty(optionalField.RecDoc12))
                            {
                                if (string.IsNullOrEmpty(OptionalField11))
                                {
                                    FieldNameList.Add(optionalField.RecDoc12);
                                    objLabel = new MandatoryFieldsDetail();
                                    objLabel.LabelText = optionalField.RecDoc12;
                                    objLabel.ControlName = "Field12";
                                    objLabel.ControlType = ControlType.ComboBox;
                                    _mandatoryFields.Add(objLabel);
                                    if (Convert.ToBoolean(optionalField.IsRecDoc12))
                                        SelectedFieldDataList[11] = "This is mandatory field.";
                                }
                                else
                                {
                                    FieldNameList.Add(optionalField.RecDoc12);
                                    SelectedFieldDataList[11] = null;
                                }
                            }
                            else
                            {
                                FieldNameList.Add("Field12");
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
        /// Starts a blank quote and then refreshes the attachment count for it.
        /// </summary>
        public async void NewFreehand()
        {
            // The result is not checked. If the user declined to discard, _tempGuid still holds
            // the value set by the last completed clear.
            await ClearForm(false);
            SetAttachedFiles(_tempGuid);
        }

        /// <summary>
        /// Sets FileCount to the number of files attached under the given document key. Any
        /// exception is caught and ignored, so FileCount keeps its previous value.
        /// </summary>
        private async void SetAttachedFiles(string documentNumber)
        {
            try
            {
                FileCount = await _commonAccessDB.GetDocumentCount(documentNumber, "");

            }
            catch (Exception ex)
            {

            }
        }

        /// <summary>
        /// Clears the form, lets the user pick an existing quote by system number, and loads it.
        /// The method stops if the user declines to discard the current document.
        /// </summary>
        public async void OpenFreehand()
        {
            if (!await ClearForm(false))
                return;

            // With no handler subscribed to EventOpenSalesDocPickerForm, nothing happens after the
            // clear.
            if (EventOpenSalesDocPickerForm != null)
            {
                // The picker searches quote system numbers within PickerStartDate to
                // PickerEndDate.
                var viewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.QuoteSysNum, PickerStartDate, PickerEndDate);
                // The handler returns false when no document is chosen, and the form then stays
                // blank.
                if (!EventOpenSalesDocPickerForm(viewModel))
                    return;
                // LoadDocument is not awaited here. GetCustomerDescription then reads whatever
                // CustName holds when it starts.
                LoadDocument(viewModel.PickedDocNumber);
                GetCustomerDescription();
            }
            

        }

        /// <summary>
        /// Looks up the display name for the customer code in CustName and stores it in
        /// CustomerName. It does nothing when no customer code is set.
        /// </summary>
        private async void GetCustomerDescription()
        {
            if (string.IsNullOrEmpty(CustName))
                return;
            try
            {
                // On a lookup failure the error is shown and CustomerName keeps its previous
                // value.
                CustomerName = await _commonAccessDB.GetCustomerDescription(CustName);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

    }
}
