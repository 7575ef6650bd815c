/*
 * Drives part of a data-conversion wizard: it keeps the selected conversion steps consistent,
 * checks the source company's data before conversion, prepares the general ledger account list for
 * mapping, and imports those accounts together with journal codes. The step handlers all edit
 * flags on PastelConvStepsEntity. Ticking a step turns its prerequisites on, unticking it turns
 * dependent steps off, and then each handler calls CheckRequiredSteps. CheckPastelDataIntegrity
 * runs a chain of Yes/No warnings and returns false as soon as the user answers No.
 * LoadWizardMapGLAccounts fills UtilityAccountEntities and then calls CheckWizardGLAccCompleted to
 * set the Next button. ImportGLAccounts later walks the same collection, reports progress through
 * Status and the status bar fields, and appends counts to MsgImportMasterfiles.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Export.Excel.Section;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using NorreLio.Palladium.Common.Settings;
using Palladium.BusinessService;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;
using System.Threading.Tasks;
using Palladium.DataAccess.Repository;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Helpers;
using EnAccType = NorreLio.Palladium.Common.Settings.mEnums.PL_AccountType;
using EnInventoryType = NorreLio.Palladium.Common.Settings.mEnums.PL_InvItemType;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        /// <summary>
        /// Ticking GLAccounts only forces Masterfiles on. Unticking it clears both invoice steps,
        /// GLTransactions and OpenItems. It turns Masterfiles off only if no other masterfile-level
        /// step is still selected.
        /// </summary>
        public void GLAccountsChanged()
        {
            if (PastelConvStepsEntity.GLAccounts)
            {
                PastelConvStepsEntity.Masterfiles = true;
            }
            else
            {
                PastelConvStepsEntity.CustomerInvoices = false;
                PastelConvStepsEntity.VendorInvoices = false;
                PastelConvStepsEntity.GLTransactions = false;
                PastelConvStepsEntity.OpenItems = false;
                // CustomerInvoices and VendorInvoices were cleared just above. So in practice
                // Masterfiles goes off here only when Customers, Vendors, Inventory and
                // SalesPersons are all off as well.
                if (!PastelConvStepsEntity.Customers && !PastelConvStepsEntity.Vendors && !PastelConvStepsEntity.Inventory
                    && !PastelConvStepsEntity.SalesPersons && !PastelConvStepsEntity.CustomerInvoices && !PastelConvStepsEntity.VendorInvoices)
                {
                    PastelConvStepsEntity.Masterfiles = false;
                }
            }
            // Each handler in this group ends with this call after all its flag changes, so the
            // call sees the final combination of steps.
            CheckRequiredSteps();
        }

        /// <summary>
        /// Ticking Customers also selects GLAccounts, SalesPersons and Masterfiles. For example,
        /// ticking it on an empty selection leaves those four ticked. Unticking it removes
        /// CustomerInvoices and OpenItems, the two steps that select Customers when they are
        /// ticked.
        /// </summary>
        public void CustomersChanged()
        {
            if (PastelConvStepsEntity.Customers)
            {
                PastelConvStepsEntity.GLAccounts = true;
                PastelConvStepsEntity.Masterfiles = true;
                PastelConvStepsEntity.SalesPersons = true;
            }
            else
            {
                PastelConvStepsEntity.CustomerInvoices = false;
                PastelConvStepsEntity.OpenItems = false;
                // This handler does not clear VendorInvoices, so a still-ticked VendorInvoices
                // keeps Masterfiles on here.
                if (!PastelConvStepsEntity.GLAccounts && !PastelConvStepsEntity.Vendors && !PastelConvStepsEntity.Inventory
                    && !PastelConvStepsEntity.SalesPersons && !PastelConvStepsEntity.CustomerInvoices && !PastelConvStepsEntity.VendorInvoices)
                {
                    PastelConvStepsEntity.Masterfiles = false;
                }
            }
            CheckRequiredSteps();
        }

        /// <summary>
        /// Follows the same pattern as CustomersChanged, with two differences. Ticking Vendors does
        /// not pull in SalesPersons. Unticking it clears VendorInvoices and OpenItems instead of
        /// CustomerInvoices.
        /// </summary>
        public void VendorsChanged()
        {
            if (PastelConvStepsEntity.Vendors)
            {
                PastelConvStepsEntity.GLAccounts = true;
                PastelConvStepsEntity.Masterfiles = true;
            }
            else { 

                PastelConvStepsEntity.VendorInvoices = false;
                PastelConvStepsEntity.OpenItems = false;
                if (!PastelConvStepsEntity.GLAccounts && !PastelConvStepsEntity.Customers && !PastelConvStepsEntity.Inventory
                    && !PastelConvStepsEntity.SalesPersons && !PastelConvStepsEntity.CustomerInvoices && !PastelConvStepsEntity.VendorInvoices)
                {
                    PastelConvStepsEntity.Masterfiles = false;
                }
            }
            CheckRequiredSteps();
        }

        /// <summary>
        /// Both invoice steps and OpenItems select Inventory when ticked, so unticking Inventory
        /// clears all three. Ticking it only adds GLAccounts and Masterfiles.
        /// </summary>
        public void InventoryChanged()
        {
            if (PastelConvStepsEntity.Inventory)
            {
                PastelConvStepsEntity.GLAccounts = true;
                PastelConvStepsEntity.Masterfiles = true;
            }
            else
            { 
                PastelConvStepsEntity.CustomerInvoices = false;
                PastelConvStepsEntity.VendorInvoices = false;
                PastelConvStepsEntity.OpenItems = false;
                // With both invoice flags just cleared, Masterfiles stays on only while
                // GLAccounts, Customers, Vendors or SalesPersons remain selected.
                if (!PastelConvStepsEntity.GLAccounts && !PastelConvStepsEntity.Customers && !PastelConvStepsEntity.Vendors
                    && !PastelConvStepsEntity.SalesPersons && !PastelConvStepsEntity.CustomerInvoices && !PastelConvStepsEntity.VendorInvoices)
                {
                    PastelConvStepsEntity.Masterfiles = false;
                }
            }
            CheckRequiredSteps();
        }

        /// <summary>
        /// Unticking SalesPersons clears no other step. It only turns Masterfiles off when nothing
        /// else at masterfile or invoice level is selected.
        /// </summary>
        public void SalesPersonsChanged()
        {
            if (PastelConvStepsEntity.SalesPersons)
            {
                PastelConvStepsEntity.Masterfiles = true;
            }
            else if (!PastelConvStepsEntity.GLAccounts && !PastelConvStepsEntity.Customers && !PastelConvStepsEntity.Vendors 
                && !PastelConvStepsEntity.Inventory && !PastelConvStepsEntity.CustomerInvoices && !PastelConvStepsEntity.VendorInvoices)
            {
                PastelConvStepsEntity.Masterfiles = false;
            }
            CheckRequiredSteps();
        }

        /// <summary>
        /// Works in one direction only. Ticking CustomerInvoices selects its prerequisites, while
        /// unticking it leaves them selected and just re-runs CheckRequiredSteps.
        /// </summary>
        public void CustomerInvoicesChanged()
        {
            if (PastelConvStepsEntity.CustomerInvoices)
            {
                PastelConvStepsEntity.GLAccounts = true;
                PastelConvStepsEntity.Customers = true;
                PastelConvStepsEntity.Inventory = true;
                PastelConvStepsEntity.Masterfiles = true;
                PastelConvStepsEntity.SalesPersons = true;
            }
            CheckRequiredSteps();
        }
        
        /// <summary>
        /// Works like CustomerInvoicesChanged, but selects Vendors instead of Customers and does
        /// not select SalesPersons.
        /// </summary>
        public void VendorInvoicesChanged()
        {
            if (PastelConvStepsEntity.VendorInvoices)
            {
                PastelConvStepsEntity.GLAccounts = true;
                PastelConvStepsEntity.Vendors = true;
                PastelConvStepsEntity.Inventory = true;
                PastelConvStepsEntity.Masterfiles = true;
            }
            CheckRequiredSteps();
        }

        /// <summary>
        /// Ticking GLTransactions adds only GLAccounts and Masterfiles. Unticking it changes no
        /// other flag.
        /// </summary>
        public void GLTransactionsChanged()
        {
            if (PastelConvStepsEntity.GLTransactions)
            {
                PastelConvStepsEntity.GLAccounts = true;
                PastelConvStepsEntity.Masterfiles = true;
            }
            CheckRequiredSteps();
        }

        /// <summary>
        /// Masterfiles acts as a group switch. Ticking it when none of the five masterfile steps is
        /// selected selects all five; if at least one is already selected, the current choice is
        /// kept. Unticking it clears every step, including invoices, GLTransactions and OpenItems.
        /// </summary>
        public void MasterfilesChanged()
        {
            if (PastelConvStepsEntity.Masterfiles)
            {
                if (!PastelConvStepsEntity.GLAccounts && !PastelConvStepsEntity.Customers && !PastelConvStepsEntity.Vendors
                    && !PastelConvStepsEntity.Inventory && !PastelConvStepsEntity.SalesPersons)
                {
                    PastelConvStepsEntity.GLAccounts = true;
                    PastelConvStepsEntity.Customers = true;
                    PastelConvStepsEntity.Vendors = true;
                    PastelConvStepsEntity.Inventory = true;
                    PastelConvStepsEntity.SalesPersons = true;
                }
            }
            else
            {
                PastelConvStepsEntity.GLAccounts = false;
                PastelConvStepsEntity.Customers = false;
                PastelConvStepsEntity.Vendors = false;
                PastelConvStepsEntity.Inventory = false;
                PastelConvStepsEntity.SalesPersons = false;
                PastelConvStepsEntity.CustomerInvoices = false;
                PastelConvStepsEntity.VendorInvoices = false;
                PastelConvStepsEntity.GLTransactions = false;
                PastelConvStepsEntity.OpenItems = false;
            }
            CheckRequiredSteps();
        }

        /// <summary>
        /// Ticking OpenItems selects every masterfile-level step: GLAccounts, Customers, Vendors,
        /// Inventory, SalesPersons and Masterfiles itself. Unticking it changes nothing else.
        /// </summary>
        public void OpenItemsChanged()
        {
            if (PastelConvStepsEntity.OpenItems)
            {
                PastelConvStepsEntity.GLAccounts = true;
                PastelConvStepsEntity.Customers = true;
                PastelConvStepsEntity.Vendors = true;
                PastelConvStepsEntity.Inventory = true;
                PastelConvStepsEntity.Masterfiles = true;
                PastelConvStepsEntity.SalesPersons = true;
            }
            CheckRequiredSteps();
        }

        /// <summary>
        /// Loads the data-transfer summary and sets the wizard buttons from it. Being async void,
        /// it cannot pass errors to its caller, so exceptions are caught here and shown in
        /// ErrorDialog. Only the first returned row is used. When no rows come back,
        /// PastelConvDataImportEntity and IsNextButtonEnabled keep their previous values.
        /// </summary>
        private async void LoadWizardDataTransfers()
        {
            try
            {
                ObservableCollection<PastelConvDataImportEntity> LocalDataImportEntities =
                    new ObservableCollection<PastelConvDataImportEntity>(await _importPastelConvWizarddb.GetDataTransfersData(SystemVariables.PL_NameCustomer));

                if (LocalDataImportEntities.Count > 0)
                {
                    PastelConvDataImportEntity = LocalDataImportEntities[0];
                    // A TotalLineCount of zero disables Next and sets the notice to "Visible". Any
                    // other count enables Next and sets it to "Collapsed". Both strings match
                    // names of WPF Visibility members.
                    if (PastelConvDataImportEntity.TotalLineCount == 0)
                    {
                        IsNextButtonEnabled = false;
                        PastelConvDataImportEntity.TransferNotDoneVisibility = "Visible";
                    }
                    else 
                    { 
                        IsNextButtonEnabled = true;
                        PastelConvDataImportEntity.TransferNotDoneVisibility = "Collapsed";
                    }
                }
                // The Previous button is disabled whenever WizGLAcc is set, regardless of the
                // transfer data above.
                if (WizGLAcc)
                {
                    IsPreviousButtonEnabled = false;
                }
                else
                {
                    IsPreviousButtonEnabled = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Runs the pre-conversion checks in a fixed order; each shows a Yes/No warning only when
        /// its query finds something. Answering No returns false at once and skips the remaining
        /// checks, while Yes moves on. Which checks run depends on the step flags, but the Period
        /// 13 check at the start and the open GRN check at the end run for any selection. The
        /// result is true when nothing was found or every warning shown got Yes.
        /// </summary>
        private async Task<bool> CheckPastelDataIntegrity()
        {
            if (await _importPastelConvWizarddb.GetPeriod13Count() > 0)
            {
                // Every warning in this method uses the application name as caption and ends with
                // SystemVariables.PL_MessageDisplay. Only a No result stops the chain.
                if (MessageBox.Show(@"We have detected Period 13 Transactions in your Pastel Company." + Environment.NewLine + Environment.NewLine + "Note that these will not be Converted. It is Recommended that a Year-End First be Run in Pastel." + Environment.NewLine + Environment.NewLine + "" + SystemVariables.PL_MessageDisplay + "", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                {
                    return false;
                }
            }
            
            if (PastelConvStepsEntity.GLTransactions)
            {
                ObservableCollection<FinancialYearCheckEntity> FinancialYearCheckEntities = 
                    new ObservableCollection<FinancialYearCheckEntity>(await _importPastelConvWizarddb.GetFinancialYearCheckData());
                if (FinancialYearCheckEntities.Count > 0)
                {
                    // Only the first row whose IsDateInBetween is false is shown, even if several
                    // rows disagree. PerStartThis01 and PerEndThis12 are nullable, so a missing
                    // date adds nothing after its label instead of throwing.
                    if (FinancialYearCheckEntities.Count(a => a.IsDateInBetween == false) > 0)
                    {
                        FinancialYearCheckEntity myFinancialYearCheckEntity = 
                            FinancialYearCheckEntities.Where(a => a.IsDateInBetween == false).FirstOrDefault();
                        if (MessageBox.Show("We have detected that the Pastel Company's Current Financial Year is different to the Palladium Company's Financial Year." + Environment.NewLine + Environment.NewLine +
                            "Current Financial Year Began:" + Environment.NewLine + "Palladium - " + myFinancialYearCheckEntity.YearStarts.Date + Environment.NewLine + "Pastel - " + myFinancialYearCheckEntity.PerStartThis01?.Date + Environment.NewLine +
                            Environment.NewLine + "Current Financial Year Ends:" + Environment.NewLine + "Palladium - " + myFinancialYearCheckEntity.YearEnds.Date + Environment.NewLine + "Pastel - " + myFinancialYearCheckEntity.PerEndThis12?.Date +
                            Environment.NewLine + Environment.NewLine + "" + SystemVariables.PL_MessageDisplay + "", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return false;
                        }
                    }
                }

                // dteDate starts at the current year end and is replaced by the date from
                // GetUtilityPervMaxDDate when that is not null. A null result leaves dteDate equal
                // to the year end, so the comparison below is false and no warning appears. A date
                // even one day past the year end triggers the prompt, which shows that date.
                DateTime? dteDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;
                DateTime? UtilityPervDate = await _importPastelConvWizarddb.GetUtilityPervMaxDDate(NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds);
                if (UtilityPervDate != null)
                {
                    dteDate = UtilityPervDate;
                }

                if (dteDate > NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds)
                {
                    if (MessageBox.Show("Pastel Company Contains Transactions After The Current Financial Year End: " + dteDate + Environment.NewLine + Environment.NewLine + "" + SystemVariables.PL_MessageDisplay + "", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                    {
                        return false;
                    }
                }
                
            }

            // Customer checks run only when CustomerInvoices is ticked. Missing customers are
            // checked first, then inventory items used on invoices but absent from the masterfile.
            if (PastelConvStepsEntity.CustomerInvoices)
            {
                // Each returned name is put on its own line, so three missing customers show as
                // three lines under the heading.
                ObservableCollection<string> LocalMissingCustomers = new ObservableCollection<string>(await _importPastelConvWizarddb.GetMissingCustomers());
                if (LocalMissingCustomers.Count > 0)
                {
                    string MissingCustomerString = "";
                    foreach (string var in LocalMissingCustomers)
                    {
                        MissingCustomerString = MissingCustomerString + var + Environment.NewLine;
                    }
                    // The heading is built from SystemVariables.PL_NameCustomer with an "s"
                    // appended, so the label follows that configured name.
                    if (MessageBox.Show(@"Data Integrity Check is required within Pastel Partner." + Environment.NewLine + "" + SystemVariables.PL_NameCustomer + "s missing from the Masterfile:" + Environment.NewLine + MissingCustomerString + Environment.NewLine + Environment.NewLine + "" + SystemVariables.PL_MessageDisplay + "", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                    {
                        return false;
                    }
                }
                // This check is reached only if the missing-customer query found nothing or its
                // prompt was answered Yes.
                ObservableCollection<string> LocalMissingCustomerInventory = new ObservableCollection<string>(await _importPastelConvWizarddb.GetMissingCustomerInventory());
                if (LocalMissingCustomerInventory.Count > 0)
                {
                    string MissingInvInvoicesString = "";
                    foreach (string var in LocalMissingCustomerInventory)
                    {
                        MissingInvInvoicesString = MissingInvInvoicesString + var + Environment.NewLine;
                    }
                    if (MessageBox.Show(@"Data Integrity Check is required within Pastel Partner." + Environment.NewLine + Environment.NewLine + "Invoices - Inventory Items missing from the Masterfile:" + Environment.NewLine + MissingInvInvoicesString + Environment.NewLine + Environment.NewLine + "" + SystemVariables.PL_MessageDisplay + "", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                    {
                        return false;
                    }
                }
            }

            if (PastelConvStepsEntity.VendorInvoices)
            {
                // Vendor counterpart of the customer checks above: missing vendors first, then
                // inventory items on vendor invoices, each with its own prompt.
                ObservableCollection<string> LocalMissingVendor = new ObservableCollection<string>(await _importPastelConvWizarddb.GetMissingVendors());
                if (LocalMissingVendor.Count > 0)
                {
                    string MissingCustomerString = "";
                    foreach (string var in LocalMissingVendor)
                    {
                        MissingCustomerString = MissingCustomerString + var + Environment.NewLine;
                    }
                    if (MessageBox.Show(@"Data Integrity Check is required within Pastel Partner." + Environment.NewLine + "" + SystemVariables.PL_NameVendors + "s missing from the Masterfile:" + Environment.NewLine + MissingCustomerString + Environment.NewLine + Environment.NewLine + "" + SystemVariables.PL_MessageDisplay + "", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                    {
                        return false;
                    }
                }
                 ObservableCollection<string> LocalMissingVendorInventory = new ObservableCollection<string>(await _importPastelConvWizarddb.GetMissingVendorInventory());
                if (LocalMissingVendorInventory.Count > 0)
                {
                   string MissingPurInvoicesString = "";
                    foreach (string var in LocalMissingVendorInventory)
                    {
                        MissingPurInvoicesString = MissingPurInvoicesString + var + Environment.NewLine;
                    }
                    if (MessageBox.Show(@"Data Integrity Check is required within Pastel Partner." + Environment.NewLine + Environment.NewLine + "Invoices - Inventory Items missing from the Masterfile:" + Environment.NewLine + MissingPurInvoicesString + Environment.NewLine + Environment.NewLine + "" + SystemVariables.PL_MessageDisplay + "", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                    {
                        return false;
                    }
                }
            }

            if (PastelConvStepsEntity.OpenItems)
            {
                // Each unallocated GL account is listed as AccNumber followed directly by Comment,
                // with no separator between them.
                ObservableCollection<UnallocatedAccListEntity> UnallocAccListEntities = new ObservableCollection<UnallocatedAccListEntity>(await _importPastelConvWizarddb.GetUnallocatedGenLedAcc());
                if (UnallocAccListEntities.Count > 0)
                {
                    string UnallocAccListString = "";
                    foreach (UnallocatedAccListEntity var in UnallocAccListEntities)
                    {
                        UnallocAccListString = UnallocAccListString + var.AccNumber + var.Comment + Environment.NewLine;
                    }
                    if (MessageBox.Show("Unallocated General Ledger Accounts exist within Pastel Partner." + Environment.NewLine + Environment.NewLine +
                        "All General Ledger Accounts need to be Allocated to Avoid General Ledger Imbalances." + Environment.NewLine + UnallocAccListString + Environment.NewLine + Environment.NewLine + "" + SystemVariables.PL_MessageDisplay + "", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                    {
                        return false;
                    }
                }
                
                // The open-order checks are limited to the current financial year, with
                // dteCurrentYearBegan and dteCurrentYearEnds passed as the bounds.
                ObservableCollection<string> LocalMissingOpenSI = 
                    new ObservableCollection<string>(await _importPastelConvWizarddb.GetMissingOpenSalesInventory(NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds));
                if (LocalMissingOpenSI.Count > 0)
                {
                    string MissingInvInvoicesString = "";
                    foreach (string var in LocalMissingOpenSI)
                    {
                        MissingInvInvoicesString = MissingInvInvoicesString + var + Environment.NewLine;
                    }
                    if (MessageBox.Show(@"Data Integrity Check is required within Pastel Partner." + Environment.NewLine + Environment.NewLine + "Open Sales Orders - Inventory Items missing from the Masterfile:" + Environment.NewLine + MissingInvInvoicesString + Environment.NewLine + Environment.NewLine + "" + SystemVariables.PL_MessageDisplay + "", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                    {
                        return false;
                    }
                }

                ObservableCollection<string> LocalMissingOpenPI =
                    new ObservableCollection<string>(await _importPastelConvWizarddb.GetMissingOpenSalesInventory(NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds));
                // The returned list is shown under the Open Purchase Orders heading.
                if (LocalMissingOpenPI.Count > 0)
                {
                    string MissingPurInvoicesString = "";
                    foreach (string var in LocalMissingOpenPI)
                    {
                        MissingPurInvoicesString = MissingPurInvoicesString + var + Environment.NewLine;
                    }
                    if (MessageBox.Show(@"Data Integrity Check is required within Pastel Partner." + Environment.NewLine + Environment.NewLine + "Open Purchase Orders - Inventory Items missing from the Masterfile:" + Environment.NewLine + MissingPurInvoicesString + Environment.NewLine + Environment.NewLine + "" + SystemVariables.PL_MessageDisplay + "", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                    {
                        return false;
                    }
                }
            }

            // This check runs for any step selection. As with the other checks, Yes continues to
            // the final true result and only No returns false.
            ObservableCollection<string> OpenGRN = new ObservableCollection<string>(await _importPastelConvWizarddb.GetOpenGRN());
            if (OpenGRN.Count > 0)
            {
                string MissingInvInvoicesString = "";
                foreach (string var in OpenGRN)
                {
                    MissingInvInvoicesString = MissingInvInvoicesString + var + Environment.NewLine;
                }
                if (MessageBox.Show(@"Open GRN's exist within Pastel Partner.." + Environment.NewLine + Environment.NewLine + "Palladium cannot Convert with Open GRN's:" + Environment.NewLine + MissingInvInvoicesString + Environment.NewLine + Environment.NewLine + "" + SystemVariables.PL_MessageDisplay + "", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Prepares UtilityAccountEntities for the GL mapping step. It loads the accounts legend
        /// and the GL segment settings. It then takes saved utility rows if any exist, or else
        /// builds rows from the source GL data with a derived GLNumber and account type. The
        /// finally block calls CheckWizardGLAccCompleted even after an error, so the Next button
        /// reflects whatever list was loaded.
        /// </summary>
        public async void LoadWizardMapGLAccounts()
        {
            try
            {
                string GLAccMask = string.Empty;
                IEnumerable<AccountsLegendEntity> LocalAccountsLegendEntities = await _glEntrydb.GetAllAccountsLegend();
                AccountsLegendEntities = new ObservableCollection<AccountsLegendEntity>(LocalAccountsLegendEntities);
                
                GLSegmentEntity GLSegmentEntityTemp = await _importPastelConvWizarddb.GetGLAccountSegment();
                GLAccMask = GLSegmentEntityTemp.strGLAccountSegment;
                // A non-empty segment string becomes the input mask, with type Simple. An empty
                // one leaves the existing mask settings unchanged.
                if (GLAccMask != string.Empty)
                {
                    GLNumberMaskType = "Simple";
                    GLNumberMask = GLAccMask;
                }

                // Saved utility rows are used as they are, with no recalculation. Only the
                // source-data branch below derives numbers and types.
                if (await _importPastelConvWizarddb.GetUtilityAccountsCount() > 0)
                {
                    WizGLDataContent = "Data Loaded From Utility Steps";
                    IEnumerable<UtilityAccountEntity> LocalUtilityAccountEntities = await _importPastelConvWizarddb.GetUtilityAccountsList();
                    UtilityAccountEntities = new ObservableCollection<UtilityAccountEntity>(LocalUtilityAccountEntities);
                }
                else
                {
                    // WizGLDataContent tells the user which source the list came from: saved
                    // utility rows or a fresh read of the source GL data.
                    WizGLDataContent = "Data Loaded From Pastel Partner";
                    IEnumerable<UtilityAccountEntity> LocalUtilityAccountEntities = await _importPastelConvWizarddb.GetPastelGLAccountData();
                    UtilityAccountEntities = new ObservableCollection<UtilityAccountEntity>(LocalUtilityAccountEntities);

                    if (UtilityAccountEntities.Count > 0)
                    {
                        // AccType and countMax track a header account and its sub-accounts. A row
                        // with a positive source AccType starts a group, and that value is how
                        // many following rows with AccType 0 get marked SubAccount. Example: a
                        // header with AccType 2 followed by three zero rows marks the first two.
                        // After the second, countMax reaches 2 and both counters reset, so the
                        // third row is not a sub-account.
                        int AccType = 0;
                        int countMax = 0;
                        foreach (UtilityAccountEntity utilityAcc in UtilityAccountEntities)
                        {
                            // The source AccType is read here before it is replaced further down
                            // by the derived 1 to 5 type, so the grouping uses the source value.
                            if (utilityAcc.AccType > 0)
                            { AccType = utilityAcc.AccType; }
                            else if (AccType > 0)
                            {
                                utilityAcc.SubAccount = true;
                                countMax++;
                            }
                            // A new header met while counting replaces AccType but keeps countMax.
                            // The reset then happens when the count equals the new header's value.
                            if (countMax > 0)
                            {
                                if (AccType == countMax)
                                {
                                    AccType = 0;
                                    countMax = 0;
                                }
                            }
                            // A blank result from GLAccountSegmentBuild, or an exception from it,
                            // marks the row as failed. Such rows keep an empty GLNumber and skip
                            // the type lookup below, so their AccType stays as read from the
                            // source.
                            bool AccError = false;
                            try
                            {
                                //GL Number
                                utilityAcc.GLNumber = "";
                                utilityAcc.AccClass = 99;
                                utilityAcc.GLNumber = GLAccountSegmentBuild(GLSegmentEntityTemp, utilityAcc.PPGLNumber);
                                if (utilityAcc.GLNumber == "")
                                {
                                    AccError = true;
                                }
                            }
                            catch
                            {
                                AccError = true;
                                utilityAcc.GLNumber = "";
                                utilityAcc.AccClass = 99;
                            }
                            if (AccError == false)
                            {
                                //Acc Type (1-5)
                                acctLegend = new AcctLegend();
                                // The type comes from the first segment only: the account number
                                // is cut to intSeg1Length characters. It is then tried against the
                                // legend for Asset, Liability, Equity, Income and Expense in that
                                // order, and the first match wins. With a segment length of 4,
                                // only the first four characters are tested. A number matching no
                                // type loses its GLNumber and gets AccType 99.
                                if (acctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(utilityAcc.GLNumber).Substring(0, Convert.ToInt16(GLSegmentEntityTemp.intSeg1Length)), (short)EnAccType.EnAsset))
                                {
                                    utilityAcc.AccType = (int)EnAccType.EnAsset;
                                }
                                else if (acctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(utilityAcc.GLNumber).Substring(0, Convert.ToInt16(GLSegmentEntityTemp.intSeg1Length)), (short)EnAccType.EnLiability))
                                {
                                    utilityAcc.AccType = (int)EnAccType.EnLiability;
                                }
                                else if (acctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(utilityAcc.GLNumber).Substring(0, Convert.ToInt16(GLSegmentEntityTemp.intSeg1Length)), (short)EnAccType.EnEquity))
                                {
                                    utilityAcc.AccType = (int)EnAccType.EnEquity;
                                }
                                else if (acctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(utilityAcc.GLNumber).Substring(0, Convert.ToInt16(GLSegmentEntityTemp.intSeg1Length)), (short)EnAccType.EnIncome))
                                {
                                    utilityAcc.AccType = (int)EnAccType.EnIncome;
                                }
                                else if (acctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(utilityAcc.GLNumber).Substring(0, Convert.ToInt16(GLSegmentEntityTemp.intSeg1Length)), (short)EnAccType.EnExpense))
                                {
                                    utilityAcc.AccType = (int)EnAccType.EnExpense;
                                }
                                else
                                {
                                    utilityAcc.GLNumber = "";
                                    utilityAcc.AccType = 99;
                                }
                            }

                            // Each row built from the source has Desc cleared and AccClass set to
                            // 0, replacing the 99 set above. While Desc stays empty,
                            // CheckWizardGLAccCompleted counts the row as incomplete.
                            utilityAcc.Desc = "";
                            utilityAcc.AccClass = 0;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                CheckWizardGLAccCompleted();
            }
        }

        /// <summary>
        /// Sets IsNextButtonEnabled from the loaded account rows. When WizGLAcc is false, the first
        /// row with an empty GLNumber or Desc disables Next and ends the check. Otherwise Next is
        /// enabled only if there is at least one row; an empty list leaves the flag as it was. An
        /// exception, such as from a null list, disables Next and shows the error.
        /// </summary>
        public void CheckWizardGLAccCompleted()
        {
            try
            {
                if (!WizGLAcc)
                {
                    foreach (UtilityAccountEntity var in UtilityAccountEntities)
                    {
                        if (var.GLNumber == "" || var.Desc == "")
                        {
                            IsNextButtonEnabled = false;
                            return;
                        }
                    }
                }
                if (UtilityAccountEntities.Count > 0)
                {
                    IsNextButtonEnabled = true;
                }
            }
            catch (Exception ex)
            {
                IsNextButtonEnabled = false;
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Writes each mapped account row to the ledger, then the journal codes, reporting progress
        /// through Status and the status bar. Rows are skipped when GLNumber is empty or an account
        /// with that number already exists. A duplicate-key SqlException is swallowed for that row.
        /// Any other error reaches the outer catch, which shows ErrorDialog and stops the rest of
        /// the import, journal codes included.
        /// </summary>
        private async Task ImportGLAccounts()
        {
            try
            {
                if (UtilityAccountEntities.Count > 0)
                {
                    // GLAccCount is fixed before the loop and used as both the status bar maximum
                    // and the total in the summary line.
                    int GLAccCount = UtilityAccountEntities.Count;
                    int GLAccImportedCount = 0;
                    StatusBarValue = 0;
                    StatusBarMaximum = GLAccCount;
                    foreach (UtilityAccountEntity utilityAcc in UtilityAccountEntities)
                    {
                        // The counter advances for every row, skipped or imported, so the bar
                        // reaches GLAccCount even when few rows are written.
                        StatusBarValue = StatusBarValue + 1;
                        Status = "Importing General Ledger Account (" + StatusBarValue + ") of (" + GLAccCount + ")";

                        try
                        {
                            if (utilityAcc.GLNumber.Length > 0)
                            {
                                // The existence check by GLNumber runs before each insert, so
                                // rerunning the import does not add accounts that are already
                                // there.
                                if (await _importPastelConvWizarddb.GetGLAccCountByGLNumber(utilityAcc.GLNumber) == 0)
                                {
                                    //GroupCode (Modifier)
                                    if (utilityAcc.SubAccount)
                                    { utilityAcc.GroupCode = 2; }
                                    else { utilityAcc.GroupCode = 1; }

                                    //AccClass (EnAccClass)
                                    switch (utilityAcc.AccType)
                                    {
                                        // GroupCode just above is 2 for rows marked SubAccount
                                        // during loading and 1 for all others. AccClass comes from
                                        // passing Desc to the class lookup for the row's type: 1
                                        // asset, 2 liability, 3 equity, 4 revenue, 5 expense. A
                                        // type outside 1 to 5, such as 99, matches no case and
                                        // keeps the AccClass it already had.
                                        case 1:
                                                utilityAcc.AccClass = FetchClassTypeAsset(utilityAcc.Desc);
                                                break;
                                        case 3:
                                                utilityAcc.AccClass = FetchClassTypeEquity(utilityAcc.Desc);
                                            break;
                                        case 5:
                                                utilityAcc.AccClass = FetchClassTypeExpense(utilityAcc.Desc);
                                            break;
                                        case 2:
                                                utilityAcc.AccClass = FetchClassTypeLiability(utilityAcc.Desc);
                                            break;
                                        case 4:
                                                utilityAcc.AccClass = FetchClassTypeRevenue(utilityAcc.Desc);
                                            break;
                                    }

                                    //Bank (Flag)
                                    if (utilityAcc.AccClass == (int)EnAccClass.EnCash || utilityAcc.AccClass == (int)EnAccClass.EnBank)
                                    {
                                        // Bank is true only for the Cash and Bank classes. For
                                        // example, a type 1 row with Desc "Bank" gets EnBank from
                                        // FetchClassTypeAsset and so has Bank set to true.
                                        utilityAcc.Bank = true;
                                    }
                                    else { utilityAcc.Bank = false; }

                                    //Currency
                                    utilityAcc.Currency = SystemVariables.PL_HomeCurrencyCode;

                                    //Palladium GL Account
                                    await _importPastelConvWizarddb.ImportGLAccounts(utilityAcc);
                                    // Counts only rows actually passed to ImportGLAccounts, giving
                                    // the first number in the summary line below.
                                    GLAccImportedCount = GLAccImportedCount + 1;
                                }
                            }
                        }
                        catch (System.Data.SqlClient.SqlException ex)
                        {
                            // 2627 is SQL Server's error number for a duplicate primary or unique
                            // key. The row is ignored and not counted, while any other SQL error
                            // is rethrown to the outer handler.
                            if (ex.Number != 2627) //Violation of PRIMARY KEY constraint  Violation of PRIMARY KEY constraint  - Cannot insert duplicate key row in object
                            {
                                throw ex;
                            }
                        }
                        catch (Exception ex)
                        {
                            throw ex;
                        }
                    }

                    // The summary is appended to MsgImportMasterfiles, so text already in that
                    // message is kept.
                    MsgImportMasterfiles = MsgImportMasterfiles + "Imported (" + GLAccImportedCount + ") of (" + GLAccCount + ") General Ledger Accounts" + Environment.NewLine;

                    //Journal Codes
                    IEnumerable<string> LocalHistoryLinesList = await _importPastelConvWizarddb.GetHistoryLinesList();
                    HistoryLinesList = new ObservableCollection<string>(LocalHistoryLinesList);
                    int JournalCodeCount = HistoryLinesList.Count;
                    int JournalCodeImportedCount = 0;
                    // The status bar is reset only when there are codes. With none, the loop does
                    // not run and the bar keeps the GL account totals.
                    if (JournalCodeCount > 0)
                    {
                        StatusBarValue = 0;
                        StatusBarMaximum = JournalCodeCount;
                    }
                    foreach(string historyLine in HistoryLinesList)
                    {
                        StatusBarValue = StatusBarValue + 1;
                        Status = "Importing Journal Code (" + StatusBarValue + ") of (" + JournalCodeCount + ")";
                        // A code matches a row when the trimmed PPGLNumber and the trimmed code
                        // parse to the same integer, so " 1000" and "01000" both match "1000". The
                        // first matching row is used. A value that does not parse as an integer
                        // throws, ending the import in the outer catch. Codes with no matching row
                        // are skipped but still counted in JournalCodeCount.
                        UtilityAccountEntity myUtilityAccountEntity = UtilityAccountEntities.Where(a => Convert.ToInt32(a.PPGLNumber.Trim()) == Convert.ToInt32(historyLine.Trim())).Count() > 0 ? 
                            UtilityAccountEntities.Where(a => Convert.ToInt32(a.PPGLNumber.Trim()) == Convert.ToInt32(historyLine.Trim())).First() : null;
                        if (myUtilityAccountEntity != null)
                        {
                            try
                            {
                                await _importPastelConvWizarddb.ImportInventoryPastel(historyLine, myUtilityAccountEntity.PPDesc, (int)EnInventoryGroup.ConvImportedGrp,
                                    mSysFunctions.GetAccountNumber(myUtilityAccountEntity.GLNumber), (int)EnInventoryType.EnNonStock);
                                JournalCodeImportedCount = JournalCodeImportedCount + 1;
                            }
                            catch (System.Data.SqlClient.SqlException ex)
                            {
                                // As with accounts, a duplicate-key error skips the code without
                                // counting it, and any other SQL error is rethrown.
                                if (ex.Number != 2627) //Violation of PRIMARY KEY constraint  Violation of PRIMARY KEY constraint  - Cannot insert duplicate key row in object
                                {
                                    throw ex;
                                }
                            }
                            catch (Exception ex)
                            {
                                throw ex;
                            }
                        }
                    }
                    // JournalCodeImportedCount can be lower than JournalCodeCount because
                    // unmatched codes and duplicates are not counted.
                    MsgImportMasterfiles = MsgImportMasterfiles + "Imported (" + JournalCodeImportedCount + ") of (" + JournalCodeCount + ") Journal Codes" + Environment.NewLine;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Maps an asset-type description to its account class by exact, case-sensitive match.
        /// "Bank" gives EnBank, but "bank" or "Bank " falls to the default. Any description not
        /// listed returns -1, which ImportGLAccounts stores as the row's AccClass.
        /// </summary>
        private int FetchClassTypeAsset(string classDesc)
        {
            switch (classDesc)
            {

                case "Asset":
                    return (int)EnAccClass.EnAsset;
                case "Cash":
                    return (int)EnAccClass.EnCash;
                case "Bank":
                    return (int)EnAccClass.EnBank;
                case "Accounts Receivable":
                    return (int)EnAccClass.EnAccountsReceivable;
                case "Allowance For Bad Debts":
                    return (int)EnAccClass.EnAllowanceForBadDebts;
                case "Inventory":
                    return (int)EnAccClass.EnInventory;
                case "Investments":
                    return (int)EnAccClass.EnInvestments;
                case "Fixed Asset":
                    return (int)EnAccClass.EnFixedAsset;
                case "Accum. Amort. & Depreciation":
                    return (int)EnAccClass.EnAccumAmortAndDepreciation;
                case "Other Asset":
                    return (int)EnAccClass.EnOtherAsset;

                default:
                    {
                        return -1;
                    }
            }
        }
    }
}
