/*
 * Holds the bindable state of a company options view model: option-field collections for the AP,
 * AR and WA areas, the items chosen from them, several other entity collections, and string lists
 * for drop-downs. Each value sits in a private auto-property. A public property of the same type
 * wraps it, and its setter stores the value and then calls RaisePropertyChanged with a lambda
 * naming that property. No setter validates, compares or copies its value, so null and repeated
 * assignments are stored and announced just the same. The three setters for a selected
 * OptLineFieldEntity also call a ShowOption…DropDownList method after announcing the change.
 */
namespace Palladium.ViewModels.ControlPanel
{
    using Palladium.Entities;
    using Palladium.DataAccess.Repository.ControlPanel;
    using System.Collections.ObjectModel;
    using System.ServiceModel;

    public partial class CompanyOptionsViewModel : BaseViewModel
    {
        /// <summary>
        /// The backing store is a private auto-property, not a field, and it has no notification of
        /// its own. Code in the class that assigns _apOptLineFieldEntities directly changes the
        /// value without calling RaisePropertyChanged, so bindings keep showing the old collection.
        /// Assign through APOptLineFieldEntities when the view must update.
        /// </summary>
        private ObservableCollection<OptLineFieldEntity> _apOptLineFieldEntities { get; set; }
        /// <summary>
        /// The setter only runs when the whole collection is replaced. Adding or removing items on
        /// the current ObservableCollection raises its own CollectionChanged event instead and
        /// never reaches this setter.
        /// </summary>
        public ObservableCollection<OptLineFieldEntity> APOptLineFieldEntities
        {
            get { return _apOptLineFieldEntities; }
            set
            {
                _apOptLineFieldEntities = value;
                // The lambda ties the call to the property itself, so renaming
                // APOptLineFieldEntities without updating this line fails to compile instead of
                // sending a stale name. Nothing checks for an unchanged reference, so assigning
                // the same instance again still calls RaisePropertyChanged.
                RaisePropertyChanged(() => APOptLineFieldEntities);
            }
        }

        /// <summary>
        /// Works the same way as the AP pair above, with the same rule about assigning through the
        /// public property.
        /// </summary>
        private ObservableCollection<OptLineFieldEntity> _arOptLineFieldEntities { get; set; }
        public ObservableCollection<OptLineFieldEntity> AROptLineFieldEntities
        {
            get { return _arOptLineFieldEntities; }
            set
            {
                _arOptLineFieldEntities = value;
                RaisePropertyChanged(() => AROptLineFieldEntities);
            }
        }
        /// <summary>
        /// The WA collection follows the same pattern. SelectedWAOptLineFieldEntity holds the
        /// chosen item, and replacing this collection does not clear that selection.
        /// </summary>
        private ObservableCollection<OptLineFieldEntity> _waOptLineFieldEntities { get; set; }
        public ObservableCollection<OptLineFieldEntity> WAOptLineFieldEntities
        {
            get { return _waOptLineFieldEntities; }
            set
            {
                _waOptLineFieldEntities = value;
                RaisePropertyChanged(() => WAOptLineFieldEntities);
            }
        }
        /// <summary>
        /// Replacing this collection leaves SelectedDepositSlipsDEntity as it was. The selection
        /// can therefore point at an item that is not in the new collection until something resets
        /// it.
        /// </summary>
        private ObservableCollection<DepositSlipsDEntity> _depositSlipsDEntityEntities { get; set; }
        public ObservableCollection<DepositSlipsDEntity> DepositSlipsDEntityEntities
        {
            get { return _depositSlipsDEntityEntities; }
            set
            {
                _depositSlipsDEntityEntities = value;
                RaisePropertyChanged(() => DepositSlipsDEntityEntities);
            }
        }
        
        /// <summary>
        /// This collection and the single OptFieldsEntity property are independent, and setting one
        /// never updates the other.
        /// </summary>
        private ObservableCollection<OptFieldsEntity> _optFieldsEntities { get; set; }
        public ObservableCollection<OptFieldsEntity> OptFieldsEntities
        {
            get { return _optFieldsEntities; }
            set
            {
                _optFieldsEntities = value;
                RaisePropertyChanged(() => OptFieldsEntities);
            }
        }

