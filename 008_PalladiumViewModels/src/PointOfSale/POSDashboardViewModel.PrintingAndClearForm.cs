/*
 * Builds and outputs the printed form for the current document, and resets the sales screen for a
 * new sale. Print picks a report layout and printer from customization settings for one of three
 * transaction types, falling back to a layout file next to the executing assembly. It points the
 * report's first data source at either the session or a terminal connection and fills report
 * parameters from company data, view-model state and the stored order document. It then prints,
 * emails or both according to PrintOptionType and records what was done in the database. ClearForm
 * resets totals, flags, lists and permissions, takes a new document number and calls CashOrAccount
 * to choose the customer. The pole display helpers write to a serial port only when the display is
 * enabled.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Net.Mail;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Threading;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Ioc;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Export.Pdf.Page;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities.CommonEntity;
using Palladium.Report.CS;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.CommonAccess;
using SystemVariables = Palladium.Common.Shared.SystemVariables;
using System.Transactions;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using GrapeCity.ActiveReports.PageReportModel;
using Palladium.Common;
using DevExpress.Mvvm.Native;
using Palladium.DataAccess;
using Palladium.Common.Enums.ModuleBased.PointOfSale;
using ParameterValue = GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region Helper Methods

        #region PRINTING HELPER METHODS

        /// <summary>
        /// The whole flow sits in one try, so any failure ends in the error dialog and is not
        /// passed to the awaiting caller. Failures include missing company or order data and a
        /// printer name that cannot be set. isLB is checked before isSO; when both are false, the
        /// _transTypeForReportPathPOSSQ settings are used. A non-empty terminalConnectionString
        /// replaces the session connection for the report data source and for the receipt-amount
        /// lookup in the isLB branch.
        /// </summary>
        private async Task Print(string reportTitle, bool isLB, bool isSO, string terminalConnectionString = "")
        {
            try
            {
                // To get the custom report path set up in Doc Customization Spec, if any.
                var reportPath = string.Empty;
                // Stays empty unless the settings name a printer for the chosen type; while empty,
                // the report's printer name is left untouched further down.
                var formPrinter = string.Empty;
                // Each branch below fills this settings object with FetchPOSReportsPath and then
                // reads its path and printer properties right away.
                FormsSets frmSet = new FormsSets(false, "");
                if (isLB)
                {
                    // The fetch comes before POSLB and PrinterPOSLB are read, since those are the
                    // values this branch depends on.
                    await frmSet.FetchPOSReportsPath(_transTypeForReportPathPOSLB);
                    if (!string.IsNullOrEmpty(frmSet.POSLB))
                    {
                        reportPath = frmSet.POSLB;
                    }
                    else
                    {
                        // Fallback layout: a Reports folder beside the running assembly, joined
                        // with a backslash separator.
                        reportPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) +
                                     "\\Reports\\arEntLay-By_CPL.rdlx";
                    }

                    if (!string.IsNullOrEmpty(frmSet.PrinterPOSLB))
                    {
                        formPrinter = frmSet.PrinterPOSLB;
                    }
                }
                else if (isSO)
                {
                    await frmSet.FetchPOSReportsPath(_transTypeForReportPathPOSSO);
                    if (!string.IsNullOrEmpty(frmSet.POSSO))
                    {
                        reportPath = frmSet.POSSO;
                    }
                    else
                    {
                        // The isSO branch and the final else branch share this fallback layout;
                        // they differ only in which configured path and printer they read.
                        reportPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) +
                                     "\\Reports\\arEntOrderAndQuote_CPL.rdlx";
                    }

                    if (!string.IsNullOrEmpty(frmSet.PrinterPOSSO))
                    {
                        formPrinter = frmSet.PrinterPOSSO;
                    }
                }
                else
                {
                    await frmSet.FetchPOSReportsPath(_transTypeForReportPathPOSSQ);
                    if (!string.IsNullOrEmpty(frmSet.POSSQ))
                    {
                        reportPath = frmSet.POSSQ;
                    }
                    else
                    {
                        reportPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) +
                                     "\\Reports\\arEntOrderAndQuote_CPL.rdlx";
                    }

                    if (!string.IsNullOrEmpty(frmSet.PrinterPOSSQ))
                    {
                        formPrinter = frmSet.PrinterPOSSQ;
                    }
                }

                // The resource locator is assigned before the layout is wrapped in a PageDocument,
                // so resources referenced by the layout are resolved through it.
                PageReport pageReport = new PageReport(new System.IO.FileInfo(reportPath));
                pageReport.ResourceLocator = new CustomSubreportLocator();
                // report is a class field; a successful run sets it back to null at the end, while
                // a run that throws leaves it holding this document.
                report = new PageDocument(pageReport);

                var connectionString = NorreLio.Palladium.Common.Settings.mSysVariables
                    .PL_CurrentConnectionString;
                if (!string.IsNullOrEmpty(terminalConnectionString))
                {
                    connectionString = terminalConnectionString;
                }

                // Only the first data source receives the connection string, so the layout must
                // define at least one data source for this index to succeed.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = connectionString;

                // Company data is required. A null result throws NoDataFoundException, which the
                // outer catch shows in the error dialog, so nothing is printed.
                var companyData = await _posDashboardDB.GetCompanyData();
                if (companyData == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                // Every value follows the same pattern: it is wrapped in a ParameterValue and
                // added only when the layout declares a parameter with that exact name. A layout
                // can therefore omit any of these parameters. The PageDocument is new on each
                // call, so values do not pile up across prints.
                ParameterValue coName = new ParameterValue();
                coName.Value = companyData.Name;
                if (report.Parameters["CoName"] != null)
                {
                    report.Parameters["CoName"].Values.Add(coName);
                }

                ParameterValue coAdd1 = new ParameterValue();
                coAdd1.Value = companyData.Street1;
                if (report.Parameters["CoAddress1"] != null)
                {
                    report.Parameters["CoAddress1"].Values.Add(coAdd1);
                }

                ParameterValue coAdd2 = new ParameterValue();
                coAdd2.Value = companyData.Street2;
                if (report.Parameters["CoAddress2"] != null)
                {
                    report.Parameters["CoAddress2"].Values.Add(coAdd2);
                }

                ParameterValue coCity = new ParameterValue();
                coCity.Value = companyData.City;
                if (report.Parameters["CoCity"] != null)
                {
                    report.Parameters["CoCity"].Values.Add(coCity);
                }

                ParameterValue coProvince = new ParameterValue();
                coProvince.Value = companyData.Province;
                if (report.Parameters["CoProvince"] != null)
                {
                    report.Parameters["CoProvince"].Values.Add(coProvince);
                }

                ParameterValue coPostal = new ParameterValue();
                coPostal.Value = companyData.Postal;
                if (report.Parameters["CoPostal"] != null)
                {
                    report.Parameters["CoPostal"].Values.Add(coPostal);
                }

                ParameterValue coTel1 = new ParameterValue();
                coTel1.Value = companyData.Phone1;
                if (report.Parameters["CoPhone1"] != null)
                {
                    report.Parameters["CoPhone1"].Values.Add(coTel1);
                }

                ParameterValue coFax = new ParameterValue();
                coFax.Value = companyData.Fax;
                if (report.Parameters["CoFax"] != null)
                {
                    report.Parameters["CoFax"].Values.Add(coFax);
                }

                ParameterValue coEmail = new ParameterValue();
                coEmail.Value = companyData.Email;
                if (report.Parameters["CoEmail"] != null)
                {
                    report.Parameters["CoEmail"].Values.Add(coEmail);
                }

                // CK and VAT from the company record feed CoCK and CoVAT.
                ParameterValue coNumber = new ParameterValue();
                coNumber.Value = companyData.CK;
                if (report.Parameters["CoCK"] != null)
                {
                    report.Parameters["CoCK"].Values.Add(coNumber);
                }

                ParameterValue coVNumber = new ParameterValue();
                coVNumber.Value = companyData.VAT;
                if (report.Parameters["CoVAT"] != null)
                {
                    report.Parameters["CoVAT"].Values.Add(coVNumber);
                }

                // Sales Quotation - Number
                ParameterValue DocNo = new ParameterValue();
                // DocNumber is passed here as SQDocNumber and again later as DocNumber, so a
                // layout may use either name.
                DocNo.Value = DocNumber;
                if (report.Parameters["SQDocNumber"] != null)
                {
                    report.Parameters["SQDocNumber"].Values.Add(DocNo);
                }

                // Sales Quotation - CustomerName
                ParameterValue CustSQ = new ParameterValue();
                // Reads the _customer backing field, not the Customer property.
                CustSQ.Value = _customer;
                if (report.Parameters["SQCustName"] != null)
                {
                    report.Parameters["SQCustName"].Values.Add(CustSQ);
                }

                // Title
                ParameterValue TitleParam = new ParameterValue();
                TitleParam.Value = reportTitle;
                if (report.Parameters["Title"] != null)
                {
                    report.Parameters["Title"].Values.Add(TitleParam);
                }

                // To fill in the expression for 'Inventory Locations Criteria' param.
                var table = "tblOrderDocDT";
                var field = "strOrdDocID";
                // The document number is wrapped in single quotes as an SQL string literal, so
                // X100 is passed as 'X100'. The lookup runs against strOrdDocID in tblOrderDocDT
                // and returns strLocation criteria. An empty result adds no value to
                // SQLocationCriteria.
                var criteria = await _commonAccessDB.GetLocationCriteria(table, field, "'" + DocNumber + "'", "strLocation");
                if (!string.IsNullOrEmpty(criteria))
                {
                    ParameterValue LocationCriteria = new ParameterValue();
                    LocationCriteria.Value = criteria;
                    if (report.Parameters["SQLocationCriteria"] != null)
                    {
                        report.Parameters["SQLocationCriteria"].Values.Add(LocationCriteria);
                    }
                }

                // A separate POSDashboardDB is built on the connection string chosen above, so the
                // amounts come from the same database as the report data. These three parameters
                // are indexed without a presence check, so an isLB layout must declare
                // ReceiptAmount, DepositAmount and BalanceDue.
                if (isLB)
                {
                    var detailsOfDocument = new POSDashboardDB(connectionString);
                    var doc = await detailsOfDocument.GetReceiptAmountDetails(DocNumber);

                    if (doc != null)
                    {
                        ParameterValue ReceiptAmountLB = new ParameterValue();
                        // Amounts are passed as preformatted currency text in the customer's
                        // currency code rather than as numbers.
                        ReceiptAmountLB.Value = CommonProperties.oCurrencyFormat
                            .FormatNumberToCurrency(doc.ReceiptAmount, CustomerCurrencyCode).ToString();
                        report.Parameters["ReceiptAmount"].Values.Add(ReceiptAmountLB);

                        ParameterValue DepositAmountLB = new ParameterValue();
                        DepositAmountLB.Value = CommonProperties.oCurrencyFormat
                            .FormatNumberToCurrency(doc.DepositAmount, CustomerCurrencyCode).ToString();
                        report.Parameters["DepositAmount"].Values.Add(DepositAmountLB);

                        ParameterValue BalanceDueLB = new ParameterValue();
                        BalanceDueLB.Value = CommonProperties.oCurrencyFormat
                            .FormatNumberToCurrency(doc.BalanceDue, CustomerCurrencyCode).ToString();
                        report.Parameters["BalanceDue"].Values.Add(BalanceDueLB);
                    }
                }

                // Sales Orders , Sales Quotations
                ParameterValue currency = new ParameterValue();
                // CoCurrency carries the home currency symbol, while the isLB amounts above are
                // formatted with CustomerCurrencyCode.
                currency.Value = SystemVariables.PL_HomeCurrencySymbol;
                if (report.Parameters["CoCurrency"] != null)
                {
                    report.Parameters["CoCurrency"].Values.Add(currency);
                }

                ParameterValue totalItems = new ParameterValue();
                totalItems.Value = TotalItems;
                if (report.Parameters["TotalItems"] != null)
                {
                    report.Parameters["TotalItems"].Values.Add(totalItems);
                }

                ParameterValue docNumber = new ParameterValue();
                docNumber.Value = DocNumber;
                if (report.Parameters["DocNumber"] != null)
                {
                    report.Parameters["DocNumber"].Values.Add(docNumber);
                }

                ParameterValue reportFooter = new ParameterValue();
                reportFooter.Value = SystemVariables.PL_ReportFooter;
                if (report.Parameters["ReportFooter"] != null)
                {
                    report.Parameters["ReportFooter"].Values.Add(reportFooter);
                }

                ParameterValue coLogo = new ParameterValue();
                // The logo bytes reach the layout as Base64 text; for example, bytes 01 02 03
                // become AQID. A null logo becomes an empty string, so the parameter always gets a
                // value when it is declared.
                if (companyData.Logo == null)
                {
                    coLogo.Value = string.Empty;
                }
                else
                {
                    coLogo.Value = Convert.ToBase64String(companyData.Logo);
                }

                if (report.Parameters["logoPath"] != null)
                {
                    report.Parameters["logoPath"].Values.Add(coLogo);
                }

                ParameterValue custVAT = new ParameterValue();
                custVAT.Value = _custVATID;
                if (report.Parameters["CustVAT"] != null)
                {
                    report.Parameters["CustVAT"].Values.Add(custVAT);
                }

                // The order document is loaded through _posDashboardDB, not the
                // connection-specific instance built for the isLB amounts. A missing order throws
                // NoDataFoundException, which discards every parameter set so far along with the
                // report.
                var OrdDoc = await _posDashboardDB.GetOrderDoc(DocNumber);
                if (OrdDoc == null)
                {
                    throw new NoDataFoundException(SystemVariables.OrderInfoMissing);
                }

                ParameterValue notesSQ = new ParameterValue();
                notesSQ.Value = OrdDoc.Notes;
                if (report.Parameters["strNote"] != null)
                {
                    report.Parameters["strNote"].Values.Add(notesSQ);
                }

                ParameterValue strSubFormatted = new ParameterValue();
                strSubFormatted.Value = OrdDoc.SubFormatted;
                // The lookup is by exact name, so this string must match the layout's parameter
                // name character for character.
                if (report.Parameters["strSubFormated"] != null)
                {
                    report.Parameters["strSubFormated"].Values.Add(strSubFormatted);
                }

                ParameterValue strDiscFormatted = new ParameterValue();
                // Only an exactly empty string is replaced with the fixed text R 0.00. A null
                // DiscountFormatted is not equal to string.Empty and passes through unchanged.
                if (OrdDoc.DiscountFormatted == string.Empty)
                {
                    strDiscFormatted.Value = "R 0.00";
                }
                else
                {
                    strDiscFormatted.Value = OrdDoc.DiscountFormatted;
                }

                if (report.Parameters["strDiscFormatted"] != null)
                {
                    report.Parameters["strDiscFormatted"].Values.Add(strDiscFormatted);
                }

                ParameterValue strVATFormatted = new ParameterValue();
                strVATFormatted.Value = OrdDoc.VATFormatted;
                if (report.Parameters["strVATFormatted"] != null)
                {
                    report.Parameters["strVATFormatted"].Values.Add(strVATFormatted);
                }

                ParameterValue strTotFormatted = new ParameterValue();
                strTotFormatted.Value = OrdDoc.TotalFormatted;
                if (report.Parameters["strTotFormatted"] != null)
                {
                    report.Parameters["strTotFormatted"].Values.Add(strTotFormatted);
                }

                ParameterValue SalesPerson = new ParameterValue();
                SalesPerson.Value = OrdDoc.SalesName;
                if (report.Parameters["SalesPerson"] != null)
                {
                    report.Parameters["SalesPerson"].Values.Add(SalesPerson);
                }

                ParameterValue SoldTo = new ParameterValue();
                SoldTo.Value = OrdDoc.SoldTo;
                if (report.Parameters["SoldTo"] != null)
                {
                    report.Parameters["SoldTo"].Values.Add(SoldTo);
                }

                ParameterValue ShipTo = new ParameterValue();
                ShipTo.Value = OrdDoc.ShipTo;
                if (report.Parameters["ShipTo"] != null)
                {
                    report.Parameters["ShipTo"].Values.Add(ShipTo);
                }

                ParameterValue strRef = new ParameterValue();
                strRef.Value = OrdDoc.Reference;
                if (report.Parameters["strRef"] != null)
                {
                    report.Parameters["strRef"].Values.Add(strRef);
                }

                ParameterValue Required = new ParameterValue();
                Required.Value = OrdDoc.Required;
                if (report.Parameters["Required"] != null)
                {
                    report.Parameters["Required"].Values.Add(Required);
                }

                ParameterValue Account = new ParameterValue();
                Account.Value = OrdDoc.CustomerName;
                if (report.Parameters["Account"] != null)
                {
                    report.Parameters["Account"].Values.Add(Account);
                }

                ParameterValue strAddress = new ParameterValue();
                strAddress.Value = OrdDoc.AdditionalInfo;
                if (report.Parameters["strAddress"] != null)
                {
                    report.Parameters["strAddress"].Values.Add(strAddress);
                }

                ParameterValue strTerm = new ParameterValue();
                strTerm.Value = OrdDoc.Term;
                if (report.Parameters["strTerm"] != null)
                {
                    report.Parameters["strTerm"].Values.Add(strTerm);
                }

                ParameterValue Date = new ParameterValue();
                Date.Value = OrdDoc.JournalDate;
                if (report.Parameters["Date"] != null)
                {
                    report.Parameters["Date"].Values.Add(Date);
                }

                // For document numbers starting with CR, the delivery cost and delivery method
                // parameters get no value.
                if (!DocNumber.StartsWith("CR"))
                {
                    ParameterValue deliveryCostFormatted = new ParameterValue();
                    deliveryCostFormatted.Value = OrdDoc.DeliveryCostFormatted;
                    if (report.Parameters["strDeliveryCostFormatted"] != null)
                    {
                        report.Parameters["strDeliveryCostFormatted"].Values.Add(deliveryCostFormatted);
                    }
                }

                if (!DocNumber.StartsWith("CR"))
                {
                    ParameterValue delivMethodCode = new ParameterValue();
                    delivMethodCode.Value = OrdDoc.DelMethodCode;
                    if (report.Parameters["strDelMethodCode"] != null)
                    {
                        report.Parameters["strDelMethodCode"].Values.Add(delivMethodCode);
                    }
                }

                ParameterValue isLogoDisplayed = new ParameterValue();
                // This flag comes from the PL_LogoAROrders setting and does not depend on whether
                // the company has logo bytes; the layout combines it with logoPath.
                isLogoDisplayed.Value = mSysVariables.PL_LogoAROrders;
                if (report.Parameters["IsLogoDisplayed"] != null)
                {
                    report.Parameters["IsLogoDisplayed"].Values.Add(isLogoDisplayed);
                }

                ParameterValue showCustomerStockCodes = new ParameterValue();
                showCustomerStockCodes.Value = _defaultOptions.IsCustStockCodes;
                if (report.Parameters["IsCustStockCodes"] != null)
                {
                    report.Parameters["IsCustStockCodes"].Values.Add(showCustomerStockCodes);
                }

                if (!string.IsNullOrEmpty(formPrinter))
                {
                    try
                    {
                        // A failure to set the configured name is rethrown as
                        // InvalidPrinterException carrying that name, and it reaches the outer
                        // catch before anything prints.
                        report.Printer.PrinterName = formPrinter;
                    }
                    catch (Exception)
                    {
                        throw new System.Drawing.Printing.InvalidPrinterException(new PrinterSettings { PrinterName = formPrinter });
                    }
                }

                // Print prints and marks the order as printed. SaveAsPDF emails the document,
                // except on a terminal, and records the email details. SaveAndPrint does both,
                // with emailing and recording before printing. Any other value outputs nothing,
                // but the report is still released below.
                switch (PrintOptionType)
                {
                    case PrintOption.Print:
                        GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);
                        // The printed mark is written only after the print call returns, so a
                        // print that throws leaves no record.
                        await _posDashboardDB.UpdateOrderPrint(DocNumber);
                        break;
                    case PrintOption.SaveAsPDF:
                        if (!IsTerminal())
                        {
                            await EmailOrder(report, frmSet);
                        }

                        // Email details are recorded even on a terminal, where the email step is
                        // skipped. The type is always DocumentTypeEnum.Order, whichever branch
                        // chose the layout.
                        await _posDashboardDB.UpdateDocumentsEmailDetails(DocNumber, EmailAddress, NewsSubscribed,
                            DocumentTypeEnum.Order);
                        break;
                    case PrintOption.SaveAndPrint:
                        if (!IsTerminal())
                        {
                            await EmailOrder(report, frmSet);
                        }

                        await _posDashboardDB.UpdateDocumentsEmailDetails(DocNumber, EmailAddress, NewsSubscribed,
                            DocumentTypeEnum.Order);
                        GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);
                        await _posDashboardDB.UpdateOrderPrint(DocNumber);
                        break;
                }

                // The field's reference is dropped so the document can be collected. The GC calls
                // then run pending finalizers and a full collection before Print returns.
                if (report != null)
                {
                    report = null;
                }

                GC.WaitForPendingFinalizers();
                GC.Collect();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }

        #endregion


        /// <summary>
        /// Resets the screen to a new empty sale. The pole display is set to idle first, whatever
        /// happens next. Unless ForceClear is true, a sale with any line aborts the reset with a
        /// message and leaves all state untouched. As an async void method, its callers cannot
        /// await it or catch its exceptions.
        /// </summary>
        private async void ClearForm(bool ForceClear)
        {
            PoleDisplayDoIdle();
            try
            {
                if (SaleInProgress() && !ForceClear)
                {
                    throw new InvalidUserOperationException(
                        "Please finish current sale before closing sales screen.");
                }
            }
            catch (Exception ex)
            {
                // ex.ToString() includes the exception type and stack trace, not just the message
                // text.
                CustomMessageBoxPOS.Show(ex.ToString());
                return;
            }

            IsLoadingOrConverting = false;
            // BOM Related
            _listBOM = new List<InvBOMEntity>();
            _listInvBinExtRowIdBOM.Clear();

            // Posting profiles with different default values for these buttons
            IsDiscountEnabled = PL_POSAllowDisc;
            // For Uganda ESD, we shall always disable returns and bypass the corresponding TRS setting.
            if (_defaultOptions.IsESDEnabled &&
                _defaultOptions.ESDCountry == CountryTeleCodesEnum.Uganda.ToString())
            {
                IsReturnsEnabled = false;
            }
            else
            {
                IsReturnsEnabled = PL_POSAllowReturns;
            }

            // A single voids setting drives both the void button and the remove-item button.
            IsVoidEnabled = PL_POSAllowVoids;
            IsRemoveItemEnabled = PL_POSAllowVoids;
            IsPayoutsEnabled = PL_POSAllowPayouts;
            IsBOMEnabled = false;
            _isCreditBtnSelected = false;
            IsCashOnTender = false;
            GrandTotalForCashOnTender = 0;
            SubTotalForCashOnTender = 0;
            GrandTotalDCForCashOnTender = 0;
            SavingOnCashOnTender = 0;
            PayableForCashOnTender = 0;
            IsCustomerSearchEnabled = true;
            SalesEntities = new ObservableCollection<SalesEntity>();
            SelectedSalesItem = SalesEntities.FirstOrDefault();
            // ColumnDiscountPercentageAllowEditing is only ever set to false here; when
            // ARBlockDiscounts is true, it keeps whatever value it had before.
            if (!CommonProperties.PL_oCurrentUser.ARBlockDiscounts)
            {
                ColumnDiscountPercentageAllowEditing = false;
            }
            else
            {
                ColumnPriceAllowEditing = false;
            }

            // This check sets the final state of the price column: PriceBlocked turns editing off,
            // and any other option turns it on.
            if (PL_POSPriceOptions == mEntEnums.PL_POSPriceOpts.PriceBlocked)
            {
                ColumnPriceAllowEditing = false;
            }
            else
            {
                ColumnPriceAllowEditing = true;
            }

            SubTotal = 0;
            VATTotal = 0;
            GrandTotal = 0;
            GrandTotalDC = 0;
            Discount = 0;
            DiscountPerc = 0;
            TotalItems = 0;
            TotalHeaderText = "Total:";
            // The format #,##0.00 always shows two decimals with group separators; with code ABC
            // and a GrandTotal of 1234.5 this would read ABC 1,234.50. After the reset it reads
            // ABC 0.00.
            TotalText = string.Format("{0} {1:#,##0.00}", CustomerCurrencyCode, GrandTotal);
            SubTotalText = string.Format("{0:#,##0.00}", SubTotal);
            // The change label uses the home currency code, so code ABC gives Change (ABC):.
            ChangeHeaderText = "Change (" + PL_HomeCurrencyCode + "):";
            ChangeText = string.Format("{0:#,##0.00}", 0);
            IsChangeVisible = false;
            IsReturnVisible = false;
            _isProcessingReturn = false;
            // The return type goes back to SingleReturn, the value the next return starts from.
            _processingReturnType = "SingleReturn";
            ReturnsInvoiceNo = string.Empty;
            RePrintSelectedInvoiceNo = string.Empty;
            TotalTextLabel = "Total Amount";
            IsExchangeVisible = false;
            CreditInfoText = "";
            // -1 leaves no salesperson selected in the list.
            SalesPersonSelectedIndex = -1;
            POSReference = "";
            IsCNReasonVisible = false;
            // Holds the text form of the enum value, Collapsed, not the enum itself.
            CNReasonVisiblilty = Visibility.Collapsed.ToString();
            VATNo = string.Empty;
            _authorizeTrackingList = new List<AuthorizeTrackingEntity>();
            // A fresh document number is taken before a customer is chosen, so Print and the
            // report parameters see the new number from now on.
            DocNumber = GetNextDocNumber(0);
            // Outside cash mode, credit and pricing state go back to defaults: the REGULAR
            // pricelist, a credit limit in use with an amount of 0, and credit hold on. In cash
            // mode these keep their previous values.
            if (!PL_POSCashMode)
            {
                Customer = "";
                _custVATID = "";
                _custTerm = "";
                CustomerPricelist = "REGULAR";
                _isUseCreditLimit = true;
                _creditLimitAmount = 0;
                _isCreditHold = true;
            }

            // Called without await, so its database fetch runs alongside the rest of this method;
            // its own catch shows any failure.
            LoadOptionalFieldsAutoComplete();
            _listInvBinExtRowId.Clear();
            IsInvoiceChecked = true;
            IsAdjusting = false;
            IsSoToInvoice = false;
            IsLBToInvoice = false;
            IsQuoteToInvoice = false;
            _isOverDueMessage = true;
            // Customer is cleared unconditionally, so CashOrAccount below always starts with no
            // customer, cash mode included.
            Customer = string.Empty;
            LPO = string.Empty;
            UpdateTotalItems();
            _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();
            ZambiaCountryTransactionHelperEntity = new ZambiaCountryTransactionHelperEntity();
            KenyaCountryTransactionHelperEntity = new KenyaCountryTransactionHelperEntity();

            // Customer selection runs after all state is reset. Because CashOrAccount is async
            // void, the serial/lot, optional-field and interop calls that follow can run before
            // its salesperson lookup completes.
            CashOrAccount();
            SerialLotvisible();
            SerialLotButtonEnable();
            CheckForOptionalFields();
            InteropHelper.ClearInvSettings();
        }

        /// <summary>
        /// Decides how the sale's customer is set. When PL_POSCashCustomer is empty or the mode is
        /// Manual, the window step is skipped and only the picker path below applies. Auto mode
        /// takes the cash customer directly. Any other mode raises the cash-or-account window and
        /// acts on CustomerPaymentMode. isCashout marks a branch that ended or closed the session,
        /// which skips the picker and salesperson steps at this level.
        /// </summary>
        private async void CashOrAccount()
        {
            bool isCashout = false;

            if (!string.IsNullOrEmpty(PL_POSCashCustomer) && PL_POSProcMode != (int) PointOfSaleMode.Manual)
            {
                if (PL_POSProcMode == (int) PointOfSaleMode.Auto)
                {
                    Customer = PL_POSCashCustomer;
                }
                else
                {
                    #region [POSCashWindow]

                    // The switch reads CustomerPaymentMode right after the event returns, so the
                    // value the handler leaves there decides the branch. Without a handler, the
                    // current value is used.
                    if (EventOpenPOSCashOrAccountForm != null)
                    {
                        EventOpenPOSCashOrAccountForm();
                    }

                    // Handle our POSCashWindow returned response and continue process.
                    switch (CustomerPaymentMode)
                    {
                        case "cash":
                            Customer = PL_POSCashCustomer;
                            break;
                        case "account":
                            Customer = string.Empty;
                            break;
                        case "finishsession":
                            isCashout = true;
                            FormClosing();
                            break;
                        case "closeday":
                            isCashout = true;
                            CashOutCloseDay();
                            break;
                        // Any other value, including null, sets isCashout. When CashOrAccountClose
                        // returns false, the selection is rerun from the start.
                        default:
                            isCashout = true;
                            if (!CashOrAccountClose())
                            {
                                CashOrAccount();
                            }
                            break;
                    }

                    // With Customer C001 the title becomes Sales - C001; an empty customer gives
                    // plain Sales.
                    if (_customer.Length > 0)
                    {
                        Title = "Sales - " + Customer;
                    }
                    else
                    {
                        Title = "Sales";
                    }

                    #endregion
                }
            }

            if (!isCashout)
            {
                // The picker opens only when no customer has been chosen yet, which covers account
                // mode, Manual mode and an empty cash customer. If no handler is attached,
                // Customer stays empty.
                if (string.IsNullOrEmpty(Customer))
                {
                    CustomerPickViewModel customerPickData = new CustomerPickViewModel(true, "", false, "", "",
                        false,
                        false,
                        false, true);

                    if (EventCustomerPickerNewForm != null)
                    {
                        // A false result from the picker reruns the whole selection. That nested
                        // call is not awaited, so this level then continues into the salesperson
                        // and settings steps as well.
                        if (!EventCustomerPickerNewForm(customerPickData))
                        {
                            CashOrAccount();
                        }
                        else
                        {
                            Customer = customerPickData.CustName;
                        }
                    }
                }

                // With IsARDefSP set, the user's default salesperson is used only when it is
                // non-empty. Otherwise the first salesperson linked to Customer is used: a null
                // list leaves SalesPerson unchanged, and an empty list sets it to null.
                if (IsARDefSP)
                {
                    if (CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson.Length > 0)
                    {
                        SalesPerson = CommonProperties.PL_oCurrentUser.ARDefaultSalesPerson;
                    }
                }
                else
                {
                    var salesPersons = await _commonAccessDB.GetSalesName(Customer);
                    if (salesPersons != null)
                    {
                        SalesPerson = salesPersons.FirstOrDefault();
                    }
                }

                // Customer settings are reloaded only after the customer and salesperson are
                // settled.
                RetrieveCustomerSettings(string.Empty);
                if (!string.IsNullOrEmpty(Customer))
                {
                    Title = "Sales - " + Customer;
                }
                else
                {
                    Title = "Sales";
                }
            }
        }


        /// <summary>
        /// Does nothing when the display is disabled. Otherwise it opens the configured port, sends
        /// ClearCharacter and closes the port on each call. Any exception is swallowed, so display
        /// problems never interrupt a sale.
        /// </summary>
        private void PoleDisplayClear()
        {
            if (PL_PoleDisplayDisabled)
            {
                return;
            }

            try
            {
                SerialPort1.PortName = PL_PoleDisplayPort;

                SerialPort1.Open();
                SerialPort1.Write(ClearCharacter);
                SerialPort1.Close();
            }
            catch
            {
            }
        }


        private void POSWriteXmlSettings()
        {
        }
        

        /// <summary>
        /// Clears the text of OptionalField0 through OptionalField11 and rebuilds the twelve
        /// autocomplete lists from the fetched rows. item.Field is 1-based, so Field 1 fills
        /// FieldDataList[0] and Field 12 fills FieldDataList[11]. OptionalField12 and
        /// OptionalField13 are then set to the session date. FieldDataList must already have at
        /// least twelve slots.
        /// </summary>
        public async Task LoadOptionalFieldsAutoComplete()
        {
            try
            {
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
                var autoCompleteField = await _commonAccessDB.GetAutoCompleteData(2);

                // New collections are assigned rather than cleared, so controls bound to the old
                // lists must pick up the new instances.
                for (int i = 0; i < 12; i++)
                {
                    FieldDataList[i] = new ObservableCollection<string>();
                }

                foreach (var item in autoCompleteField)
                {
                    try
                    {
                        // A row whose Field falls outside 1 to 12 throws on indexing; the inner
                        // catch drops only that row and the loop goes on.
                        FieldDataList[item.Field - 1].Add(item.Value);
                    }
                    catch
                    {
                    }
                }

                OptionalField12 = mSysVariables.dteSessionDate;
                OptionalField13 = mSysVariables.dteSessionDate;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }


        /// <summary>
        /// Returns true as soon as SalesEntities holds any element, whatever that row contains;
        /// ClearForm relies on this to refuse a reset mid-sale.
        /// </summary>
        private bool SaleInProgress()
        {
            if (SalesEntities.Count > 0)
            {
                return true;
            }

            return false;
        }


        /// <summary>
        /// Acts only on rows whose Number is null or empty and only on the InvCode column. The
        /// first return comes before the try, so it skips ValidateGridAddNewIfNeeded. Returns
        /// inside the try still run the finally block.
        /// </summary>
        private void CellButtonClick(int row, int col)
        {
            if (!string.IsNullOrEmpty(SalesEntities.ElementAt(row).Number))
                return;

            try
            {
                if (col == (int) POSColumns.InvCode)
                {
                    bool isValid = false;
                    // Call the IPS method to fetch line.
                    if (EventOpenInvPickerNew != null)
                    {
                        // The POS pricelist setting takes priority over the customer's pricelist.
                        // Both are overridden by ARLaybyPricelist when IsLBChecked and the
                        // IsLaybyPriceList option are both on.
                        var pricelistToSend = SystemVariables.PL_UsePosPricelist
                            ? SystemVariables.PL_PosPricelist
                            : CustomerPricelist;
                        // Update for project, due to customer base pricelist. because this html setup logic on
                        // inventory picker only based on the passing of _pricelist. if hide pricing, but on
                        // the set up page still SAL is show, will be blocked issue open the page. 
                        if (IsLBChecked && _defaultOptions.IsLaybyPriceList)
                        {
                            pricelistToSend = _defaultOptions.ARLaybyPricelist;
                        }

                        isValid = EventOpenInvPickerNew(AutoSearch, row, DefaultInvLocation,
                            pricelistToSend);
                    }

                    // The search text is cleared whether or not the picker accepted a line.
                    // Without a handler, isValid stays false and the method returns.
                    AutoSearch = "";
                    if (!isValid)
                    {
                        _isProcessingReturn = false;
                        return;
                    }

                    // if successful, and configured, we are loading the BOM as well.
                    LoadBOM(row, true);
                }
            }
            catch
            {
                // Any exception replaces the row with an empty SalesEntity, discarding a partly
                // filled line before the grid check in finally runs.
                SalesEntities[row] = new SalesEntity();
            }
            finally
            {
                ValidateGridAddNewIfNeeded();
            }
        }


        /// <summary>
        /// Clears the display, then shows the amount due on two lines, with the formatted amount
        /// right-aligned in a 20-character field. Like the clear helper, it does nothing when the
        /// display is disabled and swallows any exception.
        /// </summary>
        private void PoleDisplayDoAmountDue(decimal AmountDue)
        {
            if (PL_PoleDisplayDisabled)
            {
                return;
            }

            try
            {
                SerialPort1.PortName = PL_PoleDisplayPort;

                SerialPort1.Open();

                SerialPort1.Write(ClearCharacter);

                // get formatted values
                var totals = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(AmountDue, PL_HomeCurrencyCode);
                // For a formatted amount of 12.50 (5 characters), 15 spaces are prepended to make
                // 20. An amount of 20 characters or more gets no padding and is written as is.
                int length = 20 - totals.Length;
                string totalsStrComb = "";
                while (length > 0)
                {
                    totalsStrComb = totalsStrComb + " ";
                    length = length - 1;
                }

                totals = totalsStrComb + totals;
                SerialPort1.Write("AMOUNT DUE:" + Environment.NewLine + totals);

                SerialPort1.Close();
            }
            catch
            {
            }
        }

        #endregion
    }
}
