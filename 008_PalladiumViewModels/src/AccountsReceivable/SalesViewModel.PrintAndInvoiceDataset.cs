/*
 * Builds and prints sales invoice documents, and fills invoice report datasets, for the sales view
 * model. PrintGoto picks a report layout: the default or copy-default layout from FormsSets, a
 * fixed layout for numbers starting "IJB", or the layout and printer stored for the selected
 * document form. It loads that layout as an ActiveReports page report, fills in company, customer,
 * title, document-number and tax parameters, prints NoOfSalesCopy copies and marks the invoice
 * printed. When IsDocumentFormChecked is set, it moves SelectedDocumentForm to the next form and
 * calls itself again, and Goto119 ends the cycle by selecting the copy-default form and reloading
 * the invoice. UFillDataInvoice reads invoice and customer data for DocNumber into a dsInvoice
 * dataset. The methods share DocNumber, SelectedDocumentForm, _comboLoc, _siCopyDefault and
 * _isDocFormSystem.
 */
#region References
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using DevExpress.Mvvm;
using DevExpress.Spreadsheet;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using GrapeCity.ActiveReports.Export.Pdf;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Services;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.VisualAid;
using Palladium.Entities.Workshop;
using Palladium.Reports;
using Palladium.ViewModels;
using Palladium.ViewModels.Inventory;
using Palladium.ViewModels.Workshop;



using Palladium.ViewModels.HelperClasses;