        /// <summary>
        /// OptLineFieldListEntity items are stored here without a prefix, alongside separate WA,
        /// AR, duplicate and "All" collections of the same element type. Each is its own instance,
        /// and no setter here copies, filters or merges items between them.
        /// </summary>
        private ObservableCollection<OptLineFieldListEntity> _optFieldListEntities { get; set; }
        public ObservableCollection<OptLineFieldListEntity> OptFieldListEntities
        {
            get { return _optFieldListEntities; }
            set
            {
                _optFieldListEntities = value;
                RaisePropertyChanged(() => OptFieldListEntities);
            }
        }
        /// <summary>
        /// The WA list collection has the same type as OptFieldListEntities but is a separate slot.
        /// Filling one leaves the other untouched.
        /// </summary>
        private ObservableCollection<OptLineFieldListEntity> _waOptFieldListEntities { get; set; }
        public ObservableCollection<OptLineFieldListEntity> WAOptFieldListEntities
        {
            get { return _waOptFieldListEntities; }
            set
            {
                _waOptFieldListEntities = value;
                RaisePropertyChanged(() => WAOptFieldListEntities);
            }
        }
        /// <summary>
        /// The AR list collection is kept apart from the WA and unprefixed lists in the same way.
        /// </summary>
        private ObservableCollection<OptLineFieldListEntity> _arOptFieldListEntities { get; set; }
        public ObservableCollection<OptLineFieldListEntity> AROptFieldListEntities
        {
            get { return _arOptFieldListEntities; }
            set
            {
                _arOptFieldListEntities = value;
                RaisePropertyChanged(() => AROptFieldListEntities);
            }
        }
        /// <summary>
        /// The setter stores whatever instance it is given. Nothing in these accessors fills this
        /// collection or compares it with OptFieldListEntities.
        /// </summary>
        private ObservableCollection<OptLineFieldListEntity> _duplicateOptFieldListEntities { get; set; }
        public ObservableCollection<OptLineFieldListEntity> DuplicateOptFieldListEntities
        {
            get { return _duplicateOptFieldListEntities; }
            set
            {
                _duplicateOptFieldListEntities = value;
                RaisePropertyChanged(() => DuplicateOptFieldListEntities);
            }
        }


        /// <summary>
        /// The WA duplicate collection is independent of WAOptFieldListEntities. Both must be
        /// assigned separately if they are meant to stay in step.
        /// </summary>
        private ObservableCollection<OptLineFieldListEntity> _waDuplicateOptFieldListEntities { get; set; }
        public ObservableCollection<OptLineFieldListEntity> WADuplicateOptFieldListEntities
        {
            get { return _waDuplicateOptFieldListEntities; }
            set
            {
                _waDuplicateOptFieldListEntities = value;
                RaisePropertyChanged(() => WADuplicateOptFieldListEntities);
            }
        }

        /// <summary>
        /// Nothing in the setter builds this collection from the AP, AR or WA lists. If it is meant
        /// to hold their union, whatever assigns it must build that itself.
        /// </summary>
        private ObservableCollection<OptLineFieldListEntity> _allOptLineFieldListEntities { get; set; }
        public ObservableCollection<OptLineFieldListEntity> AllOptLineFieldListEntities
        {
            get { return _allOptLineFieldListEntities; }
            set
            {
                _allOptLineFieldListEntities = value;
                RaisePropertyChanged(() => AllOptLineFieldListEntities);
            }
        }

        /// <summary>
        /// The name puts "AR" after "Duplicate", while the WA counterpart puts it first. Bindings
        /// must use each name exactly as written.
        /// </summary>
        private ObservableCollection<OptLineFieldListEntity> _duplicateAROptFieldListEntities { get; set; }
        public ObservableCollection<OptLineFieldListEntity> DuplicateAROptFieldListEntities
        {
            get { return _duplicateAROptFieldListEntities; }
            set
            {
                _duplicateAROptFieldListEntities = value;
                RaisePropertyChanged(() => DuplicateAROptFieldListEntities);
            }
        }

