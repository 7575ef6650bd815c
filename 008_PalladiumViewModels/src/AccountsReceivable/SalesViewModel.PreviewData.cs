// <summary>
// Sales Invoice, Order and Quote
// Business Perspective: A transaction to enter Sales Invoice, Order and Quote
// </summary>
using Palladium.Common.Helpers;

namespace Palladium.ViewModels.AccountsReceivable
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Data;
    using System.IO;
    using System.Linq;
    using System.Windows;
    using System.Windows.Forms;
    using DevExpress.Xpf.Grid;
    using DevExpress.Xpf.Printing;
    using GrapeCity.ActiveReports;
    using GrapeCity.ActiveReports.Document;
    using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
    using GrapeCity.ActiveReports.Export.Pdf.Section;
    using Palladium.Common;
    using Palladium.Common.Enums;
    using NorreLio.Palladium.Common.Settings;
    using Palladium.Common.Shared;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository;
    using Palladium.Entities;
    using Palladium.Reports;
    using Palladium.ViewModels.HelperClasses;
    using Palladium.ViewModels.ReportViewer;
    using DataSet = System.Data.DataSet;
    using WF = System.Windows.Forms;
    using ExcelExport = DevExpress.XtraPrinting.ExcelExport;

    /// <summary>
    /// Class used for SalesViewModel operations in Sales Journal
    /// </summary>
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Preview the document
        /// </summary>
        public async void PreviewData()
        {
            // Posted Record or Non Posted Record
            if (!this.IsPosted)
            {
                // Asks the user to confirm before an unposted record is filed. Answering No ends
                // the method with nothing posted and no report built.
                if (WF.MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, WF.MessageBoxButtons.YesNo, WF.MessageBoxIcon.Question) == WF.DialogResult.No)
                {
                    return;
                }

                // Posting of Data for non posted record
                this.FileRecordClick();

                // Check whether the posting was successfull or Unsussceeful transaction
                if (!this.IsPosted)
                {
                    // FileRecordClick is expected to set IsPosted when filing succeeds. If
                    // IsPosted is still false afterwards, the preview stops here, so only posted
                    // documents reach any of the report branches below.
                    return;
                }
            }

            // The attachment list is awaited before the transaction type is examined. It therefore
            // runs for every type, including types that match none of the three branches, for
            // which the method ends after this call.
            await this.GetItemAttachmentList();

            // Preview Invoice
            if (this._transactionType == ARSalesType.Invoice || this._transactionType == ARSalesType.Event)
            {
                 // All invoice work sits in one try block. A missing form file, missing data or an
                 // absent report parameter ends in the error dialog at the bottom instead of
                 // escaping this async void method.
                 try
                {
                    // When ESD is enabled with the Zambia country setting, an invoice can only be
                    // previewed once at least one EFD invoice document exists for DocNumber. A
                    // count of 0 shows the blocking warning and returns before any report object
                    // is created.
                    if (DefaultOptions.IsESDEnabled)
                        if (DefaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString())
                        {
                            if (await this._createQuotationDB.GetEFDInvoiceDocumentCount(DocNumber) <= 0)
                            {
                                System.Windows.Forms.MessageBox.Show(SystemVariables.ESDBlockPrinting, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                return;
                            }
                        }
                    // Every path below either assigns a form path or throws, so the PageReport is
                    // never built from this empty value.
                    var strFormPath = string.Empty;

                    var formsSets = new FormsSets(false, "");
                    // Built-in forms are used when the document is set to default forms or when
                    // the "<<COPY>>" entry is selected. The selection's position in
                    // DocumentFormList then picks the layout. Example: if _siCopyDefault is 1 and
                    // the selection is at index 1, INCopyDefault is used; index 0, or -1 when the
                    // selection is not in the list, gives INDefault.
                    if (this._isDocFormDefault || string.Compare(SelectedDocumentForm,"<<COPY>>") == 0)
                    {
                        if (this.DocumentFormList.IndexOf(SelectedDocumentForm) == _siCopyDefault)
                        {
                            strFormPath = formsSets.INCopyDefault;
                        }
                        else
                        {
                            strFormPath = formsSets.INDefault;
                        }
                    }
                    else
                    {
                        var formDocSets = new FormDocSets();
                        var formDocSets_Data = new FormDocsEntity();
                        // The lookup goes through the class field _formDocSets, which is reloaded
                        // with the SalesCreditRequest type on every preview that uses a custom
                        // form.
                        await this._formDocSets.LoadData(false, PL_INV_SO_DocType.SalesCreditRequest, true, false);
                        try
                        {
                            // The indexer is tried first with the StockReceiption type code. If
                            // that lookup throws, the catch retries with SalesCreditRequest. An
                            // exception from the retry leaves this block and reaches the outer
                            // catch and the error dialog.
                            strFormPath = this._formDocSets[SelectedDocumentForm, (int)PL_INV_SO_DocType.StockReceiption].Form;
                        }
                        catch (Exception ex)
                        {
                            strFormPath = this._formDocSets[SelectedDocumentForm, (int)PL_INV_SO_DocType.SalesCreditRequest].Form;
                        }
                    }
                    // The chosen layout file is loaded as a page report. CustomSubreportLocator is
                    // assigned as the resource locator so that resources the layout refers to,
                    // such as subreports, are resolved through it.
                    var pgRpt = new PageReport(new FileInfo(strFormPath))
                    {
                        ResourceLocator = new CustomSubreportLocator()
                    };
                    // The document is stored in the report field so that the parameter code below
                    // and the later cleanup work on the same instance.
                    this.report = new PageDocument(pgRpt);
                    // The first data source of the layout is pointed at the current connection
                    // string, so the report queries the database of the company the user is
                    // working in, whatever connection the layout file holds. A layout with no data
                    // source fails here and ends in the error dialog.
                    this.report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                    /// Start Reading Data
                    var dsInvoice = new dsInvoice();
                    // The invoice header is read to confirm the document exists and to supply the
                    // customer name for the original print. A null result throws
                    // NoDataFoundException, which the catch displays, so the viewer never opens
                    // for a missing invoice.
                    var invoiceData = await this._salesDB.GetInvoiceDoc(DocNumber);
                    if (invoiceData == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                    }

                    // The company record is required because its logo feeds a report parameter. A
                    // null record aborts the preview with the company-information message.
                    var companyInformation = await this._contractBillingDB.GetCompanyData();
                    if (companyInformation == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                    }

                    ParameterValue parDocNumber = new ParameterValue();
                    parDocNumber.Value = DocNumber;
                    // Each parameter is filled by adding one ParameterValue to the named entry's
                    // Values collection. These names are not checked for null, so a layout lacking
                    // any of them fails here and the preview ends in the error dialog. Only the
                    // ESD parameters further down are guarded.
                    this.report.Parameters["DocNumber"].Values.Add(parDocNumber);

                    ParameterValue parReportFooter = new ParameterValue();
                    parReportFooter.Value = SystemVariables.PL_ReportFooter;
                    this.report.Parameters["ReportFooter"].Values.Add(parReportFooter);

                    ParameterValue parCompanyLogo = new ParameterValue();
                    // The logo bytes are passed as a Base64 string, because the parameter carries
                    // text. Example: the bytes 0x01 0x02 0x03 become "AQID". A company without a
                    // logo gets an empty string, so the parameter still receives a value.
                    if (companyInformation.Logo == null)
                    {
                        parCompanyLogo.Value = string.Empty;
                    }
                    else
                    {
                        parCompanyLogo.Value = Convert.ToBase64String(companyInformation.Logo);
                    }

                    // Despite its name, the logoPath parameter receives the Base64 image data, not
                    // a file path.
                    this.report.Parameters["logoPath"].Values.Add(parCompanyLogo);

                    // Check DB for the presence of header and detail data
                    var invoiceHData = await this._salesDB.GetInvoiceDoc(DocNumber);

                    // If the below condition matches, do not print the Report, it would cause a crash
                    if (invoiceHData == null)
                    {
                        // The header is fetched a second time with the same call. A null here
                        // stops the report with the order-information message.
                        throw new NoDataFoundException(SystemVariables.OrderInfoMissing);
                    }

                    /// Printing Original And Copy
                    if (this.DocumentFormList.IndexOf(SelectedDocumentForm) != _siCopyDefault)
                    {
                        // Printing Original
                        ParameterValue parAccount = new ParameterValue();
                        // Only the original print sets the Account parameter, from the header's
                        // CustName. The copy branch leaves Account without a value.
                        parAccount.Value = invoiceData.CustName;
                        this.report.Parameters["Account"].Values.Add(parAccount);

                        ParameterValue parReportName = new ParameterValue();
                        // The report name depends only on the "CN" prefix. Example: "CN000123"
                        // gives "Credit Note", and any number not starting with "CN" gives "TAX
                        // INVOICE". The check is case-sensitive, so "cn000123" would also get "TAX
                        // INVOICE".
                        if (DocNumber.StartsWith("CN"))
                        {
                            parReportName.Value = "Credit Note";
                        }
                        else
                        {
                            parReportName.Value = "TAX INVOICE";
                        }
                        this.report.Parameters["ReportName"].Values.Add(parReportName);
                    }
                    else
                    {
                        // Printing Copy
                        ParameterValue parReportName = new ParameterValue();
                        // When the selection sits at the _siCopyDefault position, the same prefix
                        // rule applies with "COPY " in front. Example: "CN000123" prints "COPY
                        // Credit Note".
                        if (DocNumber.StartsWith("CN"))
                        {
                            parReportName.Value = "COPY Credit Note";
                        }
                        else
                        {
                            parReportName.Value = "COPY TAX INVOICE";
                        }
                        this.report.Parameters["ReportName"].Values.Add(parReportName);
                    }

                    // Get company default information
                    this._defaultCompanyOptions = await this._deliveryAdviceDB.GetCompanyInformation();

                    // Places SKU reference in Reports, when other preferences apply
                    ParameterValue parIsCustStockCodes = new ParameterValue();
                    // In the invoice branch IsCustStockCodes comes from _defaultCompanyOptions,
                    // which was just reloaded from the database. The order and quote branches read
                    // DefaultOptions.IsCustStockCodes instead.
                    parIsCustStockCodes.Value = this._defaultCompanyOptions.IsCustStockCodes;
                    this.report.Parameters["IsCustStockCodes"].Values.Add(parIsCustStockCodes);

                    // Customer VAT Id
                    ParameterValue parCustVatTin = new ParameterValue();
                    // _custVATId is a view-model field filled elsewhere in the class and is passed
                    // to the layout unchanged.
                    parCustVatTin.Value = _custVATId;
                    this.report.Parameters["CustVAT"].Values.Add(parCustVatTin);

                    // Is Logo Displayed
                    ParameterValue parIsLogoDisplayed = new ParameterValue();
                    // Logo visibility is switched per document kind: PL_LogoARInvoices here,
                    // PL_LogoAROrders for orders and PL_LogoARQuotes for quotes. The logo data
                    // itself is passed regardless.
                    parIsLogoDisplayed.Value = mSysVariables.PL_LogoARInvoices;
                    this.report.Parameters["IsLogoDisplayed"].Values.Add(parIsLogoDisplayed);

                    //Taxes display disabled notes , in case of ESD enabled with Zambia tenant specific  only 
                    //when Invoice invoiced from existing Credit note , added 2020-06-17
                    if (DefaultOptions.IsESDEnabled && DefaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString())
                    {
                        Dictionary<string, string> origionalDocumentNumbers = new Dictionary<string, string>();
                        // The empty dictionary created above is replaced at once by the helper's
                        // result. A null result means the invoice was not raised from an existing
                        // credit note, and the whole block, including the order-number lookup, is
                        // skipped.
                        origionalDocumentNumbers = ZambiaTaxHelper.GetOrigionalEFDDocumentNumbers("", DocNumber);

                        //is invoiced from an existing Credit note 
                        if (origionalDocumentNumbers != null)
                        {
                            //Qnty is negative means CN
                            if (!_isConverting && Total < 0)
                            {
                                // A negative Total while not converting marks the document as a
                                // credit note. Example: Total -150.00 with _isConverting false
                                // adds the original invoice code and number, while a Total of 0 or
                                // more adds neither.
                                ParameterValue parOriginalInvoiceCode = new ParameterValue();
                                // A key missing from the dictionary yields an empty string rather
                                // than a KeyNotFoundException.
                                parOriginalInvoiceCode.Value = origionalDocumentNumbers.ContainsKey("OriginalInvoiceCode") ? origionalDocumentNumbers["OriginalInvoiceCode"] : string.Empty;
                                // The original-document parameters are added only when the layout
                                // defines them, so older layouts without these fields still
                                // render.
                                if (this.report.Parameters["OriginalInvoiceCode"] != null)
                                {
                                    this.report.Parameters["OriginalInvoiceCode"].Values.Add(parOriginalInvoiceCode);
                                }
                                ParameterValue parOriginalInvoiceNumber = new ParameterValue();
                                parOriginalInvoiceNumber.Value = origionalDocumentNumbers.ContainsKey("OriginalInvoiceNumber") ? origionalDocumentNumbers["OriginalInvoiceNumber"] : string.Empty;
                                if (this.report.Parameters["OriginalInvoiceNumber"] != null)
                                {
                                    this.report.Parameters["OriginalInvoiceNumber"].Values.Add(parOriginalInvoiceNumber);
                                }
                            }
                            // IsOrderNumberRequired is recomputed from _taxCode and stored in the
                            // property, but only on this ESD path when original document numbers
                            // exist. Otherwise it keeps whatever value it last held.
                            IsOrderNumberRequired = await this.isOrederNumberRequired(_taxCode);

                            if (IsOrderNumberRequired)
                            {
                                ParameterValue parOriginalInvoiceLPO = new ParameterValue();
                                // When an order number is required, the original LPO is passed. It
                                // falls back to an empty string if the helper did not return it,
                                // and it is skipped when the layout has no OriginalLPO parameter.
                                parOriginalInvoiceLPO.Value = origionalDocumentNumbers.ContainsKey("OriginalLPO") ? origionalDocumentNumbers["OriginalLPO"] : string.Empty;
                                if (this.report.Parameters["OriginalLPO"] != null)
                                {
                                    this.report.Parameters["OriginalLPO"].Values.Add(parOriginalInvoiceLPO);
                                }
                            }

                        }
                    }

                    // A new viewer view model is created for each preview. LoadDocument hands it
                    // the fully parameterised document, so every parameter must be set before this
                    // point.
                    var activeReportViewerViewModel = new ActiveReportViewerViewModel();
                    activeReportViewerViewModel.IsRedoVisible = false;
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                    // The window title uses the same "CN" prefix rule as the report name and
                    // appends the current company name.
                    if (DocNumber.StartsWith("CN"))
                    {
                        activeReportViewerViewModel.ActiveReportViewerTitle = "Credit Note " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName;
                    }
                    else
                    {
                        activeReportViewerViewModel.ActiveReportViewerTitle = "Invoice" + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName;
                    }
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    // Exported files are encrypted when the customer-attachment email password
                    // option is on. AccountNumber is filled from CustName for use by the viewer.
                    activeReportViewerViewModel.IsEncryptExportFile = DefaultOptions.IsCustAttchEmailPassword;
                    activeReportViewerViewModel.AccountNumber = this.CustName;
                    // The viewer is shown only through EventOpenActiveReportView, and with no
                    // subscriber nothing is displayed. IsPrinted and IsEmailed are read right
                    // after this call, so they reflect the viewer's outcome only when the handler
                    // returns once the viewer is finished.
                    if (this.EventOpenActiveReportView != null)
                    {
                        this.EventOpenActiveReportView(activeReportViewerViewModel, false);
                    }

                    //Dispose unmanaged resources
                    try
                    {
                        // Only the report field is cleared before the forced collection. Any
                        // exception from this cleanup is swallowed so that it cannot skip the
                        // print and email updates below.
                        if (report != null) report = null;
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception ex)
                    {
                        //ignore
                    }

                    if (activeReportViewerViewModel != null)
                    {
                        // The print and email flags are written back to the invoice record
                        // independently, so both updates run when the user both printed and
                        // emailed. This branch uses the invoice update methods, while orders and
                        // quotes use the order ones.
                        if (activeReportViewerViewModel.IsPrinted)
                        {
                            await this._salesDB.UpdateInvoicePrint(DocNumber);
                        }

                        if (activeReportViewerViewModel.IsEmailed)
                        {
                            await this._salesDB.UpdateInvoiceEmail(DocNumber);
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Any exception raised in the invoice branch, including the
                    // NoDataFoundException cases above, is shown here. The method then ends
                    // without recording a print or email.
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
            else if (this._transactionType == ARSalesType.SalesCreditRequest || this._transactionType == (ARSalesType.JobOrder) || this._transactionType == ARSalesType.StockIssue)
            {
                // Credit requests, job orders and stock issues share one path, and all three read
                // their data through GetOrderDocData.
                try
                {
                    var frmPath = string.Empty;

                    // BuyersReference and SellersReference are declared but never given a value or
                    // passed to the report.
                    string BuyersReference = string.Empty,
                           SellersReference = string.Empty;

                    // With default forms, the document number prefix decides the layout. Example:
                    // "CR0042" uses CRDefault, while every other number, including job orders and
                    // stock issues, uses SODefault.
                    if (this._isDocFormDefault)
                    {
                        var formsSets = new FormsSets(false, "");
                        if (DocNumber.StartsWith("CR"))
                        {
                            frmPath = formsSets.CRDefault;
                        }
                        else
                        {
                            frmPath = formsSets.SODefault;
                        }
                    }
                    else
                    {
                        // For custom forms, job orders look up the JobOrder form type and credit
                        // requests and stock issues look up SalesOrder.
                        PL_INV_SO_DocType docType;
                        if (this._transactionType == ARSalesType.JobOrder)
                        {
                            docType = PL_INV_SO_DocType.JobOrder;
                        }
                        else
                        {
                            docType = PL_INV_SO_DocType.SalesOrder;
                        }
                        var formDocSets = new FormDocSets();
                        var data = new FormDocsEntity();
                        // Unlike the invoice branch, this path loads a fresh local FormDocSets and
                        // does not retry the lookup, so an unknown selection goes straight to the
                        // error dialog.
                        await formDocSets.LoadData(false, docType, true, false);
                        frmPath = formDocSets[SelectedDocumentForm, (int)docType].Form;
                    }

                    var pgRpt = new PageReport(new FileInfo(frmPath));
                    pgRpt.ResourceLocator = new CustomSubreportLocator();
                    this.report = new PageDocument(pgRpt);

                    /// Start Reading Data
                    var dsSales = new dsSales();
                    // The first data source is pointed at the current connection string, as in the
                    // invoice branch, so the layout queries the active company database.
                    this.report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                    /// Init Common Data
                    var invoiceData = await this._salesDB.GetOrderDocData(DocNumber);
                    // A missing order document stops the preview before any parameter is filled.
                    if (invoiceData == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                    }

                    // The company record is required here because its address block is passed as
                    // parameters further down.
                    var companyInformation = await this._contractBillingDB.GetCompanyData();
                    if (companyInformation == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                    }

                    // Job orders get no Title parameter. Stock issues get "Lay-By", and everything
                    // else reaching this line, which means sales credit requests, gets "Sales
                    // Order".
                    if (this._transactionType != ARSalesType.JobOrder)
                    {
                        ParameterValue parTitle = new ParameterValue();
                        parTitle.Value = (this._transactionType == ARSalesType.StockIssue ? "Lay-By" : "Sales Order");
                        this.report.Parameters["Title"].Values.Add(parTitle);
                    }

                    // Unlike the invoice branch, the order and quote layouts receive the company
                    // name, address, phones, fax, email, CK and VAT as individual parameters, each
                    // copied unchanged from the company record.
                    ParameterValue parCompanyName = new ParameterValue();
                    parCompanyName.Value = companyInformation.Name;
                    this.report.Parameters["CoName"].Values.Add(parCompanyName);

                    ParameterValue parAddress1 = new ParameterValue();
                    parAddress1.Value = companyInformation.Street1;
                    this.report.Parameters["CoAddress1"].Values.Add(parAddress1);

                    ParameterValue parAddress2 = new ParameterValue();
                    parAddress2.Value = companyInformation.Street2;
                    this.report.Parameters["CoAddress2"].Values.Add(parAddress2);

                    ParameterValue parCity = new ParameterValue();
                    parCity.Value = companyInformation.City;
                    this.report.Parameters["CoCity"].Values.Add(parCity);

                    ParameterValue parProvince = new ParameterValue();
                    parProvince.Value = companyInformation.Province;
                    this.report.Parameters["CoProvince"].Values.Add(parProvince);

                    ParameterValue parPostal = new ParameterValue();
                    parPostal.Value = companyInformation.Postal;
                    this.report.Parameters["CoPostal"].Values.Add(parPostal);

                    ParameterValue parPhone1 = new ParameterValue();
                    parPhone1.Value = companyInformation.Phone1;
                    this.report.Parameters["CoPhone1"].Values.Add(parPhone1);

                    ParameterValue parPhone2 = new ParameterValue();
                    parPhone2.Value = companyInformation.Phone2;
                    this.report.Parameters["CoPhone2"].Values.Add(parPhone2);

                    ParameterValue parFax = new ParameterValue();
                    parFax.Value = companyInformation.Fax;
                    this.report.Parameters["CoFax"].Values.Add(parFax);

                    ParameterValue parEmail = new ParameterValue();
                    parEmail.Value = companyInformation.Email;
                    this.report.Parameters["CoEmail"].Values.Add(parEmail);

                    ParameterValue parCK = new ParameterValue();
                    parCK.Value = companyInformation.CK;
                    this.report.Parameters["CoCK"].Values.Add(parCK);

                    ParameterValue parVAT = new ParameterValue();
                    parVAT.Value = companyInformation.VAT;
                    this.report.Parameters["CoVAT"].Values.Add(parVAT);

                    ParameterValue parDocNumber = new ParameterValue();
                    parDocNumber.Value = DocNumber;
                    this.report.Parameters["DocNumber"].Values.Add(parDocNumber);

                    ParameterValue parReportFooter = new ParameterValue();
                    parReportFooter.Value = SystemVariables.PL_ReportFooter;
                    this.report.Parameters["ReportFooter"].Values.Add(parReportFooter);

                    ParameterValue parCompanyLogo = new ParameterValue();
                    if (companyInformation.Logo == null)
                    {
                        parCompanyLogo.Value = string.Empty;
                    }
                    else
                    {
                        // The logo is converted to Base64 text in the same way as for invoices,
                        // with an empty string when the company has no logo.
                        parCompanyLogo.Value = Convert.ToBase64String(companyInformation.Logo);
                    }
                    this.report.Parameters["logoPath"].Values.Add(parCompanyLogo);

                    // Customer VAT/TIN Id
                    ParameterValue parCustVatTin = new ParameterValue();
                    parCustVatTin.Value = _custVATId;
                    this.report.Parameters["CustVAT"].Values.Add(parCustVatTin);

                    // Check DB for the presence of header and detail data
                    var orderData = await this._salesDB.GetOrderDocData(DocNumber);

                    // If the below condition matches, do not print the Report, it would cause a crash
                    if (orderData == null)
                    {
                        // The order document is fetched again, and a null result stops the report
                        // with the order-information message before any totals are read.
                        throw new NoDataFoundException(SystemVariables.OrderInfoMissing);
                    }

                    ParameterValue parNote = new ParameterValue();
                    parNote.Value = orderData.Notes;
                    this.report.Parameters["strNote"].Values.Add(parNote);

                    ParameterValue parSubTotal = new ParameterValue();
                    // Subtotal, VAT and total are passed as the preformatted strings from the
                    // order data. No amounts are computed here.
                    parSubTotal.Value = orderData.SubFormatted;
                    this.report.Parameters["strSubFormated"].Values.Add(parSubTotal);

                    ParameterValue parDiscount = new ParameterValue();
                    // Only an exactly empty discount is replaced with "R 0.00". Example: ""
                    // becomes "R 0.00" and "R 12.50" is kept. A null DiscountFormatted is not
                    // equal to string.Empty, so it is passed through as null.
                    if (orderData.DiscountFormatted == string.Empty)
                    {
                        parDiscount.Value = "R 0.00";
                    }
                    else
                    {
                        parDiscount.Value = orderData.DiscountFormatted;
                    }
                    this.report.Parameters["strDiscFormatted"].Values.Add(parDiscount);

                    ParameterValue parTax = new ParameterValue();
                    parTax.Value = orderData.VATFormatted;
                    this.report.Parameters["strVATFormatted"].Values.Add(parTax);

                    ParameterValue parTotal = new ParameterValue();
                    parTotal.Value = orderData.TotalFormatted;
                    this.report.Parameters["strTotFormatted"].Values.Add(parTotal);

                    ParameterValue parSalesRep = new ParameterValue();
                    parSalesRep.Value = orderData.SalesName;
                    this.report.Parameters["SalesPerson"].Values.Add(parSalesRep);

                    if (this._transactionType != ARSalesType.JobOrder)
                    {
                        // Job orders skip the delivery method, so their layouts get no
                        // strDelMethodCode value.
                        ParameterValue parDelMethod = new ParameterValue();
                        parDelMethod.Value = orderData.DelMethodCode;
                        this.report.Parameters["strDelMethodCode"].Values.Add(parDelMethod);
                    }

                    // Is Logo Displayed
                    ParameterValue parIsLogoDisplayed = new ParameterValue();
                    // Order documents use the orders logo setting, independent of the invoice and
                    // quote settings.
                    parIsLogoDisplayed.Value = mSysVariables.PL_LogoAROrders;
                    this.report.Parameters["IsLogoDisplayed"].Values.Add(parIsLogoDisplayed);

                    ParameterValue parSoldTo = new ParameterValue();
                    parSoldTo.Value = orderData.SoldTo;
                    this.report.Parameters["SoldTo"].Values.Add(parSoldTo);

                    ParameterValue parShipTo = new ParameterValue();
                    parShipTo.Value = orderData.ShipTo;
                    this.report.Parameters["ShipTo"].Values.Add(parShipTo);

                    ParameterValue parDate = new ParameterValue();
                    // Both dates are formatted with the "d" standard format, which is the short
                    // date pattern of the current culture, so the printed text varies with the
                    // machine's regional settings.
                    parDate.Value = orderData.JournalDate.ToString("d");
                    this.report.Parameters["Date"].Values.Add(parDate);

                    ParameterValue parReference = new ParameterValue();
                    parReference.Value = orderData.Reference;
                    this.report.Parameters["strRef"].Values.Add(parReference);

                    ParameterValue parRequired = new ParameterValue();
                    parRequired.Value = orderData.Required.ToString("d");
                    this.report.Parameters["Required"].Values.Add(parRequired);

                    ParameterValue parAccount = new ParameterValue();
                    // Account takes CustomerName from the order data, whereas the viewer's
                    // AccountNumber below takes the view model's CustName.
                    parAccount.Value = orderData.CustomerName;
                    this.report.Parameters["Account"].Values.Add(parAccount);

                    ParameterValue parAdditionInfo = new ParameterValue();
                    parAdditionInfo.Value = orderData.AdditionalInfo;
                    this.report.Parameters["strAddress"].Values.Add(parAdditionInfo);

                    ParameterValue parTerm = new ParameterValue();
                    parTerm.Value = orderData.Term;
                    this.report.Parameters["strTerm"].Values.Add(parTerm);

                    // The delivery cost parameter is set only for numbers starting with "SO" or
                    // "LB". A "CR" credit request leaves it without a value.
                    if (DocNumber.StartsWith("SO") || DocNumber.StartsWith("LB"))
                    {
                        ParameterValue parCost = new ParameterValue();
                        parCost.Value = orderData.DeliveryCostFormatted;
                        this.report.Parameters["strDeliveryCostFormatted"].Values.Add(parCost);
                    }

                    // Places SKU reference in Reports, when other preferences apply
                    ParameterValue parIsCustStockCodes = new ParameterValue();
                    // Order documents take the stock-code option from DefaultOptions, not from the
                    // company options reloaded in the invoice branch.
                    parIsCustStockCodes.Value = DefaultOptions.IsCustStockCodes;
                    this.report.Parameters["IsCustStockCodes"].Values.Add(parIsCustStockCodes);

                    var activeReportViewerViewModel = new ActiveReportViewerViewModel();
                    activeReportViewerViewModel.IsRedoVisible = false;
                    // This first title is replaced a few lines down and serves only until then.
                    activeReportViewerViewModel.ActiveReportViewerTitle = Title + DocNumber;
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                    // The final title comes from the prefix: "CN" gives Sales Credit Request, "LB"
                    // gives Lay-By and any other prefix gives Sales Order. A number starting with
                    // "CR" therefore gets the Sales Order title.
                    if (DocNumber.StartsWith("CN"))
                    {
                        activeReportViewerViewModel.ActiveReportViewerTitle = "Sales Credit Request" + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName;
                    }
                    else if (DocNumber.StartsWith("LB"))
                    {
                        activeReportViewerViewModel.ActiveReportViewerTitle = "Lay-By " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName;
                    }
                    else
                    {
                        activeReportViewerViewModel.ActiveReportViewerTitle = "Sales Order " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName;
                    }
                    activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                    activeReportViewerViewModel.IsEncryptExportFile = DefaultOptions.IsCustAttchEmailPassword;
                    activeReportViewerViewModel.AccountNumber = this.CustName;
                    // As for invoices, the viewer opens only through the event, and the flags
                    // below are read as soon as the handler returns.
                    if (this.EventOpenActiveReportView != null)
                    {
                        this.EventOpenActiveReportView(activeReportViewerViewModel, false);
                    }

                    //Dispose unmanaged resources
                    try
                    {
                        // Clearing the field and forcing a collection is wrapped so that a failure
                        // here cannot stop the order print and email updates.
                        if (report != null) report = null;
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception ex)
                    {
                        //ignore
                    }

                    if (activeReportViewerViewModel != null)
                    {
                        if (activeReportViewerViewModel.IsPrinted)
                        {
                            // Order, job order, stock issue and credit request prints are all
                            // recorded through the order update methods.
                            await this._salesDB.UpdateOrderPrint(DocNumber);
                        }

                        if (activeReportViewerViewModel.IsEmailed)
                        {
                            await this._salesDB.UpdateOrderEmail(DocNumber);
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Failures in the order branch, including missing data or a form lookup that
                    // finds no entry, end here without any flag update.
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
            else if (this._transactionType == ARSalesType.Quotation)
            {
                // Preview Quotes
                try
                {
                    // CommonAccessDB is used only to build the location criteria parameter further
                    // down.
                    var commonAccess = new CommonAccessDB();
                    var frmPath = string.Empty;
                    // Quotes use QUDefault with default forms, or else the Quotation entry of a
                    // freshly loaded local FormDocSets.
                    if (this._isDocFormDefault)
                    {
                        var formsSets = new FormsSets(false, "");
                        frmPath = formsSets.QUDefault;
                    }
                    else
                    {
                        var formDocSets = new FormDocSets();
                        var data = new FormDocsEntity();
                        await formDocSets.LoadData(false, PL_INV_SO_DocType.Quotation, true, false);
                        frmPath = formDocSets[SelectedDocumentForm, (int)PL_INV_SO_DocType.Quotation].Form;
                    }
                    var pgRpt = new PageReport(new FileInfo(frmPath));
                    pgRpt.ResourceLocator = new CustomSubreportLocator();
                    this.report = new PageDocument(pgRpt);

                    /// Start Reading Data
                    dsSales dsSales = new dsSales();

                    // The quote layout's first data source is pointed at the current connection
                    // string, like the other branches.
                    this.report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;
                    /// Init Starts
                    var invoiceData = await this._salesDB.GetOrderDocData(DocNumber);
                    // Quotes use the general no-data message when the order document is missing,
                    // not the report-specific one.
                    if (invoiceData == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                    }
                    var companyInformation = await this._contractBillingDB.GetCompanyData();
                    if (companyInformation == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                    }
                    ParameterValue parCompanyName = new ParameterValue();
                    parCompanyName.Value = companyInformation.Name;
                    // The company block is passed field by field exactly as in the order branch.
                    this.report.Parameters["CoName"].Values.Add(parCompanyName);

                    ParameterValue parAddress1 = new ParameterValue();
                    parAddress1.Value = companyInformation.Street1;
                    this.report.Parameters["CoAddress1"].Values.Add(parAddress1);

                    ParameterValue parAddress2 = new ParameterValue();
                    parAddress2.Value = companyInformation.Street2;
                    this.report.Parameters["CoAddress2"].Values.Add(parAddress2);

                    ParameterValue parCity = new ParameterValue();
                    parCity.Value = companyInformation.City;
                    this.report.Parameters["CoCity"].Values.Add(parCity);

                    ParameterValue parProvince = new ParameterValue();
                    parProvince.Value = companyInformation.Province;
                    this.report.Parameters["CoProvince"].Values.Add(parProvince);

                    ParameterValue parPostal = new ParameterValue();
                    parPostal.Value = companyInformation.Postal;
                    this.report.Parameters["CoPostal"].Values.Add(parPostal);

                    ParameterValue parPhone1 = new ParameterValue();
                    parPhone1.Value = companyInformation.Phone1;
                    this.report.Parameters["CoPhone1"].Values.Add(parPhone1);

                    ParameterValue parPhone2 = new ParameterValue();
                    parPhone2.Value = companyInformation.Phone2;
                    this.report.Parameters["CoPhone2"].Values.Add(parPhone2);

                    ParameterValue parFax = new ParameterValue();
                    parFax.Value = companyInformation.Fax;
                    this.report.Parameters["CoFax"].Values.Add(parFax);

                    ParameterValue parEmail = new ParameterValue();
                    parEmail.Value = companyInformation.Email;
                    this.report.Parameters["CoEmail"].Values.Add(parEmail);

                    ParameterValue parCK = new ParameterValue();
                    parCK.Value = companyInformation.CK;
                    this.report.Parameters["CoCK"].Values.Add(parCK);

                    ParameterValue parVAT = new ParameterValue();
                    parVAT.Value = companyInformation.VAT;
                    this.report.Parameters["CoVAT"].Values.Add(parVAT);

                    ParameterValue parDocNumber = new ParameterValue();
                    parDocNumber.Value = DocNumber;
                    this.report.Parameters["DocNumber"].Values.Add(parDocNumber);

                    ParameterValue parReportFooter = new ParameterValue();
                    parReportFooter.Value = SystemVariables.PL_ReportFooter;
                    this.report.Parameters["ReportFooter"].Values.Add(parReportFooter);

                    ParameterValue parCompanyLogo = new ParameterValue();
                    if (companyInformation.Logo == null)
                    {
                        parCompanyLogo.Value = string.Empty;
                    }
                    else
                    {
                        parCompanyLogo.Value = Convert.ToBase64String(companyInformation.Logo);
                    }
                    this.report.Parameters["logoPath"].Values.Add(parCompanyLogo);


                    // Is Logo Displayed
                    ParameterValue parIsLogoDisplayed = new ParameterValue();
                    // Quotes use their own logo visibility setting.
                    parIsLogoDisplayed.Value = mSysVariables.PL_LogoARQuotes;
                    this.report.Parameters["IsLogoDisplayed"].Values.Add(parIsLogoDisplayed);

                    // Customer VAT/TIN Id
                    ParameterValue parCustVatTin = new ParameterValue();
                    parCustVatTin.Value = _custVATId;
                    this.report.Parameters["CustVAT"].Values.Add(parCustVatTin);

                    /// Location
                    ParameterValue parSQLocationCriteria = new ParameterValue();
                    // DocNumber is wrapped in single quotes so it can stand as a string literal in
                    // the criteria built from tblOrderDocDT. Example: "ABC1" becomes "'ABC1'",
                    // matched on strOrdDocID to collect strLocation values.
                    string docNumber = "'" + DocNumber + "'";
                    parSQLocationCriteria.Value = await commonAccess.GetLocationCriteria("tblOrderDocDT", "strOrdDocID", docNumber, "strLocation");
                    // The quotes were added only to the local docNumber, so this replace changes
                    // DocNumber only if it already contained a single quote. In that case the
                    // later fetch and flag updates use the changed value.
                    DocNumber = DocNumber.Replace("'", " ");
                    this.report.Parameters["SQLocationCriteria"].Values.Add(parSQLocationCriteria);

                    // Check DB for the presence of header and detail data
                    var orderData = await this._salesDB.GetOrderDocData(DocNumber);

                    // If the below condition matches, do not print the Report, it would cause a crash
                    if (invoiceData == null)
                    {
                        throw new NoDataFoundException(SystemVariables.OrderInfoMissing);
                    }

                    ParameterValue parNote = new ParameterValue();
                    // Notes, totals and the other values below come from the second fetch,
                    // orderData.
                    parNote.Value = orderData.Notes;
                    this.report.Parameters["strNote"].Values.Add(parNote);

                    ParameterValue parSubTotal = new ParameterValue();
                    parSubTotal.Value = orderData.SubFormatted;
                    this.report.Parameters["strSubFormated"].Values.Add(parSubTotal);

                    ParameterValue parDiscount = new ParameterValue();
                    if (invoiceData.DiscountFormatted == string.Empty)
                    {
                        parDiscount.Value = "R 0.00";
                    }
                    else
                    {
                        parDiscount.Value = orderData.DiscountFormatted;
                    }
                    this.report.Parameters["strDiscFormatted"].Values.Add(parDiscount);

                    ParameterValue parTax = new ParameterValue();
                    parTax.Value = orderData.VATFormatted;
                    this.report.Parameters["strVATFormatted"].Values.Add(parTax);

                    ParameterValue parTotal = new ParameterValue();
                    parTotal.Value = orderData.TotalFormatted;
                    this.report.Parameters["strTotFormatted"].Values.Add(parTotal);

                    ParameterValue parSalesRep = new ParameterValue();
                    parSalesRep.Value = orderData.SalesName;
                    this.report.Parameters["SalesPerson"].Values.Add(parSalesRep);

                    ParameterValue parSoldTo = new ParameterValue();
                    parSoldTo.Value = orderData.SoldTo;
                    this.report.Parameters["SoldTo"].Values.Add(parSoldTo);

                    ParameterValue parShipTo = new ParameterValue();
                    parShipTo.Value = orderData.ShipTo;
                    this.report.Parameters["ShipTo"].Values.Add(parShipTo);

                    ParameterValue parDate = new ParameterValue();
                    parDate.Value = orderData.JournalDate.ToString("d");
                    this.report.Parameters["Date"].Values.Add(parDate);

                    ParameterValue parReference = new ParameterValue();
                    parReference.Value = orderData.Reference;
                    this.report.Parameters["strRef"].Values.Add(parReference);

                    ParameterValue parRequired = new ParameterValue();
                    parRequired.Value = orderData.Required.ToString("d");
                    this.report.Parameters["Required"].Values.Add(parRequired);

                    ParameterValue parAccount = new ParameterValue();
                    parAccount.Value = orderData.CustomerName;
                    this.report.Parameters["Account"].Values.Add(parAccount);

                    ParameterValue parAdditionInfo = new ParameterValue();
                    parAdditionInfo.Value = orderData.AdditionalInfo;
                    this.report.Parameters["strAddress"].Values.Add(parAdditionInfo);

                    ParameterValue parTerm = new ParameterValue();
                    parTerm.Value = orderData.Term;
                    this.report.Parameters["strTerm"].Values.Add(parTerm);

                    // Unlike orders, quotes always receive the delivery cost, whatever the
                    // document number prefix.
                    ParameterValue parCost = new ParameterValue();
                    parCost.Value = orderData.DeliveryCostFormatted;
                    this.report.Parameters["strDeliveryCostFormatted"].Values.Add(parCost);

                    // Places SKU reference in Reports, when other preferences apply
                    ParameterValue parIsCustStockCodes = new ParameterValue();
                    // The stock-code option is read from DefaultOptions, as in the order branch.
                    parIsCustStockCodes.Value = DefaultOptions.IsCustStockCodes;
                    this.report.Parameters["IsCustStockCodes"].Values.Add(parIsCustStockCodes);

                    var activeReportViewerViewModel = new ActiveReportViewerViewModel();
                    activeReportViewerViewModel.IsRedoVisible = false;
                    activeReportViewerViewModel.ActiveReportViewerTitle = Title + DocNumber;
                    activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                    // This title replaces the one set before LoadDocument, so every quote window
                    // reads "Quote", the number and the company name.
                    activeReportViewerViewModel.ActiveReportViewerTitle = "Quote " + DocNumber + " from " + mSysVariables.PL_CurrentCompanyName;
                    activeReportViewerViewModel.IsEncryptExportFile = DefaultOptions.IsCustAttchEmailPassword;
                    activeReportViewerViewModel.AccountNumber = this.CustName;
                    // The viewer opens only through the event, as in the other branches, and the
                    // flags below are read when the handler returns.
                    if (this.EventOpenActiveReportView != null)
                    {
                        this.EventOpenActiveReportView(activeReportViewerViewModel, false);
                    }

                    //Dispose unmanaged resources
                    try
                    {
                        if (report != null) report = null;
                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception ex)
                    {
                        //ignore
                    }

                    if (activeReportViewerViewModel != null)
                    {
                        if (activeReportViewerViewModel.IsPrinted)
                        {
                            // Quote prints and emails are recorded through the same order update
                            // methods used for sales orders.
                            await this._salesDB.UpdateOrderPrint(DocNumber);
                        }

                        if (activeReportViewerViewModel.IsEmailed)
                        {
                            await this._salesDB.UpdateOrderEmail(DocNumber);
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Any failure while building or showing the quote is reported here, and no
                    // print or email flag is written.
                    ErrorDialog.ShowDialog(ex, false);
                }
            }
        }
    }
}
