/*
 * Loads the lookup lists and records that the company options screen binds to, and reacts to
 * individual option changes by clearing or resetting dependent values. The lists come either from
 * the `_companyOptionsdb` repository and `BudgetsTargetsDB`, or from
 * `CommonFunctions.GetListOfDescription` and `Enum.GetNames` over enum types. The change handlers
 * read and write the shared `CoOptEntity`, `POSOptEntity`, `SMSControlEntity` and
 * `OptFieldsEntity` objects, and some write straight into `SystemVariables`. Many methods are
 * `async void`, so callers cannot await them and their assignments land after the caller has
 * returned. `GetAllSMSControl` and `GetCountryCodeList` can both set `SelectedCountryCode`, so
 * whichever finishes later decides the selection.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.ControlPanel;
using System.Windows.Forms;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System.Windows;
using System.Collections.ObjectModel;
using System.Reflection;
using System.Data.SqlClient;
using System.Data;
using Palladium.CustomControls;
using static Palladium.Common.Shared.SystemVariables;
using System.Security;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class CompanyOptionsViewModel : BaseViewModel
    {
        /// <summary>
        /// Gets all SMS Control Details
        /// </summary>
        public async void GetAllSMSControl()
        {
            // Any failure in loading or setup is shown by the catch below. Properties assigned
            // before the failure keep their new values.
            try
            {
                // The method returns to its caller at this await. Everything below runs later,
                // when the repository task completes.
                IEnumerable<SMSControlEntity> sMSControlEntities = await _companyOptionsdb.GetAllSMSControl();
                // The collection is replaced with a new instance rather than refilled. Anything
                // holding the old collection does not see the new rows.
                SMSControlEntities = new ObservableCollection<SMSControlEntity>(sMSControlEntities);
                // Only the first row becomes the editable SMS record. When the table is empty,
                // `SMSControlEntity` keeps whatever value it had before.
                if (SMSControlEntities.Count > 0)
                {
                    SMSControlEntity = SMSControlEntities[0];

                    //Decrypt Pwd
                    try
                    {
                        // The stored password is decrypted with the ownership key. If decryption
                        // throws, for example because the stored text was never encrypted, the
                        // empty catch leaves the stored value in the field unchanged.
                        SMSControlEntity.SMSPwd = EncryptionHelper.DecryptString(SMSControlEntity.SMSPwd, SystemVariables.PL_EncryptKeyOwnership);
                    }
                    catch
                    {
                        // keep password as is
                    }

                    // `InverseDisableSMS` is computed once here from `DisableSMS`, so `DisableSMS`
                    // true gives false. Later changes to `DisableSMS` do not update it in this
                    // code.
                    SMSControlEntity.InverseDisableSMS = !SMSControlEntity.DisableSMS;

                    // Select the Right Item in CountryTelCode drop down
                    if (SMSControlEntity.CountryTelCode != null)
                        SelectedCountryCode = SMSControlEntity.CountryTelCode;

                    // Set Provider Radio Button
                    if (SMSControlEntity.Provider == "Infobip")
                    {
                        // For this provider the same `SMSUser` and `SMSPwd` fields are relabelled
                        // as a base URL and an API key. The labels stay as set here until
                        // something else assigns them.
                        SMSControlEntity.IsProviderPalNewChecked = true;
                        SmsUserLabel = "SMS Base URL:";
                        SmsPasswordLabel = "SMS API Key:";
                    }
                    else if (SMSControlEntity.Provider == "SMSPortal")
                    {
                        // This provider also blanks `Sender`. Any other `Provider` value,
                        // including null, selects the None radio button.
                        SMSControlEntity.IsProviderPalOldChecked = true;
                        SMSControlEntity.Sender = "";
                    }
                    else
                        SMSControlEntity.IsProviderNoneChecked = true;
                }
            }
            catch (Exception ex)
            {
                // The error is passed to `ErrorDialog` with the `false` flag. The screen stays
                // open with whatever partial data was loaded.
                ErrorDialog.ShowDialog(ex, false);
            }



        }

        /// <summary>
        /// Gets all form numbers
        /// </summary>
        public async void GetAllFormNumbers()
        {
            // All three paths below, the first row, the empty table and a thrown exception, leave
            // the `_minimum…` fields in a defined state only through the first two. An exception
            // leaves them at their earlier values.
            try
            {
                // The form-number counters are awaited from the repository. Control returns to the
                // caller here, as in `GetAllSMSControl`.
                IEnumerable<LastIDEntity> lastIDEntities = await _companyOptionsdb.GetAllFormNumbers();
                // The table is expected to have a single row of counters. Only index 0 is used
                // below.
                this.LastIDEntities = new ObservableCollection<LastIDEntity>(lastIDEntities);
                if (LastIDEntities.Count > 0)
                {
                    // Each counter on the first row is copied into its matching `_minimum…` field,
                    // giving a snapshot of the values as they were when loaded. Later edits to
                    // `LastIDEntity` do not change these fields.
                    this.LastIDEntity = LastIDEntities[0];
                    _minimumInvNumber = LastIDEntity.InvNumber;
                    _minimumSONumber = LastIDEntity.SONumber;
                    _minimumLBNumber = LastIDEntity.LBNumber;
                    _minimumQuoteNumber = LastIDEntity.QuoteNumber;
                    _minimumPINumber = LastIDEntity.PINumber;
                    _minimumPONumber = LastIDEntity.PONumber;
                    _minimumRCNumber = LastIDEntity.RCNumber;
                    _minimumDPNumber = LastIDEntity.DPNumber;
                    _minimumJENumber = LastIDEntity.JENumber;
                    _minimumCNNumber = LastIDEntity.CNNumber;
                    _minimumDNNumber = LastIDEntity.DNNumber;
                    _minimumRQNumber = LastIDEntity.RQNumber;
                    _minimumQuSysNumber = LastIDEntity.QuSysNumber;
                    _minimumGVNumber = LastIDEntity.GVNumber;
                    _minimumTKNumber = LastIDEntity.TKNumber;
                    _minimumSHNumber = LastIDEntity.SHNumber;
                    _minimumMSNumber = LastIDEntity.MSNumber;
                    _minimumCRNumber = LastIDEntity.CRNumber;
                    _minimumRFQNumber = LastIDEntity.RFQNumber;
                    _minimumPSNumber = LastIDEntity.PSNumber;
                    _minimumDANumber = LastIDEntity.DANumber;
                    _minimumWONumber = LastIDEntity.WONumber;
                    _minimumJBNumber = LastIDEntity.JBNumber;
                    _minimumWPNumber = LastIDEntity.WPNumber;
                    _minimumIWONumber = LastIDEntity.IWONumber;
                    _minimumPYNumber = LastIDEntity.PYNumber;
                    _minimumCBNumber = LastIDEntity.CBNumber;
                    _minimumPRONumber = LastIDEntity.PRONumber;
                    _minimumBMNumber = LastIDEntity.BMNumber;
                    _minimumBMINumber = LastIDEntity.BMINumber;
                    // `SINumber` is passed through `Convert.ToInt64` instead of being assigned
                    // directly. If that conversion throws, the catch reports it and the fields
                    // after this one keep their previous values.
                    _minimumSINumber = Convert.ToInt64(LastIDEntity.SINumber);
                    _minimumWQNumber = LastIDEntity.WQNumber;
                    _minimumPJBNumber = LastIDEntity.PJBNumber;
                    _minimumIJBNumber = LastIDEntity.IJBNumber;
                    _minimumIRNumber = LastIDEntity.IRNumber;
                    _minimumGLANumber = LastIDEntity.GLANumber;
                    _minimumXMLATNumber = LastIDEntity.XMLATNumber;
                    _minimumXMLOXNumber = LastIDEntity.XMLOXNumber;
                    _minimumXMLRXNumber = LastIDEntity.XMLRXNumber;
                    // The edit flag is cleared after loading, so the freshly loaded record starts
                    // out as unedited.
                    this.LastIDEntity.SetIsEditedFlag(false);
                }
                else
                {
                    // With no counter row, every snapshot is set to 0.
                    _minimumInvNumber = 0;
                    _minimumSONumber = 0;
                    _minimumLBNumber = 0;
                    _minimumQuoteNumber = 0;
                    _minimumPINumber = 0;
                    _minimumPONumber = 0;
                    _minimumRCNumber = 0;
                    _minimumDPNumber = 0;
                    _minimumJENumber = 0;
                    _minimumCNNumber = 0;
                    _minimumDNNumber = 0;
                    _minimumRQNumber = 0;
                    _minimumQuSysNumber = 0;
                    _minimumGVNumber = 0;
                    _minimumTKNumber = 0;
                    _minimumSHNumber = 0;
                    _minimumMSNumber = 0;
                    _minimumCRNumber = 0;
                    _minimumRFQNumber = 0;
                    _minimumPSNumber = 0;
                    _minimumDANumber = 0;
                    _minimumWONumber = 0;
                    _minimumJBNumber = 0;
                    _minimumWPNumber = 0;
                    _minimumIWONumber = 0;
                    _minimumPYNumber = 0;
                    _minimumCBNumber = 0;
                    _minimumPRONumber = 0;
                    _minimumBMNumber = 0;
                    _minimumBMINumber = 0;
                    _minimumSINumber = 0;
                    _minimumWQNumber = 0;
                    _minimumPJBNumber = 0;
                    _minimumIJBNumber = 0;
                    _minimumIRNumber = 0;
                    _minimumGLANumber = 0;
                    _minimumXMLATNumber = 0;
                    _minimumXMLOXNumber = 0;
                    _minimumXMLRXNumber = 0;
                }
            }
            catch (Exception ex)
            {
                // Exceptions from the repository call or the conversion above end up here.
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Gets all spell modes
        /// </summary>
        public void GetSpellModes()
        {
            // This is one of several synchronous builders. Each replaces its whole list with the
            // strings `CommonFunctions.GetListOfDescription` returns for the given type.
            SpellModeList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<SpellMode>());
        }

        /// <summary>
        /// Gets all ledger entry
        /// </summary>
        public void GetLedgerEntry()
        {
            // Same pattern as `GetSpellModes`, using the `GLConsolidation` type.
            LedgerEntryList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<GLConsolidation>());
        }

        /// <summary>
        /// Gets all ERSPSYSTEM LIST
        /// </summary>
        public void GetERPSystemList()
        {
            // Same pattern, using the `ERPSystemList` type.
            ERPSystemList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<ERPSystemList>());
        }

        /// <summary>
        /// Gets all currency decimal
        /// </summary>
        public void GetCurrencyDecimal()
        {
            // Same pattern, using the `CurrencyDecimal` type.
            CurrencyDecimalList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<CurrencyDecimal>());
        }

        /// <summary>
        /// Get All Today Budget List
        /// </summary>
        public async void GetBudgetList()
        {
            // The `true` argument here, versus `false` in `GetDeptBudgetList`, selects which
            // budgets the repository returns. There is no try/catch, so a failure in this `async
            // void` method is not handled here.
            var listBudgetsBalanceData = await new BudgetsTargetsDB().GetAllBudgetsList(true);
            // The intermediate collection is only enumerated below and is not kept.
            ObservableCollection<AcctBudgetEntity> acctBudgetEntity = new ObservableCollection<AcctBudgetEntity>(listBudgetsBalanceData);
            // `BudgetList` is assigned as an empty collection first and then filled one name at a
            // time.
            BudgetList = new ObservableCollection<string>();
            foreach (AcctBudgetEntity budget in acctBudgetEntity)
            {
                // Only the budget names are kept. Duplicate names are added as duplicates.
                BudgetList.Add(budget.BudgetName);
            }
        }

        /// <summary>
        /// Get All Department Budget List
        /// </summary>
        public async void GetDeptBudgetList()
        {
            // This mirrors `GetBudgetList` with the `false` flag, filling `DeptBudgetList`
            // instead.
            var listBudgetsBalanceData = await new BudgetsTargetsDB().GetAllBudgetsList(false);
            ObservableCollection<AcctBudgetEntity> acctBudgetEntity = new ObservableCollection<AcctBudgetEntity>(listBudgetsBalanceData);
            DeptBudgetList = new ObservableCollection<string>();
            foreach (AcctBudgetEntity budget in acctBudgetEntity)
            {
                DeptBudgetList.Add(budget.BudgetName);
            }
        }

        /// <summary>
        /// Gets all inventory decimal
        /// </summary>
        public void GetInventoryDecimal()
        {
            // Same pattern as the other description lists, using the `InventoryDecimals` type.
            InventoryDecimalList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<InventoryDecimals>());
        }

        /// <summary>
        /// Gets SSP Margin Markup
        /// </summary>
        public void GetSSPMargMarkup()
        {
            // Unlike the other lists, this one uses the raw enum member names from
            // `Enum.GetNames`, not descriptions.
            SSPMargMarks = new ObservableCollection<string>(Enum.GetNames(typeof(SSPMargMarkup)).ToList());
        }

        /// <summary>
        /// Gets country code list
        /// </summary>
        public async void GetCountryCodeList()
        {
            // No try/catch here, so a repository failure is not handled by this method.
            var list = await _companyOptionsdb.GetCountryCodeList();
            // The country codes go into a plain `List<string>`, which is not an observable
            // collection.
            this.CountryCodeList = new List<string>(list);

            // select Database country code from Sys Variables
            if (!String.IsNullOrWhiteSpace(SystemVariables.PL_CountryTelCode) && CountryCodeList.IndexOf(SystemVariables.PL_CountryTelCode) != -1)
                SelectedCountryCode = SystemVariables.PL_CountryTelCode;
        }

        /// <summary>
        /// Gets ESD country code list
        /// </summary>
        public async void GetESDCountryCodeList()
        {
            // The list shows enum member names, but the selection below matches on each member's
            // description. This method has no await, so it runs to completion synchronously.
            this.ESDCountryList = Enum.GetNames(typeof(CountryTeleCodesEnum)).ToList();

            // select Database country code from Sys Variables
            if (!string.IsNullOrWhiteSpace(SystemVariables.PL_CountryTelCode))
            {
                // Each member whose description equals `PL_CountryTelCode` sets
                // `SelectedESDCountry` to that member's name. The loop does not stop at a match,
                // so the last matching member wins. With no match, the selection is left as it
                // was.
                foreach (CountryTeleCodesEnum item in Enum.GetValues(typeof(CountryTeleCodesEnum)))
                {
                    if (CommonFunctions.GetDescription(item) == SystemVariables.PL_CountryTelCode)
                        SelectedESDCountry = item.ToString();
                }
            }
        }

        /// <summary>
        /// Gets default update methods
        /// </summary>
        public void GetDefaultUpdateMethods()
        {
            // Same description-list pattern, using the `DefaultUpdateMethod` type.
            DefaultUpdateMethodList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<DefaultUpdateMethod>());
        }

        /// <summary>
        /// Gets account number format
        /// </summary>
        public void GetAccountNumberFormat()
        {
            // Same pattern, using the `AccountNumberFormat` type.
            AccountNumberFormatList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<AccountNumberFormat>());
        }

        /// <summary>
        /// Get Provider List
        /// </summary>
        public void GetProviderList()
        {
            // Same pattern, using the `Providers` type.
            ProviderList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<Providers>());
        }

        /// <summary>
        /// Gets d c rounding list
        /// </summary>
        public void GetDCRoundingList()
        {
            // Same pattern, using the `DCRounding` type.
            DCRoundingList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<DCRounding>());
        }

        /// <summary>
        /// Gets a p document opt fields list
        /// </summary>
        public void GetAPDocOptFieldsList()
        {

            // In edit mode the current row's field name is saved here, so it can be written back
            // after the list is rebuilt.
            string selectedItemValue = string.Empty;
            // keep old value before refreshing list
            if (this.IsOptLineFieldEdit)
                selectedItemValue = SelectedOptLineFieldEntity.Field;

            // A new collection instance is created on every call, so each call replaces the list
            // the screen is bound to.
            APDocOptFieldsList = new ObservableCollection<string>();
            APDocOptFieldsList.Clear();

            // if user is in edit mode - do not update selection
            // only delete one from the list
            if (!this.IsOptLineFieldEdit)
            {

                // remove all items already in other grid
                for (int i = 1; i <= 12; i++)
                {
                    // Outside edit mode, only the names "Field 1" to "Field 12" that no row in
                    // `APOptLineFieldEntities` uses are offered. For example, if rows use Field 2
                    // and Field 5, the list holds the other ten names.
                    string fieldName = "Field " + i.ToString();
                    // The match is an exact string comparison against `Field`, so a row with
                    // different spacing or casing does not remove a name.
                    IEnumerable<OptLineFieldEntity> itemsInGrid = APOptLineFieldEntities.Where(a => a.Field == fieldName).ToList();
                    if (itemsInGrid.Count() <= 0)
                    {
                        // Names are added in numeric order, 1 through 12.
                        APDocOptFieldsList.Add(fieldName);
                    }
                }
            }
            else
            {
                // recreate selected item
                SelectedOptLineFieldEntity.Field = selectedItemValue;
                // user has selected existing none - reinstate logic
                for (int i = 1; i <= 12; i++)
                {
                    // In edit mode all twelve names are offered, including ones already in use, so
                    // the row being edited can keep its own name.
                    string fieldName = "Field " + i.ToString();
                    APDocOptFieldsList.Add(fieldName);
                }
            }
        }

        /// <summary>
        /// Gets a r document opt fields list
        /// </summary>
        public void GetARDocOptFieldsList()
        {

            // This mirrors `GetAPDocOptFieldsList` for receivables, using `IsAROptLineFieldEdit`
            // and `SelectedAROptLineFieldEntity`.
            string selectedItemValue = string.Empty;
            // keep old value before refreshing list
            if (this.IsAROptLineFieldEdit)
                selectedItemValue = SelectedAROptLineFieldEntity.Field;

            // A new instance is created on each call, as on the payables side.
            ARDocOptFieldsList = new ObservableCollection<string>();
            ARDocOptFieldsList.Clear();

            // if user is in edit mode - do not update selection
            // only delete one from the list
            if (!this.IsAROptLineFieldEdit)
            {

                // remove all items already in other grid
                for (int i = 1; i <= 12; i++)
                {
                    // Names already used by any row in `AROptLineFieldEntities` are left out, as
                    // on the payables side.
                    string fieldName = "Field " + i.ToString();
                    IEnumerable<OptLineFieldEntity> itemsInGrid = AROptLineFieldEntities.Where(a => a.Field == fieldName).ToList();
                    if (itemsInGrid.Count() <= 0)
                    {
                        ARDocOptFieldsList.Add(fieldName);
                    }
                }
            }
            else
            {
                // recreate selected item
                SelectedAROptLineFieldEntity.Field = selectedItemValue;
                // user has selected existing none - reinstate logic
                for (int i = 1; i <= 12; i++)
                {
                    // In edit mode the full twelve-name list is rebuilt.
                    string fieldName = "Field " + i.ToString();
                    ARDocOptFieldsList.Add(fieldName);
                }
            }
        }

        /// <summary>
        /// Loads the price lists. `PriceDataEntities` is replaced, while `PriceDataList` is cleared
        /// and refilled in place, so `PriceDataList` must already exist. There is no try/catch.
        /// </summary>
        public async void GetPriceDataList()
        {
            var list = await _companyOptionsdb.GetAllPriceLists();
            PriceDataEntities = new ObservableCollection<PriceDataEntity>(list);
            PriceDataList.Clear();
            foreach (var priceList in PriceDataEntities)
            {
                // Only the `Pricelist` name of each entity goes into the display list.
                PriceDataList.Add(priceList.Pricelist);
            }
            // Whenever the list is non-empty, `FHQPricelist` is overwritten with the first name.
            // This replaces any value already on `CoOptEntity`.
            if (PriceDataList.Count > 0)
                CoOptEntity.FHQPricelist = PriceDataList[0];

        }

        /// <summary>
        /// When the global `PL_DAFromSO` setting is off, `ProjDelAdvice` is forced to false. When
        /// it is on, the user's value is left alone.
        /// </summary>
        public void DeliveryAdviceChanged()
        {
            if (!SystemVariables.PL_DAFromSO)
                CoOptEntity.ProjDelAdvice = false;
        }

        /// <summary>
        /// Shows GL Account Segment Form
        /// </summary>
        private async void GLAccountSegmentOption()
        {
            // The form type is looked up by name. If it is not found, nothing happens.
            Type myWPFType = CommonFunction.GetPalladiumWinForm("clWPFOptions");

            if (myWPFType != null)
            {
                // `Activator.CreateInstance` needs the type to have a public parameterless
                // constructor.
                object myFormObject = Activator.CreateInstance(myWPFType);
                // `GetMethod` finds only a public method with this exact name. If it is missing,
                // the method silently does nothing.
                MethodInfo dynMethod = myWPFType.GetMethod("OpenGLAccountSegmentation");

                if (dynMethod != null)
                {
                    // The method is invoked with no arguments, so it must take none. Its return
                    // value is cast to `bool`, so a null or non-bool return throws.
                    var testing = dynMethod.Invoke(myFormObject, null);
                    // A false return means the segmentation form changed nothing. A true return
                    // reloads `GLAccountSegment` from the repository as a string.
                    if ((bool)testing == false)
                        return;
                    else
                        CoOptEntity.GLAccountSegment = (await _companyOptionsdb.GetGLAccountSegment()).ToString();
                }
            }


        }

        /// <summary>
        /// Turning off `ActivateProcessingDocument` resets `DimensionFactor` to 0. Turning it on
        /// leaves the factor as it was.
        /// </summary>
        public void WeightDisplayChanged()
        {
            if (!CoOptEntity.ActivateProcessingDocument)
                CoOptEntity.DimensionFactor = 0;
        }

        /// <summary>
        /// Turning `NegInv` off also forces `NegInvMovingAvg` off and disables its radio buttons.
        /// </summary>
        public void AllowNegativeInventoryChanged()
        {
            if (!CoOptEntity.NegInv)
            {
                CoOptEntity.NegInvMovingAvg = false;
                IsNegativeInvRadioEnabled = false;
            }

            else
            {
                // When `NegInv` is on, the radio buttons are enabled only if
                // `IsNegativeInventoryPresent` is false. Otherwise their enabled state is left
                // unchanged.
                if (!IsNegativeInventoryPresent)
                    IsNegativeInvRadioEnabled = true;
            }
        }

        /// <summary>
        /// The global `PL_AutoPrintPT` is updated immediately, independent of any later save of the
        /// options.
        /// </summary>
        public void AutoPrintChanged()
        {
            SystemVariables.PL_AutoPrintPT = CoOptEntity.WHAutoPrintPT;
        }

        /// <summary>
        /// Same immediate write-through for `PL_AutoIssuePT`.
        /// </summary>
        public void AutoIssueChanged()
        {
            SystemVariables.PL_AutoIssuePT = CoOptEntity.WHAutoIssuePT;
        }

        /// <summary>
        /// Opens manual file dialog
        /// </summary>
        private void OpenFileDialog()
        {
            // This uses the WinForms folder picker from within the view model.
            FolderBrowserDialog fb = new FolderBrowserDialog();

            // `ManScaleFolder` changes only when the user confirms with OK. Cancel keeps the
            // previous folder.
            if (fb.ShowDialog() == DialogResult.OK)
            {
                CoOptEntity.ManScaleFolder = fb.SelectedPath;

            }
        }

        /// <summary>
        /// Activates import
        /// </summary>
        public void ActivateImportChanged()
        {
            // Turning manual scale reading off blanks the folder path. Turning it on leaves the
            // path alone.
            if (!CoOptEntity.ManScaleRead)
                CoOptEntity.ManScaleFolder = "";
        }

        /// <summary>
        /// If no departments exist, the user is told and `RDepartmentReq` is reset to 0. The
        /// message box blocks until dismissed, and the reset happens afterwards.
        /// </summary>
        public async void BlankDepartmentChanged()
        {
            if (await _companyOptionsdb.GetDepatmentsCount() == 0)
            {
                System.Windows.MessageBox.Show("Departments Need To Be Setup Before This Option Can Be Selected!", SystemVariables.ApplicationProductName,
                                    System.Windows.MessageBoxButton.OK, MessageBoxImage.Asterisk);
                CoOptEntity.RDepartmentReq = 0;
            }
        }


        /// <summary>
        /// Same check as `BlankDepartmentChanged`, but it resets `PDepartmentReq`.
        /// </summary>
        public async void PBlankDepartmentChanged()
        {
            if (await _companyOptionsdb.GetDepatmentsCount() == 0)
            {
                System.Windows.MessageBox.Show("Departments Need To Be Setup Before This Option Can Be Selected!", SystemVariables.ApplicationProductName,
                                    System.Windows.MessageBoxButton.OK, MessageBoxImage.Asterisk);
                CoOptEntity.PDepartmentReq = 0;
            }
        }

        /// <summary>
        /// This checks the credit note reason count. When the count is zero, it resets
        /// `CoOptEntity.RDepartmentReq` to 0.
        /// </summary>
        public async void BlankCreditNoteChanged()
        {
            if (await _companyOptionsdb.GetCreditNoteReasonCount() == 0)
            {
                System.Windows.MessageBox.Show("Credit Note Reason Codes Need To Be Setup Before This Option Can Be Selected!", SystemVariables.ApplicationProductName,
                                    System.Windows.MessageBoxButton.OK, MessageBoxImage.Asterisk);
                CoOptEntity.RDepartmentReq = 0;
            }
        }

        /// <summary>
        /// This checks the authorization reason count. When the count is zero, it resets
        /// `CoOptEntity.RDepartmentReq` to 0.
        /// </summary>
        public async void BlankAuthReasonChanged()
        {
            if (await _companyOptionsdb.GetAuthorizationReasonCount() == 0)
            {
                System.Windows.MessageBox.Show("Authorization Reason Codes Need To Be Setup Before This Option Can Be Selected!", SystemVariables.ApplicationProductName,
                                    System.Windows.MessageBoxButton.OK, MessageBoxImage.Asterisk);
                CoOptEntity.RDepartmentReq = 0;
            }
        }

        /// <summary>
        /// Authorization reason check that resets `APAuthReq`.
        /// </summary>
        public async void PBlankAuthReasonChanged()
        {
            if (await _companyOptionsdb.GetAuthorizationReasonCount() == 0)
            {
                System.Windows.MessageBox.Show("Authorization Reason Codes Need To Be Setup Before This Option Can Be Selected!", SystemVariables.ApplicationProductName,
                                    System.Windows.MessageBoxButton.OK, MessageBoxImage.Asterisk);
                CoOptEntity.APAuthReq = 0;
            }
        }

        /// <summary>
        /// Authorization reason check that resets `POSAuthReq`.
        /// </summary>
        public async void POSBlankAuthReasonChanged()
        {
            if (await _companyOptionsdb.GetAuthorizationReasonCount() == 0)
            {
                System.Windows.MessageBox.Show("Authorization Reason Codes Need To Be Setup Before This Option Can Be Selected!", SystemVariables.ApplicationProductName,
                                    System.Windows.MessageBoxButton.OK, MessageBoxImage.Asterisk);
                CoOptEntity.POSAuthReq = 0;
            }
        }

        /// <summary>
        /// This checks the sales person count. When the count is zero, it resets
        /// `CoOptEntity.RDepartmentReq` to 0.
        /// </summary>
        public async void BlankSalesPersonChanged()
        {
            if (await _companyOptionsdb.GetSalesPersonsCount() == 0)
            {
                System.Windows.MessageBox.Show("Sales Persons Need To Be Setup Before This Option Can Be Selected!", SystemVariables.ApplicationProductName,
                                    System.Windows.MessageBoxButton.OK, MessageBoxImage.Asterisk);
                CoOptEntity.RDepartmentReq = 0;
            }
        }

        /// <summary>
        /// Sales invoice Checked
        /// </summary>
        public void SalesInvoiceChecked()
        {
            // A value of 0 zeroes the invoice credit-block limit and disables its input. Any
            // non-zero value enables the input and keeps the existing limit.
            if (CoOptEntity.BlockOnOverdueINV == 0)
            {
                CoOptEntity.CreditBlockSILimit = decimal.Zero;
                IsSalesInvoiceEnabled = false;
            }
            else
            {
                IsSalesInvoiceEnabled = true;
            }

        }

        /// <summary>
        /// Sales Invoice Credit Checked
        /// </summary>
        public void SalesInvoiceCreditChecked()
        {
            // Same rule for the over-credit-limit amount on invoices.
            if (CoOptEntity.BlockOverCreditLimitINV == 0)
            {
                CoOptEntity.DecBlockOverCreditLimitINV = decimal.Zero;
                IsSalesInvoiceCreditEnabled = false;
            }
            else
            {
                IsSalesInvoiceCreditEnabled = true;
            }
        }

        /// <summary>
        /// Sales Order Checked
        /// </summary>
        public void SalesOrderChecked()
        {
            // For sales orders, a value of 0 also clears `BlockOnOverdueORDConvert`, besides
            // zeroing the limit and disabling its input.
            if (CoOptEntity.BlockOnOverdueORD == 0)
            {
                CoOptEntity.CreditBlockSOLimit = decimal.Zero;
                IsSalesOrderEnabled = false;
                CoOptEntity.BlockOnOverdueORDConvert = false;
            }
            else
            {
                IsSalesOrderEnabled = true;
            }
        }

        /// <summary>
        /// Sales Order Credit Checked
        /// </summary>
        public void SalesOrderCreditChecked()
        {
            // When `OverCreditLimit` is 0, the order limit is zeroed, its input is disabled, and
            // `OverCreditLimitConvert` is cleared.
            if (CoOptEntity.OverCreditLimit == 0)
            {
                CoOptEntity.BlockOverCreditLimitSO = decimal.Zero;
                IsSalesOrderCreditEnabled = false;
                CoOptEntity.OverCreditLimitConvert = false;
            }
            else
            {
                IsSalesOrderCreditEnabled = true;
            }
        }

        /// <summary>
        /// Reset Recommendation Code
        /// </summary>
        public void RecCodeConventionChanged()
        {
            // Convention 0 zeroes both segment character counts. Convention 2 fixes segment 1 to A
            // and segment 2 to N and caps the segment 2 count at 4. Any other convention allows up
            // to 999. Counts are left alone for convention 2, and character types are left alone
            // for the others.
            if (CoOptEntity.RecCodeConvention == 0)
            {
                CoOptEntity.RecCodeConSeg1CharCount = 0;
                CoOptEntity.RecCodeConSeg2CharCount = 0;
            }
            else if (CoOptEntity.RecCodeConvention == 2)
            {
                CoOptEntity.RecCodeConSeg1CharType = "A";  // alphanumeric
                CoOptEntity.RecCodeConSeg2CharType = "N";  // numeric
                CodeConSeg2CharCountMaximun = 4;
            }
            else
            {
                CodeConSeg2CharCountMaximun = 999;
            }
        }

        /// <summary>
        /// Reset Recommendation Code
        /// </summary>
        public void PRecCodeConventionChanged()
        {
            // Mirrors `RecCodeConventionChanged` for the payables code convention, using the
            // `PayCodeConSeg…` fields and `PCodeConSeg2CharCountMaximun`.
            if (CoOptEntity.PayCodeConvention == 0)
            {
                CoOptEntity.PayCodeConSeg1CharCount = 0;
                CoOptEntity.PayCodeConSeg2CharCount = 0;
            }
            else if (CoOptEntity.PayCodeConvention == 2)
            {
                CoOptEntity.PayCodeConSeg1CharType = "A";  // alphanumeric
                CoOptEntity.PayCodeConSeg2CharType = "N";  // numeric
                PCodeConSeg2CharCountMaximun = 4;
            }
            else
            {
                PCodeConSeg2CharCountMaximun = 999;
            }
        }

        /// <summary>
        /// Set option checkbox enabled when option text box field is edited
        /// </summary>
        /// <param name="fieldName"></param>
        public void OptionFieldTextChanged(string fieldName)
        {
            // `fieldName` must name a property of `OptFieldsEntity`, and this view model must have
            // a matching settable `Is{fieldName}Enabled` property. For example, "X" reads
            // `OptFieldsEntity.X` and sets `IsXEnabled`. A missing property or a null value
            // throws.
            var value = OptFieldsEntity.GetType().GetProperty(fieldName).GetValue(OptFieldsEntity, null);
            if (value.ToString().Length > 0)
            {
                // Any non-empty text enables the option, and an empty string disables it.
                // Whitespace alone counts as non-empty.
                GetType().GetProperty("Is" + fieldName + "Enabled").SetValue(this, true);
            }
            else
            {
                GetType().GetProperty("Is" + fieldName + "Enabled").SetValue(this, false);
            }
        }

        public void SetOptionEnabledFields()
        {
            // Every string property of `OptFieldsEntity` is processed, so each one needs a
            // matching `Is…Enabled` property on this view model.
            foreach (var property in OptFieldsEntity.GetType().GetProperties())
            {
                if (property.PropertyType == typeof(string))
                {
                    // The property is looked up again by name. This yields the same value as
                    // reading `property` directly, and a null value throws at `ToString`.
                    var value = OptFieldsEntity.GetType().GetProperty(property.Name).GetValue(OptFieldsEntity, null);
                    if (value.ToString().Length > 0)
                    {
                        GetType().GetProperty("Is" + property.Name + "Enabled").SetValue(this, true);
                    }
                    else
                    {
                        GetType().GetProperty("Is" + property.Name + "Enabled").SetValue(this, false);
                    }
                }
            }
        }

        public void Segment1Changed()
        {
            // Under convention 2, segment 2 always gets the opposite character type to segment 1:
            // A gives N, and N gives A. Any other segment 1 value leaves segment 2 unchanged.
            if (CoOptEntity.RecCodeConvention == 2)
            {
                if (CoOptEntity.RecCodeConSeg1CharType == "A")
                    CoOptEntity.RecCodeConSeg2CharType = "N";
                else if (CoOptEntity.RecCodeConSeg1CharType == "N")
                    CoOptEntity.RecCodeConSeg2CharType = "A";
            }
        }

        public void PSegment1Changed()
        {
            // Same rule for the payables code segments.
            if (CoOptEntity.PayCodeConvention == 2)
            {
                if (CoOptEntity.PayCodeConSeg1CharType == "A")
                    CoOptEntity.PayCodeConSeg2CharType = "N";
                else if (CoOptEntity.PayCodeConSeg1CharType == "N")
                    CoOptEntity.PayCodeConSeg2CharType = "A";
            }
        }

        /// <summary>
        /// Disabling PO approvals turns off both limit checks and budget tracking and zeroes both
        /// default limits.
        /// </summary>
        public void POApprovalsChanged()
        {
            if (!CoOptEntity.POApprovalsEnable)
            {
                CoOptEntity.POApprovalsDocLimitEnable = false;
                CoOptEntity.POApprovalsVenLimitEnable = false;
                CoOptEntity.TrackBudgetsonPurchaseRequisitions = false;
                CoOptEntity.PODefaultDocLimit = decimal.Zero;
                CoOptEntity.PODefaultVenLimit = decimal.Zero;

                // At least one of `PROApprovalsPO` and `PROApprovalsPR` stays true: if both are
                // false, `PROApprovalsPO` is turned on.
                if (!CoOptEntity.PROApprovalsPO && !CoOptEntity.PROApprovalsPR)
                {
                    CoOptEntity.PROApprovalsPO = true;
                }
            }
            else
            {
                // Enabling PO approvals turns both limit checks on. Budget tracking is reset to
                // false in both branches.
                CoOptEntity.POApprovalsDocLimitEnable = true;
                CoOptEntity.POApprovalsVenLimitEnable = true;
                CoOptEntity.TrackBudgetsonPurchaseRequisitions = false;
            }
        }

        public void PurchCostVarChanged()
        {
            // Any change to the purchase cost variance option clears the over-cost warning and its
            // percentage.
            CoOptEntity.WarnPurchOver = false;
            CoOptEntity.WarnPurchOverPerc = decimal.Zero;
        }

        public void WarnPurchOverChanged()
        {
            // Changing the warning toggle always resets the percentage, in either direction.
            CoOptEntity.WarnPurchOverPerc = decimal.Zero;
        }

        /// <summary>
        /// Proper Provider Change
        /// </summary>
        public void ProviderPalNewChanged()
        {
            // Switching provider clears the sender.
            SMSControlEntity.Sender = "";
        }

        /// <summary>
        /// Enable SMS Changes
        /// </summary>
        public void EnableSMSChanged()
        {
            // Either direction of the SMS toggle clears the credentials, the sender and every
            // automatic SMS setting, with its text, for quotes, orders and invoices.
            SMSControlEntity.SMSUser = "";
            CoOptEntity.SMSAuto = false;
            SMSControlEntity.SMSPwd = "";
            SMSControlEntity.Sender = "";

            CoOptEntity.IsAutoSMSQu = false;
            CoOptEntity.AutoSMSQu = "";

            CoOptEntity.IsAutoSMSSO = false;
            CoOptEntity.AutoSMSSO = "";

            CoOptEntity.IsAutoSMSInv = false;
            CoOptEntity.AutoSMSInv = "";
        }

        public void DCRoundingChange()
        {
            // With rounding on, the first entry is selected if nothing was selected. Turning
            // rounding off sets the index to -1, meaning no selection.
            if (POSOptEntity.IsDCRounding)
            {
                if (DCRoundingSelectedIndex == -1)
                    DCRoundingSelectedIndex = 0;
            }
            else
            {
                DCRoundingSelectedIndex = -1;
            }
        }

        public void AutoSMSQuChanged()
        {
            // Toggling automatic SMS for quotes clears its text.
            CoOptEntity.AutoSMSQu = "";
        }

        public void AutoSMSSOChanged()
        {
            // Same rule for sales orders.
            CoOptEntity.AutoSMSSO = "";
        }

        public void AutoSMSInvChanged()
        {
            // Same rule for invoices.
            CoOptEntity.AutoSMSInv = "";
        }

        public void SMTPReqChanged()
        {
            // Every change to the SMTP requirement resets the port to 25, overwriting any custom
            // port.
            CoOptEntity.SMTPPort = 25;
        }

        public async void ARDelAdvSOChanged()
        {
            // When the option is on and no linked accounts exist, `LaunchLinkedAccount` is set. A
            // non-zero count leaves its previous value.
            if (CoOptEntity.ARDelAdvSO)
            {
                if (await _companyOptionsdb.GetLinkedAccountCount() == 0)
                    LaunchLinkedAccount = true;
            }
            else
                LaunchLinkedAccount = false;

            // `GetOpenDACount` runs in both branches, after the count check has finished.
            GetOpenDACount();
        }


        /// <summary>
        /// GEts the ERPSYSTEM the text box enabled value.
        /// </summary>
        public void ERPSystemChanged()
        {
            // An exact, case-sensitive match on one system name enables the ERP setting text box.
            // Every other value disables it.
            if (POSOptEntity.ERPSystem == "Acumatica")
            {
                IsERPSettingTextBoxEnabled = true;
            }
            else
            {
                IsERPSettingTextBoxEnabled = false;
            }
        }

        public void POSPriceListChanged()
        {
            // The global `PL_UsePosPricelist` follows the checkbox at once.
            if (POSOptEntity.UsePosPricelist == true)
                SystemVariables.PL_UsePosPricelist = true;
            else
            {
                // Turning the checkbox off clears the entity's POS price list to null and the
                // global value to an empty string.
                SystemVariables.PL_UsePosPricelist = false;
                POSOptEntity.PosPricelist = null;
                SystemVariables.PL_PosPricelist = "";
            }

        }

        public void ProcessingModeChanged()
        {
            // Mode 2 forces account sales on and enabled, and mode 0 forces them off and disabled.
            if (POSOptEntity.ProcessingMode == 2)
            {
                POSOptEntity.AllowAcctSales = true;
                IsAllowAcctSalesEnabled = true;
            }
            else if (POSOptEntity.ProcessingMode == 0)
            {
                POSOptEntity.AllowAcctSales = false;
                IsAllowAcctSalesEnabled = false;
            }
            else
            {
                // Any other mode enables account sales without changing their value and blanks
                // `CustName`. For example, mode 1 gives `IsAllowAcctSalesEnabled` true, `CustName`
                // "" and, below, `CashMode` false.
                IsAllowAcctSalesEnabled = true;
                POSOptEntity.CustName = "";
            }

            // `CashMode` is true only in mode 0.
            if (POSOptEntity.ProcessingMode == 0)
                POSOptEntity.CashMode = true;
            else
                POSOptEntity.CashMode = false;

        }


        public void EmbFlagChanged()
        {
            // The title shows the flag's length; an 8-character flag gives "(8 Characters)". A
            // null `EmbFlag` throws.
            POSEFlagTitle = "(" + POSOptEntity.EmbFlag.Length + " Characters)";
        }


        public void DisablePOSChanged()
        {
            // Any change to the disable-POS option clears `EmbeddedEnabled`.
            POSOptEntity.EmbeddedEnabled = false;
        }


        /// <summary>
        /// Clears the payable data.
        /// </summary>
        public async void ClearPayableData()
        {
            try
            {
                // Only a Yes answer proceeds. `PL_MessageDisplay` is appended after a blank line
                // in the prompt.
                if (System.Windows.MessageBox.Show("You are about to clear all stored data in the payables documents. After clearing, all fields will be blank until data is re-entered back into them again." + Environment.NewLine + Environment.NewLine + PL_MessageDisplay, ApplicationProductName,
                System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    //delete purchase fields
                    await _companyOptionsdb.DeletePurchaseFeilds(1);
                    // The success message appears only after the delete completes without
                    // throwing. Failures go to `ErrorDialog`.
                    System.Windows.MessageBox.Show("Data cleared successfully.", ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Clears the receivable data.
        /// </summary>
        public async void ClearReceivableData()
        {
            try
            {
                // Same flow as `ClearPayableData`, but it passes 2 instead of 1 to the same
                // repository delete call.
                if (System.Windows.MessageBox.Show("You are about to clear all stored data in the receivables documents. After clearing, all fields will be blank until data is re-entered back into them again." + Environment.NewLine + Environment.NewLine + PL_MessageDisplay, ApplicationProductName,
                System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    //delete purchase fields
                    await _companyOptionsdb.DeletePurchaseFeilds(2);
                    // Shown only once the delete has finished without an exception.
                    System.Windows.MessageBox.Show("Data cleared successfully.", ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            catch (Exception ex)
            {
                // Errors from the prompt or the delete are reported here.
                ErrorDialog.ShowDialog(ex, false);
            }
        }


    }
}