        /// <summary>
        /// Holds CoOptsNEntity items. The single CoOptsNEntity property is a separate slot and is
        /// not kept in sync with this collection.
        /// </summary>
        private ObservableCollection<CoOptsNEntity> _coOptsNEntities { get; set; }
        public ObservableCollection<CoOptsNEntity> CoOptsNEntities
        {
            get { return _coOptsNEntities; }
            set
            {
                _coOptsNEntities = value;
                RaisePropertyChanged(() => CoOptsNEntities);
            }
        }
        /// <summary>
        /// The collection property is named POSOptsEntities, while its single-item partner is
        /// POSOptEntity. The plural differs between the two, which matters when writing binding
        /// paths.
        /// </summary>
        private ObservableCollection<POSOptEntity> _posOptsEntities { get; set; }
        public ObservableCollection<POSOptEntity> POSOptsEntities
        {
            get { return _posOptsEntities; }
            set
            {
                _posOptsEntities = value;
                RaisePropertyChanged(() => POSOptsEntities);
            }
        }
        
        /// <summary>
        /// Holds entities. PriceDataList further down holds strings, and neither setter derives one
        /// from the other.
        /// </summary>
        private ObservableCollection<PriceDataEntity> _priceDataEntities { get; set; }
        public ObservableCollection<PriceDataEntity> PriceDataEntities
        {
            get { return _priceDataEntities; }
            set
            {
                _priceDataEntities = value;
                RaisePropertyChanged(() => PriceDataEntities);
            }
        }
        
        /// <summary>
        /// Replacing this collection does not touch the single LastIDEntity property.
        /// </summary>
        private ObservableCollection<LastIDEntity> _lastIDEntities { get; set; }
        public ObservableCollection<LastIDEntity> LastIDEntities
        {
            get { return _lastIDEntities; }
            set
            {
                _lastIDEntities = value;
                RaisePropertyChanged(() => LastIDEntities);
            }
        }
        
        /// <summary>
        /// Replacing this collection does not touch the single SMSControlEntity property.
        /// </summary>
        private ObservableCollection<SMSControlEntity> _smsControlEntities { get; set; }
        public ObservableCollection<SMSControlEntity> SMSControlEntities
        {
            get { return _smsControlEntities; }
            set
            {
                _smsControlEntities = value;
                RaisePropertyChanged(() => SMSControlEntities);
            }
        }

        
        /// <summary>
        /// A string list, presumably the items for a drop-down. Assigning a new list replaces it as
        /// a whole and raises one notification, not one per item.
        /// </summary>
        private ObservableCollection<string> _priceDataList { get; set; }
        public ObservableCollection<string> PriceDataList
        {
            get { return _priceDataList; }
            set
            {
                _priceDataList = value;
                RaisePropertyChanged(() => PriceDataList);
            }
        }

        /// <summary>
        /// The same whole-list replacement applies to this list.
        /// </summary>
        private ObservableCollection<string> _dcRoundingList { get; set; }
        public ObservableCollection<string> DCRoundingList
        {
            get { return _dcRoundingList; }
            set
            {
                _dcRoundingList = value;
                RaisePropertyChanged(() => DCRoundingList);
            }
        }
        /// <summary>
        /// A single CoOptEntity with no collection behind it in this class body. Bindings to its
        /// members see a new object only when this property is reassigned.
        /// </summary>
        private CoOptEntity _coOptEntity { get; set; }
        public CoOptEntity CoOptEntity
        {
            get { return _coOptEntity; }
            set
            {
                _coOptEntity = value;
                RaisePropertyChanged(() => CoOptEntity);
            }
        }
        /// <summary>
        /// This unprefixed slot is separate from SelectedOptLineFieldEntity and has no side effect.
        /// Only the Selected… setters trigger the drop-down methods.
        /// </summary>
        private OptLineFieldEntity _optLineFieldEntity { get; set; }
        public OptLineFieldEntity OptLineFieldEntity
        {
            get { return _optLineFieldEntity; }
            set
            {
                _optLineFieldEntity = value;
                RaisePropertyChanged(() => OptLineFieldEntity);
            }
        }
        /// <summary>
        /// The WA single slot has no side effect, unlike SelectedWAOptLineFieldEntity.
        /// </summary>
        private OptLineFieldEntity _waOptLineFieldEntity { get; set; }
        public OptLineFieldEntity WAOptLineFieldEntity
        {
            get { return _waOptLineFieldEntity; }
            set
            {
                _waOptLineFieldEntity = value;
                RaisePropertyChanged(() => WAOptLineFieldEntity);
            }
        }

