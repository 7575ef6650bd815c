/*
 * Reprints the most recent point-of-sale invoice as a paged report and sends it straight to a
 * printer. The method exits when no saved last-invoice file exists in the user's application data
 * folder. It then gets the document number and an online-store flag from helper methods and loads
 * the invoice details from the dashboard repository. A user without the reprint permission must be
 * authorized by another user, and that approval is queued in _authorizeTrackingList. The method
 * then picks a report layout, fills its parameters from company, invoice and system settings,
 * prints, and marks the invoice as printed.
 */
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using GrapeCity.ActiveReports.Export.Excel;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using GrapeCity.ActiveReports;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows;
using GrapeCity.ActiveReports.Document;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region Logics

        /// <summary>
        /// Each repository call is waited on synchronously through .Result, so the method blocks
        /// until the data returns. Every exception raised inside, including the ones thrown on
        /// purpose, ends in the single catch at the bottom and is shown to the user instead of
        /// reaching the caller.
        /// </summary>
        private void RePrintLastInvoice()
        {
            try
            {
                // With no saved last-invoice file the method returns silently with no message. The
                // missing-document case below is different: it is reported through the error
                // dialog.
                if (!File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\POSLastInvoice.xml"))
                {
                    return;
                }

                var isLastInvoiceOnlineStore = IsLastInvoiceIsOnlineStore();
                var lastInvoiceDocNumber = LastInvoiceDocNumber();

                // Online-store invoices and an empty document number are refused. The exception is
                // thrown only so that the catch block shows its message to the user.
                if (isLastInvoiceOnlineStore || string.IsNullOrEmpty(lastInvoiceDocNumber))
                {
                    throw new System.IO.FileNotFoundException("The document could not be reprinted.");
                }

                RePrintLastInvoiceEntity rePrintLastInvoice = _posDashboardDB.GetPOSRePrintLastInvoiceDetails(lastInvoiceDocNumber).Result;

                // A null result means the repository returned no details for that number, and the
                // reprint quietly stops.
                if (rePrintLastInvoice == null)
                {
                    return;
                }

                // Users who hold the reprint permission themselves skip the popup. Everyone else
                // needs another user to approve.
                var displayAuthorizationPopup = true;
                if (CommonProperties.PL_oCurrentUser.POSRePrintLastInvoice)
                {
                    displayAuthorizationPopup = false;
                }

                if (displayAuthorizationPopup)
                {
                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Utilities, true);
                    _authorizationViewModel.WindowTitle = "Reprint Last Invoice " + _authorizationViewModel.WindowTitle;


                    // Only administrators and users holding the reprint permission are offered as
                    // authorizers.
                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(
                        (new List<UserEntity>(_commonAccessDB.GetARUsers().Result)).Where(a => a.IsAdmin || a.POSRePrintLastInvoice));


                    bool displayAgain;
                    // The popup reopens after each wrong password, with the typed password
                    // cleared. The loop ends when the password matches or the popup is not
                    // approved. If no handler is attached to EventOpenAuthorization, approval
                    // stays false and the reprint is cancelled.
                    do
                    {
                        displayAgain = false;

                        var accessApproved = false;

                        if (EventOpenAuthorization != null)
                        {
                            accessApproved = EventOpenAuthorization(_authorizationViewModel);
                        }

                        if (!accessApproved)
                        {
                            FocusAutoSerch();
                                return;
                        }
                        if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                        {
                            CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName,
                                                  System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);

                            _authorizationViewModel.Password = null;
                            displayAgain = true;
                        }
                    } while (displayAgain);

                    // Records which user authorized the reprint for the current user, under the
                    // POS reprint change type. This method only appends the entry to the list. No
                    // entry is added when the current user already had the permission.
                    var auth = new AuthorizeTrackingEntity();
                    auth.DocType = (int)PalladiumDocTypeEnum.AD;
                    auth.IsAdjust = false;
                    auth.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                    auth.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    auth.ChangeType = (int)AdjustTypeEnum.POSREPRINTLASTINVOICE;
                    if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                    {
                        auth.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                    }

                    _authorizeTrackingList.Add(auth);
                }

                string strPath = string.Empty;
                string strReportPrinter = string.Empty;


                // Loads the configured POS report path and printer for this transaction type into
                // tmpSets.
                FormsSets tmpSets = new FormsSets(false, "");
                tmpSets.FetchPOSReportsPath(_transTypeForReportPathPOS);

                // At most one of these three flags can be true, because each compares the same
                // configured ESD country against a different name.
                var iSESD = _defaultOptions.IsESDEnabled && _defaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString();
                var iSESDKenya = _defaultOptions.IsESDEnabled && _defaultOptions.ESDCountry == CountryTeleCodesEnum.Kenya.ToString();
                var iSESDUganda = _defaultOptions.IsESDEnabled && _defaultOptions.ESDCountry == CountryTeleCodesEnum.Uganda.ToString();

                // A configured report path takes priority. Otherwise a bundled layout from the
                // Reports folder beside the executing assembly is chosen by ESD country. For
                // example, ESD enabled with country Kenya gives arEntInvoiceKenya_CPL.rdlx, and
                // ESD disabled gives arEntInvoice_CPL.rdlx.
                if (!String.IsNullOrEmpty(tmpSets.POS))
                {
                    strPath = tmpSets.POS;
                }
                else
                {
                    string strRepName = iSESD ? "arEntInvoiceESD_CPL.rdlx" :
                                        iSESDKenya ? "arEntInvoiceKenya_CPL.rdlx" :
                                        iSESDUganda ? "arEntInvoiceUganda_CPL.rdlx" : "arEntInvoice_CPL.rdlx";
                    strPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) + @"\Reports\" + strRepName;
                }
                if (!String.IsNullOrEmpty(tmpSets.PrinterPOS))
                {
                    strReportPrinter = tmpSets.PrinterPOS;
                }

                var fileInfo = new FileInfo(strPath);

                // The custom locator resolves subreports the layout refers to. The layout's first
                // data source is then pointed at the current connection string, so the report
                // queries the same database as the application.
                var p = new GrapeCity.ActiveReports.PageReport(fileInfo);
                p.ResourceLocator = new CustomSubreportLocator();
                report = new GrapeCity.ActiveReports.Document.PageDocument(p);

                string cString = mSysVariables.PL_CurrentConnectionString;
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = cString;

                CompanyEntity company = _posDashboardDB.GetCompanyData().Result;

                // Company details fill most header parameters, so a missing company row aborts the
                // reprint with an error before anything prints.
                if (company == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                // The title follows the sign of the total. For example, a Total of -120 gives
                // CREDIT NOTE, while 0 or 350 gives TAX INVOICE. ReportName further down is chosen
                // separately, from the document number prefix.
                string invType = rePrintLastInvoice.Total < 0 ? "CREDIT NOTE" : "TAX INVOICE";

                var parm1 = new ParameterValue();
                parm1.Value = company.Name;
                // Every parameter below follows this pattern: the value is added only when the
                // loaded layout declares a parameter with that name. This lets layouts that use
                // different subsets of parameters all print.
                if (report.Parameters["CoName"] != null) report.Parameters["CoName"].Values.Add(parm1);

                var parm2 = new ParameterValue();
                parm2.Value = company.Street1;
                if (report.Parameters["CoAddress1"] != null) report.Parameters["CoAddress1"].Values.Add(parm2);

                var parm3 = new ParameterValue();
                parm3.Value = company.Street2;
                if (report.Parameters["CoAddress2"] != null) report.Parameters["CoAddress2"].Values.Add(parm3);

                var parm4 = new ParameterValue();
                parm4.Value = company.City;
                if (report.Parameters["CoCity"] != null) report.Parameters["CoCity"].Values.Add(parm4);

                var parm5 = new ParameterValue();
                parm5.Value = company.Province;
                if (report.Parameters["CoProvince"] != null) report.Parameters["CoProvince"].Values.Add(parm5);

                var parm6 = new ParameterValue();
                parm6.Value = company.Postal;
                if (report.Parameters["CoPostal"] != null) report.Parameters["CoPostal"].Values.Add(parm6);

                var parm7 = new ParameterValue();
                parm7.Value = company.Phone1;
                if (report.Parameters["CoPhone1"] != null) report.Parameters["CoPhone1"].Values.Add(parm7);

                var parm8 = new ParameterValue();
                parm8.Value = company.Fax;
                if (report.Parameters["CoFax"] != null) report.Parameters["CoFax"].Values.Add(parm8);

                var parm9 = new ParameterValue();
                parm9.Value = company.Email;
                if (report.Parameters["CoEmail"] != null) report.Parameters["CoEmail"].Values.Add(parm9);

                var parm10 = new ParameterValue();
                parm10.Value = company.CK;
                if (report.Parameters["CoCK"] != null) report.Parameters["CoCK"].Values.Add(parm10);

                var parm11 = new ParameterValue();
                parm11.Value = company.VAT;
                if (report.Parameters["CoVAT"] != null) report.Parameters["CoVAT"].Values.Add(parm11);

                var parm12 = new ParameterValue();
                parm12.Value = rePrintLastInvoice.DocNumber;
                if (report.Parameters["SQDocNumber"] != null) report.Parameters["SQDocNumber"].Values.Add(parm12);

                var parm13 = new ParameterValue();
                parm13.Value = rePrintLastInvoice.CustomerName;
                if (report.Parameters["SQCustName"] != null) report.Parameters["SQCustName"].Values.Add(parm13);
                
                // Looks up the invoice's location in tblInvoiceDocDT by its document id, passing
                // the number wrapped in single quotes as the criteria value. When no location
                // comes back, SQLocationCriteria is left without a value.
                string invoiceLocation = _commonAccessDB.GetLocationCriteria("tblInvoiceDocDT", "strInvDocID", "'" + rePrintLastInvoice.DocNumber + "'", "strLocation").Result;

                if (!string.IsNullOrEmpty(invoiceLocation))
                {
                    var localeCriteriaParameters = new ParameterValue();
                    localeCriteriaParameters.Value = invoiceLocation;
                    if (report.Parameters["SQLocationCriteria"] != null) report.Parameters["SQLocationCriteria"].Values.Add(localeCriteriaParameters);
                }

                var parm14 = new ParameterValue();
                parm14.Value = SystemVariables.PL_HomeCurrencySymbol;
                if (report.Parameters["CoCurrency"] != null) report.Parameters["CoCurrency"].Values.Add(parm14);

                var parm15 = new ParameterValue();
                parm15.Value = invType;
                if (report.Parameters["Title"] != null) report.Parameters["Title"].Values.Add(parm15);

                var parm16 = new ParameterValue();
                // The cash-on-tender saving is passed as formatted currency text in the customer's
                // currency code, not as a number.
                parm16.Value = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(rePrintLastInvoice.SavingOnCashOnTender, CustomerCurrencyCode);
                if (report.Parameters["CashDiscountSaving"] != null) report.Parameters["CashDiscountSaving"].Values.Add(parm16);

                var parm17 = new ParameterValue();
                parm17.Value = mSysVariables.PL_LogoARInvoices;
                if (report.Parameters["IsLogoDisplayed"] != null) report.Parameters["IsLogoDisplayed"].Values.Add(parm17);

                var parm18 = new ParameterValue();
                parm18.Value = rePrintLastInvoice.DocNumber;
                if (report.Parameters["DocNumber"] != null) report.Parameters["DocNumber"].Values.Add(parm18);

                var parm19 = new ParameterValue();
                parm19.Value = SystemVariables.PL_ReportFooter;
                if (report.Parameters["ReportFooter"] != null) report.Parameters["ReportFooter"].Values.Add(parm19);

                var parm20 = new ParameterValue();
                // The logo bytes are sent as Base64 text. A company with no logo gets an empty
                // string, so the parameter is still supplied.
                if (company.Logo == null)
                {
                    parm20.Value = string.Empty;
                }
                else
                {
                    parm20.Value = Convert.ToBase64String(company.Logo);
                }
                if (report.Parameters["logoPath"] != null) report.Parameters["logoPath"].Values.Add(parm20);


                var parm21 = new ParameterValue();
                parm21.Value = rePrintLastInvoice.CustomerName;
                if (report.Parameters["Account"] != null) report.Parameters["Account"].Values.Add(parm21);

                var parm22 = new ParameterValue();
                // Document numbers starting with "CN" are labelled Credit Note. All others are
                // labelled TAX INVOICE.
                if (rePrintLastInvoice.DocNumber.StartsWith("CN"))
                {
                    parm22.Value = "Credit Note";
                }
                else
                {
                    parm22.Value = "TAX INVOICE";
                }
                if (report.Parameters["ReportName"] != null) report.Parameters["ReportName"].Values.Add(parm22);

                var parm23 = new ParameterValue();
                parm23.Value = _defaultOptions.IsCustStockCodes;
                if (report.Parameters["IsCustStockCodes"] != null) report.Parameters["IsCustStockCodes"].Values.Add(parm23);

                var parm24 = new ParameterValue();
                parm24.Value = _custVATID;
                if (report.Parameters["CustVAT"] != null) report.Parameters["CustVAT"].Values.Add(parm24);

                // Zambia ESD only. The invoice type and original-document lookup use the
                // dashboard's GrandTotal, Drawer and ReturnsInvoiceNo properties rather than
                // fields of rePrintLastInvoice.
                if (iSESD)
                {
                    var parm25 = new ParameterValue();
                    parm25.Value = GrandTotal >= 0;
                    if (report.Parameters["IsInvoiceType"] != null) report.Parameters["IsInvoiceType"].Values.Add(parm25);

                    // With a GrandTotal of zero or more the dictionary stays empty, so all three
                    // original-document parameters receive empty strings.
                    var dictOriginalDocuments = new Dictionary<string, string>();
                    if (GrandTotal < 0)
                    {
                        dictOriginalDocuments = ZambiaTaxHelper.GetOrigionalEFDDocumentNumbers(Drawer, ReturnsInvoiceNo);
                    }

                    var parm26 = new ParameterValue();
                    parm26.Value = dictOriginalDocuments.ContainsKey("OriginalInvoiceCode") ? dictOriginalDocuments["OriginalInvoiceCode"] : string.Empty;
                    if (report.Parameters["OriginalInvoiceCode"] != null) report.Parameters["OriginalInvoiceCode"].Values.Add(parm26);

                    var parm27 = new ParameterValue();
                    parm27.Value = dictOriginalDocuments.ContainsKey("OriginalInvoiceNumber") ? dictOriginalDocuments["OriginalInvoiceNumber"] : string.Empty;
                    if (report.Parameters["OriginalInvoiceNumber"] != null) report.Parameters["OriginalInvoiceNumber"].Values.Add(parm27);

                    var parm28 = new ParameterValue();
                    parm28.Value = dictOriginalDocuments.ContainsKey("OriginalLPO") ? dictOriginalDocuments["OriginalLPO"] : string.Empty;
                    if (report.Parameters["OriginalLPO"] != null) report.Parameters["OriginalLPO"].Values.Add(parm28);
                }

                // A printer name the report cannot accept is rethrown as InvalidPrinterException
                // carrying the configured name, which the catch below then shows. With no
                // configured printer, the report's default printer is used.
                if (!string.IsNullOrEmpty(strReportPrinter))
                {
                    try
                    {
                        report.Printer.PrinterName = strReportPrinter;
                    }
                    catch (Exception)
                    {
                        throw new InvalidPrinterException(strReportPrinter);
                    }
                }


                // Printing comes before the database update, so a failure while printing skips
                // UpdateInvoicePrint and the invoice is not marked as printed.
                GrapeCity.ActiveReports.PrintExtension.Print(report, false, false);

                _posDashboardDB.UpdateInvoicePrint(rePrintLastInvoice.DocNumber);

                // Dropping the report reference and then forcing pending finalizers and a
                // collection frees the report document's memory after each reprint.
                if (report != null)
                {
                    report = null;
                }

                GC.WaitForPendingFinalizers();
                GC.Collect();

            }
            catch (Exception ex)
            {
                // Any failure above, including the deliberate FileNotFound and printer exceptions,
                // ends here. Nothing is rethrown, so the caller never sees the error.
                ErrorDialog.ShowDialog(ex, true);
            }
        }


        #endregion
    }
}
