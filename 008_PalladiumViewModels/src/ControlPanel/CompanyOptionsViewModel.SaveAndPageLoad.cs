/*
 * Saves and loads the company options screen. SaveCompanyOptions calls SaveSettings, which checks
 * the option entities one rule at a time and throws InvalidUserOperationException at the first
 * rule broken. If every check passes, SaveSettings writes each option group through
 * _companyOptionsdb, mostly by deleting the old rows and adding the current ones. Only after
 * SaveSettings returns true are the new values copied into the SystemVariables and mSysVariables
 * globals, existing customer and vendor data may be encrypted, and the dialog closes with OK.
 * PageLoad and the Get...Count methods turn the loaded entity and counts of existing records into
 * view state that enables or disables controls, and the two checked-changed handlers blank an
 * integration's credential fields when it is switched off.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Inventory;
using System;
using System.Collections.ObjectModel;
using System.IO.Ports;
using System.Linq;
using System.Net.NetworkInformation;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;
using DialogResult = System.Windows.Forms.DialogResult;
using MessageBox = System.Windows.MessageBox;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class CompanyOptionsViewModel : BaseViewModel
    {
        /// <summary>
        /// SaveSettings either returns true or throws, so a validation failure skips every global
        /// assignment below and leaves the window open. The running session keeps its old settings,
        /// and the outer catch shows the message as an error dialog.
        /// </summary>
        public async void SaveCompanyOptions()
        {
            try
            {
                if (await SaveSettings() == true)
                {
                    // GLMode and SpellMode are held as numbers on the entity and cast to the enum
                    // types that mSysVariables stores.
                    mSysVariables.PL_JournalConsolidation = (mEnums.PL_LedgerConsolidationMode)CoOptEntity.GLMode;
                    SystemVariables.PL_SMSDisabled = SMSControlEntity.InverseDisableSMS;
                    SystemVariables.PL_POSDisabled = POSOptEntity.InverseDisablePOS;
                    SystemVariables.PL_POSAIBC = POSOptEntity.POSAIBC;
                    SystemVariables.PL_PosPricelist = POSOptEntity.PosPricelist;
                    SystemVariables.PL_UsePosPricelist = POSOptEntity.UsePosPricelist;
                    SystemVariables.PL_InvSortDescription = CoOptEntity.SortInvDesc;
                    mSysVariables.PL_CurrentSpellCheckDictionary = (mEnums.PL_SpellCheckMode)CoOptEntity.SpellMode;
                    SystemVariables.PL_AutoApplyCreditNotes = Convert.ToBoolean(CoOptEntity.AutoApplyCreditNotes);
                    SystemVariables.PL_CreditRequestActive = CoOptEntity.CreditRequestActive;
                    SystemVariables.PL_ItemNumConvention = CoOptEntity.ItemNumConvActive;
                    SystemVariables.PL_CompoundedInterest = CoOptEntity.ARCompoundedInt;
                    SystemVariables.PL_ARCreateReturn = CoOptEntity.ARCreateReturn;
                    SystemVariables.PL_APCreateReturn = CoOptEntity.APCreateReturn;
                    // Only one of the two stored timeouts becomes active, chosen by VPN mode.
                    // Editing ReportTimeoutVPN therefore has no effect on this session when VPN
                    // mode is off, and editing ReportTimeout has none when it is on.
                    if (mSysVariables.PL_VPNModeOn)
                    {
                        SystemVariables.PL_ReportTimeout = CoOptEntity.ReportTimeoutVPN;
                    }
                    else
                    {
                        SystemVariables.PL_ReportTimeout = CoOptEntity.ReportTimeout;
                    }
                    SystemVariables.PL_StateProvMandatory = CoOptsNEntity.StateProvMandatory;
                    SystemVariables.PL_CityProvMandatory = CoOptsNEntity.CityProvMandatory;
                    SystemVariables.PL_PostalMandatory = CoOptsNEntity.PostalMandatory;
                    SystemVariables.PL_BusinessNoMandatory = CoOptsNEntity.BusinessNoMandatory;
                    SystemVariables.PL_DAFromSO = CoOptEntity.ARDelAdvSO;
                    SystemVariables.PL_LaybyFromSO = CoOptEntity.ARLaybySO;
                    SystemVariables.PL_LaybyPricelist = CoOptEntity.ARLaybyPricelist;
                    SystemVariables.PL_NonIntegratedStock = CoOptEntity.NonIntegrated;
                    SystemVariables.PL_ManStandardCost = CoOptEntity.ManStandardCost;
                    SystemVariables.PL_NameDepMethod1 = CoOptsNEntity.DepreciationMethod1;
                    SystemVariables.PL_NameDepMethod2 = CoOptsNEntity.DepreciationMethod2;
                    SystemVariables.PL_NameDepMethod3 = CoOptsNEntity.DepreciationMethod3;
                    SystemVariables.PL_NameDepMethod4 = CoOptsNEntity.DepreciationMethod4;
                    SystemVariables.PL_NameDepMethod5 = CoOptsNEntity.DepreciationMethod5;
                    SystemVariables.PL_NameCustomer = CoOptsNEntity.Customers;
                    SystemVariables.PL_NameVendors = CoOptsNEntity.Vendors;
                    // An empty country selection keeps the previous telephone code in the global.
                    // SaveSettings, however, has already stored an empty code in the SMS options
                    // row.
                    if (!string.IsNullOrEmpty(SelectedCountryCode))
                    {
                        SystemVariables.PL_SMSTelCode = SelectedCountryCode;
                    }
                    SystemVariables.PL_VoucherIntegrationDisabled = CoOptEntity.InvserseDisableAirtime;
                    SystemVariables.PL_BinAllow = CoOptEntity.IsAllowBin;
                    SystemVariables.PL_IsCustAttchEmailPassword = CoOptEntity.IsCustAttchEmailPassword;
                    SystemVariables.PL_IsVendAttchEmailPassword = CoOptEntity.IsVendAttchEmailPassword;
                    SystemVariables.PL_IsCreditNoteApprovalsActivated = CoOptEntity.IsCreditNoteApprovalsActivated;
                    SystemVariables.PL_IsZeroWorkshopItemInvoiced = CoOptEntity.IsZeroWorkshopItemInvoiced;
                    SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated = CoOptEntity.IsGeneralLedgerJournalApprovalsActivated;
                    SystemVariables.PL_WHOverPicking = CoOptEntity.WHOverPicking;

                    // Runs after every global above has been assigned in this method.
                    SetCommonVariables.SetVariablesValue();
                    // Encryption has its own catch, so an error here is shown but does not stop
                    // the window from closing. The settings were already written by SaveSettings.
                    try
                    {
                        if (CoOptEntity.IsCustAttchEmailPassword || CoOptEntity.IsVendAttchEmailPassword)
                        {
                            // Runs on every save while either attachment password option is on,
                            // not only when one is first switched on. Its progress events are
                            // relayed through this view model's own events.
                            var win = new EncryptExistingData();
                            win.EvenOpentProgressStatus += EncryptExistingData_EvenOpentProgressStatus;
                            win.EventUpdateProgressStatus += EncryptExistingData_EventUpdateProgressStatus;
                            win.EncryptCustomerVendor();
                        }
                    }
                    catch (System.Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex, false);
                    }
                    // Set before CloseCompanyOptions so the OK result is already in place when the
                    // window closes.
                    _dialogResult = DialogResult.OK;
                    CloseCompanyOptions(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Passes the progress text from EncryptExistingData on to this view model's subscribers.
        /// Nothing is raised when no subscriber is attached.
        /// </summary>
        private void EncryptExistingData_EventUpdateProgressStatus(string i)
        {
            EventUpdateProgressStatus?.Invoke(i);
        }
        /// <summary>
        /// Passes the open-progress signal on in the same way, and is likewise skipped when nobody
        /// has subscribed.
        /// </summary>
        private void EncryptExistingData_EvenOpentProgressStatus()
        {
            EvenOpentProgressStatus?.Invoke();
        }
        /// <summary>
        /// Checks run in a fixed order and stop at the first broken rule, so nothing is written
        /// unless every check passes. Some checks change the entity while validating (the
        /// depreciation revert, the ESD country), and those changes stay on the entity even if a
        /// later check throws. The method returns true only after every write has finished; any
        /// exception goes back to SaveCompanyOptions.
        /// </summary>
        public async Task<bool> SaveSettings()
        {
            try
            {
                // Each set of three aging periods must strictly increase. For example, 30, 60, 90
                // passes, while 30, 30, 90 fails the first check. Receivables follow the same rule
                // below.
                if (CoOptEntity.PayPeriod1 >= CoOptEntity.PayPeriod2)
                { throw new InvalidUserOperationException("Period 1 Payables cannot be greater than or equal to Period 2."); }
                if (CoOptEntity.PayPeriod2 >= CoOptEntity.PayPeriod3)
                { throw new InvalidUserOperationException("Period 2 Payables cannot be greater than or equal to Period 3."); }
                if (CoOptEntity.RecPeriod1 >= CoOptEntity.RecPeriod2)
                { throw new InvalidUserOperationException("Period 1 Receivables cannot be greater than or equal to Period 2."); }
                if (CoOptEntity.RecPeriod2 >= CoOptEntity.RecPeriod3)
                { throw new InvalidUserOperationException("Period 2 Receivables cannot be greater than or equal to Period 3."); }


                // Null and whitespace-only values both count as blank. The null tests come first
                // in the condition, so Trim is never called on a null user or password.
                if (SMSControlEntity.InverseDisableSMS)
                {
                    if (SMSControlEntity.SMSUser == null || SMSControlEntity.SMSPwd == null || SMSControlEntity.SMSUser.Trim().Length == 0 || SMSControlEntity.SMSPwd.Trim().Length == 0)
                    {
                        throw new InvalidUserOperationException("SMS User Account and Password can't be blank when enabled.");
                    }
                }
                // A sender is required only when SMS is enabled and the provider behind
                // IsProviderPalNewChecked is chosen. The other providers may save without one.
                if (SMSControlEntity.InverseDisableSMS && SMSControlEntity.IsProviderPalNewChecked)
                {
                    if (string.IsNullOrWhiteSpace(SMSControlEntity.Sender))
                    {
                        throw new InvalidUserOperationException("SMS Sender cannot be blank when Palladium New is selected as Provider.");
                    }
                }
                if (POSOptEntity.InverseDisablePOS)
                {
                    // ProcessingMode 0 and 2 require a cash sale customer. At save time, the same
                    // two values decide whether CustName is kept.
                    if (POSOptEntity.ProcessingMode == 0 || POSOptEntity.ProcessingMode == 2)
                    {
                        if (string.IsNullOrEmpty(POSOptEntity.CustName) || (POSOptEntity.CustName.Trim().Length == 0))
                        {
                            throw new InvalidUserOperationException("POS Cash Sales mode is enabled but no cash sale " + SystemVariables.PL_NameCustomer + " was selected.");
                        }
                    }
                }
                // Whitespace alone counts as no pricelist, because the trimmed value is tested as
                // well.
                if (POSOptEntity.UsePosPricelist)
                {
                    if (string.IsNullOrEmpty(POSOptEntity.PosPricelist) || string.IsNullOrEmpty(POSOptEntity.PosPricelist.Trim()))
                    {
                        throw new InvalidUserOperationException("Please Select a Default POS Pricelist.");
                    }
                }
                // Checked only when both the warning and the requirement are active. Equal values
                // are allowed: a warning of 500 with a requirement of 500 passes, while 600 with
                // 500 fails.
                if (POSOptEntity.IsDropWarn)
                {
                    if (POSOptEntity.IsDropReq)
                    {
                        if (POSOptEntity.DropWarn > POSOptEntity.DropReq)
                        {
                            throw new InvalidUserOperationException("POS drop warning value cannot be greater than required value.");
                        }
                    }
                }
                // Each auto SMS message is required only for the document type whose auto SMS flag
                // is set.
                if (CoOptEntity.IsAutoSMSQu)
                {
                    if (CoOptEntity.AutoSMSQu.Trim().Length == 0)
                    {
                        throw new InvalidUserOperationException("Auto SMS is set but no message for Quotes.");
                    }
                }
                if (CoOptEntity.IsAutoSMSSO)
                {
                    if (CoOptEntity.AutoSMSSO.Trim().Length == 0)
                    {
                        throw new InvalidUserOperationException("Auto SMS is set but no message for Sales Orders.");
                    }
                }
                if (CoOptEntity.IsAutoSMSInv)
                {
                    if (CoOptEntity.AutoSMSInv.Trim().Length == 0)
                    {
                        throw new InvalidUserOperationException("Auto SMS is set but no message for Invoices.");
                    }
                }
                // Sender address, server and, with SMTPAuth, the login are required only when
                // neither SendOutlook nor IsOAuthEnable is set.
                if (CoOptEntity.SendOutlook == false && CoOptEntity.IsOAuthEnable == false)
                {
                    if (string.IsNullOrWhiteSpace(CoOptEntity.EmailFrom) || string.IsNullOrWhiteSpace(CoOptEntity.SMTP.Trim()))
                    {
                        throw new InvalidUserOperationException("Please enter from email address and server for direct email options.");
                    }
                    if (CoOptEntity.SMTPAuth)
                    {
                        if (string.IsNullOrWhiteSpace(CoOptEntity.SMTPUser) || string.IsNullOrWhiteSpace(CoOptEntity.SMTPPwd))
                        {
                            throw new InvalidUserOperationException("Please enter username and password for sending mail server.");
                        }
                    }
                }
                // With ERP integration on, at least one of the receivables and POS targets must be
                // ticked and a system chosen. URL, account number and password are required only
                // for one specific ERPSystem value.
                if (POSOptEntity.ActivateERPIntegration)
                {
                    if (POSOptEntity.ERPAR == false && POSOptEntity.ERPPOS == false)
                    {
                        throw new InvalidUserOperationException("Please select one option from Accounts Receivable or POS.");
                    }
                    if (POSOptEntity.ERPSystem.Trim().Length == 0)
                    {
                        throw new InvalidUserOperationException("Please select ERP system.");
                    }
                    if (POSOptEntity.ERPSystem == "Acumatica")
                    {
                        if (POSOptEntity.ERPURL.Trim().Length == 0)
                        {
                            throw new InvalidUserOperationException("Please enter URL for ERP Integration.");
                        }
                        if (POSOptEntity.ERPUser.Trim().Length == 0)
                        {
                            throw new InvalidUserOperationException("Please enter Account No for ERP Integration.");
                        }
                        if (POSOptEntity.ERPPassword.Trim().Length == 0)
                        {
                            throw new InvalidUserOperationException("Please enter Password for ERP Integration.");
                        }
                    }
                }
                // For each field, the start position must be strictly below the end position. The
                // barcode range is always checked, the quantity range only for EmbType 0 or 2, and
                // the price range only for EmbType 1 or 2. For example, EmbType 1 with quantity
                // positions 5 and 5 passes.
                if (POSOptEntity.EmbeddedEnabled)
                {
                    if (POSOptEntity.EmbFlag.Trim().Length == 0)
                    {
                        throw new InvalidUserOperationException("POS Embedded Barcode – Flag cannot be blank.");
                    }
                    if (POSOptEntity.EmbBarSt >= POSOptEntity.EmbBarEnd)
                    {
                        throw new InvalidUserOperationException("POS Embedded Barcode – Barcode start position cannot be equal to or greater than ending position.");
                    }
                    if (POSOptEntity.EmbQtySt >= POSOptEntity.EmbQtyEnd)
                    {
                        if (POSOptEntity.EmbType == 0 || POSOptEntity.EmbType == 2)
                        {
                            throw new InvalidUserOperationException("POS Embedded Barcode – Quantity start position cannot be equal to or greater than ending position.");
                        }
                    }
                    if (POSOptEntity.EmbPriceSt >= POSOptEntity.EmbPriceEnd)
                    {
                        if (POSOptEntity.EmbType == 1 || POSOptEntity.EmbType == 2)
                        {
                            throw new InvalidUserOperationException("POS Embedded Barcode – Price start position cannot be equal to or greater than ending position.");
                        }
                    }
                }
                // Any non-zero convention needs both segment types and positive counts. Convention
                // 1 also limits the two counts together to 20: 12 plus 8 passes, but 12 plus 9
                // fails. Convention 2 has no such cap here; PageLoad limits its second segment to
                // 4.
                if (CoOptEntity.PayCodeConvention != 0)
                {
                    if (CoOptEntity.PayCodeConSeg1CharType.Trim().Length == 0 || CoOptEntity.PayCodeConSeg1CharCount <= 0 || CoOptEntity.PayCodeConSeg2CharType.Trim().Length == 0 || CoOptEntity.PayCodeConSeg2CharCount <= 0)
                    {
                        throw new InvalidUserOperationException(SystemVariables.PL_NameVendors + " Account Number Coding Convention - Please Complete Convention Values.");
                    }
                }
                if (CoOptEntity.PayCodeConvention == 1)
                {
                    if (CoOptEntity.PayCodeConSeg1CharCount + CoOptEntity.PayCodeConSeg2CharCount > 20)
                    {
                        throw new InvalidUserOperationException(SystemVariables.PL_NameVendors + " Account Number Coding Convention - Number Of Characters Cannot Exceed 20.");
                    }
                }
                // Customer account numbers follow the same two rules, with their messages using
                // the customer label.
                if (CoOptEntity.RecCodeConvention != 0)
                {
                    if (CoOptEntity.RecCodeConSeg1CharType.Trim().Length == 0 || CoOptEntity.RecCodeConSeg1CharCount <= 0 || CoOptEntity.RecCodeConSeg2CharType.Trim().Length == 0 || CoOptEntity.RecCodeConSeg2CharCount <= 0)
                    {
                        throw new InvalidUserOperationException(SystemVariables.PL_NameCustomer + " Account Number Coding Convention - Please Complete Convention Values.");
                    }
                }
                if (CoOptEntity.RecCodeConvention == 1)
                {
                    if (CoOptEntity.RecCodeConSeg1CharCount + CoOptEntity.RecCodeConSeg2CharCount > 20)
                    {
                        throw new InvalidUserOperationException(SystemVariables.PL_NameCustomer + " Account Number Coding Convention - Number Of Characters Cannot Exceed 20.");
                    }
                }
                // Besides the four non-blank connection fields, _isEasyRosterDBAuthenticate must
                // be true, so the connection has to be authenticated before this option can be
                // saved.
                if (CoOptEntity.ERDatabaseUpdate)
                {
                    if (CoOptEntity.ERServerName.Trim() == "")
                    {
                        throw new InvalidUserOperationException("Server Name cannot be blank when UpdateEmployees from Easy Roster selected.");
                    }
                    if (CoOptEntity.ERDatabase.Trim() == "")
                    {
                        throw new InvalidUserOperationException("Database Name cannot be blank when UpdateEmployees from Easy Roster selected.");
                    }
                    if (CoOptEntity.ERUsername.Trim() == "")
                    {
                        throw new InvalidUserOperationException("Username cannot be blank when UpdateEmployees from Easy Roster selected.");
                    }
                    if (CoOptEntity.ERPassword.Trim() == "")
                    {
                        throw new InvalidUserOperationException("Password cannot be blank when UpdateEmployees from Easy Roster selected.");
                    }
                    if (!_isEasyRosterDBAuthenticate)
                    {
                        throw new InvalidUserOperationException("Please authenticate EasyRoster's database connection.");
                    }
                }

                if (CoOptEntity.IsMobileUserDashandTrackingActive && !string.IsNullOrEmpty(CoOptEntity.MobileUserDashandTrackingURL) && !Uri.IsWellFormedUriString(CoOptEntity.MobileUserDashandTrackingURL.Trim(), UriKind.Absolute))
                {
                    throw new InvalidUserOperationException("URL is invalid.");
                }
                if (CoOptEntity.IsMobileUserDashandTrackingActive)
                {
                    if (!string.IsNullOrWhiteSpace(CoOptEntity.MobileUserDashandTrackingURL))
                    {
                        if (CoOptEntity.MobileUserDashandTrackingURL.StartsWith("https://", StringComparison.OrdinalIgnoreCase) == false)
                        {
                            throw new InvalidUserOperationException("Only URL’s with HTTPS will be Accepted");
                        }
                    }
                }
                // ValidationforPromptek, ValidateVectaIntegration and ValidateOAuth are all called
                // before the first write, so any exception they raise also stops the save.
                ValidationforPromptek();
                bool updateAssets = false;

                // DepreciationCalculationMethod holds the value captured in PageLoad, so this
                // fires only on a change from 2 (Daily) to 1 (Monthly). Declining the prompt puts
                // the entity back to 2, and the save continues with the old method. If a later
                // check throws after a Yes, the answer is lost and the prompt appears again on the
                // next save.
                if (DepreciationCalculationMethod == 2 && CoOptEntity.DepreciationCalculationMethod == 1)
                {
                    if (MessageBox.Show("Changing depreciation method from Daily to Monthly will change all assets Depreciate From date as first date of month." + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                    {
                        // The assets are rewritten only after all validation passes and the
                        // options row is saved.
                        updateAssets = true;
                    }
                    else
                    {
                        CoOptEntity.DepreciationCalculationMethod = 2;
                    }
                }
                // The view's ESD flag is copied into the entity. When the flag is off, the country
                // is cleared to null so that no country is stored without the integration.
                CoOptEntity.IsESDEnabled = IsESDEnabled;
                if (CoOptEntity.IsESDEnabled)
                {
                    if (string.IsNullOrEmpty(SelectedESDCountry))
                    {
                        throw new InvalidUserOperationException("Country cannot be blank for ESD Tax Integration.");
                    }
                    CoOptEntity.ESDCountry = SelectedESDCountry;
                }
                else
                {
                    CoOptEntity.ESDCountry = null;
                }

                // IsCapexBudgetForDept decides which budget must be set: 0 requires the financial
                // budget and 1 the departmental one. Any other value requires neither.
                if (CoOptEntity.TrackBudgetsonPurchaseRequisitions)
                {

                    if (CoOptEntity.IsCapexBudgetForDept == 0 && string.IsNullOrEmpty(CoOptEntity.CapexBudget))
                    {
                        throw new InvalidUserOperationException("Financial Budget cannot be blank when Track Budgets on Purchase Requisitions is Selected.");
                    }
                    else if (CoOptEntity.IsCapexBudgetForDept == 1 && string.IsNullOrEmpty(CoOptEntity.CapexDeptBudget))
                    {
                        throw new InvalidUserOperationException("Departmental Budget cannot be blank when Track Budgets on Purchase Requisitions is Selected.");
                    }
                }
                ValidateVectaIntegration();
                ValidateOAuth();

                // The company options row is written first, and the asset update approved above
                // runs only after it.
                await _companyOptionsdb.AddCompanyOptions(CoOptEntity);
                if (updateAssets)
                {
                    await _companyOptionsdb.UpdateAssets();
                }

                // The checkbox-facing inverse flag is turned back into the stored DisableSMS value
                // before the row is written.
                SMSControlEntity.DisableSMS = !SMSControlEntity.InverseDisableSMS;

                // Each radio button maps to a stored provider name, and None maps to an empty
                // string. If no button is checked, Provider keeps whatever value it already had.
                if (SMSControlEntity.IsProviderPalNewChecked)
                {
                    SMSControlEntity.Provider = "Infobip";
                }
                else if (SMSControlEntity.IsProviderPalOldChecked)
                {
                    SMSControlEntity.Provider = "SMSPortal";
                }
                else if (SMSControlEntity.IsProviderNoneChecked)
                {
                    SMSControlEntity.Provider = "";
                }

                if (!string.IsNullOrEmpty(SelectedCountryCode))
                {
                    SMSControlEntity.CountryTelCode = SelectedCountryCode;
                }
                else
                {
                    SMSControlEntity.CountryTelCode = string.Empty;
                }

                // A null sender is stored as an empty string.
                if (string.IsNullOrEmpty(SMSControlEntity.Sender))
                {
                    SMSControlEntity.Sender = string.Empty;
                }

                // SMS options are replaced, not updated. The old row is deleted, and a new one is
                // added only when a user name is present, so saving with an empty user name leaves
                // no SMS row at all.
                await _companyOptionsdb.DeleteSMSOptions();

                if (SMSControlEntity != null && !string.IsNullOrEmpty(SMSControlEntity.SMSUser))
                {
                    await _companyOptionsdb.AddSMSOptions(SMSControlEntity);
                }

                // LastIDEntity is written on every save without a delete first, unlike the option
                // tables around it.
                await _companyOptionsdb.AddLastIDs(LastIDEntity);

                // Optional fields are replaced the same way. A null OptFieldsEntity leaves the
                // table empty after the delete.
                await _companyOptionsdb.DeleteOptFields();

                if (OptFieldsEntity != null)
                {
                    await _companyOptionsdb.AddOptFields(OptFieldsEntity);
                }

                POSOptEntity.DisablePOS = !POSOptEntity.InverseDisablePOS;

                // The dropdown index is mapped to a rounding step with decimal(lo, mid, hi,
                // isNegative, scale), whose value is lo divided by 10 to the power of scale. Index
                // 0 gives 0.05, 1 gives 0.1, 2 gives 0.2, 3 gives 0.25, 4 gives 0.5 and 5 gives 1.
                // Any other index, or rounding switched off, stores 0.
                if (POSOptEntity.IsDCRounding)
                {
                    if (DCRoundingSelectedIndex == 0)
                    {
                        POSOptEntity.DCRounding = new decimal(5, 0, 0, false, 2);
                    }
                    else if (DCRoundingSelectedIndex == 1)
                    {
                        POSOptEntity.DCRounding = new decimal(1, 0, 0, false, 1);
                    }
                    else if (DCRoundingSelectedIndex == 2)
                    {
                        POSOptEntity.DCRounding = new decimal(2, 0, 0, false, 1);
                    }
                    else if (DCRoundingSelectedIndex == 3)
                    {
                        POSOptEntity.DCRounding = new decimal(25, 0, 0, false, 2);
                    }
                    else if (DCRoundingSelectedIndex == 4)
                    {
                        POSOptEntity.DCRounding = new decimal(5, 0, 0, false, 1);
                    }
                    else if (DCRoundingSelectedIndex == 5)
                    {
                        POSOptEntity.DCRounding = 1;
                    }
                    else
                    {
                        POSOptEntity.DCRounding = 0;
                    }
                }
                else
                {
                    POSOptEntity.DCRounding = 0;
                }

                // With ERP integration off, every ERP field including the sync interval is reset,
                // so no connection details are stored for it.
                if (!POSOptEntity.ActivateERPIntegration)
                {
                    POSOptEntity.ERPAR = false;
                    POSOptEntity.ERPPOS = false;
                    POSOptEntity.ERPSystem = "";
                    POSOptEntity.ERPURL = "";
                    POSOptEntity.ERPUser = "";
                    POSOptEntity.ERPPassword = "";
                    POSOptEntity.NumberOfHoursFromLastSynch = 0;
                }
                // CustName survives only when ProcessingMode is 0 or 2 and POS is enabled. Every
                // other combination stores null.
                if (POSOptEntity.ProcessingMode == 0 || POSOptEntity.ProcessingMode == 2)
                {
                }
                else
                {
                    POSOptEntity.CustName = null;
                }
                if (POSOptEntity.InverseDisablePOS == false)
                {
                    POSOptEntity.CustName = null;
                }

                // A null pricelist is stored as an empty string.
                if (POSOptEntity.PosPricelist == null)
                {
                    POSOptEntity.PosPricelist = "";
                }

                // POS options, deposit slip lines and the CoOptN row are each replaced by deleting
                // all existing rows and then adding the current ones.
                await _companyOptionsdb.DeletePOSOpts();
                await _companyOptionsdb.AddPOSOpts(POSOptEntity);

                await _companyOptionsdb.DeleteDepositSlipsD();
                foreach (DepositSlipsDEntity item in DepositSlipsDEntityEntities)
                {
                    await _companyOptionsdb.AddDepositSlipsD(item);
                }

                await _companyOptionsdb.DeleteCoOptN();
                await _companyOptionsdb.AddCoOptN(CoOptsNEntity);
                // PL_NameCheque is read before SaveCompanyOptions assigns any globals, so it still
                // holds its value from before this save and is passed alongside the new
                // CoOptsNEntity.Cheque. The tender type description adds " Payment" to the new
                // label; for example, "Check" becomes "Check Payment".
                await _companyOptionsdb.UpdateUsersSets(CoOptsNEntity.Cheque, SystemVariables.PL_NameCheque);
                await _companyOptionsdb.UpdateTenderTypes(CoOptsNEntity.Cheque, CoOptsNEntity.Cheque + " Payment", SystemVariables.PL_NameCheque);

                // All line field rows are deleted once, and then the AP, AR, Proj and WA
                // collections are added in that order.
                await _companyOptionsdb.DeleteOptionLineFields();
                foreach (OptLineFieldEntity item in APOptLineFieldEntities)
                {
                    await _companyOptionsdb.AddOptionLineFields(item);
                }
                foreach (OptLineFieldEntity item in AROptLineFieldEntities)
                {
                    await _companyOptionsdb.AddOptionLineFields(item);
                }
                foreach (OptLineFieldEntity item in ProjOptLineFieldEntities)
                {
                    await _companyOptionsdb.AddOptionLineFields(item);
                }
                foreach (OptLineFieldEntity item in WAOptLineFieldEntities)
                {
                    await _companyOptionsdb.AddOptionLineFields(item);
                }

                foreach (OptLineFieldListEntity item in AllOptLineFieldListEntities)
                {
                    await _companyOptionsdb.AddOptionLineFieldList(item);
                }
                // Naming convention data and bin bag sizes are sent only when their collections
                // hold items. For an empty or null collection, this save makes no call at all.
                if (AccountNamingConvensionData != null && AccountNamingConvensionData.Count > 0)
                {
                    await _companyOptionsdb.AddAccountNamingConvensionData(AccountNamingConvensionData.ToList());
                }
                if (BinBagEntities != null && BinBagEntities.Count > 0)
                {
                    await _companyOptionsdb.BinBagSizeInsertUpdate(BinBagEntities.ToList());
                }
                if (CRMNotificationEnt != null)
                {
                    await _companyOptionsdb.GetAllCRMNotificationFieldUpdate(CRMNotificationEnt);
                }
                // Only descriptions for which CheckIsHasData returns true are saved. Before
                // saving, each description's dropdown list is rebuilt from the
                // ItemDescriptionDropdownEntities entries whose LabelValue equals its Description.
                foreach (var data in ItemDescriptionEntities)
                {
                    if (CheckIsHasData(data) == true)
                    {
                        data.ItemDescriptionDropdownEntities = new ObservableCollection<InvItemDescriptionEntity>((from x in ItemDescriptionDropdownEntities
                                                                                                                   where x.LabelValue == data.Description
                                                                                                                   select x).ToList());
                        await _companyOptionsdb.AddItemDescription(data);
                    }
                }
                // Reached only when every check and every write above has completed without
                // throwing.
                return true;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Builds view state from the loaded CoOptEntity. The depreciation method captured here is
        /// the old value that SaveSettings compares against before it asks about converting assets.
        /// </summary>
        public async void PageLoad()
        {
            IsNegativeInventoryPresent = false;
            IsNegativeInvRadioEnabled = CoOptEntity.NegInv;
            DepreciationCalculationMethod = CoOptEntity.DepreciationCalculationMethod;
            // If negative inventory is allowed and at least one negative record exists, the option
            // is locked: its radio button is disabled and IsNegativeInventoryPresent is set.
            if (CoOptEntity.NegInv)
            {
                int x = await _companyOptionsdb.GetNegativeInventoryCount();
                if (x > 0)
                {
                    IsNegInventory = false;
                    IsNegativeInventoryPresent = true;
                    IsNegativeInvRadioEnabled = false;
                }
            }
            // Sets the maximum character count for segment two: 999 for conventions 0 and 1, and 4
            // for convention 2. Convention 2 also forces segment one to type A and segment two to
            // type N. Any other convention value leaves the maximum as it was.
            if (CoOptEntity.RecCodeConvention == 0)
            {
                CodeConSeg2CharCountMaximun = 999;
            }
            else if (CoOptEntity.RecCodeConvention == 2)
            {
                CodeConSeg2CharCountMaximun = 4;
                CoOptEntity.RecCodeConSeg1CharType = "A";
                CoOptEntity.RecCodeConSeg2CharType = "N";
            }
            else if (CoOptEntity.RecCodeConvention == 1)
            {
                CodeConSeg2CharCountMaximun = 999;
            }
            // Vendor account numbers get the same setup, stored in their own maximum.
            if (CoOptEntity.PayCodeConvention == 0)
            {
                PCodeConSeg2CharCountMaximun = 999;
            }
            else if (CoOptEntity.PayCodeConvention == 2)
            {
                PCodeConSeg2CharCountMaximun = 4;
                CoOptEntity.PayCodeConSeg1CharType = "A";
                CoOptEntity.PayCodeConSeg2CharType = "N";
            }
            else if (CoOptEntity.PayCodeConvention == 1)
            {
                PCodeConSeg2CharCountMaximun = 999;
            }
            SalesInvoiceChecked();
            SalesOrderChecked();
            SalesInvoiceCreditChecked();
            SalesOrderCreditChecked();
            // An empty stored country leaves SelectedESDCountry as it was, while IsESDEnabled is
            // always read back from the entity.
            if (!string.IsNullOrEmpty(CoOptEntity.ESDCountry))
            {
                SelectedESDCountry = CoOptEntity.ESDCountry;
            }
            IsESDEnabled = CoOptEntity.IsESDEnabled;
        }
        /// <summary>
        /// Any open GRV disables the accrual option. With none open, IsAccuralEnabled is left as it
        /// is rather than being turned on.
        /// </summary>
        public async void GetOpenGRVCount()
        {
            try
            {
                int x = await _companyOptionsdb.GetOpenGRVCount();
                if (x > 0)
                {
                    IsAccuralEnabled = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Decides whether the DA accrual option can be changed. Open DAs disable it at once;
        /// otherwise it is enabled only when ARDelAdvSO is on. With ARDelAdvSO off and the option
        /// currently enabled, DAAccrualProcessing is set to 1 before the option is disabled.
        /// </summary>
        public async void GetOpenDACount()
        {
            try
            {
                var count = await _companyOptionsdb.GetOpenDACount();
                if (count > 0)
                {
                    IsDAAccuralEnabled = false;
                    return;
                }

                if (CoOptEntity.ARDelAdvSO)
                {
                    if (count > 0)
                    {
                        IsDAAccuralEnabled = false;
                        return;
                    }
                    IsDAAccuralEnabled = true;
                    return;
                }

                if (!CoOptEntity.ARDelAdvSO && IsDAAccuralEnabled)
                {
                    CoOptEntity.DAAccrualProcessing = 1;
                }
                IsDAAccuralEnabled = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// The allow-bin option is disabled only when bins already exist and bins are currently
        /// allowed. In every other case it is left as it is.
        /// </summary>
        public async void GetBinCount()
        {
            try
            {
                int x = await _companyOptionsdb.GetBinCount();
                if (x > 0)
                {
                    if (CoOptEntity.IsAllowBin)
                    {
                        IsEnabledAllowBin = false;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Turning the Promtek read option off blanks its location, company code and both sets of
        /// FTP credentials, so they are saved empty. Turning it on changes nothing.
        /// </summary>
        private void ActivatePromtekCheckedChanged()
        {
            if (CoOptEntity.IsManPromtekRead == false)
            {
                CoOptEntity.ManPromtekLoc = string.Empty;
                CoOptEntity.CompCode = string.Empty;
                CoOptEntity.PalladiumFTPPath = string.Empty;
                CoOptEntity.PalladiumFTPPassword = string.Empty;
                CoOptEntity.PalladiumFTPUserID = string.Empty;
                CoOptEntity.PromtekFTPPassword = string.Empty;
                CoOptEntity.PromtekFTPPath = string.Empty;
                CoOptEntity.PromtekFTPUserID = string.Empty;
            }
        }

        /// <summary>
        /// Turning the Vecta read option off clears its FTP path, user ID and password in the same
        /// way.
        /// </summary>
        private void ActivateVectaCheckedChanged()
        {
            if (CoOptEntity.IsVectaRead == false)
            {
                CoOptEntity.VectaFTPPath = string.Empty;
                CoOptEntity.VectaFTPPassword = string.Empty;
                CoOptEntity.VectaFTPUserID = string.Empty;
            }
        }
    }
}