        /// <summary>
        /// The AR single slot has no side effect, unlike SelectedAROptLineFieldEntity.
        /// </summary>
        private OptLineFieldEntity _arOptLineFieldEntity { get; set; }
        public OptLineFieldEntity AROptLineFieldEntity
        {
            get { return _arOptLineFieldEntity; }
            set
            {
                _arOptLineFieldEntity = value;
                RaisePropertyChanged(() => AROptLineFieldEntity);
            }
        }
        /// <summary>
        /// Of the OptLineFieldEntity setters, only this one and its AR and WA counterparts do more
        /// than store and notify.
        /// </summary>
        private OptLineFieldEntity _selectedOptLineFieldEntity { get; set; }
        public OptLineFieldEntity SelectedOptLineFieldEntity
        {
            get { return _selectedOptLineFieldEntity; }
            set
            {
                _selectedOptLineFieldEntity = value;
                RaisePropertyChanged(() => SelectedOptLineFieldEntity);
                // This runs on every assignment, including null and re-assigning the same item,
                // and it runs after RaisePropertyChanged. ShowOptionAPDropDownList therefore reads
                // the new selection and must tolerate a null one.
                ShowOptionAPDropDownList();
            }
        }

        /// <summary>
        /// The AR selection mirrors the AP one but calls its own method, ShowOptionARDropDownList.
        /// </summary>
        private OptLineFieldEntity _selectedAROptLineFieldEntity { get; set; }
        public OptLineFieldEntity SelectedAROptLineFieldEntity
        {
            get { return _selectedAROptLineFieldEntity; }
            set
            {
                _selectedAROptLineFieldEntity = value;
                RaisePropertyChanged(() => SelectedAROptLineFieldEntity);
                // This runs unconditionally after notification, with the same null and repeat
                // cases as the AP setter.
                ShowOptionARDropDownList();
            }
        }
        /// <summary>
        /// The WA selection follows the same pattern.
        /// </summary>
        private OptLineFieldEntity _selectedWAOptLineFieldEntity { get; set; }
        public OptLineFieldEntity SelectedWAOptLineFieldEntity
        {
            get { return _selectedWAOptLineFieldEntity; }
            set
            {
                _selectedWAOptLineFieldEntity = value;
                RaisePropertyChanged(() => SelectedWAOptLineFieldEntity);
                // ShowOptionWADropDownList runs after notification on every assignment, null
                // included.
                ShowOptionWADropDownList();
            }
        }
        /// <summary>
        /// This slot and SelectedOptLineFieldListEntity are separate. Neither setter updates the
        /// other, and neither calls any further method.
        /// </summary>
        private OptLineFieldListEntity _optLineFieldListEntity { get; set; }
        public OptLineFieldListEntity OptLineFieldListEntity
        {
            get { return _optLineFieldListEntity; }
            set
            {
                _optLineFieldListEntity = value;
                RaisePropertyChanged(() => OptLineFieldListEntity);
            }
        }


        /// <summary>
        /// The AR list-entity slot only stores and notifies.
        /// </summary>
        private OptLineFieldListEntity _arOptLineFieldListEntity { get; set; }
        public OptLineFieldListEntity AROptLineFieldListEntity
        {
            get { return _arOptLineFieldListEntity; }
            set
            {
                _arOptLineFieldListEntity = value;
                RaisePropertyChanged(() => AROptLineFieldListEntity);
            }
        }