#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Private Methods

        /// <summary>
        /// Prints the current document with the chosen form, then marks it printed. When
        /// IsDocumentFormChecked is set, it moves SelectedDocumentForm on and calls itself again,
        /// so each form in DocumentFormList is printed in turn. A failure ends the run and the
        /// error is shown to the user.
        /// </summary>
        public async void PrintGoto()
        {
            // Everything below runs inside one handler, so any exception ends this pass and is
            // shown through ErrorDialog. This includes missing company or invoice data and a
            // rejected printer name. No further form in the cycle is started after such a failure.
            try
            {

                // formLocation will hold the path of the report layout file. formPrinter stays
                // empty unless the selected document form supplies a printer, and while it is
                // empty the printer step below is skipped.
                string formLocation=string.Empty;
                string formPrinter = string.Empty;
                // The built-in FormsSets layouts are used when the default-form flag is set or the
                // selection is exactly the literal "<<COPY>>" entry. string.Compare returns 0 only
                // for an equal string under the current culture's case-sensitive comparison.
                if (_isDocFormDefault || string.Compare(SelectedDocumentForm, "<<COPY>>")==0)
                {
                    FormsSets oFormsSets = new FormsSets(false, string.Empty);
                    // The list position decides the layout, not the text: a selection at index
                    // _siCopyDefault of DocumentFormList gets INCopyDefault and any other gets
                    // INDefault. A selection missing from the list gives IndexOf -1, which picks
                    // INDefault unless _siCopyDefault is also -1.
                    if (DocumentFormList.IndexOf(SelectedDocumentForm) == _siCopyDefault)
                    {
                        formLocation = oFormsSets.INCopyDefault;
                    }
                    else
                    {
                        formLocation = oFormsSets.INDefault;
                    }
                }
                else
                {
                    FormDocSets formDocSets = new FormDocSets();
                    FormDocsEntity newSelectedSalesDoc = new FormDocsEntity();
                    // The CashSO document forms are loaded into the _formDocSets field before it
                    // is indexed, so the lookup below reads freshly loaded entries.
                    await _formDocSets.LoadData(false, PL_INV_SO_DocType.CashSO, true, false);
                    // If the form name has no entry for CashSO and the lookup throws, the
                    // exception is caught here and formLocation and formPrinter keep their empty
                    // values.
                    try
                    {
                        // The indexer is keyed by form name plus the document type cast to int.
                        // Form is the layout file path for that pair and Printer the printer name,
                        // possibly empty.
                        formLocation = _formDocSets[SelectedDocumentForm, (int)PL_INV_SO_DocType.CashSO].Form;
                        formPrinter = _formDocSets[SelectedDocumentForm, (int)PL_INV_SO_DocType.CashSO].Printer;
                    }
                    catch (Exception ex)
                    {
                    }
                }

                // Numbers starting with "IJB" always use the INDefaultWSIN layout, which replaces
                // any layout chosen above, including a form-specific one. Any printer found for
                // the form is still kept.
                if (DocNumber.StartsWith("IJB"))
                {
                    FormsSets oFormsSets = new FormsSets(false, string.Empty);
                    formLocation = oFormsSets.INDefaultWSIN;
                }

                // The layout is read from the chosen path, and CustomSubreportLocator is set as
                // its resource locator so the layout's resources are found through it. The
                // resulting PageDocument is stored in the report field, which the cleanup step
                // after printing clears.
                PageReport pageReport = new PageReport(new System.IO.FileInfo(formLocation));
                pageReport.ResourceLocator = new CustomSubreportLocator();
                report = new PageDocument(pageReport);



                // The layout's first data source is pointed at the current connection string, so
                // the report's own queries run against the database the application is using now.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                dsInvoice dsInvoice = new dsInvoice();


                // Company data is required before anything prints: a null result stops the pass
                // with NoDataFoundException, which the outer handler displays.
                CompanyEntity companyData = await _contractBillingDB.GetCompanyData();
                if (companyData == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                // Every report parameter is passed the same way: a ParameterValue is created and
                // added to the Values collection of the parameter with that name in the layout.
                var footer = new ParameterValue();
                footer.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(footer);

                // The logo is sent as Base64 text of the stored bytes, or as an empty string when
                // the company has no logo, so the parameter always gets a value. Example: logo
                // bytes {1, 2, 3} become "AQID".
                var logoParameter = new ParameterValue();
                if (companyData.Logo == null)
                {
                    logoParameter.Value = string.Empty;
                }
                else
                {
                    logoParameter.Value = Convert.ToBase64String(companyData.Logo);
                }
                report.Parameters["logoPath"].Values.Add(logoParameter);



                // The invoice header for DocNumber must exist. It supplies the customer name
                // passed as CustomerName or Account below, and a null result stops the pass with
                // NoDataFoundException.
                InvoiceDocEntity invoiceData = await _salesDB.GetInvoiceDoc(DocNumber);
                if (invoiceData == null)
                {
                    throw new NoDataFoundException(SystemVariables.OrderInfoMissing);
                }

                // Numbers starting with "IJB" get company name, notes, customer name and title
                // parameters. All other numbers get the logo flag, the title, the account for
                // non-copy forms, the customer stock-code option and the customer VAT id.
                if (DocNumber.StartsWith("IJB"))
                {
                    ParameterValue CompanyName = new ParameterValue();
                    CompanyName.Value = companyData.Name;
                    report.Parameters["CoName"].Values.Add(CompanyName);

                    // The notes come from the record that GetWSInvoiceDataFromCode returns for the
                    // same document number.
                    ProcessDocEntity entity = await _createQuotationDB.GetWSInvoiceDataFromCode(DocNumber);
                    ParameterValue Notes = new ParameterValue();
                    Notes.Value = entity.Notes;
                    report.Parameters["strNote"].Values.Add(Notes);

                    ParameterValue Customer = new ParameterValue();
                    Customer.Value = invoiceData.CustName;
                    report.Parameters["CustomerName"].Values.Add(Customer);

                    ParameterValue ReportName = new ParameterValue();
                    // The title depends only on the number's prefix: "Credit Note" for numbers
                    // starting "CN", "TAX INVOICE" for any other.
                    if (DocNumber.StartsWith("CN"))
                    {
                        ReportName.Value = "Credit Note";
                    }
                    else
                    {
                        ReportName.Value = "TAX INVOICE";
                    }
                    report.Parameters["ReportName"].Values.Add(ReportName);
                }

                else
                {
                    ParameterValue IsLogoDisplayed = new ParameterValue();
                    // The logo-display flag comes from the PL_LogoARInvoices system setting, not
                    // from whether a logo exists, so a layout can hide a logo that was still
                    // passed above.
                    IsLogoDisplayed.Value = mSysVariables.PL_LogoARInvoices;
                    report.Parameters["IsLogoDisplayed"].Values.Add(IsLogoDisplayed);
                    // The copy-default position decides the title again. Other forms get the
                    // customer name as Account and a plain title, while the copy form gets a title
                    // prefixed with "COPY" and no Account value. Example: "CN0005" printed on the
                    // copy form is titled "COPY Credit Note".
                    if (DocumentFormList.IndexOf(SelectedDocumentForm) != _siCopyDefault)
                    {
                        ParameterValue account = new ParameterValue();
                        account.Value = invoiceData.CustName;
                        report.Parameters["Account"].Values.Add(account);
                        ParameterValue ReportName = new ParameterValue();
                        if (DocNumber.StartsWith("CN"))
                        {
                            ReportName.Value = "Credit Note";
                        }
                        else
                        {
                            ReportName.Value = "TAX INVOICE";
                        }
                        report.Parameters["ReportName"].Values.Add(ReportName);
                    }
                    else
                    {
                        ParameterValue ReportName = new ParameterValue();
                        if (DocNumber.StartsWith("CN"))
                        {
                            ReportName.Value = "COPY Credit Note";
                        }
                        else
                        {
                            ReportName.Value = "COPY TAX INVOICE";
                        }
                        report.Parameters["ReportName"].Values.Add(ReportName);
                    }

                    // Company options are fetched again on every print and stored in
                    // _defaultCompanyOptions, so the IsCustStockCodes value passed is the current
                    // one and the field keeps it after printing.
                    _defaultCompanyOptions = await _deliveryAdviceDB.GetCompanyInformation();
                    ParameterValue isCustStockCode = new ParameterValue();
                    isCustStockCode.Value = _defaultCompanyOptions.IsCustStockCodes;
                    report.Parameters["IsCustStockCodes"].Values.Add(isCustStockCode);

                    ParameterValue CustVAT = new ParameterValue();
                    // _custVATId is passed exactly as the view model currently holds it.
                    CustVAT.Value = _custVATId;
                    report.Parameters["CustVAT"].Values.Add(CustVAT);
                }
                // DocNumber is passed after both branches, so every document type receives it.
                ParameterValue oDocNoParameter = new ParameterValue();
                oDocNoParameter.Value = DocNumber;
                report.Parameters["DocNumber"].Values.Add(oDocNoParameter);


                // Extra tax fields are added only when ESD is enabled and the ESD country setting
                // equals the name of the Zambia enum value.
                if (DefaultOptions.IsESDEnabled && DefaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString())
                {
                    Dictionary<string, string> origionalDocumentNumbers = new Dictionary<string, string>();
                    // The helper returns the original document numbers keyed by name. Each key is
                    // checked with ContainsKey, so a missing key gives an empty string instead of
                    // a lookup exception.
                    origionalDocumentNumbers = ZambiaTaxHelper.GetOrigionalEFDDocumentNumbers("", DocNumber);

                    if (origionalDocumentNumbers != null)
                    {
                        // Original invoice references are added only for a negative Total when not
                        // converting. Example: Total -150.00 with _isConverting false adds
                        // OriginalInvoiceCode and OriginalInvoiceNumber, while a Total of 150.00
                        // adds neither.
                        if (!_isConverting && Total < 0)
                        {
                            var origionalETR = new ParameterValue();
                            origionalETR.Value = origionalDocumentNumbers.ContainsKey("OriginalInvoiceCode") ? origionalDocumentNumbers["OriginalInvoiceCode"] : "";
                            // Each value is added only when Parameters returns a non-null entry
                            // for that name.
                            if (report.Parameters["OriginalInvoiceCode"] != null)
                            {
                                report.Parameters["OriginalInvoiceCode"].Values.Add(origionalETR);
                            }


                            var origionalRRRreceipt = new ParameterValue();
                            origionalRRRreceipt.Value = origionalDocumentNumbers.ContainsKey("OriginalInvoiceNumber") ? origionalDocumentNumbers["OriginalInvoiceNumber"] : "";
                            if (report.Parameters["OriginalInvoiceNumber"] != null)
                            {
                                report.Parameters["OriginalInvoiceNumber"].Values.Add(origionalRRRreceipt);
                            }

                        }

                        // Whether an original order number is passed depends on _taxCode. The
                        // result is also kept in IsOrderNumberRequired for the rest of the view
                        // model.
                        IsOrderNumberRequired = await isOrederNumberRequired(_taxCode);

                        if (IsOrderNumberRequired)
                        {
                            var origionalLPO = new ParameterValue();
                            origionalLPO.Value = origionalDocumentNumbers.ContainsKey("OriginalLPO") ? origionalDocumentNumbers["OriginalLPO"] : "";
                            if (report.Parameters["OriginalLPO"] != null)
                            {
                                report.Parameters["OriginalLPO"].Values.Add(origionalLPO);
                            }

                        }
                    }
                }


                // A printer is set only when the form supplied one. If the library rejects the
                // name, the error is rethrown as InvalidPrinterException naming that printer,
                // which ends the pass before anything prints.
                if (formPrinter.Length > 0)
                {
                    try
                    {
                        report.Printer.PrinterName = formPrinter;
                    }
                    catch (Exception ex)
                    {
                        throw new InvalidPrinterException(formPrinter);
                    }
                   
                }
               
                // The same report object is printed NoOfSalesCopy times. A count of zero or less
                // prints nothing, yet the invoice is still marked printed below and the form cycle
                // continues.
                for (int siI = 0; siI < this.NoOfSalesCopy; siI++)
                {
                    PrintExtension.Print(report);
                }
                // The report field is cleared and a collection is forced after printing. Errors
                // here are swallowed so they cannot stop the print flag update that follows.
                try
                {
                    if (report != null)
                    {
                        report = null;
                    }

                    GC.WaitForPendingFinalizers();

                    GC.Collect();
                }
                catch (Exception ex) { }
                try
                {
                    // The invoice is marked printed in the database after printing. A failure is
                    // swallowed so the form cycle below still runs.
                    await _salesDB.UpdateInvoicePrint(DocNumber);
                }
                catch (Exception ex) { }

                // _isDocFormSystem is set before any recursive call, so every later pass already
                // sees it set.
                _isDocFormSystem = true;
                // Each step of the cycle starts a new PrintGoto without awaiting it, because the
                // method is async void. This pass then returns while the next one loads and
                // prints.
                if (IsDocumentFormChecked)
                {
                    // The cycle starts from _comboLoc. It jumps to the first list entry, or to the
                    // second when the start was the first, then prints again with that form.
                    if (SelectedDocumentForm == _comboLoc)
                    {
                        // Example with list [A, B, C] and _comboLoc A: A prints and the selection
                        // moves to B. With _comboLoc B, B prints and the selection moves to A, the
                        // first entry. ElementAt(1) needs at least two entries in the list.
                        if (SelectedDocumentForm == DocumentFormList.FirstOrDefault())
                        {
                            SelectedDocumentForm = DocumentFormList.ElementAt(1);
                        }
                        else
                        {
                            SelectedDocumentForm = DocumentFormList.FirstOrDefault();
                        }
                        PrintGoto();
                    }
                    else
                    {
                        // Reaching the last entry ends the cycle: the selection returns to
                        // _comboLoc and Goto119 runs, with no further print started in this
                        // branch. Trace for [A, B, C] with _comboLoc B: B, then A, then B is
                        // skipped for C, then C is last and Goto119 runs.
                        if (SelectedDocumentForm == DocumentFormList.LastOrDefault())
                        {
                            SelectedDocumentForm = _comboLoc;
                            Goto119();
                        }
                        else
                        {
                            // The next form is the following entry in DocumentFormList.
                            // _comboLoc is skipped so it is not printed
                            // twice.
                            SelectedDocumentForm = DocumentFormList.ElementAt(DocumentFormList.IndexOf(SelectedDocumentForm) + 1);
                            if (SelectedDocumentForm == _comboLoc)
                            {
                                if (SelectedDocumentForm != DocumentFormList.LastOrDefault())
                                {
                                    SelectedDocumentForm = DocumentFormList.ElementAt(DocumentFormList.IndexOf(SelectedDocumentForm) + 1);
                                }
                                else
                                {
                                    SelectedDocumentForm = _comboLoc;
                                    Goto119();
                                }
                            }
                            PrintGoto();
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
        /// Resets the form selection after printing. Outside free-hand quotes, when original
        /// reprints are blocked or invoice adjustment is disallowed, it disables and unchecks form
        /// cycling so a later PrintGoto pass stops cycling. It then selects the copy-default form
        /// and passes DocNumber to LoadInv.
        /// </summary>
        public void Goto119()
        {
            try
            {
                if (!IsSalesFreeHandQuotes)
                {
                    if (DefaultOptions.BlockOrigInvReprint || _isInvAdjDisallowed)
                    {
                        IsDocumentFormEnabled = false;
                        IsDocumentFormChecked = false;
                        IsDocumentFormChkEnabled = false;
                    }
                }

                if (!_isDocFormSystem)
                {
                    _isDocFormSystem = true;
                }
                // ElementAt throws when _siCopyDefault is outside DocumentFormList. That exception
                // is caught below and shown to the user, and LoadInv is then not called.
                SelectedDocumentForm = DocumentFormList.ElementAt(_siCopyDefault);
                LoadInv(DocNumber);                
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion
        #region Public Methods

        /// <summary>
        /// Builds a dsInvoice for DocNumber: table 0 gets one customer row and table 1 one invoice
        /// header row, each only when its source record was found. isDisplayLogo is passed on to
        /// GetLogoData.
        /// </summary>
        public async Task<dsInvoice> UFillDataInvoice(bool isDisplayLogo)
        {
            InvoiceDocEntity invoiceData = await _salesDB.GetInvoiceDoc(DocNumber);
            CustomerEntity _customerEntity = await _contractBillingDB.GetCustomerData(CustName);
            List<CompanyEntity> logo = new List<CompanyEntity>(await _contractBillingDB.GetLogoData(isDisplayLogo));

            // The location criteria for tblInvoiceDocDT are built with the document number wrapped
            // in single quotes. Example: INV001 becomes 'INV001'. The returned where fragment is
            // then passed to FillDataSalesInvoice.
            CommonAccessDB wherecondition = new CommonAccessDB();
            string docid = "'" + DocNumber + "'";
            string where = await wherecondition.GetLocationCriteria("tblInvoiceDocDT", "strInvDocID", docid, "strLocation");
            // Apostrophes become spaces, for example AB'1 becomes AB 1. The result is written back
            // to the DocNumber property, so the change stays after this call. The quoted criteria
            // above were built before this replacement.
            DocNumber = DocNumber.Replace("'", " ");
            // The returned DataSet is read by position, so tables 0 to 8 must come back in this
            // order. Indexing a table past the end of the collection throws.
            DataSet dataSet = await _salesDB.FillDataSalesInvoice(DocNumber, where);
            var AllInvLines = CommonFunctions.ToListof<InvoiceDocDTEntity>(dataSet.Tables[0]);
            var AllInvSerials = CommonFunctions.ToListof<InvoiceOrderDocDTSerialEntity>(dataSet.Tables[1]);
            // For payments, dimensions, payment plan and delivery methods only the first row is
            // kept, and FirstOrDefault gives null when the table is empty.
            var AllInvPmts = CommonFunctions.ToListof<InvoiceDocSplitPmtEntity>(dataSet.Tables[2]).FirstOrDefault();
            var AllInvBOMs = CommonFunctions.ToListof<InvBOMEntity>(dataSet.Tables[3]);
            var AllInvVouchersPmts = CommonFunctions.ToListof<InvoiceDocDTVouchersEntity>(dataSet.Tables[4]);
            var AllInvSerialsStock = CommonFunctions.ToListof<InvEntity>(dataSet.Tables[5]);
            var AllInvDimensions = CommonFunctions.ToListof<InvoiceDocDimensionsEntity>(dataSet.Tables[6]).FirstOrDefault();
            var AllPaymentPlan = CommonFunctions.ToListof<PaymentPlanEntity>(dataSet.Tables[7]).FirstOrDefault();
            var AllInvDelMethods = CommonFunctions.ToListof<DeliveryMethodsEntity>(dataSet.Tables[8]).FirstOrDefault();



            // dsInvoice tables are addressed by index: table 0 holds the customer and table 1 the
            // invoice header.
            dsInvoice rptdataset = new dsInvoice();
            // NewRow only creates a row with the table's columns. The row joins the table at
            // Rows.Add, so a null customer leaves table 0 without a row.
            DataRow sale = rptdataset.Tables[0].NewRow();
            if (_customerEntity != null)
            {

                sale["strCustName"] = _customerEntity.CustomerName;
                sale["strStreet1"] = _customerEntity.Street1;
                sale["strStreet2"] = _customerEntity.Street2;
                sale["strCity"] = _customerEntity.City;
                sale["strProvince"] = _customerEntity.Province;
                sale["strPostal"] = _customerEntity.Postal;
                sale["strPhone"] = _customerEntity.Phone;
                sale["strCellPhone"] = _customerEntity.CellPhone;
                sale["strFax"] = _customerEntity.Fax;
                sale["strEmail"] = _customerEntity.Email;
                sale["strVAT"] = _customerEntity.VAT;
                sale["strCK"] = _customerEntity.CK;
                sale["decBalDue"] = _customerEntity.BalDue;
                sale["decYTDPurch"] = _customerEntity.YTDPurch;
                sale["decOpenOrders"] = _customerEntity.OpenOrders;
                sale["intDelMethod"] = _customerEntity.DelMethod;
                sale["bitCreditCtrl"] = _customerEntity.IsCreditCtrl;
                sale["decCreditLimit"] = _customerEntity.CreditLimit;
                sale["bitCreditHold"] = _customerEntity.IsCreditHold;
                sale["bitInactive"] = _customerEntity.IsInactive;
                sale["dteUpdated"] = _customerEntity.Updated;
                sale["strContact"] = _customerEntity.Contact;
                sale["strField1"] = _customerEntity.Field1;
                sale["strField2"] = _customerEntity.Field2;
                sale["strField3"] = _customerEntity.Field3;
                sale["strField4"] = _customerEntity.Field4;
                sale["strField5"] = _customerEntity.Field5;
                sale["strField6"] = _customerEntity.Field6;
                sale["strTaxCode"] = _customerEntity.TaxCode;
                sale["dteSince"] = _customerEntity.Since;
                sale["strNotes"] = _customerEntity.Notes;
                sale["strPricelist"] = _customerEntity.Pricelist;
                sale["uID"] = _customerEntity.ID;
                sale["decIntRate"] = _customerEntity.IntRate;
                sale["strCustDesc"] = _customerEntity.Description;
                sale["strCountry"] = _customerEntity.Country;
                sale["strTerm"] = _customerEntity.Term;
                // intDept is left empty when the customer has no department.
                if ((object)_customerEntity.Department == null)
                {
                    sale["intDept"] = DBNull.Value;
                }
                else
                {
                    sale["intDept"] = _customerEntity.Department;
                }
                sale["strCurrency"] = _customerEntity.Currency;
                sale["decBalDueF"] = _customerEntity.BalDueF;
                sale["decYTDPurchF"] = _customerEntity.YTDPurchF;
                sale["decOpenOrdersF"] = _customerEntity.OpenOrdersF;
                sale["strField7"] = _customerEntity.Field7;
                sale["strField8"] = _customerEntity.Field8;
                sale["strField9"] = _customerEntity.Field9;
                sale["strField10"] = _customerEntity.Field10;
                sale["strField11"] = _customerEntity.Field11;
                sale["strField12"] = _customerEntity.Field12;
                sale["strEmailInv"] = _customerEntity.EmailInv;
                sale["strEmailStat"] = _customerEntity.EmailStat;
                sale["strCustCategory"] = _customerEntity.Category;
                sale["strCountryCode"] = _customerEntity.CountryCode;
                sale["strTenderType"] = _customerEntity.TenderType;
                sale["decTradeDiscPerc"] = _customerEntity.TradeDiscPerc;
                sale["strWebsite"] = _customerEntity.Website;
                sale["strContact2"] = _customerEntity.Contact2;
                sale["strSuburb"] = _customerEntity.Suburb;
                sale["strEmailOso"] = _customerEntity.EmailOso;

                rptdataset.Tables[0].Rows.Add(sale);
            }

            // As with the customer row, the header row is added to table 1 only when invoiceData
            // was found.
            DataRow saleDesc = rptdataset.Tables[1].NewRow();
            if (invoiceData != null)
            {
                saleDesc["strInvDocID"] = invoiceData.InvDocID;
                saleDesc["lngInvTrackID"] = invoiceData.InvTrackID;
                saleDesc["lngJourID"] = invoiceData.JourID;
                saleDesc["dteSystemDate"] = invoiceData.SystemDate;
                saleDesc["dteJournalDate"] = invoiceData.JournalDate;
                saleDesc["dteRequired"] = invoiceData.Required;
                saleDesc["strUserName"] = invoiceData.UserName;
                saleDesc["strCustName"] = invoiceData.CustName;
                saleDesc["strSoldTo"] = invoiceData.SoldTo;
                saleDesc["strShipTo"] = invoiceData.ShipTo;
                saleDesc["strReference"] = invoiceData.Reference;
                saleDesc["decSubTotal"] = invoiceData.SubTotal;
                saleDesc["decVAT"] = invoiceData.VAT;
                saleDesc["decTotal"] = invoiceData.Total;
                saleDesc["bitFromSO"] = invoiceData.FromSO;
                saleDesc["strOrdDocID"] = invoiceData.OrdDocID;
                saleDesc["bitHistoryTrans"] = invoiceData.HistoryTrans;
                saleDesc["strNotes"] = invoiceData.Notes;
                saleDesc["bitPrinted"] = invoiceData.Printed;
                saleDesc["bitEmailed"] = invoiceData.Emailed;
                saleDesc["intPaidBy"] = invoiceData.PaidBy;
                saleDesc["intAccount"] = invoiceData.Account;
                saleDesc["strSalesName"] = invoiceData.SalesName;
                saleDesc["strAddInfo"] = invoiceData.AddInfo;
                saleDesc["bitReserved"] = invoiceData.Reserved;
                saleDesc["strCurrency"] = invoiceData.Currency;
                saleDesc["bitIsForeign"] = invoiceData.IsForeign;
                saleDesc["decSubTotalF"] = invoiceData.SubTotalF;
                saleDesc["decVATF"] = invoiceData.VATF;
                saleDesc["decTotalF"] = invoiceData.TotalF;
                saleDesc["decExchange"] = invoiceData.Exchange;
                saleDesc["strTerm"] = invoiceData.Term;
                // As with the customer row, intDept is left empty when the invoice has no
                // department.
                if ((object)invoiceData.Dept == null)
                {
                    saleDesc["intDept"] = DBNull.Value;
                }
                else
                {
                    saleDesc["intDept"] = invoiceData.Dept;
                }
                saleDesc["strField1"] = invoiceData.Field1;
                saleDesc["strField2"] = invoiceData.Field2;
                saleDesc["strField3"] = invoiceData.Field3;
                saleDesc["strField4"] = invoiceData.Field4;
                saleDesc["strField5"] = invoiceData.Field5;
                saleDesc["strField6"] = invoiceData.Field6;
                saleDesc["strField7"] = invoiceData.Field7;
                saleDesc["strField8"] = invoiceData.Field8;
                saleDesc["strField9"] = invoiceData.Field9;
                saleDesc["strField10"] = invoiceData.Field10;
                saleDesc["strField11"] = invoiceData.Field11;
                saleDesc["strField12"] = invoiceData.Field12;
                saleDesc["strSubFormated"] = invoiceData.SubFormated;
                saleDesc["strVATFormatted"] = invoiceData.VATFormatted;
                saleDesc["strTotFormatted"] = invoiceData.TotFormatted;
                saleDesc["dteField13"] = invoiceData.Field13;
                saleDesc["dteField14"] = invoiceData.Field14;
                saleDesc["decDiscPerc"] = invoiceData.DiscPerc;
                saleDesc["decDiscAmt"] = invoiceData.DiscAmt;
                saleDesc["decDiscAmtF"] = invoiceData.DiscAmtF;
                saleDesc["strDiscFormatted"] = invoiceData.DiscFormatted;
                saleDesc["strOrdFQDocID"] = invoiceData.OrdFQDocID;
                saleDesc["strStatusTypeCode"] = invoiceData.StatusTypeCode;
                saleDesc["strCNReasonCode"] = invoiceData.CNReasonCode;
                saleDesc["bitBookmark"] = invoiceData.Bookmark;
                saleDesc["dteSystemDateTime"] = invoiceData.SystemDateTime;
                saleDesc["strPaidBy"] = invoiceData.PaidBy;
                saleDesc["intSentDoc"] = invoiceData.SentDoc;
                saleDesc["strVAT"] = invoiceData.VAT;
                saleDesc["strDelMethodCode"] = invoiceData.DelMethodCode;
                saleDesc["decTotalWeight"] = invoiceData.TotalWeight;
                saleDesc["decTotalVolWeight"] = invoiceData.TotalVolWeight;
                saleDesc["decDeliveryCost"] = invoiceData.DeliveryCost;
                saleDesc["decDeliveryCostF"] = invoiceData.DeliveryCostF;
                saleDesc["strDeliveryCostFormatted"] = invoiceData.DeliveryCostFormatted;
                rptdataset.Tables[1].Rows.Add(saleDesc);

            }



            // The returned dataset has at most one row in each of tables 0 and 1, and callers must
            // handle either table being empty.
            return rptdataset;
        }


        public void UFillData(bool isDisplayLogo)
        {
            dsSales rptdataset = new dsSales();
        }


        public dsSales uFillData(bool isDisplayLogo)
        {
            dsSales rptdataset = new dsSales();
    
            return rptdataset;
        }


        #endregion

        public void LocateDataSource()
        {
        }
    }
}
