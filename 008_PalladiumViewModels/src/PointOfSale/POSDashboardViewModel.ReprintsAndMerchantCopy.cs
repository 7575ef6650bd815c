/*
 * Three private printing routines for the point-of-sale dashboard are built on ActiveReports page
 * reports. Reprinting a past invoice optionally asks an authorized user for a password, lets the
 * operator pick an AR invoice, fills a template, prints it and marks the invoice printed. The
 * merchant or customer copy is an EFT slip filled from the split-payment view model's current card
 * transaction. Sales orders, quotes and lay-bys are printed through a print/re-print dialog loop.
 * The first two share the same steps: FormsSets supplies optional template and printer overrides,
 * the shared `report` field holds the PageDocument while it is filled and printed, and that field
 * is set to null after printing.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository.PointOfSale;
using SystemVariables = Palladium.Common.Shared.SystemVariables;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Helpers;
using System.Windows.Forms;
using Palladium.CustomControls;
using System.IO;
using NorreLio.Palladium.Common.Settings;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using System.Reflection;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using Palladium.Common.Enums;
using Palladium.Common.Shared;

namespace Palladium.ViewModels.PointOfSale
{

    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region Private Functions

        /// <summary>
        /// Reprints an invoice chosen from history. Every exception, including a missing company
        /// record or a bad printer name, is caught at the end and shown in an error dialog, so
        /// nothing propagates to the caller. Returning early from the authorization or picker steps
        /// prints nothing and writes no tracking row.
        /// </summary>
        private void RePrintLastInvoiceFromHistory()
        {
            try
            {
                // isDrawer ends up true exactly when the current user lacks the
                // POSReprintInvoiceFromHistory right, and only then is authorization demanded.
                bool isDrawer = true;
                if (CommonProperties.PL_oCurrentUser.POSReprintInvoiceFromHistory)
                {
                    isDrawer = false;
                }
                else
                {
                    isDrawer = true;
                }
                if (isDrawer)
                {
                    // The user list offered for authorization is limited to admins or users
                    // holding the reprint-from-history right. The window title is prefixed so the
                    // prompt shows which action is being authorized.
                    _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.ReprintInvoiceFromHistory, true);
                    _authorizationViewModel.WindowTitle = "Reprint Invoice from History " + _authorizationViewModel.WindowTitle;
                    _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(
                       new List<UserEntity>(_commonAccessDB.GetARUsers().Result).Where(a => a.IsAdmin || a.POSReprintInvoiceFromHistory));
                    bool resendOnPasswordFail;
                    // Loops until the entered password matches the selected user or the dialog is
                    // not confirmed. On a mismatch the password is cleared and the same dialog is
                    // shown again.
                    do
                    {
                        resendOnPasswordFail = false;
                        bool isAuth = false;
                        // If nothing handles EventOpenAuthorization, isAuth stays false and the
                        // method returns. An unauthorized user therefore cannot reprint without a
                        // handler.
                        if (EventOpenAuthorization != null)
                        {
                            isAuth = EventOpenAuthorization(_authorizationViewModel);
                        }
                        if (!isAuth)
                        {
                            FocusAutoSerch();
                            return;
                        }
                        else
                        {
                            // Compares the typed password with the stored password of the user
                            // picked in the dialog, not with the current user's password.
                            bool isMatch = CommonFunctions.PasswordMatches(_authorizationViewModel.Password,
                                _authorizationViewModel.SelectedUser.Password);
                            if (!isMatch)
                            {
                                CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName,
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                                _authorizationViewModel.Password = null;
                                resendOnPasswordFail = true;
                            }
                        }
                    } while (resendOnPasswordFail);
                    // Records who authorized the reprint and for which logged-in user. The entry
                    // is only appended to _authorizeTrackingList here; the reason code is set only
                    // when one was selected.
                    AuthorizeTrackingEntity authorizeTrackingEntity = new AuthorizeTrackingEntity();
                    authorizeTrackingEntity.DocType = 2;
                    authorizeTrackingEntity.IsAdjust = false;
                    authorizeTrackingEntity.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                    authorizeTrackingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                    authorizeTrackingEntity.ChangeType = 8;
                    if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                        authorizeTrackingEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                    _authorizeTrackingList.Add(authorizeTrackingEntity);
                }

        
                SalesDocPickerViewModel salesDocPickerViewModel = null;
                // The picker is built to search AR invoices between PickerStartDate and
                // PickerEndDate, with the remaining flags and filter strings fixed.
                salesDocPickerViewModel = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.ARInvoice,
                    PickerStartDate, PickerEndDate, false, false, false, "", false, "", "", false, true);
                    salesDocPickerViewModel.Title = "Select Document to Print...";
                // Stops only when a handler exists and returns false. With no handler attached the
                // code goes on and relies on RePrintSelectedInvoiceNo as it already stands.
                if (EventOpenSalesDocPickerFormForReprintInvoice != null &&
                    !EventOpenSalesDocPickerFormForReprintInvoice(salesDocPickerViewModel))
                {
                    return;
                }
                // The invoice number to reprint is read from RePrintSelectedInvoiceNo. An empty or
                // null value ends the method without printing.
                if (string.IsNullOrEmpty(RePrintSelectedInvoiceNo))
                {
                    return;
                }
                // Blocks on the async lookup with .Result. A null entity, meaning no details were
                // found, ends the method quietly.
                var entity = _posDashboardDB.GetPOSRePrintLastInvoiceDetails(RePrintSelectedInvoiceNo).Result;
                if (entity == null)
                    return;

                string reportPath = string.Empty;
                string printerPath = String.Empty;

                var formsSets = new FormsSets();
                // Loads any configured POS template and printer for _transTypeForReportPathPOS
                // into formsSets.POS and formsSets.PrinterPOS.
                formsSets.FetchPOSReportsPath(_transTypeForReportPathPOS);
                // Each flag needs ESD enabled and ESDCountry equal to that country's enum name.
                // Because ESDCountry is compared by equality, at most one of the three can be
                // true.
                bool isesdZm = _defaultOptions.IsESDEnabled && _defaultOptions.ESDCountry == CountryTeleCodesEnum.Zambia.ToString();
                bool isesdKe = _defaultOptions.IsESDEnabled && _defaultOptions.ESDCountry == CountryTeleCodesEnum.Kenya.ToString();
                bool isesdUG = _defaultOptions.IsESDEnabled && _defaultOptions.ESDCountry == CountryTeleCodesEnum.Uganda.ToString();
                // A configured POS template path wins. Otherwise a built-in template is taken from
                // the Reports folder next to the executing assembly. For example, with ESD enabled
                // and Kenya configured, the result is that folder plus
                // \Reports\arEntInvoiceKenya_CPL.rdlx.
                if (!string.IsNullOrEmpty(formsSets.POS))
                {
                    reportPath = formsSets.POS;
                }
                else
                {
                    string file = isesdZm
                 ? "arEntInvoiceESD_CPL.rdlx"
                 : isesdKe ? "arEntInvoiceKenya_CPL.rdlx" : isesdUG ? "arEntInvoiceUganda_CPL.rdlx" : "arEntInvoice_CPL.rdlx";
                    reportPath =
                      Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) +
                      "\\Reports\\" + file;
                }
                // The printer override is kept only when configured. If it is empty, the printer
                // name is never set further down.
                if (!string.IsNullOrEmpty(formsSets.PrinterPOS))
                {
                    printerPath = formsSets.PrinterPOS;
                }
                var pageReport = new PageReport(new FileInfo(reportPath));
                // CustomSubreportLocator is assigned before the PageDocument is created, so
                // subreports referenced by the template are resolved through it.
                pageReport.ResourceLocator = new CustomSubreportLocator();
                report = new PageDocument(pageReport);
                string connectionstring = mSysVariables.PL_CurrentConnectionString;
                // The first data source of the template is pointed at the current connection
                // string. Templates are therefore expected to define at least one data source.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = connectionstring;
                CompanyEntity company = _posDashboardDB.GetCompanyData().Result;
                // Throwing here skips printing and the print update; the outer catch shows the
                // error.
                if (company == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }
                // Chosen from the sign of the stored total. For example, a Total of -50 gives
                // "CREDIT NOTE", while 0 or more gives "TAX INVOICE".
                string reportTitle = entity.Total < 0
               ? "CREDIT NOTE"
               : "TAX INVOICE";
                // Each value below is added only when the template declares a parameter of that
                // name. A template without one of these parameters still prints and simply ignores
                // that value.
                ParameterValue coName = new ParameterValue()
                {
                    Value = company.Name
                };
                if (report.Parameters["CoName"] != null)
                {
                    report.Parameters["CoName"].Values.Add(coName);
                }
                ParameterValue coAddress1 = new ParameterValue()
                {
                    Value = company.Street1
                };
                if (report.Parameters["CoAddress1"] != null)
                {
                    report.Parameters["CoAddress1"].Values.Add(coAddress1);
                }
                ParameterValue coAddress2 = new ParameterValue()
                {
                    Value = company.Street2
                };
                if (report.Parameters["CoAddress2"] != null)
                {
                    report.Parameters["CoAddress2"].Values.Add(coAddress2);
                }
                ParameterValue coCity = new ParameterValue()
                {
                    Value = company.City
                };
                if (report.Parameters["CoCity"] != null)
                {
                    report.Parameters["CoCity"].Values.Add(coCity);
                }
                ParameterValue coProvince = new ParameterValue()
                {
                    Value = company.Province
                };
                if (report.Parameters["CoProvince"] != null)
                {
                    report.Parameters["CoProvince"].Values.Add(coProvince);
                }
                ParameterValue coPostal = new ParameterValue()
                {
                    Value = company.Postal
                };
                if (report.Parameters["CoPostal"] != null)
                {
                    report.Parameters["CoPostal"].Values.Add(coPostal);
                }
                ParameterValue coPhone1 = new ParameterValue()
                {
                    Value = company.Phone1
                };
                if (report.Parameters["CoPhone1"] != null)
                {
                    report.Parameters["CoPhone1"].Values.Add(coPhone1);
                }
                ParameterValue coFax = new ParameterValue()
                {
                    Value = company.Fax
                };
                if (report.Parameters["CoFax"] != null)
                {
                    report.Parameters["CoFax"].Values.Add(coFax);
                }
                ParameterValue coEmail = new ParameterValue()
                {
                    Value = company.Email
                };
                if (report.Parameters["CoEmail"] != null)
                {
                    report.Parameters["CoEmail"].Values.Add(coEmail);
                }
                ParameterValue coCK = new ParameterValue()
                {
                    Value = company.CK
                };
                if (report.Parameters["CoCK"] != null)
                {
                    report.Parameters["CoCK"].Values.Add(coCK);
                }
                ParameterValue coVAT = new ParameterValue()
                {
                    Value = company.VAT
                };
                if (report.Parameters["CoVAT"] != null)
                {
                    report.Parameters["CoVAT"].Values.Add(coVAT);
                }
                // The document number is passed twice, as SQDocNumber here and as DocNumber
                // further down, so templates using either name receive it.
                ParameterValue docNumber = new ParameterValue()
                {
                    Value = entity.DocNumber
                };
                if (report.Parameters["SQDocNumber"] != null)
                {
                    report.Parameters["SQDocNumber"].Values.Add(docNumber);
                }
                ParameterValue customerName = new ParameterValue()
                {
                    Value = entity.CustomerName
                };
                if (report.Parameters["SQCustName"] != null)
                {
                    report.Parameters["SQCustName"].Values.Add(customerName);
                }
                // Builds a quoted SQL literal of the document number with single quotes doubled.
                // For example, AB'1 becomes 'AB''1'. A null number becomes ''. The result is the
                // location criteria for that document's lines.
                string resLocationCriteria = _commonAccessDB.GetLocationCriteria("tblInvoiceDocDT", "strInvDocID", "'" + (entity.DocNumber ?? string.Empty).Replace("'", "''") + "'", "strLocation").Result;
                // SQLocationCriteria is left unset when the lookup returns nothing.
                if (!string.IsNullOrEmpty(resLocationCriteria))
                {
                    ParameterValue whscrp = new ParameterValue();
                    whscrp.Value = resLocationCriteria;
                    if (report.Parameters["SQLocationCriteria"] != null)
                    {
                        report.Parameters["SQLocationCriteria"].Values.Add(whscrp);
                    }
                }
                ParameterValue coCurrency = new ParameterValue()
                {
                    Value = SystemVariables.PL_HomeCurrencySymbol
                };
                if (report.Parameters["CoCurrency"] != null)
                {
                    report.Parameters["CoCurrency"].Values.Add(coCurrency);
                }
                ParameterValue repttitle = new ParameterValue()
                {
                    Value = reportTitle
                };
                if (report.Parameters["Title"] != null)
                {
                    report.Parameters["Title"].Values.Add(repttitle);
                }
                ParameterValue csdsc = new ParameterValue()
                {
                    Value = entity.SavingOnCashOnTender
                };
                if (report.Parameters["CashDiscountSaving"] != null)
                {
                    report.Parameters["CashDiscountSaving"].Values.Add(csdsc);
                }
                // The logo switch comes from mSysVariables, while the logo image itself is the
                // company's stored bytes set below.
                ParameterValue ila = new ParameterValue()
                {
                    Value = mSysVariables.PL_LogoARInvoices
                };
                if (report.Parameters["IsLogoDisplayed"] != null)
                {
                    report.Parameters["IsLogoDisplayed"].Values.Add(ila);
                }
                ParameterValue docnm = new ParameterValue()
                {
                    Value = entity.DocNumber
                };
                if (report.Parameters["DocNumber"] != null)
                {
                    report.Parameters["DocNumber"].Values.Add(docnm);
                }
                ParameterValue cdsr = new ParameterValue()
                {
                    Value = SystemVariables.PL_ReportFooter
                };
                if (report.Parameters["ReportFooter"] != null)
                {
                    report.Parameters["ReportFooter"].Values.Add(cdsr);
                }
                // The logo is handed to the report as a Base64 string of company.Logo, or an empty
                // string when the company has no logo.
                ParameterValue logo2 = new ParameterValue();
                if (company.Logo == null)
                {
                    logo2.Value = string.Empty;
                }
                else
                {
                    logo2.Value = Convert.ToBase64String(company.Logo);
                }
                if (report.Parameters["logoPath"] != null)
                {
                    report.Parameters["logoPath"].Values.Add(logo2);
                }
                // Account and CustVAT are taken from the view model's _customer and _custVATID
                // fields, not from the reprinted entity.
                ParameterValue acc = new ParameterValue()
                {
                    Value = _customer
                };
                if (report.Parameters["Account"] != null)
                {
                    report.Parameters["Account"].Values.Add(acc);
                }
                ParameterValue reportName = new ParameterValue();
                // This name comes from the "CN" prefix of the chosen document's number, not from the
                // total's sign used for Title above.
                if ((entity.DocNumber ?? string.Empty).StartsWith("CN"))
                    reportName.Value = "Credit Note";
                else
                    reportName.Value = "TAX INVOICE";
                if (report.Parameters["ReportName"] != null)
                {
                    report.Parameters["ReportName"].Values.Add(reportName);
                }
                // Passes the default option that tells the template whether to show customer stock
                // codes.
                ParameterValue IsCustStockCodes = new ParameterValue()
                {
                    Value = _defaultOptions.IsCustStockCodes
                };
                if (report.Parameters["IsCustStockCodes"] != null)
                {
                    report.Parameters["IsCustStockCodes"].Values.Add(IsCustStockCodes);
                }
                ParameterValue custVAT = new ParameterValue()
                {
                    Value = _custVATID
                };
                if (report.Parameters["CustVAT"] != null)
                {
                    report.Parameters["CustVAT"].Values.Add(custVAT);
                }
                // Extra parameters are set only for Zambian ESD templates. IsInvoiceType is true
                // when GrandTotal is zero or more.
                if (isesdZm)
                {
                    ParameterValue invType = new ParameterValue()
                    {
                        Value = GrandTotal >= 0
                    };
                    if (report.Parameters["IsInvoiceType"] != null)
                    {
                        report.Parameters["IsInvoiceType"].Values.Add(invType);
                    }
                    // The dictionary stays empty unless GrandTotal is negative. In that case the
                    // original EFD document numbers are fetched for Drawer and ReturnsInvoiceNo.
                    var infDetails = new Dictionary<string, string>();
                    if (GrandTotal < 0)
                    {
                        infDetails = ZambiaTaxHelper.GetOrigionalEFDDocumentNumbers
                            (Drawer, ReturnsInvoiceNo);
                    }

                    // Each of the three original-document values falls back to an empty string
                    // when its key is missing from infDetails.
                    ParameterValue OriginalInvoiceCode = new ParameterValue()
                    {
                        Value = infDetails.ContainsKey("OriginalInvoiceCode")
                            ? infDetails["OriginalInvoiceCode"]
                            : string.Empty
                    };
                    if (report.Parameters["OriginalInvoiceCode"] != null)
                    {
                        report.Parameters["OriginalInvoiceCode"].Values.Add(OriginalInvoiceCode);
                    }

                    ParameterValue OriginalInvoiceNumber = new ParameterValue()
                    {
                        Value = infDetails.ContainsKey("OriginalInvoiceNumber")
                            ? infDetails["OriginalInvoiceNumber"]
                            : string.Empty
                    };
                    if (report.Parameters["OriginalInvoiceNumber"] != null)
                    {
                        report.Parameters["OriginalInvoiceNumber"].Values.Add(OriginalInvoiceNumber);
                    }

                    ParameterValue OriginalLPO = new ParameterValue()
                    {
                        Value = infDetails.ContainsKey("OriginalLPO")
                            ? infDetails["OriginalLPO"]
                            : string.Empty
                    };
                    if (report.Parameters["OriginalLPO"] != null)
                    {
                        report.Parameters["OriginalLPO"].Values.Add(OriginalLPO);
                    }
                }
                // Any failure while assigning the printer name is replaced with an
                // InvalidPrinterException carrying the configured name.
                if (!string.IsNullOrEmpty(printerPath))
                {
                    try
                    {
                        report.Printer.PrinterName = printerPath;
                    }
                    catch (Exception)
                    {
                        throw new InvalidPrinterException(printerPath);
                    }
                }
                // UpdateInvoicePrint runs only after Print returns. A print that throws leaves the
                // invoice unmarked.
                PrintExtension.Print(report);
                _posDashboardDB.UpdateInvoicePrint(entity.DocNumber);
                // After the shared report field is cleared, the code waits for pending finalizers
                // and forces a garbage collection.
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

        /// <summary>
        /// Prints an EFT slip for the given amount: a merchant copy by default, or a customer copy
        /// when isCustomerCopy is true. There is no try/catch, so a missing company record or an
        /// InvalidPrinterException propagates to the awaiting caller.
        /// </summary>
        private async Task PrintMerchantCopy(decimal amount, bool isCustomerCopy = false)
        {
            string reportPath = string.Empty;
            string printerPath = String.Empty;
            var formsSets = new FormsSets();
            // Unlike the reprint routine, this awaits FetchPOSReportsPath before reading POSMR and
            // PrinterPOSMR.
            await formsSets.FetchPOSReportsPath(_transTypeForReportPathPOSMR);
            // Only the merchant copy honours the POSMR template override. The customer copy always
            // uses arEntEFTCustomerCopyPOS.rdlx from the Reports folder. The printer override
            // below applies to both copies.
            if (!isCustomerCopy)
            {
                if (!string.IsNullOrEmpty(formsSets.POSMR))
                {
                    reportPath = formsSets.POSMR;
                }
                else
                {
                    reportPath =
                        Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) +
                        "\\Reports\\arEntMerchantPOS.rdlx";
                }
            }
            else
            {
                reportPath =
                       Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) +
                       "\\Reports\\arEntEFTCustomerCopyPOS.rdlx";
            }
            if (!string.IsNullOrEmpty(formsSets.PrinterPOSMR))
            {
                printerPath = formsSets.PrinterPOSMR;
            }
            var pageReport = new PageReport(new FileInfo(reportPath));
            pageReport.ResourceLocator = new CustomSubreportLocator();
            report = new PageDocument(pageReport);
            string connectionstring = mSysVariables.PL_CurrentConnectionString;
            // The template's first data source is switched to the current connection string, in
            // the same way as for invoice reprints.
            report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = connectionstring;
            // Company data is fetched only to confirm it exists; none of its fields are placed on
            // the slip.
            if ((await _posDashboardDB.GetCompanyData()) == null)
            {
                throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
            }
            // For example, isCustomerCopy true gives "EFT Customer Copy", otherwise "EFT Merchant
            // Copy".
            string title = isCustomerCopy ? "EFT Customer Copy" : "EFT Merchant Copy";
            ParameterValue repttitle = new ParameterValue()
            {
                Value = title
            };
            if (report.Parameters["Title"] != null)
            {
                report.Parameters["Title"].Values.Add(repttitle);
            }
            ParameterValue coCurrency = new ParameterValue()
            {
                Value = SystemVariables.PL_HomeCurrencySymbol
            };
            if (report.Parameters["CoCurrency"] != null)
            {
                report.Parameters["CoCurrency"].Values.Add(coCurrency);
            }
            ParameterValue drawer = new ParameterValue()
            {
                Value = PL_POSDrawerName
            };
            if (report.Parameters["DrawerName"] != null)
            {
                report.Parameters["DrawerName"].Values.Add(drawer);
            }
            // The card transaction fields are set only when the split-payment view model holds an
            // EFT transaction. Without one the slip carries just the title, currency, drawer and
            // total.
            if (_splitPaymentsViewModel._eFTTransaction != null)
            {
                ParameterValue MerchantId = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportMerchantId
                };
                if (report.Parameters["MerchantId"] != null)
                {
                    report.Parameters["MerchantId"].Values.Add(MerchantId);
                }
                ParameterValue TerminalId = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportTerminalId
                };
                if (report.Parameters["TerminalId"] != null)
                {
                    report.Parameters["TerminalId"].Values.Add(TerminalId);
                }
                ParameterValue MerchantRef = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportMerchantRef
                };
                if (report.Parameters["MerchantRef"] != null)
                {
                    report.Parameters["MerchantRef"].Values.Add(MerchantRef);
                }
                ParameterValue Authorization = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportAuthorization
                };
                if (report.Parameters["Authorization"] != null)
                {
                    report.Parameters["Authorization"].Values.Add(Authorization);
                }
                ParameterValue CardNumber = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportCardNumber
                };
                if (report.Parameters["CardNumber"] != null)
                {
                    report.Parameters["CardNumber"].Values.Add(CardNumber);
                }
                ParameterValue UUID = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportUUID
                };
                if (report.Parameters["UUID"] != null)
                {
                    report.Parameters["UUID"].Values.Add(UUID);
                }
                ParameterValue POSEntryMode = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportPOSEntryMode
                };
                if (report.Parameters["POSEntryMode"] != null)
                {
                    report.Parameters["POSEntryMode"].Values.Add(POSEntryMode);
                }
                // Joins the two status parts with " - ". For example, parts "A" and "B" give "A -
                // B". Null parts become empty text in the concatenation.
                ParameterValue StatusStr = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportStatusFirst + " - " + _splitPaymentsViewModel._eFTTransaction.ReportStatusSecond
                };
                if (report.Parameters["Status"] != null)
                {
                    report.Parameters["Status"].Values.Add(StatusStr);
                }
                ParameterValue PinStatement = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportPinStatement
                };
                if (report.Parameters["PinStatement"] != null)
                {
                    report.Parameters["PinStatement"].Values.Add(PinStatement);
                }
                ParameterValue EMVAPPLabel = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportEMVAPPLabel
                };
                if (report.Parameters["EMVAPPLabel"] != null)
                {
                    report.Parameters["EMVAPPLabel"].Values.Add(EMVAPPLabel);
                }
                ParameterValue EMVAID = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportEMVAID
                };
                if (report.Parameters["EMVAID"] != null)
                {
                    report.Parameters["EMVAID"].Values.Add(EMVAID);
                }
                ParameterValue EMVTVR = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportEMVTVR
                };
                if (report.Parameters["EMVTVR"] != null)
                {
                    report.Parameters["EMVTVR"].Values.Add(EMVTVR);
                }
                ParameterValue EMVTSI = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportEMVTSI
                };
                if (report.Parameters["EMVTSI"] != null)
                {
                    report.Parameters["EMVTSI"].Values.Add(EMVTSI);
                }
                ParameterValue EMVTC = new ParameterValue()
                {
                    Value = _splitPaymentsViewModel._eFTTransaction.ReportEMVTC
                };
                if (report.Parameters["EMVTC"] != null)
                {
                    report.Parameters["EMVTC"].Values.Add(EMVTC);
                }
            }
            // The total printed is the amount argument, not a value read from the transaction.
            ParameterValue total = new ParameterValue()
            {
                Value = amount
            };
            if (report.Parameters["Total"] != null)
            {
                report.Parameters["Total"].Values.Add(total);
            }
            // As in the reprint routine, a failure while setting the printer name surfaces as
            // InvalidPrinterException.
            if (!string.IsNullOrEmpty(printerPath))
            {
                try
                {
                    report.Printer.PrinterName = printerPath;
                }
                catch (Exception)
                {
                    throw new InvalidPrinterException(printerPath);
                }
            }
            // The report field is cleared after printing, then finalizers are awaited and a
            // collection is forced.
            PrintExtension.Print(report);
            if (report != null)
            {
                report = null;
            }
            GC.WaitForPendingFinalizers();
            GC.Collect();
        }

        /// <summary>
        /// Prints a sales order, quote or lay-by, then keeps offering a re-print through
        /// EventOpenPOSSalesPrint until the dialog returns false or no handler is attached. Each
        /// confirmation leads to one more recursive call, so the loop is bounded only by the
        /// operator. Errors from Print or from a recursive call are caught and shown in an error
        /// dialog.
        /// </summary>
        private async Task PrintSalesOrderAndQuote(bool isSO,bool isLB, bool isReprint = false,bool isPrintOptionPrint=false, string connectionString="")
        {
            try
            {
                // isLB overrides isSO. For example, isSO false with isLB true gives "LAY-BY", and
                // isSO false with isLB false gives "SALES QUOTE".
                string ReportTitle = "SALES ORDER";
                if (!isSO)
                {
                    ReportTitle = "SALES QUOTE";
                }
                if (isLB)
                {
                    ReportTitle = "LAY-BY";
                }
                // With auto-print on, each call prints first and then labels the button
                // "Re-Print". The recursive call after a confirmation therefore prints again at
                // its top.
                if (PL_POSAutoPrint)
                {
                    await Print(ReportTitle, isLB,isSO,connectionString);
                    isReprint = true;
                }
                string BtnText = "Re-Print";
                if (!isReprint)
                {
                    BtnText = "Print";
                }
                // In the normal path the dialog decides. When it is confirmed, the single-copy
                // option is set, a print happens here only if auto-print is off, and the method
                // recurses with isReprint true so the next prompt reads "Re-Print".
                if (!isPrintOptionPrint)
                {
                    if (EventOpenPOSSalesPrint != null && EventOpenPOSSalesPrint(BtnText))
                    {
                        PrintOptionType = PrintOption.SingleCopy;
                        if (!PL_POSAutoPrint)
                        {
                            await Print(ReportTitle, isLB, isSO,connectionString);
                        }
                        await PrintSalesOrderAndQuote(isSO, isLB, true,false,connectionString);
                    }
                }
                else
                {
                    // When isPrintOptionPrint is true, the document is printed without asking. The
                    // method then recurses with isPrintOptionPrint false, which falls into the
                    // dialog loop above.
                    await Print(ReportTitle, isLB, isSO,connectionString);
                    await PrintSalesOrderAndQuote(isSO, isLB, true,false, connectionString);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }
        #endregion
    }
}
