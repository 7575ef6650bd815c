/*
 * Emails the current sales document as a PDF. It makes sure the transaction is filed, looks up the
 * customer's email address, picks a report layout, fills the report's parameters from database
 * records and settings, exports and encrypts the PDF, sends it with any item attachments, and
 * records that the document was emailed. Email branches on _transactionType into three
 * near-parallel paths: tax and cash invoices, orders with lay-bys and credit requests, and quotes.
 * Each path loads a page report into the shared report field and sets its first data source's
 * connection string before adding parameters. Transaction types outside these three paths get the
 * address and attachment lookups but no email.
 */
using Palladium.BusinessService;
using Palladium.Common;
using Palladium.Common.Enums;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows;
using Palladium.Entities;
using System.ComponentModel;
using DevExpress.Xpf.Editors.Settings;
using DevExpress.Xpf.Grid;
using Microsoft.Practices.ServiceLocation;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Inventory;
using Palladium.ViewModels.ReportViewer;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using GrapeCity.ActiveReports.Viewer.Wpf;
using GalaSoft.MvvmLight.Messaging;
using System.ComponentModel.DataAnnotations;
using Processes = System.Diagnostics.Process;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using System.Linq.Expressions;
using GrapeCity.ActiveReports.Extensibility;
using GrapeCity.ActiveReports.Export.Excel.Section;
using Newtonsoft.Json;
using MessageBox = System.Windows.Forms.MessageBox;
using MessageBoxButtons = System.Windows.Forms.MessageBoxButtons;
using MessageBoxIcon = System.Windows.Forms.MessageBoxIcon;
using DialogResult = System.Windows.Forms.DialogResult;



namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {



        #region Public Methods

        /// <summary>
        /// Declared async void, so callers cannot await it or catch its exceptions. Each branch
        /// handles its own failures: a failure inside a branch is shown through ErrorDialog and
        /// ends the method.
        /// </summary>
        public async void Email()
        {
            // An unposted transaction must be filed before it can be emailed, and the user is
            // asked first. Answering No abandons the email with nothing changed.
            if (!IsPosted)
            {
                if (MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                {
                    return;
                }

                // Filing can fail or be cancelled and leave IsPosted false. The second check stops
                // the email from going out for a document that was never stored.
                FileRecordClick();

                if (!IsPosted)
                {
                    return;
                }
            }

           

            // Courier delivery asks for an extra confirmation unless print and email messages are
            // suppressed. No at either prompt ends the method before any lookup is made.
            if (_deliveryMethod == DelMethodEnum.Courier && !IsSupressPrintEmailMessages)
            {
                if (MessageBox.Show(SystemVariables.DeliveryMethodDAConfirmation, SystemVariables.ApplicationProductName,
                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                {
                    return;
                }
            }

            string emailAddress;

            try
            {
                // Quotes, orders, lay-bys and credit requests read the address through _salesDB.
                // Every other type, including tax and cash invoices, reads it through
                // _contractBillingDB. Both lookups are keyed by CustName.
                if (_transactionType == ARSalesType.Quote || _transactionType == ARSalesType.Order || _transactionType == ARSalesType.LayBy || _transactionType == ARSalesType.CreditRequest)
                {
                    emailAddress = await _salesDB.GetCustomerEmailOso(CustName);
                }
                else
                {
                    emailAddress = await _contractBillingDB.GetCustomerEmailInv(CustName);
                }
            }
            catch (Exception)
            {
                // A failed lookup leaves an empty address instead of stopping. The document is
                // still rendered, and SendMail is called with the empty string.
                emailAddress = string.Empty;
            }

            List<string> inventoryFilePaths = new List<string>();
           
            // These paths are passed to every SendMail call below as extra attachments next to the
            // generated PDF.
            inventoryFilePaths = await  GetItemAttachmentList();

            // Invoice path for tax and cash sales.
            if (_transactionType == ARSalesType.Tax || _transactionType == ARSalesType.Cash)
            {
                try
                {
                    Email email = new Email();
                    string fileDir = string.Empty;

                    var formsSets = new FormsSets(false, "");
                    // The built-in layouts are used when the default form is flagged or the
                    // selected entry is the literal "<<COPY>>". Within that case, the selection's
                    // position in DocumentFormList decides between the copy layout and the normal
                    // layout. It does so by comparing that position with _siCopyDefault.
                    if (_isDocFormDefault || string.Compare(SelectedDocumentForm, "<<COPY>>") == 0)
                    {
                        
                        if (DocumentFormList.IndexOf(SelectedDocumentForm) == _siCopyDefault)
                        {
                            fileDir = formsSets.INCopyDefault;
                        }
                        else
                        {
                            fileDir = formsSets.INDefault;
                        }
                    }
                    else
                    {
                        new FormDocSets();

                        // Custom layouts are loaded from the invoice form set. The lookup indexes
                        // by the selected form name and an integer.
                        await _formDocSets.LoadData(false, PL_INV_SO_DocType.INVOICE, true, false);

                        try
                        {
                            // If the lookup with index 6 throws, the same form name is tried with
                            // index 5. Only an exception from the second lookup reaches the outer
                            // catch.
                            fileDir = _formDocSets[SelectedDocumentForm, 6].Form;
                        }
                        catch (Exception)
                        {
                            fileDir = _formDocSets[SelectedDocumentForm, 5].Form;
                        }
                    }

                    // A document number starting with "IJB" always uses the INDefaultWSIN layout.
                    // This holds whatever default or custom form was chosen above.
                    if (DocNumber.StartsWith("IJB"))
                    {
                        fileDir = formsSets.INDefaultWSIN;
                    }

                    // The report file at fileDir is loaded, and CustomSubreportLocator resolves
                    // its subreports. The document object is stored in the shared report field,
                    // which the cleanup below clears.
                    GrapeCity.ActiveReports.PageReport _basereport = new GrapeCity.ActiveReports.PageReport(new FileInfo(fileDir));
                    _basereport.ResourceLocator = new CustomSubreportLocator();
                    report = new GrapeCity.ActiveReports.Document.PageDocument(_basereport);
                    // The report's first data source is pointed at the current connection string.
                    // This assumes the layout defines at least one data source.
                    report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                    // Only the invoice path attaches the LocateDataSource handler. The order and
                    // quote reports run without it.
                    report.LocateDataSource += Report_LocateDataSource;

                    // A missing invoice or missing company record throws NoDataFoundException. The
                    // outer catch turns it into the error dialog before any PDF is written.
                    InvoiceDocEntity invoiceData = await _salesDB.GetInvoiceDoc(DocNumber);

                    if (invoiceData == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                    }

                    CompanyEntity companyData = await _contractBillingDB.GetCompanyData();

                    if (companyData == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                    }

                    ParameterValue Param_DocNumber = new ParameterValue();
                    Param_DocNumber.Value = DocNumber;
                    report.Parameters["DocNumber"].Values.Add(Param_DocNumber);

                    ParameterValue Param_ReportFooter = new ParameterValue();
                    Param_ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    report.Parameters["ReportFooter"].Values.Add(Param_ReportFooter);

                    ParameterValue Param_logoPath = new ParameterValue();

                    // The logo parameter is a Base64 string of the stored image bytes. When no
                    // logo is stored, an empty string is passed instead.
                    if (companyData.Logo == null)
                    {
                        Param_logoPath.Value = string.Empty;
                    }
                    else
                    {
                        Param_logoPath.Value = Convert.ToBase64String(companyData.Logo);
                    }

                    report.Parameters["logoPath"].Values.Add(Param_logoPath);

                    // The invoice is read a second time here. A null result at this point reports
                    // OrderInfoMissing rather than DataNotFoundForReport.
                    var invoiceDocEntity = await _salesDB.GetInvoiceDoc(DocNumber);
                    if (invoiceDocEntity == null)
                    {
                        throw new NoDataFoundException(SystemVariables.OrderInfoMissing);
                    }

                    // "IJB" invoices set company name, notes, customer and title parameters. The
                    // notes come from _createQuotationDB. All other invoices take the logo-flag,
                    // account, VAT and stock-code branch below.
                    if (DocNumber.StartsWith("IJB"))
                    {
                        ParameterValue Param_CoName = new ParameterValue();
                        Param_CoName.Value = companyData.Name;
                        report.Parameters["CoName"].Values.Add(Param_CoName);

                        ProcessDocEntity _pro = await _createQuotationDB.GetWSInvoiceDataFromCode(DocNumber);
                        
                        ParameterValue StrNote = new ParameterValue();
                        StrNote.Value = _pro.Notes;
                        report.Parameters["strNote"].Values.Add(StrNote);

                        ParameterValue CustomerName = new ParameterValue();
                        CustomerName.Value = invoiceData.CustName;
                        report.Parameters["CustomerName"].Values.Add(CustomerName);

                        ParameterValue ReportName = new ParameterValue();
                        // The title is "Credit Note" for numbers starting with "CN" and "TAX
                        // INVOICE" otherwise.
                        if (DocNumber.StartsWith("CN"))
                            ReportName.Value = "Credit Note";
                        else
                            ReportName.Value = "TAX INVOICE";
                        report.Parameters["ReportName"].Values.Add(ReportName);
                    }
                    else
                    {
                        ParameterValue strParam = new ParameterValue();
                        strParam.Value = mSysVariables.PL_LogoARInvoices;
                        report.Parameters["IsLogoDisplayed"].Values.Add(strParam);

                        // A normal layout receives the Account parameter and a plain title. A copy
                        // layout gets no Account parameter and a title prefixed with "COPY", for
                        // example "COPY TAX INVOICE".
                        if (DocumentFormList.IndexOf(SelectedDocumentForm) != _siCopyDefault)
                        {
                            ParameterValue strParam2 = new ParameterValue();
                            strParam2.Value = invoiceData.CustName;
                            report.Parameters["Account"].Values.Add(strParam2);

                            ParameterValue ReportName = new ParameterValue();
                            if (DocNumber.StartsWith("CN"))
                                ReportName.Value = "Credit Note";
                            else
                                ReportName.Value = "TAX INVOICE";
                            report.Parameters["ReportName"].Values.Add(ReportName);
                        }
                        else
                        {
                            ParameterValue ReportName = new ParameterValue();
                            if (DocNumber.StartsWith("CN"))
                                ReportName.Value = "COPY Credit Note";
                            else
                                ReportName.Value = "COPY TAX INVOICE";
                            report.Parameters["ReportName"].Values.Add(ReportName);
                        }

                        // This branch refreshes _defaultCompanyOptions from _deliveryAdviceDB
                        // before reading IsCustStockCodes. The order and quote paths read
                        // DefaultOptions.IsCustStockCodes instead.
                        _defaultCompanyOptions = await _deliveryAdviceDB.GetCompanyInformation();

                        ParameterValue IsCustStockCodesParam = new ParameterValue();
                        IsCustStockCodesParam.Value = _defaultCompanyOptions.IsCustStockCodes;
                        report.Parameters["IsCustStockCodes"].Values.Add(IsCustStockCodesParam);

                        ParameterValue strParam3 = new ParameterValue();
                        strParam3.Value = _custVATId;
                        report.Parameters["CustVAT"].Values.Add(strParam3);
                    }

                    // These fields are added only when ESD is enabled and its country is Zambia.
                    // The original document numbers are looked up by DocNumber.
                    if (DefaultOptions.IsESDEnabled && DefaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString())
                    {
                        Dictionary<string, string> origionalDocumentNumbers = new Dictionary<string, string>();
                        origionalDocumentNumbers = ZambiaTaxHelper.GetOrigionalEFDDocumentNumbers("", DocNumber);

                        if (origionalDocumentNumbers != null)
                        {
                            // Original invoice code and number are added only for a negative total
                            // outside a conversion. A total of -150 with _isConverting false adds
                            // them; a total of 150 skips them. A missing key becomes an empty
                            // string.
                            if (!_isConverting && Total < 0)
                            {
                                ParameterValue OriginalInvoiceCode = new ParameterValue();
                                OriginalInvoiceCode.Value = origionalDocumentNumbers.ContainsKey("OriginalInvoiceCode") ? origionalDocumentNumbers["OriginalInvoiceCode"] : string.Empty;
                                // Each of these parameters is added only if the layout defines it,
                                // so layouts without these fields still render.
                                if (report.Parameters["OriginalInvoiceCode"] != null)
                                    report.Parameters["OriginalInvoiceCode"].Values.Add(OriginalInvoiceCode);

                                ParameterValue OriginalInvoiceNumber = new ParameterValue();
                                OriginalInvoiceNumber.Value = origionalDocumentNumbers.ContainsKey("OriginalInvoiceNumber") ? origionalDocumentNumbers["OriginalInvoiceNumber"] : string.Empty;
                                if (report.Parameters["OriginalInvoiceNumber"] != null)
                                    report.Parameters["OriginalInvoiceNumber"].Values.Add(OriginalInvoiceNumber);
                            }

                            // IsOrderNumberRequired is refreshed from _taxCode and decides whether
                            // OriginalLPO is added. The refreshed value stays set on the view
                            // model afterwards.
                            IsOrderNumberRequired = await isOrederNumberRequired(_taxCode);

                            if (IsOrderNumberRequired)
                            {
                                ParameterValue OriginalLPO = new ParameterValue();
                                OriginalLPO.Value = origionalDocumentNumbers.ContainsKey("OriginalLPO") ? origionalDocumentNumbers["OriginalLPO"] : string.Empty;
                                if (report.Parameters["OriginalLPO"] != null)
                                    report.Parameters["OriginalLPO"].Values.Add(OriginalLPO);
                            }
                        }
                    }

                    // The PDF goes to the user's Internet cache folder and is named after the
                    // cleaned company name and the document number. For document IN100 the name is
                    // "<company> IN100.pdf". Re-emailing the same document writes to the same
                    // path.
                    string fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + ExportReports.ReplaceUnwantedCharaters(SystemVariables.PL_CurrentCompanyName) + " " + DocNumber + ".pdf";

                    var reportDisplay = new ActiveReportViewerViewModel();
                    reportDisplay.IsRedoVisible = false;

                    PdfExport export = new PdfExport();
                    // Rendering happens here, when the parameters set above are applied.
                    export.Export(report, fileName);

                    // The exported file and the customer name are passed to
                    // ExportReports.EncryptPDF before the file is attached.
                    ExportReports.EncryptPDF(fileName,CustName);

                    // Numbers starting with "CN" are sent as "Credit Note <number> from <company>"
                    // with the ReceivablesEmailCN body. Everything else is sent as "Invoice ..."
                    // with ReceivablesEmailST. GetCompanyOptions is awaited before each SendMail.
                    if (DocNumber.StartsWith("CN"))
                    {
                        await email.GetCompanyOptions();
                        email.SendMail(emailAddress, "Credit Note " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailCN, fileName, inventoryFilePaths, null);
                    }
                    else
                    {
                        await email.GetCompanyOptions();
                        email.SendMail(emailAddress, "Invoice " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailST, fileName, inventoryFilePaths, null);
                    }

                    // After sending, the shared report field is cleared and a garbage collection
                    // is forced. Any exception here is ignored, so cleanup cannot turn a sent
                    // email into an error.
                    try
                    {
                        if (report != null)
                            report = null;

                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {
                    }

                    try
                    {
                        // Marks the invoice as emailed. A failure is swallowed, because the mail
                        // has already gone out.
                        await _salesDB.UpdateInvoiceEmail(DocNumber);
                    }
                    catch (Exception)
                    {
                    }
                }
                catch (Exception ex)
                {
                    // Catches load, data, export, encryption and send failures for this path. When
                    // one occurs, the emailed flag is left unchanged.
                    ErrorDialog.ShowDialog(ex, false);
                    return;
                }
            }
            else if (_transactionType == ARSalesType.Order || _transactionType == ARSalesType.LayBy || _transactionType == ARSalesType.CreditRequest)
            {
                try
                {
                    Email email = new Email();
                    string fileDir = string.Empty;

                    var formsSets = new FormsSets(false, "");
                    // With the default form flag set, a "CR" number uses CRDefault. "LB" numbers
                    // and all others use SODefault.
                    if (_isDocFormDefault)
                    {
                        if (DocNumber.StartsWith("CR"))
                        {
                            fileDir = formsSets.CRDefault;
                        }
                        else if (DocNumber.StartsWith("LB"))
                        {
                            fileDir = formsSets.SODefault;
                        }
                        else
                        {
                            fileDir = formsSets.SODefault;
                        }
                    }
                    else
                    {
                        PL_INV_SO_DocType docType;
                        // Credit requests load the credit-request form set and all other documents
                        // in this path load the sales-order set. The enum value is also cast to
                        // the integer index of the form lookup.
                        if(_transactionType == ARSalesType.CreditRequest)
                        {
                            docType = PL_INV_SO_DocType.CREDITREQUEST;
                        }
                        else
                        {
                            docType = PL_INV_SO_DocType.SALESORDER;
                        }
                        
                        var formDocSets = new FormDocSets();

                        await formDocSets.LoadData(false, docType, true, false);

                        fileDir = formDocSets[SelectedDocumentForm, (int)docType].Form;
                    }

                    GrapeCity.ActiveReports.PageReport _basereport = new GrapeCity.ActiveReports.PageReport(new FileInfo(fileDir));
                    _basereport.ResourceLocator = new CustomSubreportLocator();
                    report = new GrapeCity.ActiveReports.Document.PageDocument(_basereport);
                    report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                    // This fetch only confirms that the document exists. The record used for the
                    // parameters is fetched again further down.
                    if ((await _salesDB.GetOrderDocData(DocNumber)) == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                    }

                    CompanyEntity companyData = await _contractBillingDB.GetCompanyData();

                    if (companyData == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                    }

                    // Credit requests get no Title parameter. Lay-bys get "Lay-By" and orders get
                    // "Sales Order".
                    if (_transactionType != ARSalesType.CreditRequest)
                    {
                        ParameterValue Param_Title = new ParameterValue();
                        Param_Title.Value = _transactionType == ARSalesType.LayBy ? "Lay-By" : "Sales Order";
                        report.Parameters["Title"].Values.Add(Param_Title);
                    }

                    // The company header fields are copied one by one from the company record into
                    // same-named report parameters.
                    ParameterValue Param_CoName = new ParameterValue();
                    Param_CoName.Value = companyData.Name;
                    report.Parameters["CoName"].Values.Add(Param_CoName);

                    ParameterValue Param_CoAddress1 = new ParameterValue();
                    Param_CoAddress1.Value = companyData.Street1;
                    report.Parameters["CoAddress1"].Values.Add(Param_CoAddress1);

                    ParameterValue Param_CoAddress2 = new ParameterValue();
                    Param_CoAddress2.Value = companyData.Street2;
                    report.Parameters["CoAddress2"].Values.Add(Param_CoAddress2);

                    ParameterValue Param_CoCity = new ParameterValue();
                    Param_CoCity.Value = companyData.City;
                    report.Parameters["CoCity"].Values.Add(Param_CoCity);

                    ParameterValue Param_CoProvince = new ParameterValue();
                    Param_CoProvince.Value = companyData.Province;
                    report.Parameters["CoProvince"].Values.Add(Param_CoProvince);

                    ParameterValue Param_CoPostal = new ParameterValue();
                    Param_CoPostal.Value = companyData.Postal;
                    report.Parameters["CoPostal"].Values.Add(Param_CoPostal);

                    ParameterValue Param_CoPhone1 = new ParameterValue();
                    Param_CoPhone1.Value = companyData.Phone1;
                    report.Parameters["CoPhone1"].Values.Add(Param_CoPhone1);

                    ParameterValue Param_CoPhone2 = new ParameterValue();
                    Param_CoPhone2.Value = companyData.Phone2;
                    report.Parameters["CoPhone2"].Values.Add(Param_CoPhone2);

                    ParameterValue Param_CoFax = new ParameterValue();
                    Param_CoFax.Value = companyData.Fax;
                    report.Parameters["CoFax"].Values.Add(Param_CoFax);

                    ParameterValue Param_CoEmail = new ParameterValue();
                    Param_CoEmail.Value = companyData.Email;
                    report.Parameters["CoEmail"].Values.Add(Param_CoEmail);

                    ParameterValue Param_CoCK = new ParameterValue();
                    Param_CoCK.Value = companyData.CK;
                    report.Parameters["CoCK"].Values.Add(Param_CoCK);

                    ParameterValue Param_CoVAT = new ParameterValue();
                    Param_CoVAT.Value = companyData.VAT;
                    report.Parameters["CoVAT"].Values.Add(Param_CoVAT);

                    ParameterValue Param_DocNumber = new ParameterValue();
                    Param_DocNumber.Value = DocNumber;
                    report.Parameters["DocNumber"].Values.Add(Param_DocNumber);

                    ParameterValue Param_ReportFooter = new ParameterValue();
                    Param_ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    report.Parameters["ReportFooter"].Values.Add(Param_ReportFooter);

                    ParameterValue Param_logoPath = new ParameterValue();

                    if (companyData.Logo == null)
                    {
                        Param_logoPath.Value = string.Empty;
                    }
                    else
                    {
                        // Same logo rule as the invoice path: Base64 of the stored bytes, or an
                        // empty string when there is no logo.
                        Param_logoPath.Value = Convert.ToBase64String(companyData.Logo);
                    }

                    report.Parameters["logoPath"].Values.Add(Param_logoPath);

                    ParameterValue param_CustVAT = new ParameterValue();
                    param_CustVAT.Value = _custVATId;
                    report.Parameters["CustVAT"].Values.Add(param_CustVAT);

                    var orderDoc = await _salesDB.GetOrderDocData(DocNumber);
                    if (orderDoc == null)
                    {
                        throw new NoDataFoundException(SystemVariables.OrderInfoMissing);
                    }

                    ParameterValue StrNote = new ParameterValue();
                    StrNote.Value = orderDoc.Notes;
                    report.Parameters["strNote"].Values.Add(StrNote);

                    ParameterValue strSubFormated = new ParameterValue();
                    strSubFormated.Value = orderDoc.SubFormatted;
                    report.Parameters["strSubFormated"].Values.Add(strSubFormated);

                    ParameterValue strDiscFormatted = new ParameterValue();
                    // Only an exactly empty discount string is replaced with "R 0.00". A null
                    // DiscountFormatted is passed through unchanged.
                    if (orderDoc.DiscountFormatted == string.Empty)
                    {
                        strDiscFormatted.Value = "R 0.00";
                    }
                    else
                    {
                        strDiscFormatted.Value = orderDoc.DiscountFormatted;
                    }
                    report.Parameters["strDiscFormatted"].Values.Add(strDiscFormatted);

                    ParameterValue strVATFormatted = new ParameterValue();
                    strVATFormatted.Value = orderDoc.VATFormatted;
                    report.Parameters["strVATFormatted"].Values.Add(strVATFormatted);

                    ParameterValue strTotFormatted = new ParameterValue();
                    strTotFormatted.Value = orderDoc.TotalFormatted;
                    report.Parameters["strTotFormatted"].Values.Add(strTotFormatted);

                    ParameterValue SalesPerson = new ParameterValue();
                    SalesPerson.Value = orderDoc.SalesName;
                    report.Parameters["SalesPerson"].Values.Add(SalesPerson);

                    // "CR" documents skip the delivery-method parameter. Their layouts are assumed
                    // not to need it.
                    if (!DocNumber.StartsWith("CR"))
                    {
                        ParameterValue _strDelMethodCode = new ParameterValue();
                        _strDelMethodCode.Value = orderDoc.DelMethodCode;
                        report.Parameters["strDelMethodCode"].Values.Add(_strDelMethodCode);
                    }

                    ParameterValue strParam = new ParameterValue();
                    strParam.Value = mSysVariables.PL_LogoAROrders;
                    report.Parameters["IsLogoDisplayed"].Values.Add(strParam);

                    ParameterValue obj1 = new ParameterValue();
                    obj1.Value = orderDoc.SoldTo;
                    report.Parameters["SoldTo"].Values.Add(obj1);

                    ParameterValue obj2 = new ParameterValue();
                    obj2.Value = orderDoc.ShipTo;
                    report.Parameters["ShipTo"].Values.Add(obj2);

                    ParameterValue Date = new ParameterValue();
                    // The order path passes JournalDate and Required as their raw values. The
                    // quote path formats both as short-date strings.
                    Date.Value = orderDoc.JournalDate;
                    report.Parameters["Date"].Values.Add(Date);

                    ParameterValue obj3 = new ParameterValue();
                    obj3.Value = orderDoc.Reference;
                    report.Parameters["strRef"].Values.Add(obj3);

                    ParameterValue Required = new ParameterValue();
                    Required.Value = orderDoc.Required;
                    report.Parameters["Required"].Values.Add(Required);

                    ParameterValue Account = new ParameterValue();
                    Account.Value = orderDoc.CustomerName;
                    report.Parameters["Account"].Values.Add(Account);

                    ParameterValue strAddress = new ParameterValue();
                    strAddress.Value = orderDoc.AdditionalInfo;
                    report.Parameters["strAddress"].Values.Add(strAddress);

                    ParameterValue strTerm = new ParameterValue();
                    strTerm.Value = orderDoc.Term;
                    report.Parameters["strTerm"].Values.Add(strTerm);

                    // Delivery cost, like delivery method, is added only for documents that do not
                    // start with "CR".
                    if (!DocNumber.StartsWith("CR"))
                    {
                        ParameterValue strDeliveryCostFormatted = new ParameterValue();
                        strDeliveryCostFormatted.Value = orderDoc.DeliveryCostFormatted;
                        report.Parameters["strDeliveryCostFormatted"].Values.Add(strDeliveryCostFormatted);
                    }

                    ParameterValue param1 = new ParameterValue();
                    param1.Value = DefaultOptions.IsCustStockCodes;
                    report.Parameters["IsCustStockCodes"].Values.Add(param1);

                    string fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + ExportReports.ReplaceUnwantedCharaters(SystemVariables.PL_CurrentCompanyName) + " " + DocNumber + ".pdf";

                    var reportDisplay = new ActiveReportViewerViewModel();
                    reportDisplay.IsRedoVisible = false;

                    PdfExport export = new PdfExport();
                    export.Export(report, fileName);

                    ExportReports.EncryptPDF(fileName, CustName);

                    // Subjects follow the number prefix. "CR" gives "Sales Credit Request" with
                    // the ReceivablesEmailCN body. "LB" gives "Lay-By" and all others give "Sales
                    // Order", both with ReceivablesEmailST.
                    if (DocNumber.StartsWith("CR"))
                    {
                        await email.GetCompanyOptions();
                        email.SendMail(emailAddress, "Sales Credit Request " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailCN, fileName, inventoryFilePaths, null);
                    }
                    else if(DocNumber.StartsWith("LB"))
                    {
                        await email.GetCompanyOptions();
                        email.SendMail(emailAddress, "Lay-By " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailST, fileName, inventoryFilePaths, null);
                    }
                    else
                    {
                        await email.GetCompanyOptions();
                        email.SendMail(emailAddress, "Sales Order " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailST, fileName, inventoryFilePaths, null);
                    }

                    // This path forces a collection but leaves the report field set. Errors here
                    // are ignored.
                    try
                    {
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {
                    }

                    try
                    {
                        // Marks the order as emailed. As in the invoice path, a failure here is
                        // swallowed after the send.
                        await _salesDB.UpdateOrderEmail(DocNumber);
                    }
                    catch (Exception)
                    {
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                    return;
                }
            }
            else if (_transactionType == ARSalesType.Quote)
            {
                try
                {
                    // Used only to build the location criteria parameter below.
                    CommonAccessDB commonAccessDB = new CommonAccessDB();

                    string fileDir = string.Empty;

                    var formsSets = new FormsSets(false, "");
                    if (_isDocFormDefault)
                    {
                        // The default quote layout comes from QUDefault. A custom form is looked
                        // up in the quotation form set with index 2.
                        fileDir = formsSets.QUDefault;
                    }
                    else
                    {
                        var formDocSets = new FormDocSets();

                        await formDocSets.LoadData(false, PL_INV_SO_DocType.QUOTATION, true, false);

                        fileDir = formDocSets[SelectedDocumentForm, 2].Form;
                    }

                    Email email = new Email();

                    GrapeCity.ActiveReports.PageReport _basereport = new GrapeCity.ActiveReports.PageReport(new FileInfo(fileDir));
                    _basereport.ResourceLocator = new CustomSubreportLocator();
                    report = new GrapeCity.ActiveReports.Document.PageDocument(_basereport);
                    report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                    // The quote is read once, and that same record fills all the later parameters.
                    var orderDoc = await _salesDB.GetOrderDocData(DocNumber);
                    if (orderDoc == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                    }

                    CompanyEntity companyData = await _contractBillingDB.GetCompanyData();

                    if (companyData == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                    }

                    ParameterValue Param_CoName = new ParameterValue();
                    Param_CoName.Value = companyData.Name;
                    report.Parameters["CoName"].Values.Add(Param_CoName);

                    ParameterValue Param_CoAddress1 = new ParameterValue();
                    Param_CoAddress1.Value = companyData.Street1;
                    report.Parameters["CoAddress1"].Values.Add(Param_CoAddress1);

                    ParameterValue Param_CoAddress2 = new ParameterValue();
                    Param_CoAddress2.Value = companyData.Street2;
                    report.Parameters["CoAddress2"].Values.Add(Param_CoAddress2);

                    ParameterValue Param_CoCity = new ParameterValue();
                    Param_CoCity.Value = companyData.City;
                    report.Parameters["CoCity"].Values.Add(Param_CoCity);

                    ParameterValue Param_CoProvince = new ParameterValue();
                    Param_CoProvince.Value = companyData.Province;
                    report.Parameters["CoProvince"].Values.Add(Param_CoProvince);

                    ParameterValue Param_CoPostal = new ParameterValue();
                    Param_CoPostal.Value = companyData.Postal;
                    report.Parameters["CoPostal"].Values.Add(Param_CoPostal);

                    ParameterValue Param_CoPhone1 = new ParameterValue();
                    Param_CoPhone1.Value = companyData.Phone1;
                    report.Parameters["CoPhone1"].Values.Add(Param_CoPhone1);

                    ParameterValue Param_CoPhone2 = new ParameterValue();
                    Param_CoPhone2.Value = companyData.Phone2;
                    report.Parameters["CoPhone2"].Values.Add(Param_CoPhone2);

                    ParameterValue Param_CoFax = new ParameterValue();
                    Param_CoFax.Value = companyData.Fax;
                    report.Parameters["CoFax"].Values.Add(Param_CoFax);

                    ParameterValue Param_CoEmail = new ParameterValue();
                    Param_CoEmail.Value = companyData.Email;
                    report.Parameters["CoEmail"].Values.Add(Param_CoEmail);

                    ParameterValue Param_CoCK = new ParameterValue();
                    Param_CoCK.Value = companyData.CK;
                    report.Parameters["CoCK"].Values.Add(Param_CoCK);

                    ParameterValue Param_CoVAT = new ParameterValue();
                    Param_CoVAT.Value = companyData.VAT;
                    report.Parameters["CoVAT"].Values.Add(Param_CoVAT);

                    ParameterValue Param_DocNumber = new ParameterValue();
                    Param_DocNumber.Value = DocNumber;
                    report.Parameters["DocNumber"].Values.Add(Param_DocNumber);

                    ParameterValue Param_ReportFooter = new ParameterValue();
                    Param_ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    report.Parameters["ReportFooter"].Values.Add(Param_ReportFooter);

                    ParameterValue Param_logoPath = new ParameterValue();

                    if (companyData.Logo == null)
                    {
                        Param_logoPath.Value = string.Empty;
                    }
                    else
                    {
                        Param_logoPath.Value = Convert.ToBase64String(companyData.Logo);
                    }

                    report.Parameters["logoPath"].Values.Add(Param_logoPath);

                    // The logo flag comes from PL_LogoARQuotes. Invoices use PL_LogoARInvoices and
                    // orders use PL_LogoAROrders.
                    ParameterValue strParam = new ParameterValue();
                    strParam.Value = mSysVariables.PL_LogoARQuotes;
                    report.Parameters["IsLogoDisplayed"].Values.Add(strParam);

                    ParameterValue param_CustVAT = new ParameterValue();
                    param_CustVAT.Value = _custVATId;
                    report.Parameters["CustVAT"].Values.Add(param_CustVAT);

                    ParameterValue LocationCriteria = new ParameterValue();
                    // Wraps the number in single quotes and doubles any embedded quote to build a
                    // quoted literal. For example, QU1'2 becomes 'QU1''2'. The lookup reads
                    // strLocation from tblOrderDocDT, matched on strOrdDocID.
                    string _DocNumber = "'" + DocNumber.Replace("'", "''") + "'";
                    LocationCriteria.Value = await commonAccessDB.GetLocationCriteria("tblOrderDocDT", "strOrdDocID", _DocNumber, "strLocation");

                    // Overwrites the DocNumber property, turning each apostrophe into a space. The
                    // DocNumber parameter already holds the original value. The file name, subject
                    // and UpdateOrderEmail below use the altered number, so QU1'2 is sent and
                    // flagged as QU1 2.
                    DocNumber = DocNumber.Replace("'", " "); ;
                    report.Parameters["SQLocationCriteria"].Values.Add(LocationCriteria);

                    if (orderDoc == null)
                    {
                        throw new NoDataFoundException(SystemVariables.OrderInfoMissing);
                    }

                    ParameterValue StrNote = new ParameterValue();
                    StrNote.Value = orderDoc.Notes;
                    report.Parameters["strNote"].Values.Add(StrNote);

                    ParameterValue strSubFormated = new ParameterValue();
                    strSubFormated.Value = orderDoc.SubFormatted;
                    report.Parameters["strSubFormated"].Values.Add(strSubFormated);

                    ParameterValue strDiscFormatted = new ParameterValue();
                    if (orderDoc.DiscountFormatted == string.Empty)
                    {
                        strDiscFormatted.Value = "R 0.00";
                    }
                    else
                    {
                        strDiscFormatted.Value = orderDoc.DiscountFormatted;
                    }
                    report.Parameters["strDiscFormatted"].Values.Add(strDiscFormatted);

                    ParameterValue strVATFormatted = new ParameterValue();
                    strVATFormatted.Value = orderDoc.VATFormatted;
                    report.Parameters["strVATFormatted"].Values.Add(strVATFormatted);

                    ParameterValue strTotFormatted = new ParameterValue();
                    strTotFormatted.Value = orderDoc.TotalFormatted;
                    report.Parameters["strTotFormatted"].Values.Add(strTotFormatted);

                    ParameterValue SalesPerson = new ParameterValue();
                    SalesPerson.Value = orderDoc.SalesName;
                    report.Parameters["SalesPerson"].Values.Add(SalesPerson);

                    ParameterValue obj1 = new ParameterValue();
                    obj1.Value = orderDoc.SoldTo;
                    report.Parameters["SoldTo"].Values.Add(obj1);

                    ParameterValue obj2 = new ParameterValue();
                    obj2.Value = orderDoc.ShipTo;
                    report.Parameters["ShipTo"].Values.Add(obj2);

                    ParameterValue Date = new ParameterValue();
                    // Both dates are passed as short-date strings, which follow the current
                    // culture.
                    Date.Value = orderDoc.JournalDate.ToString("d");
                    report.Parameters["Date"].Values.Add(Date);

                    ParameterValue obj3 = new ParameterValue();
                    obj3.Value = orderDoc.Reference;
                    report.Parameters["strRef"].Values.Add(obj3);

                    ParameterValue Required = new ParameterValue();
                    Required.Value = orderDoc.Required.ToString("d");
                    report.Parameters["Required"].Values.Add(Required);

                    ParameterValue Account = new ParameterValue();
                    Account.Value = orderDoc.CustomerName;
                    report.Parameters["Account"].Values.Add(Account);

                    ParameterValue strAddress = new ParameterValue();
                    strAddress.Value = orderDoc.AdditionalInfo;
                    report.Parameters["strAddress"].Values.Add(strAddress);

                    ParameterValue strTerm = new ParameterValue();
                    strTerm.Value = orderDoc.Term;
                    report.Parameters["strTerm"].Values.Add(strTerm);

                    // Unlike the order path, quotes always receive the delivery cost, whatever the
                    // number prefix.
                    ParameterValue strDeliveryCostFormatted = new ParameterValue();
                    strDeliveryCostFormatted.Value = orderDoc.DeliveryCostFormatted;
                    report.Parameters["strDeliveryCostFormatted"].Values.Add(strDeliveryCostFormatted);

                    ParameterValue param1 = new ParameterValue();
                    param1.Value = DefaultOptions.IsCustStockCodes;
                    report.Parameters["IsCustStockCodes"].Values.Add(param1);

                    // The same cache-folder naming as the other paths. It is built after the
                    // apostrophe replacement above.
                    string fileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + ExportReports.ReplaceUnwantedCharaters(SystemVariables.PL_CurrentCompanyName) + " " + DocNumber + ".pdf";

                    var reportDisplay = new ActiveReportViewerViewModel();
                    reportDisplay.IsRedoVisible = false;

                    PdfExport export = new PdfExport();
                    export.Export(report, fileName);

                    ExportReports.EncryptPDF(fileName, CustName);

                    // The quote path reuses the credit-request subject. A quote number without a
                    // "CR" prefix is sent as "Quotation".
                    if (DocNumber.StartsWith("CR"))
                    {
                        await email.GetCompanyOptions();
                        email.SendMail(emailAddress, "Sales Credit Request " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailCN, fileName, inventoryFilePaths, null);
                    }
                    else
                    {
                        await email.GetCompanyOptions();
                        email.SendMail(emailAddress, "Quotation " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailST, fileName, inventoryFilePaths, null);
                    }

                    try
                    {
                        // Clears the shared report field and forces a collection. Exceptions are
                        // ignored, as in the invoice path.
                        if (report != null)
                            report = null;

                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {
                    }

                    // Unlike the other paths, this update is not wrapped on its own. The catch
                    // around the whole quote path shows every failure, including render and
                    // send errors, to the user.
                    await _salesDB.UpdateOrderEmail(DocNumber);
                }
                catch (Exception ex)
                {
                    // This catch also receives failures from UpdateOrderEmail. A quote can
                    // therefore be sent and still show an error dialog.
                    ErrorDialog.ShowDialog(ex, false);
                    return;
                }
            }
        }

        #endregion
    }
}
