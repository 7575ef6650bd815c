/*
 * Holds the bindable state of a data-conversion wizard view model. This includes on-screen
 * captions, per-step panel visibility strings, and lookup collections for mapping accounts, tax
 * codes, terms and projects. It also holds the user's current selections and the step, GL
 * transaction, data-import and open-item entities that the wizard works on. Every settable
 * property follows one pattern: the setter stores the value in its backing member, then calls
 * RaisePropertyChanged with a lambda that names the property so a bound view re-reads it. The
 * caption properties have getters only and rebuild their text from system-wide customer and vendor
 * names on each read, without raising any notification.
 */
using System.Collections.ObjectModel;
using Palladium.Entities;
using Palladium.Entities.ControlPanel;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        #region Local Variables & Features

        /// <summary>
        /// None of the setters in this class compares the old and new values. Assigning the same
        /// string again still raises a change notification, and null is stored and announced like
        /// any other value.
        /// </summary>
        public string YearEndsContent
        {
            get { return _yearEndsContent; }
            set
            {
                _yearEndsContent = value;
                // The backing member is written before RaisePropertyChanged is called. A listener
                // that reads YearEndsContent while handling the notification therefore sees the
                // new value; if the two lines were swapped, it would read the old one.
                RaisePropertyChanged(() => YearEndsContent);
            }
        }


        /// <summary>
        /// Backing members here are declared as private auto-properties rather than plain fields.
        /// Each one starts at its type's default: null for strings, collections and entities, 0 for
        /// ints.
        /// </summary>
        private string _progressVisibilityContent { get; set; }

        /// <summary>
        /// Visibility is carried as a string rather than a typed value. Whatever the setter
        /// receives reaches the view unchecked, so the binding side must be able to interpret every
        /// string a caller may assign.
        /// </summary>
        public string ProgressVisibilityContent
        {
            get { return _progressVisibilityContent; }
            set
            {
                _progressVisibilityContent = value;
                RaisePropertyChanged(() => ProgressVisibilityContent);
            }
        }


        private string _fieldName { get; set; }

        /// <summary>
        /// Same store-then-notify pattern. The lambda refers to the public property itself, so
        /// renaming it by refactoring also updates the name that is announced.
        /// </summary>
        public string FieldName
        {
            get { return _fieldName; }
            set
            {
                _fieldName = value;
                RaisePropertyChanged(() => FieldName);
            }
        }


        private int _selectedRowIndex { get; set; }

        /// <summary>
        /// No range check is applied. A negative or out-of-range index is stored and announced as
        /// given, so any code that uses it to index a grid or collection must guard the value
        /// itself. Until first set it reads 0, which is indistinguishable from a deliberate
        /// selection of the first row.
        /// </summary>
        public int SelectedRowIndex
        {
            get { return _selectedRowIndex; }
            set
            {
                _selectedRowIndex = value;
                RaisePropertyChanged(() => SelectedRowIndex);
            }
        }


        private int _selectedColumnIndex { get; set; }

        /// <summary>
        /// Independent of SelectedRowIndex. Setting one index raises a notification only for that
        /// index, so a consumer that needs both must listen for both or read them together.
        /// </summary>
        public int SelectedColumnIndex
        {
            get { return _selectedColumnIndex; }
            set
            {
                _selectedColumnIndex = value;
                RaisePropertyChanged(() => SelectedColumnIndex);
            }
        }


        /// <summary>
        /// Bindings must target SelectedUtilityProjectsEntity, because the notification carries the
        /// public property's name and not this member's.
        /// </summary>
        private UtilityProjectsEntity _selectedtilityProjectsEntity { get; set; }

        public UtilityProjectsEntity SelectedUtilityProjectsEntity
        {
            get { return _selectedtilityProjectsEntity; }
            set
            {
                _selectedtilityProjectsEntity = value;
                RaisePropertyChanged(() => SelectedUtilityProjectsEntity);
            }
        }

        /// <summary>
        /// Kept apart from UtilityProjectsEntitiesList: each collection has its own backing member
        /// and its own notification. Replacing one does not refresh bindings to the other, even
        /// though both hold UtilityProjectsEntity items.
        /// </summary>
        public ObservableCollection<UtilityProjectsEntity> UtilityProjectsEntities
        {
            get { return _utilityProjectsEntities; }
            set
            {
                // Replacing the whole collection raises this property's notification. Adding or
                // removing items in the existing ObservableCollection raises that collection's
                // CollectionChanged event instead. A bound list refreshes in either case, but only
                // the first path passes through this setter.
                _utilityProjectsEntities = value;
                RaisePropertyChanged(() => UtilityProjectsEntities);
            }
        }


        public ObservableCollection<UtilityProjectsEntity> UtilityProjectsEntitiesList
        {
            get { return _utilityProjectsEntitiesList; }
            set
            {
                // Assigning null here clears the list for any bound view; readers of the getter
                // must then handle null rather than an empty collection.
                _utilityProjectsEntitiesList = value;
                RaisePropertyChanged(() => UtilityProjectsEntitiesList);
            }
        }


        /// <summary>
        /// Backed by _utilityPervCostCodesEntities, whose name differs from the public property's.
        /// The notification announces UtilityPervCostCodesEntityList, the name bindings must use.
        /// </summary>
        public ObservableCollection<UtilityPervCostCodesEntity> UtilityPervCostCodesEntityList
        {
            get { return _utilityPervCostCodesEntities; }
            set
            {
                _utilityPervCostCodesEntities = value;
                RaisePropertyChanged(() => UtilityPervCostCodesEntityList);
            }
        }


        private ObservableCollection<UtilityCustomerEntity> _utilityCustomerEntitiesProject { get; set; }

        /// <summary>
        /// Holds customer entities as a separate collection from the project lists above, so its
        /// contents can be swapped without touching project selections.
        /// </summary>
        public ObservableCollection<UtilityCustomerEntity> UtilityCustomerEntitiesProject
        {
            get { return _utilityCustomerEntitiesProject; }
            set
            {
                _utilityCustomerEntitiesProject = value;
                RaisePropertyChanged(() => UtilityCustomerEntitiesProject);
            }
        }


        private ObservableCollection<UtilityTermsEntity> _customerTermsList { get; set; }

        /// <summary>
        /// Supplies the UtilityTermsEntity choices. The chosen item is held separately in
        /// SelectedUtilityTermsEntity, so replacing this list does not clear or change that
        /// selection.
        /// </summary>
        public ObservableCollection<UtilityTermsEntity> CustomerTermsList
        {
            get { return _customerTermsList; }
            set
            {
                _customerTermsList = value;
                RaisePropertyChanged(() => CustomerTermsList);
            }
        }


        private ObservableCollection<UtilityAccountSetEntity> _itemAccountSetInvEntityList { get; set; }

        /// <summary>
        /// Inventory and service account sets are kept in two collections of the same type. Code
        /// that fills or reads them must pick the matching list, because nothing here ties an
        /// entity to one side or the other.
        /// </summary>
        public ObservableCollection<UtilityAccountSetEntity> ItemAccountSetInvEntityList
        {
            get { return _itemAccountSetInvEntityList; }
            set
            {
                _itemAccountSetInvEntityList = value;
                RaisePropertyChanged(() => ItemAccountSetInvEntityList);
            }
        }

        private ObservableCollection<UtilityAccountSetEntity> _serviceAccountSetServiceEntityList { get; set; }

        public ObservableCollection<UtilityAccountSetEntity> ServiceAccountSetServiceEntityList
        {
            get { return _serviceAccountSetServiceEntityList; }
            set
            {
                _serviceAccountSetServiceEntityList = value;
                RaisePropertyChanged(() => ServiceAccountSetServiceEntityList);
            }
        }


        /// <summary>
        /// A plain list of strings. Changes to the text of an entry cannot be observed, only
        /// additions, removals or replacement of the whole list.
        /// </summary>
        public ObservableCollection<string> JournalsList
        {
            get { return _journalsList; }
            set
            {
                _journalsList = value;
                RaisePropertyChanged(() => JournalsList);
            }
        }

        /// <summary>
        /// Same string-list pattern as JournalsList, with its own backing member and notification.
        /// </summary>
        public ObservableCollection<string> TaxStatusList
        {
            get { return _taxStatusList; }
            set
            {
                _taxStatusList = value;
                RaisePropertyChanged(() => TaxStatusList);
            }
        }


        /// <summary>
        /// Rebuilt on every read from SystemVariables.PL_NameCustomer. For example, with that name
        /// set to Client, this returns "08 - Import Clients". No notification is raised for the
        /// captions, so if the system name changes after a view has read this text, the view only
        /// shows the new text when it reads the property again.
        /// </summary>
        public string ImportCustomerText { get { return @"08 - Import " + Palladium.Common.Shared.SystemVariables.PL_NameCustomer + @"s"; } }

        /// <summary>
        /// Built like ImportCustomerText, but from PL_NameVendors, with the same literal "s"
        /// appended directly to the name.
        /// </summary>
        public string ImportVendorText { get { return @"09 - Import " + Palladium.Common.Shared.SystemVariables.PL_NameVendors + @"s"; } }

        /// <summary>
        /// The numeric prefix is a fixed literal and is not derived from any step order held in
        /// this class, so reordering wizard steps leaves the caption text unchanged.
        /// </summary>
        public string ImportCustomerInvoiceText { get { return @"14 - Import " + Palladium.Common.Shared.SystemVariables.PL_NameCustomer + @" Invoices (History)"; } }

        /// <summary>
        /// Concatenated the same way as ImportCustomerInvoiceText, using the vendor name in place
        /// of the customer name.
        /// </summary>
        public string ImportVendorInvoiceText { get { return @"15 - Import " + Palladium.Common.Shared.SystemVariables.PL_NameVendors + @" Invoices(History)"; } }


        /// <summary>
        /// These three captions carry no numeric prefix. Each is just the system name followed by a
        /// fixed suffix, so with PL_NameCustomer set to Client this returns "Client Categories".
        /// </summary>
        public string CustomerCategoryText { get { return Palladium.Common.Shared.SystemVariables.PL_NameCustomer + @" Categories"; } }

        public string CustomerLocationText { get { return Palladium.Common.Shared.SystemVariables.PL_NameCustomer + @" Locations"; } }

        public string VendorCategoryText { get { return Palladium.Common.Shared.SystemVariables.PL_NameVendors + @" Categories"; } }

        /// <summary>
        /// The leading space is part of the literal and is returned with the text. With
        /// PL_NameCustomer set to Client, this returns " Import Client Open Items / Balance
        /// Forward".
        /// </summary>
        public string OpenItemCustCheckBoxContent { get { return @" Import " + Palladium.Common.Shared.SystemVariables.PL_NameCustomer + @" Open Items / Balance Forward"; } }

        public string OpenItemVendCheckBoxContent { get { return @" Import " + Palladium.Common.Shared.SystemVariables.PL_NameVendors + @" Open Items / Balance Forward"; } }


        private string _setupConVisibility { get; set; }

        /// <summary>
        /// One of a set of independent per-step visibility strings. Setting one does not change any
        /// other, so a caller switching panels must set every visibility it wants changed;
        /// otherwise several panels can be left showing at the same time.
        /// </summary>
        public string SetupConVisibility
        {
            get { return _setupConVisibility; }
            set
            {
                _setupConVisibility = value;
                RaisePropertyChanged(() => SetupConVisibility);
            }
        }


        private string _mapGLAccVisibility { get; set; }

        /// <summary>
        /// Same independent visibility pattern as SetupConVisibility; each setter notifies only for
        /// its own property.
        /// </summary>
        public string MapGLAccVisibility
        {
            get { return _mapGLAccVisibility; }
            set
            {
                _mapGLAccVisibility = value;
                RaisePropertyChanged(() => MapGLAccVisibility);
            }
        }


        private string _mapTaxCodesVisibility { get; set; }

        public string MapTaxCodesVisibility
        {
            get { return _mapTaxCodesVisibility; }
            set
            {
                _mapTaxCodesVisibility = value;
                RaisePropertyChanged(() => MapTaxCodesVisibility);
            }
        }

        /// <summary>
        /// Named without the Visibility suffix, but it follows the same string store-then-notify
        /// pattern and is set separately from CreateProjectsJobCostingVisibility.
        /// </summary>
        public string WizCreateProjectsPanel
        {
            get { return _wizCreateProjectsPanel; }
            set
            {
                _wizCreateProjectsPanel = value;
                RaisePropertyChanged(() => WizCreateProjectsPanel);
            }
        }


        private string _createAccountSetsVisibility { get; set; }

        /// <summary>
        /// Follows the shared visibility pattern; the value is a string and is passed to the view
        /// unvalidated.
        /// </summary>
        public string CreateAccountSetsVisibility
        {
            get { return _createAccountSetsVisibility; }
            set
            {
                _createAccountSetsVisibility = value;
                RaisePropertyChanged(() => CreateAccountSetsVisibility);
            }
        }


        private string _mapCurrencyCodesVisibility { get; set; }

        public string MapCurrencyCodesVisibility
        {
            get { return _mapCurrencyCodesVisibility; }
            set
            {
                _mapCurrencyCodesVisibility = value;
                RaisePropertyChanged(() => MapCurrencyCodesVisibility);
            }
        }


        private string _mapTermsVisibility { get; set; }

        /// <summary>
        /// Each mapping step from tax codes through terms has its own visibility property, so
        /// showing the terms step does not hide the currency step by itself.
        /// </summary>
        public string MapTermsVisibility
        {
            get { return _mapTermsVisibility; }
            set
            {
                _mapTermsVisibility = value;
                RaisePropertyChanged(() => MapTermsVisibility);
            }
        }


        private string _importCustomersVisibility { get; set; }

        /// <summary>
        /// Import steps have visibility properties separate from the mapping steps, and each still
        /// has to be set on its own.
        /// </summary>
        public string ImportCustomersVisibility
        {
            get { return _importCustomersVisibility; }
            set
            {
                _importCustomersVisibility = value;
                RaisePropertyChanged(() => ImportCustomersVisibility);
            }
        }


        private string _createProjectsJobCostingVisibility { get; set; }

        public string CreateProjectsJobCostingVisibility
        {
            get { return _createProjectsJobCostingVisibility; }
            set
            {
                _createProjectsJobCostingVisibility = value;
                RaisePropertyChanged(() => CreateProjectsJobCostingVisibility);
            }
        }


        private string _importVendorsVisibility { get; set; }

        public string ImportVendorsVisibility
        {
            get { return _importVendorsVisibility; }
            set
            {
                _importVendorsVisibility = value;
                RaisePropertyChanged(() => ImportVendorsVisibility);
            }
        }


        private string _importInventoryVisibility { get; set; }

        public string ImportInventoryVisibility
        {
            get { return _importInventoryVisibility; }
            set
            {
                _importInventoryVisibility = value;
                RaisePropertyChanged(() => ImportInventoryVisibility);
            }
        }


        private string _importSalesPersonsVisibility { get; set; }

        public string ImportSalesPersonsVisibility
        {
            get { return _importSalesPersonsVisibility; }
            set
            {
                _importSalesPersonsVisibility = value;
                RaisePropertyChanged(() => ImportSalesPersonsVisibility);
            }
        }


        private string _importMasterfilesVisibility { get; set; }

        /// <summary>
        /// Sits alongside the per-entity import visibilities. Nothing here links this property to
        /// them, so showing it does not show or hide the customer, vendor, inventory or
        /// sales-person panels.
        /// </summary>
        public string ImportMasterfilesVisibility
        {
            get { return _importMasterfilesVisibility; }
            set
            {
                _importMasterfilesVisibility = value;
                RaisePropertyChanged(() => ImportMasterfilesVisibility);
            }
        }


        private string _historyCustInvVisibility { get; set; }

        /// <summary>
        /// The three history visibilities, for customer invoices, vendor invoices and GL
        /// transactions, are independent of each other and of the caption properties for the
        /// history imports.
        /// </summary>
        public string HistoryCustInvVisibility
        {
            get { return _historyCustInvVisibility; }
            set
            {
                _historyCustInvVisibility = value;
                RaisePropertyChanged(() => HistoryCustInvVisibility);
            }
        }


        private string _historyVendInvVisibility { get; set; }

        public string HistoryVendInvVisibility
        {
            get { return _historyVendInvVisibility; }
            set
            {
                _historyVendInvVisibility = value;
                RaisePropertyChanged(() => HistoryVendInvVisibility);
            }
        }


        private string _historyGLTranVisibility { get; set; }

        public string HistoryGLTranVisibility
        {
            get { return _historyGLTranVisibility; }
            set
            {
                _historyGLTranVisibility = value;
                RaisePropertyChanged(() => HistoryGLTranVisibility);
            }
        }


        private string _openItemsVisibility { get; set; }

        public string OpenItemsVisibility
        {
            get { return _openItemsVisibility; }
            set
            {
                _openItemsVisibility = value;
                RaisePropertyChanged(() => OpenItemsVisibility);
            }
        }


        private string _stepsVisibility { get; set; }

        /// <summary>
        /// Another string visibility with its own notification. Nothing here derives it from the
        /// individual step visibilities, so it must be set directly.
        /// </summary>
        public string StepsVisibility
        {
            get { return _stepsVisibility; }
            set
            {
                _stepsVisibility = value;
                RaisePropertyChanged(() => StepsVisibility);
            }
        }


        private PastelConvStepsEntity _pastelConvStepsEntity { get; set; }

        /// <summary>
        /// The setter notifies only when the whole entity is replaced. Changing a member of the
        /// entity already held does not pass through here, so this property raises no notification
        /// for it.
        /// </summary>
        public PastelConvStepsEntity PastelConvStepsEntity
        {
            get { return _pastelConvStepsEntity; }
            set
            {
                _pastelConvStepsEntity = value;
                RaisePropertyChanged(() => PastelConvStepsEntity);
            }
        }


        private PastelConvGLTransactionsEntity _pastelConvGLTransactionsEntity { get; set; }

        /// <summary>
        /// Same whole-object replacement rule as PastelConvStepsEntity. A bound view refreshes on
        /// reassignment, not when the held instance is edited.
        /// </summary>
        public PastelConvGLTransactionsEntity PastelConvGLTransactionsEntity
        {
            get { return _pastelConvGLTransactionsEntity; }
            set
            {
                _pastelConvGLTransactionsEntity = value;
                RaisePropertyChanged(() => PastelConvGLTransactionsEntity);
            }
        }


        private PastelConvDataImportEntity _pastelConvDataImportEntity { get; set; }

        /// <summary>
        /// Holds a single import entity. Replacing it with null is stored and announced, so
        /// consumers of the getter must allow for null.
        /// </summary>
        public PastelConvDataImportEntity PastelConvDataImportEntity
        {
            get { return _pastelConvDataImportEntity; }
            set
            {
                _pastelConvDataImportEntity = value;
                RaisePropertyChanged(() => PastelConvDataImportEntity);
            }
        }


        private PastelConvOpenItemsEntity _pastelConvOpenItemsEntity { get; set; }

        /// <summary>
        /// Open-item entity held under the same replace-to-notify rule as the other wizard entities
        /// above.
        /// </summary>
        public PastelConvOpenItemsEntity PastelConvOpenItemsEntity
        {
            get { return _pastelConvOpenItemsEntity; }
            set
            {
                _pastelConvOpenItemsEntity = value;
                RaisePropertyChanged(() => PastelConvOpenItemsEntity);
            }
        }


        private ObservableCollection<AccountsLegendEntity> _accountsLegendEntities { get; set; }

        /// <summary>
        /// Legend entries are held separately from UtilityAccountEntities, so either collection can
        /// be replaced without refreshing bindings to the other.
        /// </summary>
        public ObservableCollection<AccountsLegendEntity> AccountsLegendEntities
        {
            get { return _accountsLegendEntities; }
            set
            {
                _accountsLegendEntities = value;
                RaisePropertyChanged(() => AccountsLegendEntities);
            }
        }

        private ObservableCollection<UtilityAccountEntity> _utilityAccountEntities { get; set; }

        /// <summary>
        /// The general account list. The tax-code and account selections below each hold their own
        /// UtilityAccountEntity and are stored separately from it.
        /// </summary>
        public ObservableCollection<UtilityAccountEntity> UtilityAccountEntities
        {
            get { return _utilityAccountEntities; }
            set
            {
                _utilityAccountEntities = value;
                RaisePropertyChanged(() => UtilityAccountEntities);
            }
        }


        private ObservableCollection<TaxCodesEntity> _taxCodesEntities { get; set; }

        /// <summary>
        /// TaxCodesEntities and MapTaxCodeEntities are separate collections with separate
        /// notifications. Filling one does not populate or refresh the other.
        /// </summary>
        public ObservableCollection<TaxCodesEntity> TaxCodesEntities
        {
            get { return _taxCodesEntities; }
            set
            {
                _taxCodesEntities = value;
                RaisePropertyChanged(() => TaxCodesEntities);
            }
        }

        private ObservableCollection<MapTaxCodeEntity> _mapTaxCodeEntities { get; set; }

        public ObservableCollection<MapTaxCodeEntity> MapTaxCodeEntities
        {
            get { return _mapTaxCodeEntities; }
            set
            {
                _mapTaxCodeEntities = value;
                RaisePropertyChanged(() => MapTaxCodeEntities);
            }
        }


        private PastelConvMapTaxCodeEntity _pastelConvMapTaxCodeEntity { get; set; }

        /// <summary>
        /// Whole-object replacement rule again: editing the held mapping entity raises no
        /// notification from this property.
        /// </summary>
        public PastelConvMapTaxCodeEntity PastelConvMapTaxCodeEntity
        {
            get { return _pastelConvMapTaxCodeEntity; }
            set
            {
                _pastelConvMapTaxCodeEntity = value;
                RaisePropertyChanged(() => PastelConvMapTaxCodeEntity);
            }
        }

        /// <summary>
        /// The purchases and sales tax-code accounts are stored in two separate members. Choosing
        /// one leaves the other as it was, so each tax code can map to different accounts for
        /// purchases and for sales.
        /// </summary>
        public UtilityAccountEntity SelectedUtilityTaxCodeAccountEntityPurchases
        {
            get { return _selectedUtilityTaxCodeAccountEntityPurchases; }
            set
            {
                _selectedUtilityTaxCodeAccountEntityPurchases = value;
                RaisePropertyChanged(() => SelectedUtilityTaxCodeAccountEntityPurchases);
            }
        }

        public UtilityAccountEntity SelectedUtilityTaxCodeAccountEntitySales
        {
            get { return _selectedUtilityTaxCodeAccountEntitySales; }
            set
            {
                _selectedUtilityTaxCodeAccountEntitySales = value;
                RaisePropertyChanged(() => SelectedUtilityTaxCodeAccountEntitySales);
            }
        }

        /// <summary>
        /// Selection only; setting it does not check that the entity is a member of
        /// UtilityAccountEntities.
        /// </summary>
        public UtilityAccountEntity SelectedUtilityAccountEntity
        {
            get { return _selectedUtilityAccountEntity; }
            set
            {
                _selectedUtilityAccountEntity = value;
                RaisePropertyChanged(() => SelectedUtilityAccountEntity);
            }
        }

        /// <summary>
        /// Stores any UtilityTermsEntity given, including one that is not in CustomerTermsList.
        /// </summary>
        public UtilityTermsEntity SelectedUtilityTermsEntity
        {
            get { return _selectedUtilityTermsEntity; }
            set
            {
                _selectedUtilityTermsEntity = value;
                RaisePropertyChanged(() => SelectedUtilityTermsEntity);
            }
        }
        #endregion

        private ObservableCollection<UtilityAccountEntity> _assetUtilityAccountSetInvList { get; set; }

        /// <summary>
        /// Inventory account-set choices are split by role into asset, revenue, expense and
        /// variance lists. Each list is replaced and announced on its own, so a view showing all
        /// four sees only the list that was reassigned refresh.
        /// </summary>
        public ObservableCollection<UtilityAccountEntity> AssetUtilityAccountSetInvList
        {
            get { return _assetUtilityAccountSetInvList; }
            set
            {
                _assetUtilityAccountSetInvList = value;
                RaisePropertyChanged(() => AssetUtilityAccountSetInvList);
            }
        }

        private ObservableCollection<UtilityAccountEntity> _revenueUtilityAccountSetInvList { get; set; }

        /// <summary>
        /// Revenue choices for inventory account sets; the service side has its own revenue list,
        /// which is filled and notified separately.
        /// </summary>
        public ObservableCollection<UtilityAccountEntity> RevenueUtilityAccountSetInvList
        {
            get { return _revenueUtilityAccountSetInvList; }
            set
            {
                _revenueUtilityAccountSetInvList = value;
                RaisePropertyChanged(() => RevenueUtilityAccountSetInvList);
            }
        }

        private ObservableCollection<UtilityAccountEntity> _expenseUtilityAccountSetInvList { get; set; }

        public ObservableCollection<UtilityAccountEntity> ExpenseUtilityAccountSetInvList
        {
            get { return _expenseUtilityAccountSetInvList; }
            set
            {
                _expenseUtilityAccountSetInvList = value;
                RaisePropertyChanged(() => ExpenseUtilityAccountSetInvList);
            }
        }

        private ObservableCollection<UtilityAccountEntity> _varianceUtilityAccountSetInvList { get; set; }

        /// <summary>
        /// Variance choices for inventory account sets, following the same per-role
        /// replace-and-notify pattern.
        /// </summary>
        public ObservableCollection<UtilityAccountEntity> VarianceUtilityAccountSetInvList
        {
            get { return _varianceUtilityAccountSetInvList; }
            set
            {
                _varianceUtilityAccountSetInvList = value;
                RaisePropertyChanged(() => VarianceUtilityAccountSetInvList);
            }
        }

        private ObservableCollection<UtilityAccountEntity> _revenueUtilityAccountSetServiceList { get; set; }

        /// <summary>
        /// The service-side lists mirror the inventory-side roles. Code that fills them must
        /// populate both sides independently, because nothing here copies one side to the other.
        /// </summary>
        public ObservableCollection<UtilityAccountEntity> RevenueUtilityAccountSetServiceList
        {
            get { return _revenueUtilityAccountSetServiceList; }
            set
            {
                _revenueUtilityAccountSetServiceList = value;
                RaisePropertyChanged(() => RevenueUtilityAccountSetServiceList);
            }
        }

        private ObservableCollection<UtilityAccountEntity> _expenseUtilityAccountSetServiceList { get; set; }

        /// <summary>
        /// Expense choices for service account sets; replacing this list leaves
        /// ExpenseUtilityAccountSetInvList and its bindings untouched.
        /// </summary>
        public ObservableCollection<UtilityAccountEntity> ExpenseUtilityAccountSetServiceList
        {
            get { return _expenseUtilityAccountSetServiceList; }
            set
            {
                _expenseUtilityAccountSetServiceList = value;
                RaisePropertyChanged(() => ExpenseUtilityAccountSetServiceList);
            }
        }

        private ObservableCollection<UtilityAccountEntity> _varianceUtilityAccountSetServiceList { get; set; }
        
    }
}
