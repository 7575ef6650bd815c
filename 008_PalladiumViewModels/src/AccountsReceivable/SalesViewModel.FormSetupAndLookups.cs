/*
 * Sets up the sales document form for the current transaction type and fills its lookup lists.
 * LoadTheForm sets visibility flags and menu captions from the document type, system settings and
 * the current user's rights, then awaits GetNextDocNumbersSales. That method caches the next
 * number for every document type and loads status types, credit note reasons and DefaultOptions,
 * then calls GetSalesPersons, PopulateCustomerDeliveryMethods and GetOptionalFieldNames in turn.
 * GetSalesPersons reads DefaultOptions, so it has to run after that load. CheckForOptionalFields
 * builds the optional field labels and the mandatory field list, and every method shows its own
 * exceptions in an error dialog.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Tax;
using NorreLio.Palladium.Common.Settings;
using Palladium.BusinessService;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using modTxFunctions = NorreLio.Palladium.Common.Tax.modTxFunctions;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Prepares the form's visible parts for the value in _transactionType and then loads the
        /// lookup data. Flags that a case below does not assign keep whatever value they already
        /// had, so the result depends on the earlier state of the view model as well as on the
        /// type.
        /// </summary>
        public async Task LoadTheForm()
        {
            try
            {
                // Raised before any property is assigned, so every assignment below happens while
                // the loading flag is set; this method does not clear it again.
                _isLoading = true;

                // The voucher code is offered only on invoices and credit notes, and even there
                // only when voucher integration is not disabled in the system settings. Every
                // other type hides it.
                if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.Credit)
                {
                    IsVoucherCodeVisible = !SystemVariables.PL_VoucherIntegrationDisabled;
                }
                else
                {
                    IsVoucherCodeVisible = false;
                }

                // The date picker range depends on the application mode. Non-hybrid mode uses a
                // fixed pair of dates. Hybrid mode runs from one month before the session date to
                // the current year end.
                if (!SystemVariables.IsHybridApplication)
                {
                    PickerStartDate =  new DateTime(2017, 1, 28);
                    PickerEndDate = new DateTime(2017, 2, 28);
                }
                else
                {
                    // AddMonths clamps to the last valid day of the month, so a session date of 31
                    // March gives a start date of 28 or 29 February rather than an error.
                    PickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
                    PickerEndDate = mSysVariables.dteCurrentYearEnds;
                }

                // The caption uses the configured record name. For example, "Record" starts with
                // "R" and becomes "_ Record Document", while a name such as "Job" becomes "Job
                // Document" with no prefix.
                FileRecordMenuText = SystemVariables.PL_NameRecord.StartsWith("R") ? "_ " + SystemVariables.PL_NameRecord + " Document" : SystemVariables.PL_NameRecord + " Document";
                // Both navigation captions include the configured customer name, so the menu shows
                // which name the previous and next moves are keyed on.
                NavPreviousMenuText = "_Previous Document (" + SystemVariables.PL_NameCustomer + ")";
                NavNextMenuText = "_Next Document (" + SystemVariables.PL_NameCustomer + ")";

                // These three panels follow the current user's rights directly: company setup, AR
                // stats on documents and changing document info.
                IsFileFormsSetupEnabled = CommonProperties.PL_oCurrentUser.CompanySetup;
                IsStatsPanelShow = CommonProperties.PL_oCurrentUser.ARShowStatsOnDocs;
                IsChangeDocInfoVisible = CommonProperties.PL_oCurrentUser.ARChangeDocInfo;
                // Cleared here for every type so that only the credit request case below can
                // switch repair back on.
                IsRepairVisible = false;

                // The margin column and the margin total follow the same user right, so both show
                // together or both hide together.
                if (CommonProperties.PL_oCurrentUser.ARViewMarginPercentage)
                {
                    IsMarginGridColShow = true;
                    IsMarginTotalVisible = true;
                }
                else
                {
                    IsMarginGridColShow = false;
                    IsMarginTotalVisible = false;
                }

                // The open quantity column appears only for sales orders and lay-bys, and only
                // while IsRecordEnabled is false. It is hidden in every other case.
                if ((_transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.LayBy) && IsRecordEnabled == false)
                    IsOpenQuantityGridColShow = true;
                else
                    IsOpenQuantityGridColShow = false;

                // These captions are the same for every transaction type. The underscore placement
                // matches the other menu captions above.
                RemoveFileDocument = "Re_move Document...";
                RemoveBtn = "Re_move";

                // Sets the title and the type-specific flags. A type not listed here leaves _title
                // and all of these flags unchanged.
                switch (_transactionType)
                {
                    //Sales Invoice
                    case ARSalesType.Invoice:
                        _title = "Sales Invoice";

                        // Credit is hidden only when PL_ARCreateReturn equals 1. With any other
                        // value this case leaves IsCreditVisible at its previous value.
                        if (SystemVariables.PL_ARCreateReturn == 1)
                        {
                            IsCreditVisible = false;
                        }
                        IsBookMarkChkVisible = true;

                        // For invoices, the convert option follows the PL_DAFromSO setting, while
                        // every other type below sets it to false.
                        IsConvertDAVisible = SystemVariables.PL_DAFromSO;
                        IsVisibleBinColumn = true;
                        IsPODbtnVisible = true;
                        break;

                    //Credit Note
                    case ARSalesType.Credit:
                        _title = "Credit Note";

                        IsCreditVisible = false;
                        IsConvertDAVisible = false;
                        IsBookMarkChkVisible = false;
                        IsVisibleBinColumn = true;
                        break;

                    //Sales Order and Lay-By
                    case ARSalesType.SalesOrder:
                    // Sales orders and lay-bys share one case and differ only in the title chosen
                    // by the two checks below.
                    case ARSalesType.LayBy:
                        if (_transactionType == ARSalesType.SalesOrder)
                        {
                            _title = "Sales Order";
                        }

                        if (_transactionType == ARSalesType.LayBy)
                        {
                            _title = "Lay-By";
                        }

                        // Orders and lay-bys hide the credit, journal and centers options, but
                        // they keep the bookmark check and hide the bin column.
                        IsEditCreditVisible = false;
                        IsCreditVisible = false;
                        IsConvertDAVisible = false;
                        IsCreditDocumentVisible = false;
                        IsReportJournalEntryMenuShow = false;
                        IsJournalVisible = false;
                        IsSalesCentersMenuShow = false;
                        IsCentersVisible = false;
                        IsBookMarkChkVisible = true;
                        IsVisibleBinColumn = false;
                        break;

                    //Sales Quote
                    case ARSalesType.Quote:
                        _title = "Sales Quote";

                        // Quotes turn off conversion as well as the credit, journal and centers
                        // options. Only the bookmark check is switched on.
                        IsFileConvertMenuShow = false;
                        IsConvertVisible = false;
                        IsConvertDAVisible = false;
                        IsEditCreditVisible = false;
                        IsCreditVisible = false;
                        IsCreditDocumentVisible = false;
                        IsReportJournalEntryMenuShow = false;
                        IsJournalVisible = false;
                        IsSalesCentersMenuShow = false;
                        IsCentersVisible = false;
                        IsBookMarkChkVisible = true;
                        IsVisibleBinColumn = false;
                        break;

                    //Sales Credit Request
                    case ARSalesType.CreditRequest:
                        // Credit requests hide the same options as quotes, also hide the bookmark
                        // check, and are the only type that shows repair.
                        _title = "Sales Credit Request";

                        IsFileConvertMenuShow = false;
                        IsConvertVisible = false;
                        IsCreditDocumentVisible = false;
                        IsConvertDAVisible = false;
                        IsEditCreditVisible = false;
                        IsCreditVisible = false;
                        IsReportJournalEntryMenuShow = false;
                        IsJournalVisible = false;
                        IsSalesCentersMenuShow = false;
                        IsCentersVisible = false;
                        IsBookMarkChkVisible = false;
                        IsRepairVisible = true;
                        IsVisibleBinColumn = false;
                        break;
                }

                // Awaited last, so the lookup data loads only after every visibility flag has been
                // set. That method handles its own exceptions, so it returns normally here even
                // when one of its loads fails.
                await GetNextDocNumbersSales();
            }
            catch (Exception ex)
            {
                // Any exception from the steps above stops the rest of the setup and is shown to
                // the user; fields assigned before the failure keep their new values.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Loads the next number for every document type, the status and reason lists and
        /// DefaultOptions, then fills the remaining lookups. A failing call skips every step after
        /// it, and nothing is thrown to the caller.
        /// </summary>
        public async Task GetNextDocNumbersSales()
        {
            try
            {
                // One repository call returns the next numbers for all seven document types at
                // once. They are cached in fields so that a new document of any type can take its
                // number without a second query.
                LastIDEntity lastID = await _salesDB.GetNextDocNumbersSales();
                _nextInvoiceNumber = lastID.InvNumber;
                _nextSONumber = lastID.SONumber;
                _nextLBNumber = lastID.LBNumber;
                _nextQuoteNumber = lastID.QuoteNumber;
                _nextCNNumber = lastID.CNNumber;
                _nextCRNumber = lastID.CRNumber;
                _nextRCNumber = lastID.RCNumber;

                var statusTypes = await _salesDB.GetStatusTypeCodeDT();
                // Copied into new lists, so later changes to these lists do not touch the
                // sequences returned by the repository.
                StatusTypeList = new List<StatusTypesEntity>(statusTypes);

                var creditNoteReason = await _salesDB.GetCreditNoteReasons();
                CreditNoteReasonList = new List<string>(creditNoteReason);

                // DefaultOptions has to load before GetSalesPersons runs, because that method
                // reads DefaultOptions.ARSalesPersonLevel.
                DefaultOptions = await _commonAccessDB.GetDefaultNotes();
                // The stored integer is cast straight to the enum, so a value outside the defined
                // members passes through as an unnamed enum value.
                _confirmDeliveryDateOnSaleDocumentRequired = (mEnums.PL_ARConfirmDeliveryDateOnSale)DefaultOptions.ARConfirmDelDtOnSaleDoc;
                _isCenterAllocPerc = DefaultOptions.PCAllocPerc;
                // The VAT number field and its label share one setting, so they always show or
                // hide together.
                IsVATNoVisible = DefaultOptions.ARRequestVAT;
                IsVATNoTextVisible = DefaultOptions.ARRequestVAT;
                _isSPLineLevel = DefaultOptions.ARSalesPersonLevel;

                _defaultSalesPersons = await _salesDB.GetDefaultSalesPersonAndDepartment();
                // The delivery advice flag comes from the default sales person and department
                // result, not from DefaultOptions.
                _isDeliveryAdvice = _defaultSalesPersons.IsDeliveryAdvice;

                IsPODRequired = DefaultOptions.IsPODRequired;
                // These three loads run one after another in this order. Each catches its own
                // exceptions, so a failure in one does not stop the next.
                await GetSalesPersons();
                await PopulateCustomerDeliveryMethods();
                await GetOptionalFieldNames();
                _referenceCheckEnforced = DefaultOptions.RefChk;
                // Like the delivery date setting above, the stored value is cast to ProcessingEnum
                // without a range check.
                ReferenceProcessDocsSales = (ProcessingEnum)DefaultOptions.ProcessDocs;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Fills the sales person, tax code and department lookups and sets the matching grid
        /// column and field visibility. It relies on DefaultOptions having been loaded first.
        /// </summary>
        public async Task GetSalesPersons()
        {
            try
            {
                var salesPersonList = await _salesDB.GetSalesPersons();
                // The plain list holds the sales persons exactly as the repository returns them.
                SalesPersonsList = new List<string>(salesPersonList);

                //If the company setup is for sales person level, then a list of sales person required for gridcol
                if (DefaultOptions.ARSalesPersonLevel)
                {
                    //Turn on Visible of SalesPersonCol on the grid
                    IsVisibleGridColSalesPerson = true;
                    
                    // The grid column list copies the sales persons and puts a "-- None --" entry
                    // at index 0, so every name sits one place later than in SalesPersonsList. For
                    // example, ["S1","S2"] becomes ["-- None --","S1","S2"].
                    SalesPersonListGridCol = new List<string>(SalesPersonsList);
                    SalesPersonListGridCol.Insert(0, "-- None --");
                }

                // Called first because the connect field is passed by reference to the tax code
                // constructor on the next line.
                GetConnection();
                TaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.Sales, ref connect);

                // When sales tax is not set up, both tax columns are hidden. Otherwise their
                // visibility is left as it was.
                if (TaxCodes.TaxNotSetup == true)
                {
                    IsVisibleGridColTaxCode = false;
                    IsVisibleGridColTax = false;
                }

                // Constructed with the session date and not stored, so any effect comes from its
                // constructor alone.
                new LinkedAccount(mSysVariables.dteSessionDate);

                // With departments enabled, the list is the department descriptions with a "- None
                // -" entry at index 0. This placeholder differs from the "-- None --" used for
                // sales persons.
                if (SystemVariables.PL_DepartmentsEnabled)
                {
                    // The sales person variable is reused to hold the department descriptions; the
                    // sales person lists above were already copied and are not affected.
                    salesPersonList = await _salesDB.GetDepartmentDescription();
                    DepartmentList = new List<string>(salesPersonList);
                    DepartmentList.Insert(0, "- None -");
                }
                else
                {
                    // With departments disabled, the list holds only the placeholder, which is
                    // selected so that a value exists, and the department field is hidden.
                    DepartmentList = new List<string>();
                    DepartmentList.Insert(0, "- None -");
                    SelectedDepartment = DepartmentList.First();
                    IsDepartmentVisible = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public async Task PopulateCustomerDeliveryMethods()
        {
            try
            {
                // Despite the variable name, this holds the customer delivery methods, copied into
                // DeliveryMethodList.
                var salesPersonList = await _salesDB.GetCustomerDeliveryMethods();
                DeliveryMethodList = new List<string>(salesPersonList);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Populate Optional field combo box
        /// </summary>
        async void CheckForOptionalFields()
        {
            // Being async void, this method cannot be awaited and its callers cannot observe its
            // exceptions, so all of them are caught and shown here.
            try
            {

                Dictionary<string, bool> dicIsMandatory = new Dictionary<string, bool>();

                // OptionalFieldsNames is replaced on each call, and FieldNameList is started empty
                // before the rows are read.
                var optFieldName = await _commonAccessDB.GetOptionalFieldNames();
                OptionalFieldsNames = new ObservableCollection<OptFieldsEntity>(optFieldName);
                FieldNameList = new ObservableCollection<string>();

                // With no rows returned, _mandatoryFields is not rebuilt and keeps any list from
                // an earlier call.
                if (OptionalFieldsNames != null && OptionalFieldsNames.Count > 0)
                {
                    _mandatoryFields = new List<MandatoryFieldsDetail>();

                    // Each row describes up to fourteen slots. Slot N takes its label from
                    // RecDocN, its value from OptionalField(N-1), its message entry at
                    // SelectedFieldDataList[N-1] and the control name "FieldN". Every slot adds
                    // exactly one entry to FieldNameList, so one row adds fourteen names in slot
                    // order, and a second row appends fourteen more while overwriting the same
                    // message entries.
                    foreach (OptFieldsEntity row in OptionalFieldsNames)
                    {
                        MandatoryFieldsDetail mandatoryFieldsDetail = new MandatoryFieldsDetail();
                        int count = 0;

                        // A named slot whose value is still empty becomes a mandatory field
                        // candidate. Slot 1 is the only one that also requires OptionalField0Text
                        // to be empty.
                        if (!string.IsNullOrEmpty(row.RecDoc1))
                        {
                            if (string.IsNullOrEmpty(OptionalField0) && string.IsNullOrEmpty(OptionalField0Text))
                            {
                                FieldNameList.Add(row.RecDoc1);

                                // A fresh detail is created for each slot so that entries already
                                // added to _mandatoryFields are not changed by later slots.
                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc1;
                                mandatoryFieldsDetail.ControlName = "Field1";
                                mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                // Only a flag that converts to true stores the "mandatory"
                                // message. A slot that is empty but not mandatory leaves its
                                // existing message entry as it is.
                                if (Convert.ToBoolean(row.IsRecDoc1))
                                {
                                    SelectedFieldDataList[0] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                // The slot already holds a value, so its label is still listed but
                                // its message entry is cleared.
                                FieldNameList.Add(row.RecDoc1);
                                SelectedFieldDataList[0] = null; 
                            }
                        }
                        else
                        {
                            // An unnamed slot is listed under its control name, so FieldNameList
                            // stays aligned with the slot indexes. For example, a missing RecDoc1
                            // puts "Field1" at index 0.
                            FieldNameList.Add("Field1");
                            SelectedFieldDataList[0] = null; 
                        }

                        // Example for slot 2: RecDoc2 "Colour" with an empty OptionalField1 and
                        // IsRecDoc2 true adds "Colour", adds a Field2 text box detail, and sets
                        // SelectedFieldDataList[1] to the mandatory message.
                        if (!string.IsNullOrEmpty(row.RecDoc2))
                        {
                            if (string.IsNullOrEmpty(OptionalField1))
                            {
                                FieldNameList.Add(row.RecDoc2);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc2;
                                mandatoryFieldsDetail.ControlName = "Field2";
                                mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc2))
                                {
                                    SelectedFieldDataList[1] = "This is mandatory field.";
                                }

                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc2);
                                SelectedFieldDataList[1] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field2");
                            SelectedFieldDataList[1] = null;
                        }

                        // Slots 3 to 12 follow the same three outcomes as slot 2, each moving the
                        // label, value and index on by one.
                        if (!string.IsNullOrEmpty(row.RecDoc3))
                        {
                            if (string.IsNullOrEmpty(OptionalField2))
                            {
                                FieldNameList.Add(row.RecDoc3);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc3;
                                mandatoryFieldsDetail.ControlName = "Field3";
                                mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc3))
                                {
                                    SelectedFieldDataList[2] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc3);
                                SelectedFieldDataList[2] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field3");
                            SelectedFieldDataList[2] = null;
                        }

                        // Slot 4 pairs RecDoc4 with OptionalField3 and writes to message index 3.
                        if (!string.IsNullOrEmpty(row.RecDoc4))
                        {
                            if (string.IsNullOrEmpty(OptionalField3))
                            {
                                FieldNameList.Add(row.RecDoc4);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc4;
                                mandatoryFieldsDetail.ControlName = "Field4";
                                mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc4))
                                {
                                    SelectedFieldDataList[3] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc4);
                                SelectedFieldDataList[3] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field4");
                            SelectedFieldDataList[3] = null;
                        }

                        if (!string.IsNullOrEmpty(row.RecDoc5))
                        {
                            if (string.IsNullOrEmpty(OptionalField4))
                            {
                                FieldNameList.Add(row.RecDoc5);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc5;
                                mandatoryFieldsDetail.ControlName = "Field5";
                                mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc5))
                                {
                                    SelectedFieldDataList[4] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc5);
                                SelectedFieldDataList[4] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field5");
                            SelectedFieldDataList[4] = null;
                        }

                        // Slot 6 pairs RecDoc6 with OptionalField5 and writes to message index 5.
                        if (!string.IsNullOrEmpty(row.RecDoc6))
                        {
                            if (string.IsNullOrEmpty(OptionalField5))
                            {
                                FieldNameList.Add(row.RecDoc6);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc6;
                                mandatoryFieldsDetail.ControlName = "Field6";
                                mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc6))
                                {
                                    SelectedFieldDataList[5] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc6);
                                SelectedFieldDataList[5] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field6");
                            SelectedFieldDataList[5] = null;
                        }

                        if (!string.IsNullOrEmpty(row.RecDoc7))
                        {
                            if (string.IsNullOrEmpty(OptionalField6))
                            {
                                FieldNameList.Add(row.RecDoc7);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc7;
                                mandatoryFieldsDetail.ControlName = "Field7";
                                mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc7))
                                {
                                    SelectedFieldDataList[6] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc7);
                                SelectedFieldDataList[6] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field7");
                            SelectedFieldDataList[6] = null;
                        }

                        if (!string.IsNullOrEmpty(row.RecDoc8))
                        {
                            if (string.IsNullOrEmpty(OptionalField7))
                            {
                                FieldNameList.Add(row.RecDoc8);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc8;
                                mandatoryFieldsDetail.ControlName = "Field8";
                                mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc8))
                                {
                                    SelectedFieldDataList[7] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc8);
                                SelectedFieldDataList[7] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field8");
                            SelectedFieldDataList[7] = null;
                        }

                        // Slot 9 pairs RecDoc9 with OptionalField8 and writes to message index 8.
                        if (!string.IsNullOrEmpty(row.RecDoc9))
                        {
                            if (string.IsNullOrEmpty(OptionalField8))
                            {
                                FieldNameList.Add(row.RecDoc9);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc9;
                                mandatoryFieldsDetail.ControlName = "Field9";
                                mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc9))
                                {
                                    SelectedFieldDataList[8] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc9);
                                SelectedFieldDataList[8] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field9");
                            SelectedFieldDataList[8] = null;
                        }

                        if (!string.IsNullOrEmpty(row.RecDoc10))
                        {
                            if (string.IsNullOrEmpty(OptionalField9))
                            {
                                FieldNameList.Add(row.RecDoc10);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc10;
                                mandatoryFieldsDetail.ControlName = "Field10";
                                mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc10))
                                {
                                    SelectedFieldDataList[9] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc10);
                                SelectedFieldDataList[9] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field10");
                            SelectedFieldDataList[9] = null;
                        }

                        // Slot 11 pairs RecDoc11 with OptionalField10 and writes to message index
                        // 10.
                        if (!string.IsNullOrEmpty(row.RecDoc11))
                        {
                            if (string.IsNullOrEmpty(OptionalField10))
                            {
                                FieldNameList.Add(row.RecDoc11);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc11; 
                                mandatoryFieldsDetail.ControlName = "Field11";
                                mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc11))
                                {
                                    SelectedFieldDataList[10] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc11);
                                SelectedFieldDataList[10] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field11");
                            SelectedFieldDataList[10] = null;
                        }

                        // Slot 12 is the last text box slot; the two slots after it use date
                        // pickers.
                        if (!string.IsNullOrEmpty(row.RecDoc12))
                        {
                            if (string.IsNullOrEmpty(OptionalField11))
                            {
                                FieldNameList.Add(row.RecDoc12);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc12;
                                mandatoryFieldsDetail.ControlName = "Field12";
                                mandatoryFieldsDetail.ControlType = ControlType.TextBox;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc12))
                                {
                                    SelectedFieldDataList[11] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc12);
                                SelectedFieldDataList[11] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field12");
                            SelectedFieldDataList[11] = null;
                        }

                        if (!string.IsNullOrEmpty(row.RecDoc13))
                        {
                            // Date slots count as unfilled when the value converts to an empty
                            // string, which includes null, or when its text equals the session
                            // date's text. So a field still showing the session date default is
                            // treated as empty, and if mandatory it gets the message.
                            if (string.IsNullOrEmpty(Convert.ToString(OptionalField12))
                                || Convert.ToString(OptionalField12) == Convert.ToString(mSysVariables.dteSessionDate))
                            {
                                FieldNameList.Add(row.RecDoc13);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc13;
                                mandatoryFieldsDetail.ControlName = "Field13";
                                // Unlike slots 1 to 12, this detail is registered as a date
                                // picker, so the mandatory check can treat its value as a date.
                                mandatoryFieldsDetail.ControlType = ControlType.DatePicker;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc13))
                                {
                                    SelectedFieldDataList[12] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc13);
                                SelectedFieldDataList[12] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field13");
                            SelectedFieldDataList[12] = null;
                        }

                        if (!string.IsNullOrEmpty(row.RecDoc14))
                        {
                            // Slot 14 uses the same date rule as slot 13, comparing
                            // OptionalField13 with the session date's text and writing to message
                            // index 13.
                            if (string.IsNullOrEmpty(Convert.ToString(OptionalField13))
                                || Convert.ToString(OptionalField13) == Convert.ToString(mSysVariables.dteSessionDate))
                            {
                                FieldNameList.Add(row.RecDoc14);

                                mandatoryFieldsDetail = new MandatoryFieldsDetail();
                                mandatoryFieldsDetail.LabelText = row.RecDoc14;
                                mandatoryFieldsDetail.ControlName = "Field14";
                                // The last mandatory detail added for a row is Field14, as a date
                                // picker.
                                mandatoryFieldsDetail.ControlType = ControlType.DatePicker;
                                _mandatoryFields.Add(mandatoryFieldsDetail);
                                count = count + 1;

                                if (Convert.ToBoolean(row.IsRecDoc14))
                                {
                                    SelectedFieldDataList[13] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(row.RecDoc14);
                                SelectedFieldDataList[13] = null;
                            }
                        }
                        else
                        {
                            // An unnamed slot 14 adds the placeholder "Field14", which brings this
                            // row's contribution to FieldNameList up to fourteen entries.
                            FieldNameList.Add("Field14");
                            SelectedFieldDataList[13] = null;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure, including one from the repository call or from indexing
                // SelectedFieldDataList, ends the pass and is shown to the user. Entries already
                // added to FieldNameList and _mandatoryFields remain.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
