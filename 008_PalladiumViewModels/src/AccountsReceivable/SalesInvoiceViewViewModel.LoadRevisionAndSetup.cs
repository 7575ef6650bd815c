/*
 * Loads a saved revision of a sales document into the view model and prepares the form that shows
 * it. LoadTheForm sets the title, the revision caption and which menus, columns and controls are
 * visible, based on _transactionType and the current user's rights. It then starts
 * CheckForOptionalFields and awaits RetrieveCustomerSettings. GetNextDocNumbersSales caches the
 * next document numbers and fills the lookup lists, then calls GetSalesPersons,
 * PopulateCustomerDeliveryMethods and GetOptionalFieldNames in that order, because GetSalesPersons
 * reads the _defaultOptions that were just loaded. LoadDocument copies the revision header and its
 * lines into the bound properties, and CheckForOptionalFields builds labels and mandatory markers
 * from those OptionalField properties. Every method except SetDecimal catches its own exceptions
 * and reports them through ErrorDialog.
 */
#region Using Directives

using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Runtime.Serialization;
using System.Threading.Tasks;

#endregion Using Directives

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Fills the form from the header and detail rows of one revision, keyed by document
        /// number, module and revision number. Because it is async void, a caller cannot await it;
        /// the caller gets control back at the first await, while the properties keep filling in as
        /// each query completes. Any exception, including one from a failed conversion partway
        /// through, stops the load at that point and is shown in the error dialog, so the
        /// properties assigned before the failure stay set.
        /// </summary>
        public async void LoadDocument(string docNumber, int module, int revisionNumber)
        {
            // Only this local is tested at the weight block further down.
            bool isActivateProcessingDoc = false;
            try
            {

            // Only the first returned header row is used. If the query yields no rows, the block
            // below is skipped entirely: no lines are loaded and the margin totals are not
            // recalculated.
            var result = await _commonAccessDB.GetInvoiceDocREVSales(docNumber, module, revisionNumber);
            var invoiceDocREVEntities = new ObservableCollection<InvoiceDocREVEntity>(result);

            if (invoiceDocREVEntities != null && invoiceDocREVEntities.Count > 0)
            {
                InvoiceDocREVEntity oInvoiceDocREVEntity = new InvoiceDocREVEntity();
                
                oInvoiceDocREVEntity = invoiceDocREVEntities.FirstOrDefault();

                if (oInvoiceDocREVEntity != null)
                {
                    // A delivery advice takes only the journal date. Every other type also sets
                    // RequiredDate as a short date string in the current culture, so the same date
                    // shows in the day and month order of the user's locale.
                    if (_transactionType == ARSalesType.DeliveryAdvice)
                    {
                        DocumentDate = oInvoiceDocREVEntity.JournalDate;

                    }
                    else
                    {
                        DocumentDate = oInvoiceDocREVEntity.JournalDate;
                        RequiredDate = oInvoiceDocREVEntity.Required.ToShortDateString();
                    }

                    // SoldTo feeds CustDesc, and ShipTo is copied as it stands.
                    CustName = oInvoiceDocREVEntity.CustName;
                    CustDesc = oInvoiceDocREVEntity.SoldTo;
                    ShipTo = oInvoiceDocREVEntity.ShipTo;
                    Reference = oInvoiceDocREVEntity.Reference;

                    // Foreign-currency documents show the F-suffixed amounts and others the base
                    // amounts, so the four totals always come from the same currency. Math.Round
                    // with no mode rounds midpoints to the even digit, so a value of exactly 0.125
                    // becomes 0.12 and 0.135 becomes 0.14.
                    if (oInvoiceDocREVEntity.IsForeign == false)
                    {
                        Discount = Math.Round(oInvoiceDocREVEntity.DiscAmt, 2);
                        SubTotal = Math.Round(oInvoiceDocREVEntity.SubTotal, 2);
                        VAT = Math.Round(oInvoiceDocREVEntity.VAT, 2);
                        Total = Math.Round(oInvoiceDocREVEntity.Total, 2);
                    }
                    else
                    {
                        Discount = Math.Round(oInvoiceDocREVEntity.DiscAmtF, 2);
                        SubTotal = Math.Round(oInvoiceDocREVEntity.SubTotalF, 2);
                        VAT = Math.Round(oInvoiceDocREVEntity.VATF, 2);
                        Total = Math.Round(oInvoiceDocREVEntity.TotalF, 2);
                    }

                    Notes = oInvoiceDocREVEntity.Notes;
                    SelectedSalesPerson = oInvoiceDocREVEntity.SalesName;
                    AdditionalInfo = oInvoiceDocREVEntity.AddInfo;
                    ExchangeValue = oInvoiceDocREVEntity.Exchange;
                    SelectedTerms = oInvoiceDocREVEntity.Term;
                    // The department value is converted to text here because SelectedDepartment is
                    // assigned as a string.
                    SelectedDepartment = oInvoiceDocREVEntity.Dept.ToString();

                    if (isActivateProcessingDoc)
                    {
                        Weight = Math.Round(oInvoiceDocREVEntity.TotalWeight, 2);
                        Volumetric = Math.Round(oInvoiceDocREVEntity.TotalVolWeight, 2);
                    }

                    // The entity's Field1 to Field14 map to OptionalField0 to OptionalField13, so
                    // each index here is one lower than the entity's field number.
                    // CheckForOptionalFields depends on this mapping when it decides which fields
                    // are still empty.
                    OptionalField0 = oInvoiceDocREVEntity.Field1;
                    OptionalField1 = oInvoiceDocREVEntity.Field2;
                    OptionalField2 = oInvoiceDocREVEntity.Field3;
                    OptionalField3 = oInvoiceDocREVEntity.Field4;
                    OptionalField4 = oInvoiceDocREVEntity.Field5;
                    OptionalField5 = oInvoiceDocREVEntity.Field6;
                    OptionalField6 = oInvoiceDocREVEntity.Field7;
                    OptionalField7 = oInvoiceDocREVEntity.Field8;
                    OptionalField8 = oInvoiceDocREVEntity.Field9;
                    OptionalField9 = oInvoiceDocREVEntity.Field10;
                    OptionalField10 = oInvoiceDocREVEntity.Field11;
                    OptionalField11 = oInvoiceDocREVEntity.Field12;
                    // The last two optional fields hold dates. A null value converts to
                    // DateTime.MinValue, and a value that cannot be converted throws, which ends
                    // the load through the outer catch.
                    OptionalField12 = Convert.ToDateTime(oInvoiceDocREVEntity.Field13);
                    OptionalField13 = Convert.ToDateTime(oInvoiceDocREVEntity.Field14);
                    VATNoText = oInvoiceDocREVEntity.VATNo;
                    SelectedCreditNote = oInvoiceDocREVEntity.CNReasonCode;
                    SelectedStatusType = oInvoiceDocREVEntity.StatusTypeCode;
                    AdditionalInfo = oInvoiceDocREVEntity.AddInfo;
                    SelectedDeliveryMethod = oInvoiceDocREVEntity.DelMethodCode;
                    DiscountPercent = oInvoiceDocREVEntity.DiscPerc;
                }

                // Running total of the rounded line quantities, starting at zero.
                decimal TotQty = new Decimal();

                // The detail rows for the same document and revision replace SalesEntities with a
                // new collection, so any lines shown before are dropped.
                var results = await _commonAccessDB.GetInvoiceDocREVDTSales(docNumber, module, revisionNumber);
                SalesEntities = new ObservableCollection<SalesEntity>(results);
                if (SalesEntities != null && SalesEntities.Count > 0)
                {
                    for (int i = 0; i < SalesEntities.Count; i++)
                    {
                        // Each line needs its own lookup of decimal places for its part number,
                        // which is one database call per line. The quantity is rounded to that
                        // many places; for example, with 3 places, 2.71828 becomes 2.718.
                        int decimalQuantity = await SetDecimal(SalesEntities[i].Number);
                        SalesEntities[i].Qty = Math.Round(SalesEntities[i].Qty, decimalQuantity);
                        try
                        {
                            // Converts the stored tax object to a byte array and deserializes it
                            // back into a tax object. If either step throws, the exception is
                            // absorbed here, so the line keeps the TaxObject it was loaded with
                            // and the loop moves on to the next line.
                            SalesEntities[i].TaxObject = modTxFunctions.TaxObjectDeserialize(CommonFunctions.ObjectToByteArray(SalesEntities[i].TaxObject));
                        }
                        catch (SerializationException)
                        {
                        }
                        catch (Exception)
                        {
                        }
                        // The sum uses the quantity after rounding, so lines of 1.005 and 2
                        // rounded to 2 places give 1.00 + 2 = 3.00, not 3.005.
                        TotQty = TotQty + SalesEntities[i].Qty;
                        // The margin is looked up by position in SalesEntities. This runs after
                        // the line's quantity has been rounded and its tax object restored, so the
                        // margin sees those values.
                        SalesEntities[i].MarginPercentage = GetLineMarginPercentage(i);

                    }
                    // Formatted with the current culture, so 3.5 shows as "3.5" or "3,5" depending
                    // on the user's settings.
                    TotalQty = TotQty.ToString(CultureInfo.CurrentCulture);
                }

                // The document-level margin totals are recalculated only after every line has its
                // own margin percentage.
                CalcMarginTotals();

            }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Despite its name, this sets nothing: it returns the number of decimal places that the
        /// given part number's quantity uses, as stored in the database. LoadDocument uses the
        /// result as the rounding precision for each line.
        /// </summary>
        public async Task<int> SetDecimal(string partNumber)
        {
            return await _commonAccessDB.GetDecimalQuantity(partNumber);
        }

        /// <summary>
        /// Configures the form for the current _transactionType before or independently of any
        /// document data. The optional revisionNumber appears only in the revision caption, so the
        /// default of 0 gives captions such as "Revision 0 Sales Invoice". Any failure stops the
        /// remaining setup and is shown in the error dialog.
        /// </summary>
        public async Task LoadTheForm(Int32 revisionNumber = 0)
        {
            try
            {
                _isLoading = true;
                // The connect field is passed by reference to the tax code lookup right after
                // GetConnection runs. GetSalesPersons repeats the same pair, so whichever of the
                // two runs last decides TaxCodes.
                GetConnection();
                TaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.Sales, ref connect);

                // Each listed type sets the window title, DocumentType and the caption built from
                // the revision number; for example, revision 3 of a credit note reads "Revision 3
                // Credit Note". Types without a case here, such as delivery advice and lay-by,
                // leave all of these and the visibility flags unchanged.
                switch (_transactionType)
                {
                    // Invoices keep the document form selector and the credit, journal and centre
                    // menus, and show delivery methods.
                    case ARSalesType.Invoice:
                        SelectedDocumentForm = "<< ORIGINAL >>";
                        ShowHideDeliveryMethods(true);
                        _title = "Sales Invoice Revision";
                        DocumentType = "Sales Invoice";
                        DocumentTypeRevision = "Revision " + Convert.ToString(revisionNumber) + " " + DocumentType;
                        SetForeColor();
                        IsBookMarkChkVisible = false;


                        break;

                    // Credit notes hide delivery methods and the credit and
                    // convert-to-delivery-advice controls, but keep the document form selector.
                    case ARSalesType.CreditNote:
                        SelectedDocumentForm = "<< ORIGINAL >>";
                        _title = "Credit Note Revision";

                        ShowHideDeliveryMethods(false);
                        DocumentType = "Credit Note";
                        DocumentTypeRevision = "Revision " + Convert.ToString(revisionNumber) + " " + DocumentType;

                        IsCreditVisible = false;
                        IsConvertDAVisible = false;
                        IsBookMarkChkVisible = false;
                        SetForeColor();
                        break;

                    // Sales orders hide the document form controls and every credit, journal and
                    // sales-centre item, but still show delivery methods.
                    case ARSalesType.SalesOrder:
                        IsDocumentFormComboBoxVisible = false;
                        IsDocumentFormVisible = false;
                        IsDocumentFormChkVisible = false;
                        ShowHideDeliveryMethods(true);
                        _title = "Sales Order Revision";

                        DocumentType = "Sales Order";
                        DocumentTypeRevision = "Revision " + Convert.ToString(revisionNumber) + " " + DocumentType;

                        IsEditCreditVisible = false;
                        IsCreditVisible = false;
                        IsConvertDAVisible = false;
                        IsCreditDocumentVisible = false;
                        IsReportJournalEntryMenuShow = false;
                        IsJournalVisible = false;
                        IsSalesCentersMenuShow = false;
                        IsCentersVisible = false;
                        IsBookMarkChkVisible = false;
                        SetForeColor();
                        break;

                    // Quotes hide the same items as orders, plus the file conversion menu and
                    // convert controls.
                    case ARSalesType.SalesQuote:
                        IsDocumentFormComboBoxVisible = false;
                        IsDocumentFormVisible = false;
                        IsDocumentFormChkVisible = false;
                        _title = "Sales Quote Revision";
                        ShowHideDeliveryMethods(true);

                        DocumentType = "Sales Quote";
                        DocumentTypeRevision = "Revision " + Convert.ToString(revisionNumber) + " " + DocumentType;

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
                        IsBookMarkChkVisible = false;
                        SetForeColor();
                        break;

                    // Credit requests hide delivery methods and the same menus as quotes. The
                    // repair flag set here is recomputed for every type further down, with the
                    // same result for this case.
                    case ARSalesType.CreditRequest:
                        _title = "Credit Request Revision";
                        IsDocumentFormComboBoxVisible = false;
                        IsDocumentFormVisible = false;
                        IsDocumentFormChkVisible = false;
                        ShowHideDeliveryMethods(false);
                        DocumentType = "Credit Request";
                        DocumentTypeRevision = "Revision " + Convert.ToString(revisionNumber) + " " + DocumentType;
                        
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
                        SetForeColor();
                        break;
                }

                // Tax columns are only ever hidden here, never shown, so when tax is set up they
                // keep whatever visibility they already had.
                if (TaxCodes.TaxNotSetup == true)
                {
                    IsVisibleGridColTaxCode = false;
                    IsVisibleGridColTax = false;
                }

                // The voucher code appears only on invoices and credit notes, and only while
                // voucher integration is not disabled in the system variables.
                if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.CreditNote)
                    IsVoucherCodeVisible = !SystemVariables.PL_VoucherIntegrationDisabled;
                else
                    IsVoucherCodeVisible = false;

                // The date pickers run from one month before the session date to the end of the
                // current year. AddMonths clamps the day, so a session day of 31 moves to the last
                // day of a shorter previous month.
                PickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
                PickerEndDate = mSysVariables.dteCurrentYearEnds;
                // These three flags follow the current user's permissions for company setup,
                // document statistics and changing document information.
                IsFileFormsSetupEnabled = CommonProperties.PL_oCurrentUser.CompanySetup;
                IsStatsPanelShow = CommonProperties.PL_oCurrentUser.ARShowStatsOnDocs;
                IsChangeDocInfoVisible = CommonProperties.PL_oCurrentUser.ARChangeDocInfo;
                // This assignment overrides the value set inside the switch: repair is visible for
                // credit requests and hidden for every other type.
                IsRepairVisible = _transactionType == ARSalesType.CreditRequest;
                // The margin column and the margin total are shown or hidden together, based only
                // on the user's permission to view margin percentages.
                if (CommonProperties.PL_oCurrentUser.ARViewMarginPercentage == true)
                {
                    IsMarginGridColShow = true;
                    IsMarginTotalVisible = true;
                }
                else
                {
                    IsMarginGridColShow = false;
                    IsMarginTotalVisible = false;
                }

                // The open-quantity column appears only for sales orders and lay-bys, and only
                // while IsRecordEnabled is false.
                if ((_transactionType == ARSalesType.SalesOrder || _transactionType == ARSalesType.Layby) && (!IsRecordEnabled))
                    IsOpenQuantityGridColShow = true;
                else
                    IsOpenQuantityGridColShow = false;


                RemoveFileDocument = "Re_move Document...";
                RemoveBtn = "Re_move";

                // This call is not awaited. Because the method is async void, it returns at its
                // first await, so RetrieveCustomerSettings starts while the optional field names
                // are still being fetched.
                CheckForOptionalFields();

                await RetrieveCustomerSettings(true);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Loads the reference data the form needs. It caches the next number for each document
        /// type, fills the status-type and credit-note-reason lists, loads the default options that
        /// control VAT number visibility, and then loads salespersons, delivery methods and
        /// optional field names. A failure at any step skips all the later steps and is shown in
        /// the error dialog.
        /// </summary>
        public async Task GetNextDocNumbersSales()
        {
            try
            {
                var idEntity = await _salesDB.GetNextDocNumbersSales();

                // Each document type has its own counter. All six are taken from the same result,
                // so they reflect a single read.
                _nextInvoiceNumber = idEntity.InvNumber;
                _nextSONumber = idEntity.SONumber;
                _nextLBNumber = idEntity.LBNumber;
                _nextQuoteNumber = idEntity.QuoteNumber;
                _nextCNNumber = idEntity.CNNumber;
                _nextCRNumber = idEntity.CRNumber;

                var linqStatusType = await _salesDB.GetStatusTypeCode();
                StatusTypeList = new List<string>(linqStatusType);

                // The variable is reused, but the list constructor copies the items, so
                // StatusTypeList keeps the status codes loaded just before.
                linqStatusType = await _salesDB.GetCreditNoteReasons();
                CreditNoteReasonList = new List<string>(linqStatusType);

                _defaultOptions = await _commonAccessDB.GetDefaultNotes();

                // The same default option controls both the VAT number label and its text box.
                IsVATNoVisible = _defaultOptions.ARRequestVAT;
                IsVATNoTextVisible = _defaultOptions.ARRequestVAT;

                // GetSalesPersons must run after _defaultOptions has been assigned above, because
                // it reads ARSalesPersonLevel. If _defaultOptions is null, that method throws,
                // reports the error itself and skips its tax and department setup.
                _defaultSalesPersons = await _salesDB.GetDefaultSalesPersonAndDepartment();
                await GetSalesPersons();

                await PopulateCustomerDeliveryMethods();
                await GetOptionalFieldNames();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Fills the salesperson lists, rebuilds the tax codes and sets up the department list.
        /// When salespersons are tracked per line, the grid column gets its own copy of the list
        /// with "-- None --" added first, so ["A", "B"] becomes ["-- None --", "A", "B"], while
        /// SalesPersonsList stays unchanged.
        /// </summary>
        public async Task GetSalesPersons()
        {
            try
            {
                var list = await _salesDB.GetSalesPersons();
                SalesPersonsList = new List<string>(list);

                // When this option is false, the grid column flag and its list are left as they
                // were.
                if (_defaultOptions.ARSalesPersonLevel == true)
                {
                    IsVisibleGridColSalesPerson = true;
                    SalesPersonListGridCol = new List<string>(SalesPersonsList);
                    SalesPersonListGridCol.Insert(0, "-- None --");
                }

                GetConnection();
                TaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.Sales, ref connect);

                // As in LoadTheForm, the tax columns are only hidden here, never shown.
                if (TaxCodes.TaxNotSetup == true)
                {
                    IsVisibleGridColTaxCode = false;
                    IsVisibleGridColTax = false;
                }
                var linkedAccount = new LinkedAccount(mSysVariables.dteSessionDate);

                // With departments enabled, the list is the stored descriptions with "- None -"
                // first, and the current selection is kept. With departments disabled, the list
                // holds only "- None -", that entry is selected and the department control is
                // hidden.
                if (SystemVariables.PL_DepartmentsEnabled)
                {
                    list = await _salesDB.GetDepartmentDescription();
                    DepartmentList = new List<string>(list);
                    DepartmentList.Insert(0, "- None -");
                }
                else
                {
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

        /// <summary>
        /// Replaces DeliveryMethodList with a fresh copy of the stored delivery methods. A failure
        /// leaves the previous list in place and shows the error dialog.
        /// </summary>
        public async Task PopulateCustomerDeliveryMethods()
        {
            try
            {
                var list = await _salesDB.GetCustomerDeliveryMethods();
                DeliveryMethodList = new List<string>(list);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Builds FieldNameList and _mandatoryFields from the configured optional field labels and
        /// the current OptionalField values. For each row, fields 1 to 14 are handled in order. A
        /// configured label is added as it is, and a field without a label adds the placeholder
        /// "FieldN". A labelled field whose value is empty is also recorded in _mandatoryFields,
        /// and if its flag is true, its slot in SelectedFieldDataList gets the mandatory message. A
        /// labelled field that has a value has its slot cleared to null. SelectedFieldDataList
        /// needs at least 14 slots, indexed 0 to 13.
        /// </summary>
        private async void CheckForOptionalFields()
        {
            try
            {
                var mandatoryDocFields = new Dictionary<string, bool>();
                var result = await _commonAccessDB.GetOptionalFieldNames();
                OptionalFieldsNames = new ObservableCollection<OptFieldsEntity>(result);
                // FieldNameList starts empty on every call, and each configured row adds 14
                // entries to it.
                FieldNameList = new ObservableCollection<string>();

                if (OptionalFieldsNames != null && OptionalFieldsNames.Count > 0)
                {
                    // _mandatoryFields is replaced only when at least one row exists. With no
                    // rows, it keeps its previous contents while FieldNameList stays empty.
                    _mandatoryFields = new List<MandatoryFieldsDetail>();

                    foreach (var data in OptionalFieldsNames)
                    {
                        var mandatoryFieldObject = new MandatoryFieldsDetail();
                        var counter = 0;

                        if (!string.IsNullOrEmpty(data.RecDoc1))
                        {
                            // Field 1 counts as empty only when both OptionalField0 and
                            // OptionalField0Text are empty. Every other field checks a single
                            // property.
                            if (string.IsNullOrEmpty(OptionalField0) && string.IsNullOrEmpty(OptionalField0Text))
                            {
                                FieldNameList.Add(data.RecDoc1);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc1;
                                mandatoryFieldObject.ControlName = "Field1";
                                mandatoryFieldObject.ControlType = ControlType.Text;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                // Convert.ToBoolean turns a null flag into false. In that case the
                                // slot is not written, so it keeps whatever it held before.
                                if (Convert.ToBoolean(data.IsRecDoc1))
                                {
                                    SelectedFieldDataList[0] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc1);
                                SelectedFieldDataList[0] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field1");
                        }

                        // Fields 2 to 12 follow the same pattern as field 1. FieldN uses label
                        // RecDocN, flag IsRecDocN, value OptionalField(N-1) and slot
                        // SelectedFieldDataList[N-1].
                        if (!string.IsNullOrEmpty(data.RecDoc2))
                        {
                            if (string.IsNullOrEmpty(OptionalField1))
                            {
                                FieldNameList.Add(data.RecDoc2);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc2;
                                mandatoryFieldObject.ControlName = "Field2";
                                mandatoryFieldObject.ControlType = ControlType.Text;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc2))
                                {
                                    SelectedFieldDataList[1] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc2);
                                SelectedFieldDataList[1] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field2");
                        }

                        if (!string.IsNullOrEmpty(data.RecDoc3))
                        {
                            if (string.IsNullOrEmpty(OptionalField2))
                            {
                                FieldNameList.Add(data.RecDoc3);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc3;
                                mandatoryFieldObject.ControlName = "Field3";
                                mandatoryFieldObject.ControlType = ControlType.Text;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc3))
                                {
                                    SelectedFieldDataList[2] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc3);
                                SelectedFieldDataList[2] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field3");
                        }

                        if (!string.IsNullOrEmpty(data.RecDoc4))
                        {
                            if (string.IsNullOrEmpty(OptionalField3))
                            {
                                FieldNameList.Add(data.RecDoc4);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc4;
                                mandatoryFieldObject.ControlName = "Field4";
                                mandatoryFieldObject.ControlType = ControlType.Text;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc4))
                                {
                                    SelectedFieldDataList[3] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc4);
                                SelectedFieldDataList[3] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field4");
                        }

                        // Field 5 records "Field5" as its control name, and its marker uses slot
                        // 4.
                        if (!string.IsNullOrEmpty(data.RecDoc5))
                        {
                            if (string.IsNullOrEmpty(OptionalField4))
                            {
                                FieldNameList.Add(data.RecDoc5);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc5;
                                mandatoryFieldObject.ControlName = "Field5";
                                mandatoryFieldObject.ControlType = ControlType.Text;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc5))
                                {
                                    SelectedFieldDataList[4] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc5);
                                SelectedFieldDataList[4] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field5");
                        }

                        if (!string.IsNullOrEmpty(data.RecDoc6))
                        {
                            if (string.IsNullOrEmpty(OptionalField5))
                            {
                                FieldNameList.Add(data.RecDoc6);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc6;
                                mandatoryFieldObject.ControlName = "Field6";
                                mandatoryFieldObject.ControlType = ControlType.Text;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc6))
                                {
                                    SelectedFieldDataList[5] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc6);
                                SelectedFieldDataList[5] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field6");
                        }

                        if (!string.IsNullOrEmpty(data.RecDoc7))
                        {
                            if (string.IsNullOrEmpty(OptionalField6))
                            {
                                FieldNameList.Add(data.RecDoc7);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc7;
                                mandatoryFieldObject.ControlName = "Field7";
                                mandatoryFieldObject.ControlType = ControlType.Text;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc7))
                                {
                                    SelectedFieldDataList[6] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc7);
                                SelectedFieldDataList[6] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field7");
                        }

                        if (!string.IsNullOrEmpty(data.RecDoc8))
                        {
                            if (string.IsNullOrEmpty(OptionalField7))
                            {
                                FieldNameList.Add(data.RecDoc8);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc8;
                                mandatoryFieldObject.ControlName = "Field8";
                                mandatoryFieldObject.ControlType = ControlType.Text;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc8))
                                {
                                    SelectedFieldDataList[7] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc8);
                                SelectedFieldDataList[7] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field8");
                        }

                        // Field 9 compares against OptionalField8 and writes slot 8.
                        if (!string.IsNullOrEmpty(data.RecDoc9))
                        {
                            if (string.IsNullOrEmpty(OptionalField8))
                            {
                                FieldNameList.Add(data.RecDoc9);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc9;
                                mandatoryFieldObject.ControlName = "Field9";
                                mandatoryFieldObject.ControlType = ControlType.Text;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc9))
                                {
                                    SelectedFieldDataList[8] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc9);
                                SelectedFieldDataList[8] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field9");
                        }

                        if (!string.IsNullOrEmpty(data.RecDoc10))
                        {
                            if (string.IsNullOrEmpty(OptionalField9))
                            {
                                FieldNameList.Add(data.RecDoc10);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc10;
                                mandatoryFieldObject.ControlName = "Field10";
                                mandatoryFieldObject.ControlType = ControlType.Text;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc10))
                                {
                                    SelectedFieldDataList[9] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc10);
                                SelectedFieldDataList[9] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field10");
                        }

                        if (!string.IsNullOrEmpty(data.RecDoc11))
                        {
                            if (string.IsNullOrEmpty(OptionalField10))
                            {
                                FieldNameList.Add(data.RecDoc11);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc11;
                                mandatoryFieldObject.ControlName = "Field11";
                                mandatoryFieldObject.ControlType = ControlType.Text;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc11))
                                {
                                    SelectedFieldDataList[10] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc11);
                                SelectedFieldDataList[10] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field11");
                        }

                        // Field 12 is the last text field. The two that follow are recorded as
                        // date controls.
                        if (!string.IsNullOrEmpty(data.RecDoc12))
                        {
                            if (string.IsNullOrEmpty(OptionalField11))
                            {
                                FieldNameList.Add(data.RecDoc12);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc12;
                                mandatoryFieldObject.ControlName = "Field12";
                                mandatoryFieldObject.ControlType = ControlType.Text;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc12))
                                {
                                    SelectedFieldDataList[11] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc12);
                                SelectedFieldDataList[11] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field12");
                        }

                        // Date field 13 counts as empty when its text form is empty or equals the
                        // text form of the session date. So a date still set to the session date
                        // is treated as unfilled and gets the mandatory marker if its flag is
                        // true.
                        if (!string.IsNullOrEmpty(data.RecDoc13))
                        {
                            if (string.IsNullOrEmpty(Convert.ToString(OptionalField12))
                                || Convert.ToString(OptionalField12) == Convert.ToString(mSysVariables.dteSessionDate))
                            {
                                FieldNameList.Add(data.RecDoc13);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc13;
                                mandatoryFieldObject.ControlName = "Field13";
                                mandatoryFieldObject.ControlType = ControlType.Date;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc13))
                                {
                                    SelectedFieldDataList[12] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc13);
                                SelectedFieldDataList[12] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field13");
                        }

                        // Date field 14 applies the same rule, comparing OptionalField13 with the
                        // session date and writing slot 13.
                        if (!string.IsNullOrEmpty(data.RecDoc14))
                        {
                            if (string.IsNullOrEmpty(Convert.ToString(OptionalField13))
                                || Convert.ToString(OptionalField13) == Convert.ToString(mSysVariables.dteSessionDate))
                            {
                                FieldNameList.Add(data.RecDoc14);
                                mandatoryFieldObject = new MandatoryFieldsDetail();
                                mandatoryFieldObject.LabelText = data.RecDoc14;
                                mandatoryFieldObject.ControlName = "Field14";
                                mandatoryFieldObject.ControlType = ControlType.Date;
                                _mandatoryFields.Add(mandatoryFieldObject);
                                counter++;

                                if (Convert.ToBoolean(data.IsRecDoc14))
                                {
                                    SelectedFieldDataList[13] = "This is mandatory field.";
                                }
                            }
                            else
                            {
                                FieldNameList.Add(data.RecDoc14);
                                SelectedFieldDataList[13] = null;
                            }
                        }
                        else
                        {
                            FieldNameList.Add("Field14");
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // An exception here, such as a SelectedFieldDataList with fewer than 14 slots,
                // leaves FieldNameList and _mandatoryFields partly built.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
