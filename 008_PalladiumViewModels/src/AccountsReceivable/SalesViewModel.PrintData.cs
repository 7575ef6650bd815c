/*
 * Prints the sales document currently open in the view model, after checks that can each stop the
 * print. An unposted document is first offered for filing, and it prints only if it is posted
 * afterwards. For South African invoices and cash sales with ESD enabled, a stored EFD document
 * must exist. Email delivery needs a confirmation unless messages are suppressed. Invoices and
 * cash sales are handed to PrintGoto and then Goto119. Orders, lay-bys and quotes each build a
 * page report in the shared report field, fill its parameters from company and order data, print
 * the set number of copies, drop the report and mark the order as printed.
 */
#region using statement
using System;
using System.ComponentModel;
using System.IO;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Threading;
using GalaSoft.MvvmLight.Command;
using DevExpress.Xpf.Core;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Reports;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.Entities;
using NorreLio.Palladium.Common.Settings;
#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Because the method is async void, callers cannot await it, and control returns to them
        /// at the first await. Exceptions raised outside the try blocks below are not shown through
        /// ErrorDialog.
        /// </summary>
        public async void PrintData()
        {
            // Printing requires a posted record, so an unposted one gets a Yes/No prompt to file
            // it first.
            if (!IsPosted)
            {
                //Prompt if not posted
                DialogResult but = System.Windows.Forms.MessageBox.Show(SystemVariables.TransactionRecord, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                // Answering No ends the method without printing anything.
                if (but == System.Windows.Forms.DialogResult.No)
                {
                    return;
                }
                else
                {
                    // FileRecordClick is expected to post the record. IsPosted is checked again
                    // because filing can leave the record unposted, and then nothing is printed.
                    FileRecordClick();

                    if (!IsPosted)
                        return;
                }
            }
            //Check first ESD eligibility
            if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.CashSale)
            {
                // The ESD gate applies only to invoices and cash sales, only when the option is
                // enabled, and only when the configured country matches the South Africa enum
                // name.
                if (DefaultOptions.IsESDEnabled == true)
                {
                    //only for South Africa
                    if (DefaultOptions.ESDCountry == Common.Enums.CountryTeleCodesEnum.South_Africa.ToString())
                    {
                        // Counts the EFD documents stored for this document number. A count of
                        // zero or less shows the blocking message and stops, so only a positive
                        // count lets the invoice print.
                        int docCount = await _createQuotationDB.GetEFDInvoiceDocumentCount(DocNumber); ;

                        //Non-Efd invoices can be printed
                        if (docCount <= 0)
                        {
                            System.Windows.Forms.MessageBox.Show(SystemVariables.ESDBlockPrinting, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                            return;
                        }

                    }
                }
            }
            //Email sending is pending
            if (_deliveryMethod == DelMethodEnum.Email && !IsSupressPrintEmailMessages)
            {
                // Any answer other than Yes cancels, so a document set for email delivery is
                // printed only when the user confirms.
                if (System.Windows.Forms.MessageBox.Show(SystemVariables.DeliveryMethodSalesConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                {
                    return;
                }
            }

            // Invoices and cash sales do not build a report here; the work is passed to the two
            // calls below.
            if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.CashSale)
            {
                try
                {

                    // The selected form index is stored in _comboLoc before PrintGoto and Goto119
                    // run, in that order.
                    _comboLoc = this.SelectedDocumentForm;
                    PrintGoto();
                    Goto119();

                }
                catch (System.Exception exc)
                {
                    // The error is shown in a dialog and the method then ends normally.
                    ErrorDialog.ShowDialog(exc, false);
                }
            }
            else if (_transactionType == ARSalesType.Order || _transactionType == ARSalesType.LayByOrder || _transactionType == ARSalesType.LayBy || _transactionType == ARSalesType.SalesQuotes)
            {
                //A/R Order
                if (_transactionType == ARSalesType.Order || _transactionType == ARSalesType.LayByOrder || _transactionType == ARSalesType.LayBy)
                {
                    // Order, lay-by order and lay-by all share this branch. Any exception inside
                    // it, including the ones thrown deliberately below, ends at the error dialog.
                    try
                    {
                        string reportPath = string.Empty;
                        // formPrinter stays empty when the default form set is used, so the
                        // printer choice further down is skipped and the report's own printer is
                        // kept.
                        string formPrinter = String.Empty;

                        if (_isDocFormDefault == true)
                        {
                            FormsSets stdForm = new FormsSets(false, "");
                            // LoadData is awaited so that the default form paths are filled in
                            // before they are read.
                            await stdForm.LoadData();
                            
                            // The document number prefix picks the form. For example "CR1001" uses
                            // CRDefault, while "SO1001" or any other number uses SODefault.
                            if (this.DocNumber.StartsWith("CR"))
                            {
                                reportPath = stdForm.CRDefault;
                            }
                            else
                            {
                                reportPath = stdForm.SODefault;
                            }
                        }
                        else
                        {
                            //Get the matching form from dictionary by the selected index
                            PL_INV_SO_DocType frmType;
                            // A lay-by looks up Lay_By forms. Orders and lay-by orders both look
                            // up Sales_Order forms.
                            if (_transactionType == ARSalesType.LayBy)
                                frmType = PL_INV_SO_DocType.Lay_By;
                            else
                                frmType = PL_INV_SO_DocType.Sales_Order;
                           
                            FormDocSets frmMgr = new FormDocSets();
                            FormDocsEntity curSel = new FormDocsEntity();

                           // The form list for that document type has to be loaded before the
                           // indexer can return an entry.
                           await frmMgr.LoadData(false ,frmType, true, false);
                            // The entry is read with the selected form index and the constant 1;
                            // the quote branch reads with 2. Both the layout path and its printer
                            // come from the same entry.
                            reportPath = frmMgr[this.SelectedDocumentForm, 1].Form;
                            formPrinter = frmMgr[this.SelectedDocumentForm, 1].Printer;
                        }

                        //Dispatch to File
                        FileInfo lay_salesFile = new FileInfo(reportPath);
                        // The layout is loaded from the resolved path. An empty path makes the
                        // FileInfo constructor throw, which ends at the outer catch without
                        // printing.
                        GrapeCity.ActiveReports.PageReport salesReport = new GrapeCity.ActiveReports.PageReport(lay_salesFile);

                        // Subreports in the layout are resolved through CustomSubreportLocator.
                        salesReport.ResourceLocator = new CustomSubreportLocator();

                        // The PageDocument is stored in the class-level report field, which the
                        // parameter code, the print loop and the clean-up below all use.
                        report = new GrapeCity.ActiveReports.Document.PageDocument(salesReport);


                        dsSales _SIRdata = new dsSales();

                        //Connect the report to the datasource
                        report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;

                        //Now fill the data for the comapny
                        CompanyEntity compEntity = await _contractBillingDB.GetCompanyData();
                        // A missing company record is turned into NoDataFoundException. It is
                        // caught below and shown, so no copies print.
                        if (compEntity == null)
                        {
                            throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                        }

                        //Set the mode
                        if (_transactionType != ARSalesType.LayBy)
                        {
                            // A lay-by gets no Title value at all. A lay-by order gets "Lay-By"
                            // and an order gets "Sales Order".
                            ParameterValue transTitleParam = new ParameterValue();
                            transTitleParam.Value = _transactionType == ARSalesType.LayByOrder ? "Lay-By" : "Sales Order";
                            report.Parameters["Title"].Values.Add(transTitleParam);
                        }

                        //CompanyName
                        ParameterValue CompanyName = new ParameterValue();
                        // Each company field is wrapped in its own ParameterValue and added to the
                        // report parameter with the matching name. A name the layout does not
                        // define would fail the lookup and abort the print.
                        CompanyName.Value = compEntity.Name;
                        report.Parameters["CoName"].Values.Add(CompanyName);

                        //Comp_Add1
                        ParameterValue Address1 = new ParameterValue();
                        Address1.Value = compEntity.Street1;
                        report.Parameters["CoAddress1"].Values.Add(Address1);

                        //Comp_Add2
                        ParameterValue Address2 = new ParameterValue();
                        Address2.Value = compEntity.Street2;
                        report.Parameters["CoAddress2"].Values.Add(Address2);

                        //Comp_City
                        ParameterValue City = new ParameterValue();
                        City.Value = compEntity.City;
                        report.Parameters["CoCity"].Values.Add(City);

                        //Comp_Prov
                        ParameterValue Province = new ParameterValue();
                        Province.Value = compEntity.Province;
                        report.Parameters["CoProvince"].Values.Add(Province);


                        //Comp_Postal
                        ParameterValue Postal = new ParameterValue();
                        Postal.Value = compEntity.Postal; ;
                        report.Parameters["CoPostal"].Values.Add(Postal);

                        //Comp_Tel1
                        ParameterValue Phone1 = new ParameterValue();
                        Phone1.Value = compEntity.Phone1;
                        report.Parameters["CoPhone1"].Values.Add(Phone1);

                        //Comp_Tel2
                        ParameterValue Phone2 = new ParameterValue();
                        Phone2.Value = compEntity.Phone2;
                        report.Parameters["CoPhone2"].Values.Add(Phone2);

                        //Comp_Fax
                        ParameterValue Fax = new ParameterValue();
                        Fax.Value = compEntity.Fax;
                        report.Parameters["CoFax"].Values.Add(Fax);

                        //Comp_Email
                        ParameterValue Email = new ParameterValue();
                        Email.Value = compEntity.Email;
                        report.Parameters["CoEmail"].Values.Add(Email);

                        //Comp_CommReg
                        ParameterValue CK = new ParameterValue();
                        CK.Value = compEntity.CK;
                        report.Parameters["CoCK"].Values.Add(CK);

                        //Comp_VAT
                        ParameterValue VAT = new ParameterValue();
                        VAT.Value = compEntity.VAT;
                        report.Parameters["CoVAT"].Values.Add(VAT);

                        ParameterValue TransNumber = new ParameterValue();
                        // The report parameter takes the document number as it is now, before any
                        // database read.
                        TransNumber.Value = DocNumber;
                        report.Parameters["DocNumber"].Values.Add(TransNumber);

                        ParameterValue ReportFooter = new ParameterValue();
                        ReportFooter.Value = SystemVariables.PL_ReportFooter;
                        report.Parameters["ReportFooter"].Values.Add(ReportFooter);

                        //Logo path
                        ParameterValue logoPathParam = new ParameterValue();
                        // Report parameters carry text, so the logo bytes are sent as Base64 and a
                        // missing logo becomes an empty string. For example the bytes 01 02 03
                        // become "AQID".
                        if (compEntity.Logo == null)
                        {
                            logoPathParam.Value = String.Empty;
                        }
                        else
                        {
                            logoPathParam.Value = Convert.ToBase64String(compEntity.Logo);
                        }

                        report.Parameters["logoPath"].Values.Add(logoPathParam);

                        //Customer VAT
                        ParameterValue CustVAT = new ParameterValue();
                        // The customer VAT id comes from view model state set elsewhere, not from
                        // the order record loaded below.
                        CustVAT.Value = _custVATId;
                        report.Parameters["CustVAT"].Values.Add(CustVAT);

                        //Filling the report
                        OrderDocEntity sqEntity = await _salesDB.GetOrderDocData(DocNumber);
                        // Without an order record the print is aborted through the outer catch.
                        if (sqEntity == null)
                        {
                            throw new NoDataFoundException(SystemVariables.OrderInfoMissing);
                        }



                        ParameterValue noteParam = new ParameterValue();
                        noteParam.Value = sqEntity.Notes;
                        report.Parameters["strNote"].Values.Add(noteParam);


                        //Amounts
                        ParameterValue SubTot = new ParameterValue();
                        SubTot.Value = sqEntity.SubFormatted;
                        report.Parameters["strSubFormated"].Values.Add(SubTot);

                        //Discount
                        ParameterValue Discount = new ParameterValue();
                        // Only an exactly empty string is replaced with "R 0.00". A null discount
                        // fails this test and is passed through as null.
                        if (sqEntity.DiscountFormatted == string.Empty)
                        {
                            Discount.Value = "R 0.00";
                        }
                        else
                        {
                            Discount.Value = sqEntity.DiscountFormatted;
                        }

                        report.Parameters["strDiscFormatted"].Values.Add(Discount);

                        //VAT 
                        ParameterValue VATAmt = new ParameterValue();
                        VATAmt.Value = sqEntity.VATFormatted;
                        report.Parameters["strVATFormatted"].Values.Add(VATAmt);

                        //Total
                        ParameterValue Tot = new ParameterValue();
                        Tot.Value = sqEntity.TotalFormatted;
                        report.Parameters["strTotFormatted"].Values.Add(Tot);

                        ParameterValue SalesPerson = new ParameterValue();
                        SalesPerson.Value = sqEntity.SalesName;
                        report.Parameters["SalesPerson"].Values.Add(SalesPerson);

                        //Sold To
                        ParameterValue SoldTo = new ParameterValue();
                        SoldTo.Value = sqEntity.SoldTo;
                        report.Parameters["SoldTo"].Values.Add(SoldTo);

                        //Ship To
                        ParameterValue ShipTo = new ParameterValue();
                        ShipTo.Value = sqEntity.ShipTo;
                        report.Parameters["ShipTo"].Values.Add(ShipTo);

                        //Ref
                        ParameterValue Reference = new ParameterValue();
                        Reference.Value = sqEntity.Reference;
                        report.Parameters["strRef"].Values.Add(Reference);

                        //Required
                        ParameterValue Required = new ParameterValue();
                        Required.Value = sqEntity.Required;
                        report.Parameters["Required"].Values.Add(Required);

                        //Account
                        ParameterValue Account = new ParameterValue();
                        Account.Value = sqEntity.CustomerName;
                        report.Parameters["Account"].Values.Add(Account);

                        //Additional info
                        ParameterValue addInfo = new ParameterValue();
                        addInfo.Value = sqEntity.AdditionalInfo;
                        report.Parameters["strAddress"].Values.Add(addInfo);

                        //Terms
                        ParameterValue Term = new ParameterValue();
                        Term.Value = sqEntity.Term;
                        report.Parameters["strTerm"].Values.Add(Term);

                        //Date
                        ParameterValue dateParam = new ParameterValue();
                        dateParam.Value = sqEntity.JournalDate;
                        report.Parameters["Date"].Values.Add(dateParam);

                        // Numbers with the "CR" prefix skip the delivery cost parameter here and
                        // the delivery method parameter below. Every other order gets both.
                        if (DocNumber.StartsWith("CR") == false)
                        {
                            //DeliveryCost
                            ParameterValue DelCost = new ParameterValue();
                            DelCost.Value = sqEntity.DeliveryCostFormatted;
                            report.Parameters["strDeliveryCostFormatted"].Values.Add(DelCost);
                        }

                        //SQEntity DelMethodCode
                        if (DocNumber.StartsWith("CR") == false)
                        {
                            //Delivery Method
                            ParameterValue strDelMethodCode = new ParameterValue();
                            strDelMethodCode.Value = sqEntity.DelMethodCode;
                            report.Parameters["strDelMethodCode"].Values.Add(strDelMethodCode);
                        }



                        //Show Logo - AR order
                        ParameterValue showLogoOrder = new ParameterValue();
                        // Whether the logo shows on A/R orders comes from the system setting, not
                        // from the form.
                        showLogoOrder.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_LogoAROrders;
                        report.Parameters["IsLogoDisplayed"].Values.Add(showLogoOrder);

                        //IsCustStockCodes
                        ParameterValue strisCustStockCodes = new ParameterValue();
                        strisCustStockCodes.Value = DefaultOptions.IsCustStockCodes;
                        report.Parameters["IsCustStockCodes"].Values.Add(strisCustStockCodes);


                        // The printer is changed only when the chosen form names one. If setting
                        // the name fails, InvalidPrinterException carries the printer name to the
                        // outer catch, and no copies print.
                        if (string.IsNullOrEmpty(formPrinter) == false)
                        {
                            try
                            {
                                report.Printer.PrinterName = formPrinter;
                            }
                            catch (Exception)
                            {
                                throw new InvalidPrinterException(formPrinter);
                            }

                        }

                        //Call the printing proces: variable number of copies
                        for (int k = 0; k < NoOfSalesCopy; k++)
                        {
                            // One print call runs per copy. If NoOfSalesCopy is zero or negative
                            // nothing prints, yet the order is still marked as printed below.
                            GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);
                        }

                        //Garbage collect
                        try
                        {
                            // Clearing the field drops the reference to the report before
                            // finalizers and a collection are forced. Any error here is ignored so
                            // that the print update below still runs.
                            if (report != null)
                            {
                                report = null;
                            }

                            GC.WaitForPendingFinalizers();
                            GC.Collect();

                        }
                        catch (System.Exception)
                        {
                        }

                        try
                        {
                            // Records that the order was printed. A failure here is swallowed, so
                            // the user sees no error and the print is not repeated.
                            await _salesDB.UpdateOrderPrint(DocNumber);
                        }
                        catch (System.Exception)
                        {
                        }
                    }
                    catch (System.Exception exc)
                    {
                        // Any failure from form lookup through printing ends here. Once the
                        // exception is thrown, no later step runs, including the print update.
                        ErrorDialog.ShowDialog(exc, false);
                    }
                }
                else if (_transactionType == ARSalesType.SalesQuotes)
                {
                    // The data access object is needed only to build the location criteria for the
                    // quote.
                    CommonAccessDB _commDB = new CommonAccessDB();                   

                    try
                    {
                        string reportPath = string.Empty;
                        string formPrinter = String.Empty;

                        // For quotes the default form path is QUDefault. Otherwise the path and
                        // printer come from the Sales_Quote form list.
                        if (_isDocFormDefault == true)
                        {
                            FormsSets stdForm = new FormsSets(false, "");

                            reportPath = stdForm.QUDefault;
                        }
                        else
                        {
                            //Get the matching form from dictionary by the selected index
                            FormDocSets frmMgr = new FormDocSets();
                            FormDocsEntity curSel = new FormDocsEntity();
                             await frmMgr.LoadData(false, PL_INV_SO_DocType.Sales_Quote, true, false);
                            // Quote forms are read with the constant 2, where order forms use 1.
                            // Both the path and the printer come from that entry.
                            reportPath = frmMgr[this.SelectedDocumentForm, 2].Form;
                            formPrinter = frmMgr[this.SelectedDocumentForm, 2].Printer;
                        }

                        //Dispatch to File
                        FileInfo lay_salesFile = new FileInfo(reportPath);
                        GrapeCity.ActiveReports.PageReport salesReport = new GrapeCity.ActiveReports.PageReport(lay_salesFile);

                        // The quote report is stored in the same report field as in the order
                        // branch.
                        report = new GrapeCity.ActiveReports.Document.PageDocument(salesReport);

                        dsSales _SIRdata = new dsSales();

                        //Connect the report to the datasource
                        report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;

                        //Now fill the data for the comapny
                        CompanyEntity compEntity = await _contractBillingDB.GetCompanyData();
                        // A missing company record ends the quote print at the outer catch.
                        if (compEntity == null)
                        {
                            throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                        }

                        //CompanyName
                        ParameterValue CompanyName = new ParameterValue();
                        // The company parameters are filled the same way as in the order branch,
                        // one ParameterValue for each named report parameter.
                        CompanyName.Value = compEntity.Name;
                        report.Parameters["CoName"].Values.Add(CompanyName);

                        //Comp_Add1
                        ParameterValue Address1 = new ParameterValue();
                        Address1.Value = compEntity.Street1;
                        report.Parameters["CoAddress1"].Values.Add(Address1);

                        //Comp_Add2
                        ParameterValue Address2 = new ParameterValue();
                        Address2.Value = compEntity.Street2;
                        report.Parameters["CoAddress2"].Values.Add(Address2);

                        //Comp_City
                        ParameterValue City = new ParameterValue();
                        City.Value = compEntity.City;
                        report.Parameters["CoCity"].Values.Add(City);

                        //Comp_Prov
                        ParameterValue Province = new ParameterValue();
                        Province.Value = compEntity.Province;
                        report.Parameters["CoProvince"].Values.Add(Province);


                        //Comp_Postal
                        ParameterValue Postal = new ParameterValue();
                        Postal.Value = compEntity.Postal;
                        report.Parameters["CoPostal"].Values.Add(Postal);

                        //Comp_Tel1
                        ParameterValue Phone1 = new ParameterValue();
                        Phone1.Value = compEntity.Phone1;
                        report.Parameters["CoPhone1"].Values.Add(Phone1);

                        //Comp_Tel2
                        ParameterValue Phone2 = new ParameterValue();
                        Phone2.Value = compEntity.Phone2;
                        report.Parameters["CoPhone2"].Values.Add(Phone2);

                        //Comp_Fax
                        ParameterValue Fax = new ParameterValue();
                        Fax.Value = compEntity.Fax;
                        report.Parameters["CoFax"].Values.Add(Fax);

                        //Comp_Email
                        ParameterValue Email = new ParameterValue();
                        Email.Value = compEntity.Email;
                        report.Parameters["CoEmail"].Values.Add(Email);

                        //Comp_CommReg
                        ParameterValue CK = new ParameterValue();
                        CK.Value = compEntity.CK;
                        report.Parameters["CoCK"].Values.Add(CK);

                        //Comp_VAT
                        ParameterValue VAT = new ParameterValue();
                        VAT.Value = compEntity.VAT;
                        report.Parameters["CoVAT"].Values.Add(VAT);

                        ParameterValue TransNumber = new ParameterValue();
                        TransNumber.Value = DocNumber;
                        report.Parameters["DocNumber"].Values.Add(TransNumber);

                        ParameterValue ReportFooter = new ParameterValue();
                        ReportFooter.Value = SystemVariables.PL_ReportFooter;
                        report.Parameters["ReportFooter"].Values.Add(ReportFooter);

                        //Logo path
                        ParameterValue logoPathParam = new ParameterValue();
                        if (compEntity.Logo == null)
                        {
                            logoPathParam.Value = String.Empty;
                        }
                        else
                        {
                            // The logo is sent as Base64 text, or an empty string when no logo is
                            // stored, as in the order branch.
                            logoPathParam.Value = Convert.ToBase64String(compEntity.Logo);
                        }

                        report.Parameters["logoPath"].Values.Add(logoPathParam);

                        //Show Logo - AR quote
                        ParameterValue showLogoQoute = new ParameterValue();
                        // Quotes use the separate system setting for showing the logo on A/R
                        // quotes.
                        showLogoQoute.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_LogoARQuotes;
                        report.Parameters["IsLogoDisplayed"].Values.Add(showLogoQoute);


                        //Customer VAT
                        ParameterValue CustVAT = new ParameterValue();
                        // The customer VAT id comes from view model state.
                        CustVAT.Value = _custVATId;
                        report.Parameters["CustVAT"].Values.Add(CustVAT);

                        //New location criteria
                        ParameterValue LocationCriteria = new ParameterValue();
                        // The document number is wrapped in single quotes before it is passed with
                        // the table and column names. For example QU100 becomes 'QU100'.
                        string transParam = @"'" + DocNumber + @"'";
                        string SQLocCriteria = await _commDB.GetLocationCriteria("tblOrderDocDT","strOrdDocID", transParam,"strLocation");
                        LocationCriteria.Value = SQLocCriteria;
                        // Any single quote in the document number is replaced with a space, and
                        // the property is changed. The order lookup and the print update both read
                        // the changed value; for example AB'1 becomes AB 1.
                        DocNumber = DocNumber.Replace(@"'", " ");
                        report.Parameters["SQLocationCriteria"].Values.Add(LocationCriteria);

                        //Filling the report
                        OrderDocEntity sqEntity = await _salesDB.GetOrderDocData(DocNumber);
                        // Without an order record the quote is not printed.
                        if (sqEntity == null)
                        {
                            throw new NoDataFoundException(SystemVariables.OrderInfoMissing);
                        }

                        ParameterValue noteParam = new ParameterValue();
                        noteParam.Value = sqEntity.Notes;
                        report.Parameters["strNote"].Values.Add(noteParam);

                        //Amounts
                        ParameterValue SubTot = new ParameterValue();
                        SubTot.Value = sqEntity.SubFormatted;
                        report.Parameters["strSubFormated"].Values.Add(SubTot);

                        //Discount
                        ParameterValue Discount = new ParameterValue();
                        // Only an exactly empty discount becomes "R 0.00". A null value is passed
                        // through unchanged.
                        if (sqEntity.DiscountFormatted == string.Empty)
                        {
                            Discount.Value = "R 0.00";
                        }
                        else
                        {
                            Discount.Value = sqEntity.DiscountFormatted;
                        }

                        report.Parameters["strDiscFormatted"].Values.Add(Discount);

                        //VAT 
                        ParameterValue VATAmt = new ParameterValue();
                        VATAmt.Value = sqEntity.VATFormatted;
                        report.Parameters["strVATFormatted"].Values.Add(VATAmt);

                        //Total
                        ParameterValue Tot = new ParameterValue();
                        Tot.Value = sqEntity.TotalFormatted;
                        report.Parameters["strTotFormatted"].Values.Add(Tot);

                        ParameterValue SalesPerson = new ParameterValue();
                        SalesPerson.Value = sqEntity.SalesName;
                        report.Parameters["SalesPerson"].Values.Add(SalesPerson);

                        //Sold To
                        ParameterValue SoldTo = new ParameterValue();
                        SoldTo.Value = sqEntity.SoldTo;
                        report.Parameters["SoldTo"].Values.Add(SoldTo);

                        //Ship To
                        ParameterValue ShipTo = new ParameterValue();
                        ShipTo.Value = sqEntity.ShipTo;
                        report.Parameters["ShipTo"].Values.Add(ShipTo);

                        //Date
                        ParameterValue dateParam = new ParameterValue();
                        // The journal date comes from the order record and is passed as it is.
                        dateParam.Value = sqEntity.JournalDate;
                        report.Parameters["Date"].Values.Add(dateParam);

                        //Ref
                        ParameterValue Reference = new ParameterValue();
                        Reference.Value = sqEntity.Reference;
                        report.Parameters["strRef"].Values.Add(Reference);

                        //Required
                        ParameterValue Required = new ParameterValue();
                        Required.Value = sqEntity.Required;
                        report.Parameters["Required"].Values.Add(Required);

                        //Account
                        ParameterValue Account = new ParameterValue();
                        Account.Value = sqEntity.CustomerName;
                        report.Parameters["Account"].Values.Add(Account);

                        //Additional info
                        ParameterValue addInfo = new ParameterValue();
                        addInfo.Value = sqEntity.AdditionalInfo;
                        report.Parameters["strAddress"].Values.Add(addInfo);

                        //Terms
                        ParameterValue Term = new ParameterValue();
                        Term.Value = sqEntity.Term;
                        report.Parameters["strTerm"].Values.Add(Term);

                        //DeliveryCost
                        ParameterValue DelCost = new ParameterValue();
                        // Quotes always get the delivery cost, whatever the prefix, and get no
                        // delivery method parameter.
                        DelCost.Value = sqEntity.DeliveryCostFormatted;
                        report.Parameters["strDeliveryCostFormatted"].Values.Add(DelCost);

                        //IsCustStockCodes
                        ParameterValue strisCustStockCodes = new ParameterValue();
                        strisCustStockCodes.Value = DefaultOptions.IsCustStockCodes;
                        report.Parameters["IsCustStockCodes"].Values.Add(strisCustStockCodes);

                        // Subscribers to EventPrintDataSource are raised once all parameters are
                        // set and before any copy prints. A subscriber that throws aborts the
                        // print through the outer catch.
                        if (this.EventPrintDataSource != null)
                        {
                            this.EventPrintDataSource();
                        }


                        // As in the order branch, the form's printer is applied only when one is
                        // set. A failure is reported as InvalidPrinterException with the printer
                        // name.
                        if (string.IsNullOrEmpty(formPrinter) == false)
                        {
                            try
                            {
                                report.Printer.PrinterName = formPrinter;
                            }
                            catch (Exception)
                            {
                                throw new InvalidPrinterException(formPrinter);
                            }

                        }


                        //Call the printing proces: variable number of copies
                        for (int k = 0; k < NoOfSalesCopy; k++)
                        {
                            // One print call runs per copy, so zero or fewer copies print nothing
                            // before the print update.
                            GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);
                        }

                        //Garbage collect
                        try
                        {
                            if (report != null)
                            {
                                report = null;
                            }

                            // Finalizers are awaited and then a collection is forced after the
                            // field is cleared. Unlike the order branch, an error here is shown to
                            // the user, and execution then goes on to the print update.
                            GC.WaitForPendingFinalizers();
                            GC.Collect();
                        }
                        catch (System.Exception exc)
                        {
                            ErrorDialog.ShowDialog(exc, false);
                        }

                        try
                        {
                            // The quote is marked as printed under the possibly changed document
                            // number. A failure is ignored.
                            await _salesDB.UpdateOrderPrint(DocNumber);
                        }
                        catch (System.Exception)
                        {
                        }
                    }
                    catch (System.Exception exc)
                    {
                        // Any failure in building or printing the quote ends here, so later steps
                        // do not run.
                        ErrorDialog.ShowDialog(exc, false);
                    }
                }
            }
        }
    }
}