        /// <summary>
        /// The WA list-entity slot only stores and notifies.
        /// </summary>
        private OptLineFieldListEntity _waOptLineFieldListEntity { get; set; }
        public OptLineFieldListEntity WAOptLineFieldListEntity
        {
            get { return _waOptLineFieldListEntity; }
            set
            {
                _waOptLineFieldListEntity = value;
                RaisePropertyChanged(() => WAOptLineFieldListEntity);
            }
        }
        /// <summary>
        /// Unlike SelectedOptLineFieldEntity, setting this selection triggers no follow-up call.
        /// </summary>
        private OptLineFieldListEntity _selectedOptLineFieldListEntity { get; set; }
        public OptLineFieldListEntity SelectedOptLineFieldListEntity
        {
            get { return _selectedOptLineFieldListEntity; }
            set
            {
                _selectedOptLineFieldListEntity = value;
                RaisePropertyChanged(() => SelectedOptLineFieldListEntity);
            }
        }

        /// <summary>
        /// This name puts the "AR" prefix before "Selected", unlike SelectedAROptLineFieldEntity.
        /// Binding paths must match each spelling exactly.
        /// </summary>
        private OptLineFieldListEntity _arSelectedOptLineFieldListEntity { get; set; }
        public OptLineFieldListEntity ARSelectedOptLineFieldListEntity
        {
            get { return _arSelectedOptLineFieldListEntity; }
            set
            {
                _arSelectedOptLineFieldListEntity = value;
                RaisePropertyChanged(() => ARSelectedOptLineFieldListEntity);
            }
        }
        /// <summary>
        /// The WA selection uses the same prefix-first order as the AR list selection above.
        /// </summary>
        private OptLineFieldListEntity _waSelectedOptLineFieldListEntity { get; set; }
        public OptLineFieldListEntity WASelectedOptLineFieldListEntity
        {
            get { return _waSelectedOptLineFieldListEntity; }
            set
            {
                _waSelectedOptLineFieldListEntity = value;
                RaisePropertyChanged(() => WASelectedOptLineFieldListEntity);
            }
        }

        
        /// <summary>
        /// Nothing here checks that the assigned item belongs to DepositSlipsDEntityEntities.
        /// </summary>
        private DepositSlipsDEntity _selectedDepositSlipsDEntity { get; set; }
        public DepositSlipsDEntity SelectedDepositSlipsDEntity
        {
            get { return _selectedDepositSlipsDEntity; }
            set
            {
                _selectedDepositSlipsDEntity = value;
                RaisePropertyChanged(() => SelectedDepositSlipsDEntity);
            }
        }
        /// <summary>
        /// This single OptFieldsEntity slot does not track membership in OptFieldsEntities.
        /// </summary>
        private OptFieldsEntity _optFieldsEntity { get; set; }
        public OptFieldsEntity OptFieldsEntity
        {
            get { return _optFieldsEntity; }
            set
            {
                _optFieldsEntity = value;
                RaisePropertyChanged(() => OptFieldsEntity);
            }
        }
        
        /// <summary>
        /// This single POSOptEntity slot does not track membership in POSOptsEntities.
        /// </summary>
        private POSOptEntity _posOptEntity { get; set; }
        public POSOptEntity POSOptEntity
        {
            get { return _posOptEntity; }
            set
            {
                _posOptEntity = value;
                RaisePropertyChanged(() => POSOptEntity);
            }
        }
        
        /// <summary>
        /// This single CoOptsNEntity slot is stored independently of the collection with the plural
        /// name.
        /// </summary>
        private CoOptsNEntity _coOptsNEntity { get; set; }
        public CoOptsNEntity CoOptsNEntity
        {
            get { return _coOptsNEntity; }
            set
            {
                _coOptsNEntity = value;
                RaisePropertyChanged(() => CoOptsNEntity);
            }
        }

        /// <summary>
        /// This single SMSControlEntity slot is stored independently of SMSControlEntities.
        /// </summary>
        private SMSControlEntity _smsControlEntity { get; set; }
        public SMSControlEntity SMSControlEntity
        {
            get { return _smsControlEntity; }
            set
            {
                _smsControlEntity = value;
                RaisePropertyChanged(() => SMSControlEntity);
            }
        }

