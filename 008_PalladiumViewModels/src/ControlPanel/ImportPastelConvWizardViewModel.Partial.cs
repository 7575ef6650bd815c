/*
 * Saves and navigates a numbered import wizard. Next, Previous and Skip move WizardStep. For steps
 * in the save range they first call SaveWizard, which picks a save routine by step number and runs
 * it only when a matching option in PastelConvStepsEntity is selected. Each save routine clears
 * its utility table through _importPastelConvWizarddb, then writes the rows held in the view
 * model's collections, reducing GL account text to numbers with mSysFunctions.GetAccountNumber.
 * The save routines are async void, so the caller moves on to the next step without waiting for
 * the writes, and errors are only shown through ErrorDialog. The projects step loads rows from
 * saved utility data or from cost codes, builds a customer lookup list, and enables Next only when
 * every project has a customer and a center.
 */
using Palladium.CustomControls;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities.ControlPanel;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        #region Delegation
        /// <summary>
        /// Callback signatures: most take no arguments, and the focus callbacks take a grid row
        /// index and a field name.
        /// </summary>
        public delegate void dlgtGetIndexOfCell();
        public delegate void dlgtOpenAccountPickerForm();
        public delegate void dlgtOpenCenterPickerForm();
        public delegate void dlgtOpenTermsPickerForm();
        public delegate void dlgtFocussedGridCell(int row, string fieldName);
        public delegate void dlgtGetIndexOfCellUtilitySetInv();
        public delegate void dlgtGetIndexOfCellUtilitySetService();
        public delegate void dlgtGetIndexOfCellMapTaxCode();
        public delegate void dlgtGetProjectIndexOfCell();
        public delegate void dlgtGetTermstIndexOfCell();
        public delegate void dlgtFocussedProjectGridCell(int row, string fieldName);
        public delegate void dlgtFocussedTermsGridCell(int row, string fieldName);
        public delegate void dlgtImportPastelConv();
        #endregion

        /// <summary>
        /// Picks the save routine from WizardStep; steps outside 2 to 11 do nothing. The completion
        /// flag for a step is set whether or not its save ran. For example, at step 3 with only
        /// GLAccounts selected, no tax codes are written but WizTaxCodes still becomes true. Step 7
        /// sets no flag.
        /// </summary>
        private void SaveWizard()
        {
            switch (WizardStep)
            {
                case 2:
                    // GL accounts are written only when GL account import is selected.
                    if (PastelConvStepsEntity.GLAccounts) 
                        SaveWizardGLAccounts();
                    WizGLAcc = true;
                    break;

                case 3:
                    // Tax codes are needed when any customer, vendor or invoice import is
                    // selected.
                    if ((PastelConvStepsEntity.Customers) || (PastelConvStepsEntity.Vendors) || (PastelConvStepsEntity.CustomerInvoices) || (PastelConvStepsEntity.VendorInvoices))                    
                        SaveWizardTaxCodes();                    
                    WizTaxCodes = true;
                    break;

                case 4:
                    if ((PastelConvStepsEntity.Customers) || (PastelConvStepsEntity.Vendors) || (PastelConvStepsEntity.CustomerInvoices) || (PastelConvStepsEntity.VendorInvoices))
                        SaveWizardTerms();
                    WizTerms = true;
                    break;

                case 5:
                    // Account sets are saved only for inventory imports, the same condition as
                    // step 10.
                    if (PastelConvStepsEntity.Inventory)
                        SaveWizardAccountSets();
                    WizAccountSets = true;
                    break;

                case 6:
                    // Currency codes are saved for any of six selections, including GL
                    // transactions.
                    if ((PastelConvStepsEntity.GLAccounts) || (PastelConvStepsEntity.Customers) || (PastelConvStepsEntity.Vendors) || (PastelConvStepsEntity.CustomerInvoices) || (PastelConvStepsEntity.VendorInvoices) || (PastelConvStepsEntity.GLTransactions))                    
                        SaveWizardCurrencyCodes();                    
                    WizCurrencyCodes = true;
                    break;

                case 7:
                    // Vendors alone do not trigger the project save; customers or either kind of
                    // invoice do.
                    if ((PastelConvStepsEntity.Customers) || (PastelConvStepsEntity.CustomerInvoices) || (PastelConvStepsEntity.VendorInvoices))
                        SaveWizardProjects();
                    break;

                case 8:
                    if (PastelConvStepsEntity.Customers)
                        SaveWizardCustomers();
                    WizImportCust = true;
                    break;

                case 9:
                    if (PastelConvStepsEntity.Vendors)
                        SaveWizardVendors();
                    WizImportVend = true;
                    break;

                case 10:
                    if (PastelConvStepsEntity.Inventory)
                        SaveWizardInventory();
                    WizImportInv = true;
                    break;

                case 11:
                    if (PastelConvStepsEntity.SalesPersons)
                        SaveWizardSalesPersons();
                    WizImportSalesPerson = true;
                    break;
            }
        }

        /// <summary>
        /// Replaces the saved GL account rows. The utility table is cleared first, then each
        /// account in UtilityAccountEntities is normalized and saved one at a time. The entities
        /// are changed in place, so the bound collection afterwards holds the converted numbers and
        /// derived classes.
        /// </summary>
        private async void SaveWizardGLAccounts()
        {
            try
            {
                await _importPastelConvWizarddb.DeleteUtilityAccount();
                foreach (UtilityAccountEntity utilityAccountEntity in UtilityAccountEntities)
                {
                    // Reduces the GL number text to the account number form used by the save call.
                    utilityAccountEntity.GLNumber = mSysFunctions.GetAccountNumber(utilityAccountEntity.GLNumber);

                    // The account class is derived from the description by a helper chosen by
                    // account type. A type outside these five leaves AccClass as it was.
                    switch (utilityAccountEntity.AccType)
                    {
                        case (byte)SystemVariables.eGLAccType.Asset:
                            utilityAccountEntity.AccClass = FetchClassTypeAsset(utilityAccountEntity.Desc);
                            break;
                        case (byte)SystemVariables.eGLAccType.Equity:
                            utilityAccountEntity.AccClass = FetchClassTypeEquity(utilityAccountEntity.Desc);
                            break;
                        case (byte)SystemVariables.eGLAccType.Expense:
                            utilityAccountEntity.AccClass = FetchClassTypeExpense(utilityAccountEntity.Desc);
                            break;
                        case (byte)SystemVariables.eGLAccType.Liability:
                            utilityAccountEntity.AccClass = FetchClassTypeLiability(utilityAccountEntity.Desc);
                            break;
                        case (byte)SystemVariables.eGLAccType.Revenue:
                            utilityAccountEntity.AccClass = FetchClassTypeRevenue(utilityAccountEntity.Desc);
                            break;
                    }

                    await _importPastelConvWizarddb.SaveGLAccounts(utilityAccountEntity);
                }
            }
            catch (Exception ex)
            {
                // An exception stops the loop at the failing row. It is shown without the second
                // option set and is not rethrown, so the caller cannot tell that the save failed.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Replaces the saved tax data. It writes one tax definition, then every tax code, then
        /// every tax code mapping, in that order.
        /// </summary>
        private async void SaveWizardTaxCodes()
        {
            try
            {
                await _importPastelConvWizarddb.DeleteUtilityTaxDef();
                // The tax name is stored with the purchases account, then the sales account, both
                // taken from the selected account entities. A null selection raises an exception
                // here, which is caught below before any codes are written.
                await _importPastelConvWizarddb.SaveUtilityTaxDef(PastelConvMapTaxCodeEntity.TaxName,
                    mSysFunctions.GetAccountNumber(SelectedUtilityTaxCodeAccountEntityPurchases.GLNumber),
                    mSysFunctions.GetAccountNumber(SelectedUtilityTaxCodeAccountEntitySales.GLNumber));

                foreach (TaxCodesEntity taxCodesEntity in TaxCodesEntities)
                {
                    await _importPastelConvWizarddb.SaveUtilityTaxCodeExt(taxCodesEntity);
                }

                foreach (MapTaxCodeEntity mapTaxCodeEntity in MapTaxCodeEntities)
                {
                    // A mapping cell may hold a code followed by a tab and more text. Only the
                    // part before the first tab is converted, so "4000\tSales" is passed as
                    // "4000". Unlike the account sets below, an empty value is still passed to
                    // GetAccountNumber.
                    if (mapTaxCodeEntity.TaxCodeSales.Contains("\t"))
                        mapTaxCodeEntity.TaxCodeSales = mSysFunctions.GetAccountNumber(mapTaxCodeEntity.TaxCodeSales.Substring(0, mapTaxCodeEntity.TaxCodeSales.IndexOf("\t")));
                    else
                        mapTaxCodeEntity.TaxCodeSales = mSysFunctions.GetAccountNumber(mapTaxCodeEntity.TaxCodeSales);

                    if (mapTaxCodeEntity.TaxCodePurchases.Contains("\t"))
                        mapTaxCodeEntity.TaxCodePurchases = mSysFunctions.GetAccountNumber(mapTaxCodeEntity.TaxCodePurchases.Substring(0, mapTaxCodeEntity.TaxCodePurchases.IndexOf("\t")));
                    else
                        mapTaxCodeEntity.TaxCodePurchases = mSysFunctions.GetAccountNumber(mapTaxCodeEntity.TaxCodePurchases);

                    // The mapping entity is saved after both of its columns have been rewritten.
                    await _importPastelConvWizarddb.SaveUtilityMapTaxCode(mapTaxCodeEntity);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Replaces the saved terms by clearing the table and saving each row in
        /// UtilityTermsEntities.
        /// </summary>
        private async void SaveWizardTerms()
        {
            try
            {
                await _importPastelConvWizarddb.DeleteUtilityTerms();

                foreach (UtilityTermsEntity utilityTermsEntity in UtilityTermsEntities)
                {
                    await _importPastelConvWizarddb.SaveUtilityTerms(utilityTermsEntity);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Replaces the saved account sets. Both the assigned and unassigned tables are cleared
        /// before any row is written. Inventory sets, service sets and unassigned sets are then
        /// saved in that order.
        /// </summary>
        private async void SaveWizardAccountSets()
        {
            try
            {
                await _importPastelConvWizarddb.DeleteUtilityAccountSets();
                await _importPastelConvWizarddb.DeleteUtilityAccountSetsUnassigned();

                foreach (UtilityAccountSetEntity utilityAccountSetEntity in UtilityAccountSetInvEntites)
                {
                    // Text before the first tab is converted. An empty value is left empty instead
                    // of being passed to GetAccountNumber. A null value would throw on Contains
                    // and end the whole save.
                    if (utilityAccountSetEntity.GLAsset.Contains("\t"))
                        utilityAccountSetEntity.GLAsset = mSysFunctions.GetAccountNumber(utilityAccountSetEntity.GLAsset.Substring(0, utilityAccountSetEntity.GLAsset.IndexOf("\t")));
                    else
                        if (utilityAccountSetEntity.GLAsset != "")
                            utilityAccountSetEntity.GLAsset = mSysFunctions.GetAccountNumber(utilityAccountSetEntity.GLAsset);

                    if (utilityAccountSetEntity.GLRevenue.Contains("\t"))
                        utilityAccountSetEntity.GLRevenue = mSysFunctions.GetAccountNumber(utilityAccountSetEntity.GLRevenue.Substring(0, utilityAccountSetEntity.GLRevenue.IndexOf("\t")));
                    else
                        if (utilityAccountSetEntity.GLRevenue != "")
                            utilityAccountSetEntity.GLRevenue = mSysFunctions.GetAccountNumber(utilityAccountSetEntity.GLRevenue);

                    if (utilityAccountSetEntity.GLExpCOGS.Contains("\t"))
                        utilityAccountSetEntity.GLExpCOGS = mSysFunctions.GetAccountNumber(utilityAccountSetEntity.GLExpCOGS.Substring(0, utilityAccountSetEntity.GLExpCOGS.IndexOf("\t")));
                    else
                        if (utilityAccountSetEntity.GLExpCOGS != "")
                            utilityAccountSetEntity.GLExpCOGS = mSysFunctions.GetAccountNumber(utilityAccountSetEntity.GLExpCOGS);

                    if (utilityAccountSetEntity.GLVariance.Contains("\t"))
                        utilityAccountSetEntity.GLVariance = mSysFunctions.GetAccountNumber(utilityAccountSetEntity.GLVariance.Substring(0, utilityAccountSetEntity.GLVariance.IndexOf("\t")));
                    else
                        if (utilityAccountSetEntity.GLVariance != "")
                            utilityAccountSetEntity.GLVariance = mSysFunctions.GetAccountNumber(utilityAccountSetEntity.GLVariance);

                    // Inventory and service sets share one save call, and this flag is what
                    // separates them.
                    utilityAccountSetEntity.Service = false;

                    await _importPastelConvWizarddb.SaveUtilityAccountSet(utilityAccountSetEntity);
                }

                // Service sets only convert the COGS and revenue accounts. Their asset and
                // variance values are saved as they stand.
                foreach (UtilityAccountSetEntity utilityAccountSetEntity in UtilityAccountSetServiceEntites)
                {
                    if (utilityAccountSetEntity.GLExpCOGS.Contains("\t"))
                        utilityAccountSetEntity.GLExpCOGS = mSysFunctions.GetAccountNumber(utilityAccountSetEntity.GLExpCOGS.Substring(0, utilityAccountSetEntity.GLExpCOGS.IndexOf("\t")));
                    else
                        if (utilityAccountSetEntity.GLExpCOGS != "")
                            utilityAccountSetEntity.GLExpCOGS = mSysFunctions.GetAccountNumber(utilityAccountSetEntity.GLExpCOGS);

                    if (utilityAccountSetEntity.GLRevenue.Contains("\t"))
                        utilityAccountSetEntity.GLRevenue = mSysFunctions.GetAccountNumber(utilityAccountSetEntity.GLRevenue.Substring(0, utilityAccountSetEntity.GLRevenue.IndexOf("\t")));
                    else
                        if (utilityAccountSetEntity.GLRevenue != "")
                            utilityAccountSetEntity.GLRevenue = mSysFunctions.GetAccountNumber(utilityAccountSetEntity.GLRevenue);

                    // Marks these rows as service account sets for the shared save call.
                    utilityAccountSetEntity.Service = true;

                    await _importPastelConvWizarddb.SaveUtilityAccountSet(utilityAccountSetEntity);
                }

                // Unassigned sets convert revenue, COGS and variance using the same tab and empty
                // rules, then go to their own table.
                foreach (UtilityAccountSetsUnassignedEntity utilityAccountSetsUnassignedEntity in UtilityAccountSetsUnassignedEntites)
                {
                    if (utilityAccountSetsUnassignedEntity.GLRevenue.Contains("\t"))
                        utilityAccountSetsUnassignedEntity.GLRevenue = mSysFunctions.GetAccountNumber(utilityAccountSetsUnassignedEntity.GLRevenue.Substring(0, utilityAccountSetsUnassignedEntity.GLRevenue.IndexOf("\t")));
                    else
                        if (utilityAccountSetsUnassignedEntity.GLRevenue != "")
                        utilityAccountSetsUnassignedEntity.GLRevenue = mSysFunctions.GetAccountNumber(utilityAccountSetsUnassignedEntity.GLRevenue);

                    if (utilityAccountSetsUnassignedEntity.GLExpCOGS.Contains("\t"))
                        utilityAccountSetsUnassignedEntity.GLExpCOGS = mSysFunctions.GetAccountNumber(utilityAccountSetsUnassignedEntity.GLExpCOGS.Substring(0, utilityAccountSetsUnassignedEntity.GLExpCOGS.IndexOf("\t")));
                    else
                        if (utilityAccountSetsUnassignedEntity.GLExpCOGS != "")
                        utilityAccountSetsUnassignedEntity.GLExpCOGS = mSysFunctions.GetAccountNumber(utilityAccountSetsUnassignedEntity.GLExpCOGS);

                    if (utilityAccountSetsUnassignedEntity.GLVariance.Contains("\t"))
                        utilityAccountSetsUnassignedEntity.GLVariance = mSysFunctions.GetAccountNumber(utilityAccountSetsUnassignedEntity.GLVariance.Substring(0, utilityAccountSetsUnassignedEntity.GLVariance.IndexOf("\t")));
                    else
                        if (utilityAccountSetsUnassignedEntity.GLVariance != "")
                        utilityAccountSetsUnassignedEntity.GLVariance = mSysFunctions.GetAccountNumber(utilityAccountSetsUnassignedEntity.GLVariance);

                    await _importPastelConvWizarddb.SaveUtilityAccountSetsUnassigned(utilityAccountSetsUnassignedEntity);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Replaces the saved currency codes with the rows in UtilityCurrencyEntities.
        /// </summary>
        private async void SaveWizardCurrencyCodes()
        {
            try
            {
                await _importPastelConvWizarddb.DeleteUtilityCurrencyCodes();

                foreach (UtilityCurrencyEntity utilityCurrencyEntity in UtilityCurrencyEntities)
                {
                    await _importPastelConvWizarddb.SaveUtilityCurrencyCodes(utilityCurrencyEntity);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Clears the saved customer records with one delete call, then writes categories, then
        /// locations, then customers, in that order.
        /// </summary>
        private async void SaveWizardCustomers()
        {
            try
            {
                await _importPastelConvWizarddb.DeleteUtilityCustomersRecord();

                foreach (UtilityCustomerCatEntity utilityCustomerCatEntity in UtilityCustomerCatEntities)
                {
                    await _importPastelConvWizarddb.SaveUtilityCustomerCategories(utilityCustomerCatEntity);
                }

                foreach (UtilityCustomerLocEntity utilityCustomerLocEntity in UtilityCustomerLocEntities)
                {
                    await _importPastelConvWizarddb.SaveUtilityCustomerLocations(utilityCustomerLocEntity);
                }

                foreach (UtilityCustomerEntity utilityCustomerEntity in UtilityCustomerEntities)
                {
                    await _importPastelConvWizarddb.SaveUtilityCustomers(utilityCustomerEntity);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Clears the saved vendor records, then writes vendor categories before vendors.
        /// </summary>
        private async void SaveWizardVendors()
        {
            try
            {
                await _importPastelConvWizarddb.DeleteUtilityVendorsRecord();

                foreach (UtilityVendorCatEntity utilityVendorCatEntity in UtilityVendorCatEntities)
                {
                    await _importPastelConvWizarddb.SaveUtilityVendorCat(utilityVendorCatEntity);
                }

                foreach (UtilityVendorEntity utilityVendorEntity in UtilityVendorEntities)
                {
                    await _importPastelConvWizarddb.SaveUtilityVendors(utilityVendorEntity);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Clears the saved inventory records, then writes categories, then locations, then items,
        /// then services.
        /// </summary>
        private async void SaveWizardInventory()
        {
            try
            {
                await _importPastelConvWizarddb.DeleteUtilityInventoryRecords();

                foreach (UtilityInvCatEntity utilityInvCatEntity in UtilityInvCatEntities)
                {
                    await _importPastelConvWizarddb.SaveUtilityInvCat(utilityInvCatEntity);
                }

                foreach (UtilityInvLocEntity utilityInvLocEntity in UtilityInvLocEntities)
                {
                    await _importPastelConvWizarddb.SaveUtilityInvLoc(utilityInvLocEntity);
                }

                // Items and services go through the same save call. The Type code set on each
                // entity is what tells them apart once stored.
                foreach (UtilityInvEntity utilityInvEntity in UtilityInvItemsEntities)
                {
                    utilityInvEntity.Type = (byte)SystemVariables.eInvCode.Item;
                    await _importPastelConvWizarddb.SaveUtilityInventories(utilityInvEntity);
                }

                foreach (UtilityInvEntity utilityInvEntity in UtilityInvServicesEntities)
                {
                    utilityInvEntity.Type = (byte)SystemVariables.eInvCode.Service;
                    await _importPastelConvWizarddb.SaveUtilityInventories(utilityInvEntity);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Replaces the saved sales persons with the rows in UtilitySalesPersonsEntities.
        /// </summary>
        private async void SaveWizardSalesPersons()
        {
            try
            {
                await _importPastelConvWizarddb.DeleteUtilitySalesPersons();

                foreach (UtilitySalesPersonEntity utilitySalesPersonEntity in UtilitySalesPersonsEntities)
                {
                    await _importPastelConvWizarddb.SaveUtilitySalesPersons(utilitySalesPersonEntity);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Steps back one page, but never below SystemCheck. When leaving a page from
        /// PervasiveConvert through step 11, the page is saved first so edits are kept when going
        /// backwards. This lower bound differs from the DatabaseBackup bound used by
        /// NextButtonClick.
        /// </summary>
        public void PreviousButtonClick()
        {
            if (WizardStep > (int)SystemVariables.eWizardStep.SystemCheck)
            {
                if ((WizardStep >= (int)SystemVariables.eWizardStep.PervasiveConvert) && (WizardStep <= 11))
                    SaveWizard();

                WizardStep += -1;
                // The true argument tells SetPanelVisibility that the move was backwards; Next
                // passes false.
                SetPanelVisibility(true);
            }
        }

        /// <summary>
        /// Steps forward one page while WizardStep is at or below Completed. Leaving the
        /// PervasiveConvert page needs a Yes answer and a passing data check, or the step stays
        /// where it is. Pages from DatabaseBackup through 11 are saved; other pages only set a flag
        /// in the switch. The step is increased right away, because SaveWizard starts async void
        /// routines and does not wait for them.
        /// </summary>
        public async void NextButtonClick()
        {
            if (WizardStep <= (int)SystemVariables.eWizardStep.Completed)
            {
                if (WizardStep == (int)SystemVariables.eWizardStep.PervasiveConvert)
                {
                    MessageBoxResult messageBoxResult = MessageBox.Show("All Pervasive SQL Data must be Imported to prevent Problems during the Conversion Utility Steps." + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (messageBoxResult == MessageBoxResult.Yes)
                    {
                        // The integrity check is awaited, so the step does not advance until it
                        // returns true.
                        if (!await CheckPastelDataIntegrity())
                            return;
                    }
                    else
                        return;
                }

                if ((WizardStep >= (int)SystemVariables.eWizardStep.DatabaseBackup) && (WizardStep <= 11))
                    SaveWizard();
                else
                {
                    // Pages outside the save range are not saved here; each listed page only sets
                    // a completion flag.
                    switch (WizardStep)
                    {
                        case (int)SystemVariables.eWizardStep.GLTransactionHistory:
                            WizCustInvHist = true;
                            break;

                        case (int)SystemVariables.eWizardStep.CustomerInvoiceHistory:
                            WizGLTranHist = true;
                            break;

                        case (int)SystemVariables.eWizardStep.VendorInvoiceHistory:
                            WizCustInvHist = true;
                            break;

                        case (int)SystemVariables.eWizardStep.OpenItem:
                            WizVendInvHist = true;
                            break;

                        case (int)SystemVariables.eWizardStep.Completed:
                            WizOpenItem = true;
                            break;
                    }
                }

                // The step is increased after the save or flag, and the new page is then shown.
                WizardStep += 1;
                SetPanelVisibility(false);
            }
        }

        /// <summary>
        /// Hides Skip and enables Next before running the normal Next path, so a skipped page still
        /// goes through any prompt and save for its step. NextButtonClick is async void, so this
        /// method returns before that path finishes.
        /// </summary>
        private void SkipButtonClick()
        {
            SkipButtonVisibility = "Hidden";
            IsNextButtonEnabled = true;
            NextButtonClick();
        }

        private void CancelButtonClick()
        {
            // The button text is used to tell the last page apart. Only then is the user offered
            // the chance to clear the utility tables.
            if (CancelButtonContent == "Finish")
            {
                MessageBoxResult messageBoxResult = MessageBox.Show("The Utility Saved Data is not required when the Conversion has been completed." + Environment.NewLine + Environment.NewLine + "Would you like to remove all the Utility Saved Data?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                if (messageBoxResult == MessageBoxResult.Yes)
                    ClearUtilityTables();
            }

            // The close event is raised whether the user chose Yes or No, and also when the wizard
            // is cancelled earlier. Nothing is raised if there are no subscribers.
            if (eventCloseImportPastelConv != null)
                eventCloseImportPastelConv();
        }

        /// <summary>
        /// Fills UtilityProjectsEntities for the projects page. When saved utility projects exist,
        /// their fields are copied into new entities, so edits on the page do not change the loaded
        /// list. Otherwise rows are built from Pervasive cost codes, with customer and center left
        /// empty for the user to fill in. Row tracks the index of the entity just added in either
        /// loop.
        /// </summary>
        public async void LoadWizardProjects()
        {
            int Row = 0;

            // A count above zero means projects were saved on an earlier pass, so those saved
            // values take precedence over the cost codes.
            if ( ( await _importPastelConvWizarddb.GetCountUtilitiesProject() ) > 0 )
            {
                UtilityProjectsEntities = new ObservableCollection<UtilityProjectsEntity>();
                WizProjectsDataContent = "Data Loaded From Utility Steps";

                IEnumerable<UtilityProjectsEntity> utilitiesListProjectList = await _importPastelConvWizarddb.GetDataFromUtilitiesProject();
                UtilityProjectsEntitiesList = new ObservableCollection<UtilityProjectsEntity>(utilitiesListProjectList);

                foreach (UtilityProjectsEntity utilityProjectsEntity in UtilityProjectsEntitiesList)
                {
                    UtilityProjectsEntities.Add(new UtilityProjectsEntity());
                    UtilityProjectsEntities[Row].ProjName = utilityProjectsEntity.ProjName;
                    UtilityProjectsEntities[Row].ProjNumber = utilityProjectsEntity.ProjNumber;
                    UtilityProjectsEntities[Row].Inactive = utilityProjectsEntity.Inactive;
                    UtilityProjectsEntities[Row].CustName = utilityProjectsEntity.CustName;                                        
                    UtilityProjectsEntities[Row].CustDesc = utilityProjectsEntity.CustDesc;
                    UtilityProjectsEntities[Row].Center = utilityProjectsEntity.Center;
                    UtilityProjectsEntities[Row].CenterID = utilityProjectsEntity.CenterID;

                    Row++;
                }
            }
            else
            {
                UtilityProjectsEntities = new ObservableCollection<UtilityProjectsEntity>();
                WizProjectsDataContent = "Data Loaded From Utility Steps";

                IEnumerable<UtilityPervCostCodesEntity> utilityPervCostCodesEntityList = await _importPastelConvWizarddb.GetDataFromUtilityPervCostCodes();

                UtilityPervCostCodesEntityList = new ObservableCollection<UtilityPervCostCodesEntity>(utilityPervCostCodesEntityList);

                foreach (UtilityPervCostCodesEntity utilityPervCostCodesEntity in UtilityPervCostCodesEntityList)
                {
                    UtilityProjectsEntities.Add(new UtilityProjectsEntity());
                    // Job code becomes the project number and job description the project name.
                    // Blocked is turned into the inactive flag with Convert.ToBoolean.
                    UtilityProjectsEntities[Row].ProjNumber = utilityPervCostCodesEntity.JobCode;
                    UtilityProjectsEntities[Row].ProjName = utilityPervCostCodesEntity.JobDesc;
                    UtilityProjectsEntities[Row].Inactive = Convert.ToBoolean(utilityPervCostCodesEntity.Blocked);

                    Row++;
                }
            }
            // Both branches have just assigned the collection, so Next is enabled here.
            // CheckWizardProjectsCompleted may then disable it again.
            if (UtilityProjectsEntities != null)
                IsNextButtonEnabled = true;

            // MapProjectsComboList is async void and is not awaited, so the customer list may
            // still be filling when the completeness check runs.
            MapProjectsComboList();            
            CheckWizardProjectsCompleted();
        }

        /// <summary>
        /// Fills UtilityCustomerEntitiesProject with customer code and description pairs. If no
        /// utility customers are saved yet, Pervasive customer master data is used; otherwise the
        /// saved utility customers are used. Entries are added to the existing collection without
        /// clearing it. SaveWizardProjects reads this list and takes the first entry whose name
        /// matches.
        /// </summary>
        public async void MapProjectsComboList()
        {
            string comboList = string.Empty;
 
            // A zero count means the customer step has not saved anything, so source data is read
            // directly.
            if ((await _importPastelConvWizarddb.GetCountUtilityCustomers()) == 0)
            {
                List<UtilityPervCustomerMasterEntity> utilityPervCustomerMasterData = new List<UtilityPervCustomerMasterEntity>(await _importPastelConvWizarddb.GetUtilityPervCustomerMasterData());                

                foreach (UtilityPervCustomerMasterEntity utilityPervCustomerMasterEntity in utilityPervCustomerMasterData)
                {
                    comboList += utilityPervCustomerMasterEntity.CustomerCode + utilityPervCustomerMasterEntity.CustomerDesc + " |"; 
                    UtilityCustomerEntitiesProject.Add(new UtilityCustomerEntity
                    {
                        CustName = utilityPervCustomerMasterEntity.CustomerCode,
                        CustDesc = utilityPervCustomerMasterEntity.CustomerDesc
                    });                    
                }
            }
            else
            {
                List<UtilityCustomerEntity> utilityCustomerData = new List<UtilityCustomerEntity>(await _importPastelConvWizarddb.GetUtilityCustomerData());

                foreach (UtilityCustomerEntity utilityCustomerEntity in utilityCustomerData)
                {
                    comboList += utilityCustomerEntity.CustName + utilityCustomerEntity.CustDesc + " |";
                    UtilityCustomerEntitiesProject.Add(new UtilityCustomerEntity 
                    { 
                        CustName = utilityCustomerEntity.CustName,
                        CustDesc = utilityCustomerEntity.CustDesc
                    });
                }
            }            
        }

        /// <summary>
        /// Enables Next only when every project has both a customer name and a center; one null or
        /// empty value in either field disables it. For example, with three projects where the
        /// second has no center, Next ends up disabled. When IsWizProjectsChecked is true the check
        /// is skipped and Next is enabled.
        /// </summary>
        public void CheckWizardProjectsCompleted()
        {
            try
            {
                if (!IsWizProjectsChecked)
                {
                    foreach (UtilityProjectsEntity utilityProjectsEntity in UtilityProjectsEntities)
                    {
                        if (String.IsNullOrEmpty(utilityProjectsEntity.CustName) || String.IsNullOrEmpty(utilityProjectsEntity.Center))
                        {
                            IsNextButtonEnabled = false;
                            return;
                        }
                    }
                }
                IsNextButtonEnabled = true;
            }
            catch (Exception ex)
            {
                // Any exception, such as a null project collection, leaves Next disabled and shows
                // the error.
                IsNextButtonEnabled = false;
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Replaces the saved projects by clearing the table and saving a fresh copy of each
        /// project on the page.
        /// </summary>
        public async void SaveWizardProjects()
        {
            try
            {
                await _importPastelConvWizarddb.DeleteUtilityProjects();

                foreach (UtilityProjectsEntity utilityProjectsEntityDisplay in UtilityProjectsEntities)
                {
                    UtilityProjectsEntity utilityProjectsEntity = new UtilityProjectsEntity();

                    utilityProjectsEntity.ProjNumber = utilityProjectsEntityDisplay.ProjNumber;
                    utilityProjectsEntity.ProjName = utilityProjectsEntityDisplay.ProjName;
                    utilityProjectsEntity.Inactive = utilityProjectsEntityDisplay.Inactive;
                    utilityProjectsEntity.CustName = utilityProjectsEntityDisplay.CustName;
                    // The description is looked up from UtilityCustomerEntitiesProject by customer
                    // name. When no entry matches, FirstOrDefault gives null.
                    utilityProjectsEntity.CustDesc = UtilityCustomerEntitiesProject.Where(x => x.CustName == utilityProjectsEntityDisplay.CustName).Select(x => x.CustDesc).FirstOrDefault();
                    utilityProjectsEntity.Center = utilityProjectsEntityDisplay.Center;

                    // When a center name is present, the stored CenterID is Guid.Empty. The page's
                    // CenterID is kept only when Center is null.
                    if (utilityProjectsEntityDisplay.Center != null)
                        utilityProjectsEntity.CenterID = Guid.Empty;
                    else
                        utilityProjectsEntity.CenterID = utilityProjectsEntityDisplay.CenterID;

                    await _importPastelConvWizarddb.SaveUtilityProjects(utilityProjectsEntity);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Builds a hyphen-joined GL account from glAccSeg using the segment settings on
        /// gLSegmentEntity. Reflection finds intSegNFormat and intSegNLength for N from 1 to 10.
        /// Each used segment takes its length in characters from the front of the text and removes
        /// them before the next segment. Any exception, and a first segment format of -1, give "".
        /// </summary>
        private string GLAccountSegmentBuild(GLSegmentEntity gLSegmentEntity, string glAccSeg)
        {
            string gLAccountFound = "";
            try
            {
                if (gLSegmentEntity.intSeg1Format == -1)
                    return "";
                {
                    // This LINQ query runs lazily, so every foreach below runs it again and reads
                    // the property values by reflection each time.
                    var properties = from p in gLSegmentEntity.GetType().GetProperties()
                                     select new
                                     {
                                         property = p.Name,
                                         value = p.GetValue(gLSegmentEntity, null),
                                         type = string.Empty  // init to nothing
                                     };

                    for (int seg = 1; seg <= 10; seg++)
                    {
                        foreach (var pair in properties)
                        {
                            if (pair.property.Equals("intSeg" + seg + "Format"))
                            {
                                // A format of -1 ends the search for this segment only. The
                                // segment adds nothing and uses no text, and the for loop goes on
                                // to the next segment number.
                                if (Convert.ToInt32(pair.value) == -1)
                                    break;
                                else if (Convert.ToInt32(pair.value) == 0)
                                {
                                    foreach (var pair2 in properties)
                                    {
                                        if (pair2.property.Equals("intSeg" + seg + "Length"))
                                        {
                                            // Padding to the segment length makes sure the
                                            // Substring has enough characters. For example, "5"
                                            // with length 3 becomes "500".
                                            glAccSeg = glAccSeg.PadRight(Convert.ToInt32(pair2.value), 'A'); ;
                                            gLAccountFound = gLAccountFound + "-" + glAccSeg.Substring(0, Convert.ToInt16(pair2.value));
                                        }
                                    }
                                }
                                else
                                {
                                    foreach (var pair2 in properties)
                                    {
                                        if (pair2.property.Equals("intSeg" + seg + "Length"))
                                        {
                                            glAccSeg = glAccSeg.PadRight(Convert.ToInt32(pair2.value), '0'); ;
                                            gLAccountFound = gLAccountFound + "-" + glAccSeg.Substring(0, Convert.ToInt16(pair2.value));
                                        }
                                    }
                                }
                                
                                // Drops the characters this segment used. With lengths 4 and 3 and
                                // input "10005", segment one takes "1000", which leaves "5".
                                // Segment two pads that to "500", so the result is "1000-500".
                                foreach (var pair3 in properties)
                                {
                                    if (pair3.property.Equals("intSeg" + seg + "Length"))
                                    {
                                        glAccSeg = glAccSeg.Substring(Convert.ToInt16(pair3.value));
                                    }
                                }
                            }
                        }
                    }
                    // Removes the leading hyphen. If no segment added anything, the empty string
                    // makes Substring(1) throw, and the catch returns "".
                    return gLAccountFound.Substring(1);
                    
                }
            }
            catch
            {
                return "";
            }
        }

    }
}
