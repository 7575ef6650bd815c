/*
 * Drives a multi-step wizard that imports data from a Pastel conversion. The constructor creates
 * the data-access objects, default button labels and states, empty collections for every grid, and
 * the commands, then shows step 0. Grid handlers first raise a view event so the view can report
 * the current cell, then re-run that step's completion check. SetPanelVisibility switches on
 * WizardStep: each case either hides every panel and shows one, or, when the flags in
 * PastelConvStepsEntity leave nothing to do, calls NextButtonClick or PreviousButtonClick to move
 * past the step in the direction of travel. WizardStep, PastelConvStepsEntity, SelectedRowIndex
 * and FieldName are the state these methods share.
 */
using System;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.IO.Compression;
using System.Linq;
using DevExpress.Xpf.Core;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Newtonsoft.Json;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;
using Palladium.ViewModels.HelperClasses;
using static Palladium.Common.Enums.EnumHelper;
using Palladium.Common.Enums;
using NorreLio.Palladium.Common.Settings;
using System.ServiceModel;
using System.ServiceModel.Channels;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Represent the VM for ImportPastelConv wizard.
    /// </summary>
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        /// <summary>
        /// Holds the GL number mask type as text, starting at "None".
        /// </summary>
        string _gLNumberMaskType = "None";

        /// <summary>
        /// Initializes a new instance of the ImportPastelConvWizardViewModel class.
        /// </summary>
        public ImportPastelConvWizardViewModel()
        {

            // Data-access objects for the wizard, company setup, inventory locations and GL
            // entries are created first. The SetPanelVisibility call at the end of the constructor
            // runs step 0, which does not use them.
            _importPastelConvWizarddb = new ImportPastelConvWizardDB();
            _companySetupdb = new CompanySetupDB();
            _invLocImportdb = new InvLocImportDB();
            _glEntrydb = new GLEntryDB();
            // Step 0 is the welcome screen, where the user picks which parts to import.
            WizardStep = 0;
            IsPreviousButtonEnabled = true;
            IsNextButtonEnabled = true;
            // Step 16 changes this label to "Finish".
            CancelButtonContent = "Cancel";
            IsCancelButtonEnabled = true;
            YearBeganContent = "Current Year Began:";
            YearEndsContent = "Current Year Ends:";
            // Starts as "Hidden". Steps 12 to 16 set it to "Visible", and SetAllPanelVisibilityOff
            // never resets it.
            ProgressVisibilityContent = "Hidden";
            // Becomes "Visible" only in steps 12 to 15, and only when later history steps are
            // selected and CheckMasterfilesImported returns true.
            SkipButtonVisibility = "Hidden";

            // The boolean flags on the steps entity decide which wizard steps are shown or
            // skipped, and whether Next is enabled on the welcome screen.
            PastelConvStepsEntity = new PastelConvStepsEntity();
            PastelConvDataImportEntity = new PastelConvDataImportEntity();
            PastelConvGLTransactionsEntity = new PastelConvGLTransactionsEntity();
            PastelConvOpenItemsEntity = new PastelConvOpenItemsEntity();

            // Collections start empty rather than null. Steps 6 and 11 read Count on
            // UtilityCurrencyEntities and UtilitySalesPersonsEntities directly, and grids can bind
            // before any load runs.
            AccountsLegendEntities = new ObservableCollection<AccountsLegendEntity>();
            UtilityAccountEntities = new ObservableCollection<UtilityAccountEntity>();

            TaxCodesEntities = new ObservableCollection<TaxCodesEntity>();
            MapTaxCodeEntities = new ObservableCollection<MapTaxCodeEntity>();
            PastelConvMapTaxCodeEntity = new PastelConvMapTaxCodeEntity();

            UtilityTermsEntities = new ObservableCollection<UtilityTermsEntity>();

            // Service and inventory account sets are kept apart. In step 5 the unassigned list
            // decides whether the Assign button is enabled.
            UtilityAccountSetServiceEntites = new ObservableCollection<UtilityAccountSetEntity>();
            UtilityAccountSetInvEntites = new ObservableCollection<UtilityAccountSetEntity>();
            UtilityAccountSetsUnassignedEntites = new ObservableCollection<UtilityAccountSetsUnassignedEntity>();

            UtilityCurrencyEntities = new ObservableCollection<UtilityCurrencyEntity>();

            UtilityCustomerCatEntities = new ObservableCollection<UtilityCustomerCatEntity>();
            UtilityCustomerLocEntities = new ObservableCollection<UtilityCustomerLocEntity>();
            UtilityCustomerEntities = new ObservableCollection<UtilityCustomerEntity>();

            UtilityVendorCatEntities = new ObservableCollection<UtilityVendorCatEntity>();
            UtilityVendorEntities = new ObservableCollection<UtilityVendorEntity>();

            UtilityInvCatEntities = new ObservableCollection<UtilityInvCatEntity>();
            UtilityInvLocEntities = new ObservableCollection<UtilityInvLocEntity>();
            UtilityInvItemsEntities = new ObservableCollection<UtilityInvEntity>();
            UtilityInvServicesEntities = new ObservableCollection<UtilityInvEntity>();

            UtilitySalesPersonsEntities = new ObservableCollection<UtilitySalesPersonEntity>();

            UtilityTaxCodeAccountEntities = new ObservableCollection<UtilityAccountEntity>();

            // Inventory account sets have asset, revenue, variance and expense account lists.
            // Services have every kind except asset.
            AssetUtilityAccountSetInvList = new ObservableCollection<UtilityAccountEntity>();
            RevenueUtilityAccountSetInvList = new ObservableCollection<UtilityAccountEntity>();
            VarianceUtilityAccountSetInvList = new ObservableCollection<UtilityAccountEntity>();
            ExpenseUtilityAccountSetInvList = new ObservableCollection<UtilityAccountEntity>();

            RevenueUtilityAccountSetServiceList = new ObservableCollection<UtilityAccountEntity>();
            VarianceUtilityAccountSetServiceList = new ObservableCollection<UtilityAccountEntity>();
            ExpenseUtilityAccountSetServiceList = new ObservableCollection<UtilityAccountEntity>();

            UtilityCustomerEntitiesProject = new ObservableCollection<UtilityCustomerEntity>();

            TaxCodesEntitiesCustomer = new ObservableCollection<TaxCodesEntity>();
            ItemAccountSetInvEntityList = new ObservableCollection<UtilityAccountSetEntity>();
            ServiceAccountSetServiceEntityList = new ObservableCollection<UtilityAccountSetEntity>();

            UtilityAccountEntitiesAccountsPayable = new ObservableCollection<UtilityAccountEntity>();
            UtilityAccountEntitiesAccountsReceivable = new ObservableCollection<UtilityAccountEntity>();
            // A non-null selection lets GridAfterEdit read SelectedUtilityAccountEntity.GLNumber
            // before the user has picked a row.
            SelectedUtilityAccountEntity = new UtilityAccountEntity();
            SelectedUtilityTaxCodeAccountEntityPurchases = new UtilityAccountEntity();
            SelectedUtilityTaxCodeAccountEntitySales = new UtilityAccountEntity();

            HistoryLinesList = new ObservableCollection<string>();
            // Fixed choices for the journal filter and the tax status columns.
            JournalsList = new ObservableCollection<string> { "All Journals", "Sales Journals", "Purchase Journals" };
            TaxStatusList = new ObservableCollection<string> { "Exempt", "Non-Taxable", "Taxable" };

            SelectedUtilityAccountEntity = new UtilityAccountEntity();
            // The selected project starts as an empty entity.
            SelectedUtilityProjectsEntity = new UtilityProjectsEntity();

            CustomerTermsList = new ObservableCollection<UtilityTermsEntity>();
            TaxCodesEntitiesVendor = new ObservableCollection<TaxCodesEntity>();
            SelectedUtilityTermsEntity = new UtilityTermsEntity();


            // The accounts payable and accounts receivable selections start as empty entities.
            SelectedUtilityAccountEntityAccountsPayable = new UtilityAccountEntity();
            SelectedUtilityAccountEntityAccountsReceivable = new UtilityAccountEntity();
            #region Command initiation

            //Map GL accounts
            GLAccountsChangedCommand = new RelayCommand(GLAccountsChanged);

            //Select steps
            CustomersChangedCommand = new RelayCommand(CustomersChanged);
            // Each step-selection command calls a handler for its matching flag on
            // PastelConvStepsEntity.
            VendorsChangedCommand = new RelayCommand(VendorsChanged);
            InventoryChangedCommand = new RelayCommand(InventoryChanged);
            SalesPersonsChangedCommand = new RelayCommand(SalesPersonsChanged);
            CustomerInvoicesChangedCommand = new RelayCommand(CustomerInvoicesChanged);
            VendorInvoicesChangedCommand = new RelayCommand(VendorInvoicesChanged);
            GLTransactionsChangedCommand = new RelayCommand(GLTransactionsChanged);
            MasterfilesChangedCommand = new RelayCommand(MasterfilesChanged);
            OpenItemsChangedCommand = new RelayCommand(OpenItemsChanged);

            //Buttons
            PreviousButtonClickCommand = new RelayCommand(PreviousButtonClick);
            // SetPanelVisibility also calls these two handlers directly, to move past steps that
            // don't apply.
            NextButtonClickCommand = new RelayCommand(NextButtonClick);

            //Combobox
            SalesTaxChnagedCommand = new RelayCommand(SalesTaxChnaged);
            // Handlers for the sales tax combobox and the purchase and sales control account
            // comboboxes.
            PurchaseContAccChangedCommand = new RelayCommand(PurchaseContAccChanged);
            SalesContAccChangedCommand = new RelayCommand(SalesContAccChanged);

            // Assigns unassigned account sets, and starts the master file import in step 12.
            AssignASCommand = new RelayCommand(AssignAS);
            ImportMasterFileCommand = new RelayCommand(ImportMasterFile);

            //Wizard History
            GLTransHistSelectionChangedCommand = new RelayCommand(GLTransHistSelectionChanged);
            // Commands for the history selection and the year date fields.
            YearDateValueChangedCommand = new RelayCommand(YearDateValueChanged);

            //GL History
            ImportGLHistoryCommand = new RelayCommand(ImportGLHistory);

            //Import Customer invoices
            ImportCustonerInvHistoryCommand = new RelayCommand(ImportCustInvHistClick);

            //Import Vendor invoices
            ImportVendorInvHistoryCommand = new RelayCommand(ImportVendInvHistClick);

            //Import Open items
            ImportOpenItemsCommand = new RelayCommand(ImportOpenItems);

            //Skip Button
            SkipButtonClickCommand = new RelayCommand(SkipButtonClick);

            //Cancel Button
            CancelButtonClickCommand = new RelayCommand(CancelButtonClick);

            //Map account
            PickAccountsCommand = new RelayCommand(PickAccountsClick);
            // Commands for the GL account mapping grid. CellValueChanged also runs GridAfterEdit.
            TaxCodeChangeCommand = new RelayCommand(TaxCodeChange);
            TaxPurchasesCodeChangeCommand = new RelayCommand(TaxPurchasesCodeChange);
            CellValueChangedCommand = new RelayCommand(CellValueChanged);
            RowColChangeCommand = new RelayCommand(RowColChange);

            //Map Tax codes
            MapTaxCodeCellValueChangedCommand = new RelayCommand(MapTaxCodeCellValueChanged);
            // In the tax code mapping grid, only a cell edit re-checks completion. A row or column
            // move only raises the index event.
            MapTaxCodeRowColChangeCommand = new RelayCommand(MapTaxCodeRowColChange);

            //Map terms
            UtilityTermsCellValueChangedCommand = new RelayCommand(UtilityTermsCellValueChanged);
            // The terms grid handlers raise the index event and re-check completion both on cell
            // edits and on row or column moves.
            UtilityTermsRowColChangeCommand = new RelayCommand(UtilityTermsRowColChange);

            //Map Account Sets
            UtilitySetInvCellValueChangedCommand = new RelayCommand(UtilitySetInvCellValueChanged);
            // For both account-set grids, only cell edits re-run CheckWizardAccountSetsCompleted.
            UtilitySetInvRowColChangeCommand = new RelayCommand(UtilitySetInvRowColChange);

            UtilitySetServiceCellValueChangedCommand = new RelayCommand(UtilitySetServiceCellValueChanged);
            UtilitySetServiceRowColChangeCommand = new RelayCommand(UtilitySetServiceRowColChange);

            //Create projects
            ProjectsCellValueChangedCommand = new RelayCommand(ProjectsCellValueChanged);
            // Project grid commands, plus the center picker.
            ProjectsRowColChangeCommand = new RelayCommand(ProjectsRowColChange);
            PickCenterCommand = new RelayCommand(PickCenter);

            //Create terms
            PickTermsCommand = new RelayCommand(PickTerms);

            //Import Inventory services
            InvServicesRowColChangeCommand = new RelayCommand(InvServicesRowColChange);
            // All four inventory grid commands end in the same completion check.
            InvServicesCellValueChangedCommand = new RelayCommand(InvServicesCellValueChanged);

            //Import Inventory items
            InvItemsCellValueChangedCommand = new RelayCommand(InvItemsCellValueChanged);
            InvItemsRowColChangeCommand = new RelayCommand(InvItemsRowColChange);

            #endregion Command initiation

            // Called last because it reads WizardStep and PastelConvStepsEntity, which are set
            // above. At step 0 it disables Previous and enables Next only if some step flag on the
            // new entity is already set.
            SetPanelVisibility();
        }

        /// <summary>
        /// To check if the import inventory step is completed
        /// </summary>
        private void InvServicesCellValueChanged()
        {
            // Each inventory services or items grid event re-evaluates whether the import
            // inventory step is complete.
            CheckWizardImportInventoryCompleted();
        }

        /// <summary>
        /// To check if the import inventory step is completed
        /// </summary>
        private void InvServicesRowColChange()
        {
            CheckWizardImportInventoryCompleted();
        }


        /// <summary>
        /// To check if the import inventory step is completed
        /// </summary>
        private void InvItemsRowColChange()
        {
            CheckWizardImportInventoryCompleted();
        }

        /// <summary>
        /// To check if the import inventory step is completed
        /// </summary>
        private void InvItemsCellValueChanged()
        {
            CheckWizardImportInventoryCompleted();
        }

        /// <summary>
        /// Checks the changes in terms grid
        /// </summary>
        private void UtilityTermsRowColChange()
        {
            // The view is asked for the current cell before the check runs, because raising the
            // event runs its handlers first. With no subscriber, only the completion check runs.
            if (EventGetTermsIndexOfCell != null) { EventGetTermsIndexOfCell(); }
            CheckWizardMapTermsCompleted();
        }

        /// <summary>
        /// Check the cell value changes in terms grid
        /// </summary>
        private void UtilityTermsCellValueChanged()
        {
            // Same order as the row/column handler: refresh the cell index, then re-check the
            // terms step.
            if (EventGetTermsIndexOfCell != null) { EventGetTermsIndexOfCell(); }
            CheckWizardMapTermsCompleted();
        }

        /// <summary>
        /// Pick the terms
        /// </summary>
        private void PickTerms()
        {
            // A new picker view model replaces the previous one before the view is asked to open
            // the terms picker form.
            try
            {
                termPickerViewModel = new TermPickerViewModel();


                if (EventOpenTermsPickerForm != null)
                { EventOpenTermsPickerForm(); }

                // Focus goes back to the Number column of the row in SelectedRowIndex. The column
                // name is the Description attribute text of SalesFieldName.Number.
                FocusedGridCellTerms(SelectedRowIndex, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));

                CheckWizardMapTermsCompleted();
            }
            catch (Exception ex)
            {

                // The exception is thrown again to the command's caller.
                throw ex;
            }
        }

        /// <summary>
        /// Focus
        /// </summary>
        /// <param name="row"></param>
        /// <param name="fieldName"></param>
        private void FocusedGridCellTerms(int row, string fieldName)
        {
            // Asks the view to focus the given cell in the terms grid. Nothing happens if no view
            // has subscribed.
            try
            {
                if (EventFocussedTermsGridCell != null)
                { EventFocussedTermsGridCell(row, fieldName); }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Mirrors the terms grid handlers: refresh the project cell index, then re-check the
        /// projects step.
        /// </summary>
        private void ProjectsRowColChange()
        {
            if (EventGetProjectIndexOfCell != null) { EventGetProjectIndexOfCell(); }
            CheckWizardProjectsCompleted();
        }

        /// <summary>
        /// A project cell edit follows the same order: cell index first, then completion check.
        /// </summary>
        private void ProjectsCellValueChanged()
        {
            if (EventGetProjectIndexOfCell != null) { EventGetProjectIndexOfCell(); }
            CheckWizardProjectsCompleted();
        }

        /// <summary>
        /// Pick the center
        /// </summary>
        private void PickCenter()
        {
            try
            {
                // A new center picker view model is built on every pick. Unlike PickTerms, this
                // method does not re-run the projects completion check afterwards.
                centerPickerViewModel = new CenterPickerViewModel(false, false, "");

                if (EventOpenCenterPickerForm != null)
                { EventOpenCenterPickerForm(); }

                FocusedGridCellProject(SelectedRowIndex, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
            }
            catch (Exception ex)
            {

                // The exception is thrown again to the command's caller.
                throw ex;
            }
        }

        /// <summary>
        /// Focus
        /// </summary>
        /// <param name="row"></param>
        /// <param name="fieldName"></param>
        private void FocusedGridCellProject(int row, string fieldName)
        {
            // Asks the view to focus the given cell in the project grid. Nothing happens without a
            // subscriber.
            try
            {
                if (EventFocussedProjectGridCell != null)
                { EventFocussedProjectGridCell(row, fieldName); }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// A row or column move in the service account-set grid triggers no work.
        /// </summary>
        private void UtilitySetServiceRowColChange()
        {

        }

        /// <summary>
        /// Editing a service account-set cell re-checks whether the account sets step is complete.
        /// </summary>
        private void UtilitySetServiceCellValueChanged()
        {
            CheckWizardAccountSetsCompleted();
        }

        /// <summary>
        /// A row or column move in the inventory account-set grid triggers no work.
        /// </summary>
        private void UtilitySetInvRowColChange()
        {

        }

        /// <summary>
        /// Editing an inventory account-set cell re-checks the account sets step.
        /// </summary>
        private void UtilitySetInvCellValueChanged()
        {
            CheckWizardAccountSetsCompleted();
        }

        private void MapTaxCodeRowColChange()
        {
            // Only refreshes the cell index. A move alone does not re-check tax code completion.
            if (EventGetIndexOfCellMapTaxCode != null) { EventGetIndexOfCellMapTaxCode(); }
        }

        private void MapTaxCodeCellValueChanged()
        {
            // An edit refreshes the index first, so the completion check below sees the current
            // cell.
            if (EventGetIndexOfCellMapTaxCode != null) { EventGetIndexOfCellMapTaxCode(); }
            CheckWizardTaxCodesCompleted();
        }


        /// <summary>
        /// Get the GL index
        /// </summary>
        private void RowColChange()
        {
            // Refreshes the GL grid cell index, then re-checks whether the GL accounts step is
            // complete.
            if (EventGetIndexOfCell != null) { EventGetIndexOfCell(); }
            CheckWizardGLAccCompleted();
        }

        /// <summary>
        /// Get the GL index
        /// </summary>
        private void CellValueChanged()
        {
            // The event is raised first so the view can report the edited cell before
            // GridAfterEdit reads FieldName and SelectedRowIndex. The completion check runs last,
            // so it sees any AccType set by GridAfterEdit.
            if (EventGetIndexOfCell != null) { EventGetIndexOfCell(); }
            GridAfterEdit(FieldName, SelectedRowIndex);
            CheckWizardGLAccCompleted();
        }

        /// <summary>
        /// Grid after edit
        /// </summary>
        /// <param name="fieldName"></param>
        /// <param name="selectedRowIndex"></param>
        private void GridAfterEdit(string fieldName, int selectedRowIndex)
        {
            // Acts only when the edited column is exactly "GLNumber" (case-sensitive comparison).
            // It works on SelectedUtilityAccountEntity, not on the row index passed in.
            if (string.Compare(fieldName, "GLNumber") == 0)
            {
                // Account types 1 to 5 are tried in order and the first match wins. For example, a
                // number that fails types 1 and 2 but passes 3 gets AccType 3, and types 4 and 5
                // are never tested.
                acctLegend = new AcctLegend();
                if (acctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(SelectedUtilityAccountEntity.GLNumber), 1))
                {
                    SelectedUtilityAccountEntity.AccType = 1;
                }
                else if (acctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(SelectedUtilityAccountEntity.GLNumber), 2))
                {
                    SelectedUtilityAccountEntity.AccType = 2;
                }
                else if (acctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(SelectedUtilityAccountEntity.GLNumber), 3))
                {
                    SelectedUtilityAccountEntity.AccType = 3;
                }
                else if (acctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(SelectedUtilityAccountEntity.GLNumber), 4))
                {
                    SelectedUtilityAccountEntity.AccType = 4;
                }
                else if (acctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(SelectedUtilityAccountEntity.GLNumber), 5))
                {
                    SelectedUtilityAccountEntity.AccType = 5;
                }
                else
                {
                    // When none of the five types accepts the number, the GL number is cleared and
                    // AccType is set to 99, which lies outside the 1 to 5 range.
                    SelectedUtilityAccountEntity.GLNumber = "";
                    SelectedUtilityAccountEntity.AccType = 99;
                }
            }

        }

        /// <summary>
        /// Focus
        /// </summary>
        /// <param name="row"></param>
        /// <param name="fieldName"></param>
        public void FocusedGridCell(int row, string fieldName)
        {
            // Public so the view can ask for focus on a GL grid cell. Nothing happens without a
            // subscriber.
            if (EventFocussedGridCell != null)
            { EventFocussedGridCell(row, fieldName); }
        }


        /// <summary>
        /// Changing the purchases tax code only re-checks the tax codes step.
        /// </summary>
        private void TaxPurchasesCodeChange()
        {
            CheckWizardTaxCodesCompleted();
        }

        /// <summary>
        /// Changing the sales tax code only re-checks the tax codes step.
        /// </summary>
        private void TaxCodeChange()
        {
            CheckWizardTaxCodesCompleted();
        }

        /// <summary>
        /// Opens the account picker through the view event, then focuses the Number column of the
        /// selected row. Unlike PickTerms and PickCenter, any exception is caught and dropped here,
        /// so the command raises nothing to its caller.
        /// </summary>
        private void PickAccountsClick()
        {
            try
            {
                if (eventOpenAccountPicker != null)
                {
                    eventOpenAccountPicker();
                }

                FocusedGridCell(SelectedRowIndex, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number, true));
            }

            catch (Exception)
            {
            }
        }


        /// <summary>
        /// Sets the visibility of panel according the wizard steps
        /// </summary>
        public async void SetPanelVisibility(bool isFromPrevious = false)
        {
            // async void: at the first await (steps 12 to 15) control returns to the caller, and
            // SkipButtonVisibility is set later when the check finishes. For a skipped step,
            // passing isFromPrevious keeps the direction of travel.
            switch (WizardStep)
            {
                //Welcome Screen
                case 0:
                    // Welcome screen. Previous is off, and Next depends on whether any step is
                    // selected.
                    SetAllPanelVisibilityOff();
                    StepsVisibility = "Visible";
                    IsPreviousButtonEnabled = false;
                    CheckRequiredSteps();
                    break;
                //Setup conversion
                case 1:
                    // Always shown, with no flag check. Data transfers are loaded before the
                    // panels are switched.
                    LoadWizardDataTransfers();
                    SetAllPanelVisibilityOff();
                    SetupConVisibility = "Visible";
                    break;
                //Map GL Accounts
                case 2:
                    // Previous is enabled only while WizGLAcc is false. Next starts disabled, as
                    // on the other mapping and import panels.
                    if (PastelConvStepsEntity.GLAccounts)
                    {
                        SetAllPanelVisibilityOff();
                        MapGLAccVisibility = "Visible";
                        if (!WizGLAcc) { IsPreviousButtonEnabled = true; } else { IsPreviousButtonEnabled = false; }
                        IsNextButtonEnabled = false;
                        LoadWizardMapGLAccounts();
                    }
                    else
                    {
                        // Going backwards, the wizard keeps moving back past this step instead of
                        // forwards.
                        if (isFromPrevious)
                        { PreviousButtonClick(); }
                        else
                        {
                            // Moving forward with GL accounts not selected, the GL account data is
                            // still loaded before skipping, which none of the other skipped steps
                            // do.
                            LoadWizardMapGLAccounts();
                            NextButtonClick(); // Skip next
                        }

                    }
                    break;
                //Map Tax Codes
                case 3:
                    // Tax codes matter only when customers, vendors or either kind of invoice are
                    // imported. For example, with only Inventory chosen, this step and step 4 are
                    // skipped.
                    if (PastelConvStepsEntity.Customers ||
                        PastelConvStepsEntity.Vendors ||
                        PastelConvStepsEntity.CustomerInvoices ||
                        PastelConvStepsEntity.VendorInvoices)
                    {
                        SetAllPanelVisibilityOff();
                        MapTaxCodesVisibility = "Visible";
                        IsPreviousButtonEnabled = true;
                        IsNextButtonEnabled = false;
                        LoadWizardMapTaxCodes();
                    }
                    else
                    {
                        if (isFromPrevious)
                        { PreviousButtonClick(); }
                        else
                        { NextButtonClick(); } // Skip next
                    }
                    break;
                //Map Terms
                case 4:
                    // Terms use the same four flags as the tax codes step.
                    if (PastelConvStepsEntity.Customers ||
                        PastelConvStepsEntity.Vendors ||
                        PastelConvStepsEntity.CustomerInvoices ||
                        PastelConvStepsEntity.VendorInvoices)
                    {
                        SetAllPanelVisibilityOff();
                        MapTermsVisibility = "Visible";
                        IsPreviousButtonEnabled = true;
                        IsNextButtonEnabled = false;
                        LoadWizardMapTerms();
                    }
                    else
                    {
                        if (isFromPrevious)
                        { PreviousButtonClick(); }
                        else
                        { NextButtonClick(); } // Skip next
                    }
                    break;
                //Create Account Sets
                case 5:
                    // Account sets are needed only for the inventory import.
                    if (PastelConvStepsEntity.Inventory)
                    {
                        SetAllPanelVisibilityOff();
                        CreateAccountSetsVisibility = "Visible";
                        IsPreviousButtonEnabled = true;
                        IsNextButtonEnabled = false;
                        // The combobox data and account sets are loaded before the unassigned
                        // count is read. That way the Assign button reflects the fresh data:
                        // enabled only when the list is non-null and holds at least one row.
                        BindComboboxDataAccountSet();
                        LoadWizardAccountSets();
                        IsAssignButtonEnabled = (UtilityAccountSetsUnassignedEntites != null ? UtilityAccountSetsUnassignedEntites.Count() > 0 : false);
                    }
                    else
                    {
                        if (isFromPrevious)
                        { PreviousButtonClick(); }
                        else
                        { NextButtonClick(); } // Skip next
                    }
                    break;
                //Map Currency codes
                case 6:
                    // This step applies to more flags than the others, including GL accounts and
                    // GL transactions.
                    if (PastelConvStepsEntity.GLAccounts ||
                        PastelConvStepsEntity.Customers ||
                        PastelConvStepsEntity.Vendors ||
                        PastelConvStepsEntity.CustomerInvoices ||
                        PastelConvStepsEntity.VendorInvoices ||
                        PastelConvStepsEntity.GLTransactions)
                    {
                        SetAllPanelVisibilityOff();
                        MapCurrencyCodesVisibility = "Visible";
                        IsPreviousButtonEnabled = true;
                        IsNextButtonEnabled = false;
                        LoadWizardMapCurrencyCodes();

                        // Even when its flags apply, the step is skipped if loading found no
                        // currency rows, in the same direction as travel.
                        if (UtilityCurrencyEntities.Count == 0)
                        {
                            if (isFromPrevious)
                            { PreviousButtonClick(); }
                            else
                            { NextButtonClick(); } // Skip next
                        }
                    }
                    else
                    {
                        if (isFromPrevious)
                        { PreviousButtonClick(); }
                        else
                        { NextButtonClick(); } // Skip next
                    }
                    break;
                //Create Projects
                case 7:
                    // Projects apply to customers and to either kind of invoice, but not to
                    // vendors alone.
                    if (PastelConvStepsEntity.Customers ||
                        PastelConvStepsEntity.CustomerInvoices ||
                        PastelConvStepsEntity.VendorInvoices)
                    {
                        SetAllPanelVisibilityOff();
                        // This step sets two visibility properties, and SetAllPanelVisibilityOff
                        // collapses both.
                        WizCreateProjectsPanel = "Visible";
                        CreateProjectsJobCostingVisibility = "Visible";
                        IsPreviousButtonEnabled = true;
                        IsNextButtonEnabled = false;
                        LoadWizardProjects();
                    }
                    else
                    {
                        if (isFromPrevious)
                        { PreviousButtonClick(); }
                        else
                        { NextButtonClick(); } // Skip next
                    }
                    break;
                //Import Customers
                case 8:
                    // Shown only when customers are imported.
                    if (PastelConvStepsEntity.Customers)
                    {
                        SetAllPanelVisibilityOff();
                        ImportCustomersVisibility = "Visible";
                        IsPreviousButtonEnabled = true;
                        IsNextButtonEnabled = false;
                        LoadWizardImportCustomers();
                    }
                    else
                    {
                        if (isFromPrevious)
                        { PreviousButtonClick(); }
                        else
                        { NextButtonClick(); } // Skip next
                    }
                    break;
                //Import Vendors
                case 9:
                    // Shown only when vendors are imported.
                    if (PastelConvStepsEntity.Vendors)
                    {
                        SetAllPanelVisibilityOff();
                        ImportVendorsVisibility = "Visible";
                        IsPreviousButtonEnabled = true;
                        IsNextButtonEnabled = false;
                        LoadWizardImportVendors();
                    }
                    else
                    {
                        if (isFromPrevious)
                        { PreviousButtonClick(); }
                        else
                        { NextButtonClick(); } // Skip next
                    }
                    break;
                //Import Inventory
                case 10:
                    // Shown only when inventory is imported, the same flag as step 5.
                    if (PastelConvStepsEntity.Inventory)
                    {
                        SetAllPanelVisibilityOff();
                        ImportInventoryVisibility = "Visible";
                        IsPreviousButtonEnabled = true;
                        IsNextButtonEnabled = false;
                        LoadWizardImportInventory();
                    }
                    else
                    {
                        if (isFromPrevious)
                        { PreviousButtonClick(); }
                        else
                        { NextButtonClick(); } // Skip next
                    }
                    break;
                //Import SalesPersons
                case 11:
                    // Unlike the other import panels, Next starts enabled here.
                    if (PastelConvStepsEntity.SalesPersons)
                    {
                        SetAllPanelVisibilityOff();
                        ImportSalesPersonsVisibility = "Visible";
                        IsPreviousButtonEnabled = true;
                        IsNextButtonEnabled = true;
                        LoadWizardImportSalesPersons();

                        // An empty sales person list after loading skips the step, in the same
                        // direction as travel.
                        if (UtilitySalesPersonsEntities.Count == 0)
                        {
                            if (isFromPrevious)
                            { PreviousButtonClick(); }
                            else
                            { NextButtonClick(); } // Skip next
                        }
                    }
                    else
                    {
                        if (isFromPrevious)
                        { PreviousButtonClick(); }
                        else
                        { NextButtonClick(); } // Skip next
                    }
                    break;
                //Import Masterfiles
                case 12:
                    if (PastelConvStepsEntity.Masterfiles)
                    {
                        SetAllPanelVisibilityOff();
                        IsPreviousButtonEnabled = true;
                        IsNextButtonEnabled = false;
                        ImportMasterfilesVisibility = "Visible";
                        ProgressVisibilityContent = "Visible";
                        IsMasterFileButtonEnabled = true;

                        // The Skip button can appear only when a later history or open items step
                        // is selected and the master files are already imported.
                        if (PastelConvStepsEntity.CustomerInvoices ||
                            PastelConvStepsEntity.VendorInvoices ||
                            PastelConvStepsEntity.GLTransactions ||
                            PastelConvStepsEntity.OpenItems)
                        {
                            // The wait for CheckMasterfilesImported happens here, so the caller
                            // has already returned when SkipButtonVisibility changes.
                            if (await CheckMasterfilesImported())
                            {
                                SkipButtonVisibility = "Visible";
                            }
                        }

                    }
                    else
                    {
                        if (isFromPrevious)
                        { PreviousButtonClick(); }
                        else
                        { NextButtonClick(); } // Skip next
                    }
                    break;
                //Import History G/L Transactions
                case 13:
                    // Previous and Next are both disabled while the GL history panel is shown.
                    if (PastelConvStepsEntity.GLTransactions)
                    {
                        SetAllPanelVisibilityOff();
                        HistoryGLTranVisibility = "Visible";
                        ProgressVisibilityContent = "Visible";
                        IsPreviousButtonEnabled = false;
                        IsNextButtonEnabled = false;
                        // GL control accounts are loaded for the history import.
                        LoadWizardGLControlAccounts();

                        // Skip is offered only if a later customer invoice, vendor invoice or open
                        // items step follows and the master files are imported.
                        if (PastelConvStepsEntity.CustomerInvoices ||
                            PastelConvStepsEntity.VendorInvoices ||
                            PastelConvStepsEntity.OpenItems)
                        {
                            if (await CheckMasterfilesImported())
                            {
                                SkipButtonVisibility = "Visible";
                            }
                        }

                    }
                    else
                    {
                        if (isFromPrevious)
                        { PreviousButtonClick(); }
                        else
                        { NextButtonClick(); } // Skip next
                    }
                    break;
                //Import History Customer Invoices
                case 14:
                    // Shown only when customer invoices are imported. Skip is offered when vendor
                    // invoices or open items follow and the master files are imported.
                    if (PastelConvStepsEntity.CustomerInvoices)
                    {
                        SetAllPanelVisibilityOff();
                        IsPreviousButtonEnabled = true;
                        IsNextButtonEnabled = false;
                        HistoryCustInvVisibility = "Visible";
                        ProgressVisibilityContent = "Visible";
                        IsCustInvoiceEnabled = true;

                        if (PastelConvStepsEntity.VendorInvoices ||
                        PastelConvStepsEntity.OpenItems)
                        {
                            if (await CheckMasterfilesImported())
                            {
                                SkipButtonVisibility = "Visible";
                            }
                        }

                    }
                    else
                    {
                        // Customer invoices are not selected, so the wizard moves on to the next
                        // step.
                        NextButtonClick();
                    }
                    break;
                //Import History Vendors Invoices
                case 15:
                    // Previous and Next are both disabled on the vendor invoice history panel.
                    if (PastelConvStepsEntity.VendorInvoices)
                    {
                        SetAllPanelVisibilityOff();
                        IsPreviousButtonEnabled = false;
                        IsNextButtonEnabled = false;
                        HistoryVendInvVisibility = "Visible";
                        ProgressVisibilityContent = "Visible";
                        IsVendorInvoiceEnabled = true;

                        // Skip is offered only when open items follow and the master files are
                        // imported.
                        if (PastelConvStepsEntity.OpenItems)
                        {
                            if (await CheckMasterfilesImported())
                            {
                                SkipButtonVisibility = "Visible";
                            }
                        }
                    }
                    else
                    {
                        // Vendor invoices are not selected, so the wizard moves on to the next
                        // step.
                        NextButtonClick();
                    }
                    break;
                //Import Open Items
                case 16:
                    // The last step is shown with no flag check. The Cancel button becomes
                    // "Finish", and Previous and Next are disabled.
                    SetAllPanelVisibilityOff();
                    IsVendorInvoiceEnabled = true;
                    IsPreviousButtonEnabled = false;
                    IsNextButtonEnabled = false;
                    OpenItemsVisibility = "Visible";
                    ProgressVisibilityContent = "Visible";
                    CancelButtonContent = "Finish";
                    break;
            }
        }


        /// <summary>
        /// Collapses all 18 panel visibility properties. ProgressVisibilityContent and
        /// SkipButtonVisibility are not reset, so they keep whatever a later step set.
        /// </summary>
        public void SetAllPanelVisibilityOff()
        {
            SetupConVisibility = "Collapsed";
            MapGLAccVisibility = "Collapsed";
            MapTaxCodesVisibility = "Collapsed";
            CreateAccountSetsVisibility = "Collapsed";
            MapCurrencyCodesVisibility = "Collapsed";
            MapTermsVisibility = "Collapsed";
            CreateProjectsJobCostingVisibility = "Collapsed";
            ImportCustomersVisibility = "Collapsed";
            ImportVendorsVisibility = "Collapsed";
            ImportInventoryVisibility = "Collapsed";
            ImportSalesPersonsVisibility = "Collapsed";
            ImportMasterfilesVisibility = "Collapsed";
            HistoryCustInvVisibility = "Collapsed";
            HistoryVendInvVisibility = "Collapsed";
            HistoryGLTranVisibility = "Collapsed";
            OpenItemsVisibility = "Collapsed";
            StepsVisibility = "Collapsed";
            WizCreateProjectsPanel = "Collapsed";
        }
        /// <summary>
        /// async void: callers get control back before the utility tables are cleared and cannot
        /// wait for it.
        /// </summary>
        private async void ClearUtilityTables()
        {
            await _importPastelConvWizarddb.ClearUtilityTables();
        }
        /// <summary>
        /// Next is enabled when at least one of the ten step flags is set. For example, with only
        /// SalesPersons chosen, Next is enabled; with none chosen, it is disabled.
        /// </summary>
        public void CheckRequiredSteps()
        {
            if (!PastelConvStepsEntity.GLAccounts &&
                !PastelConvStepsEntity.Customers &&
                !PastelConvStepsEntity.Vendors &&
                !PastelConvStepsEntity.Inventory &&
                !PastelConvStepsEntity.SalesPersons &&
                !PastelConvStepsEntity.Masterfiles &&
                !PastelConvStepsEntity.GLTransactions &&
                !PastelConvStepsEntity.CustomerInvoices &&
                !PastelConvStepsEntity.VendorInvoices &&
                !PastelConvStepsEntity.OpenItems)
                { IsNextButtonEnabled = false; }
            else
            { IsNextButtonEnabled = true; }
        }

    }


}