        /// <summary>
        /// This single LastIDEntity slot is stored independently of LastIDEntities.
        /// </summary>
        private LastIDEntity _lastIDEntity { get; set; }
        public LastIDEntity LastIDEntity
        {
            get { return _lastIDEntity; }
            set
            {
                _lastIDEntity = value;
                RaisePropertyChanged(() => LastIDEntity);
            }
        }
        /// <summary>
        /// Like the other string lists below, this is replaced as a whole. Changing items in place
        /// relies on the collection's own change events.
        /// </summary>
        private ObservableCollection<string> _spellModeList { get; set; }
        public ObservableCollection<string> SpellModeList
        {
            get { return _spellModeList; }
            set
            {
                _spellModeList = value;
                RaisePropertyChanged(() => SpellModeList);
            }
        }

        /// <summary>
        /// A string list with no link to any entity property in this class body.
        /// </summary>
        private ObservableCollection<string> _ledgerEntryList { get; set; }
        public ObservableCollection<string> LedgerEntryList
        {
            get { return _ledgerEntryList; }
            set
            {
                _ledgerEntryList = value;
                RaisePropertyChanged(() => LedgerEntryList);
            }
        }
        /// <summary>
        /// The setter neither sorts nor removes duplicates, so entries appear in the order they
        /// were added.
        /// </summary>
        private ObservableCollection<string> _erpSystemList { get; set; }
        public ObservableCollection<string> ERPSystemList
        {
            get { return _erpSystemList; }
            set
            {
                _erpSystemList = value;
                RaisePropertyChanged(() => ERPSystemList);
            }
        }

        /// <summary>
        /// The setter stores whatever strings it is given and does no numeric parsing.
        /// </summary>
        private ObservableCollection<string> _currencyDecimalList { get; set; }
        public ObservableCollection<string> CurrencyDecimalList
        {
            get { return _currencyDecimalList; }
            set
            {
                _currencyDecimalList = value;
                RaisePropertyChanged(() => CurrencyDecimalList);
            }
        }

        /// <summary>
        /// BudgetList and DeptBudgetList are separate instances. Filling one does not fill the
        /// other.
        /// </summary>
        private ObservableCollection<string> _budgetList { get; set; }
        public ObservableCollection<string> BudgetList
        {
            get { return _budgetList; }
            set
            {
                _budgetList = value;
                RaisePropertyChanged(() => BudgetList);
            }
        }
        private ObservableCollection<string> _deptBudgetList { get; set; }
        public ObservableCollection<string> DeptBudgetList
        {
            get { return _deptBudgetList; }
            set
            {
                _deptBudgetList = value;
                RaisePropertyChanged(() => DeptBudgetList);
            }
        }
        /// <summary>
        /// The setter stores whatever strings it is given and does no numeric parsing.
        /// </summary>
        private ObservableCollection<string> _inventoryDecimalList { get; set; }
        public ObservableCollection<string> InventoryDecimalList
        {
            get { return _inventoryDecimalList; }
            set
            {
                _inventoryDecimalList = value;
                RaisePropertyChanged(() => InventoryDecimalList);
            }
        }
        /// <summary>
        /// The name is used exactly as declared, and bindings must match its capitalisation.
        /// </summary>
        private ObservableCollection<string> _sSPMargMarks { get; set; }
        public ObservableCollection<string> SSPMargMarks
        {
            get { return _sSPMargMarks; }
            set
            {
                _sSPMargMarks = value;
                RaisePropertyChanged(() => SSPMargMarks);
            }
        }

        /// <summary>
        /// An empty collection and null are both accepted, and each still raises the change
        /// notification.
        /// </summary>
        private ObservableCollection<string> _providerList { get; set; }
        public ObservableCollection<string> ProviderList
        {
            get { return _providerList; }
            set
            {
                _providerList = value;
                RaisePropertyChanged(() => ProviderList);
            }
        }
        /// <summary>
        /// The same store-and-notify pattern holds; the backing property simply lacks a space
        /// before its accessor braces.
        /// </summary>
        private ObservableCollection<string> _defaultUpdateMethodList{ get; set; }
        public ObservableCollection<string> DefaultUpdateMethodList
        {
            get { return _defaultUpdateMethodList; }
            set
            {
                _defaultUpdateMethodList = value;
                RaisePropertyChanged(() => DefaultUpdateMethodList);
            }
        }

        private ObservableCollection<string> _accountNumberFormatList { get; set; }
    }
}
