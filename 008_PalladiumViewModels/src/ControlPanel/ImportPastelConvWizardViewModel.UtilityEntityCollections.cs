/*
 * Holds the lookup lists and two account selections that the Pastel conversion wizard's views bind
 * to. Each public property keeps its value in a private backing member, and its setter calls
 * RaisePropertyChanged with a lambda naming the property, so bound controls re-read it when the
 * whole collection is replaced. Adding or removing items instead raises the ObservableCollection's
 * own CollectionChanged event and does not pass through these setters. The two selection
 * properties also copy the chosen account's GLNumber and PPDesc into the accounts payable or
 * receivable dropdown fields of PastelConvGLTransactionsEntity, so the transaction entity follows
 * whatever the user picks.
 */
using System.Collections.ObjectModel;
using Palladium.Entities;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class ImportPastelConvWizardViewModel : BaseViewModel
    {
        /// <summary>
        ///     VarianceUtilityAccountSetServiceList
        /// </summary>
        public ObservableCollection<UtilityAccountEntity> VarianceUtilityAccountSetServiceList
        {
            // The getter returns the stored reference as it is, so it is null until something
            // assigns a list; binding targets must tolerate a null source.
            get { return _varianceUtilityAccountSetServiceList; }
            set
            {
                // The value is stored before the notification is raised, so any handler reading
                // the property during RaisePropertyChanged already sees the new list. No equality
                // check is made, so assigning the same instance again still raises a notification.
                _varianceUtilityAccountSetServiceList = value;
                // The expression form resolves the property name at compile time, so renaming the
                // property keeps the notification matched to it.
                RaisePropertyChanged(() => VarianceUtilityAccountSetServiceList);
            }
        }

        /// <summary>
        /// Backing member declared as a private auto-property rather than a field; it behaves the
        /// same here, since only the public property below reads or writes it.
        /// </summary>
        private ObservableCollection<UtilityAccountEntity> _utilityAccountEntitiesAccountsPayable { get; set; }

        /// <summary>
        ///     UtilityAccountEntitiesAccountsPayable
        /// </summary>
        public ObservableCollection<UtilityAccountEntity> UtilityAccountEntitiesAccountsPayable
        {
            // Same pattern as above: plain read of the backing member, with change notification
            // only on assignment of a new collection.
            get { return _utilityAccountEntitiesAccountsPayable; }
            set
            {
                _utilityAccountEntitiesAccountsPayable = value;
                RaisePropertyChanged(() => UtilityAccountEntitiesAccountsPayable);
            }
        }

        private ObservableCollection<UtilityAccountEntity> _utilityAccountEntitiesAccountsReceivable { get; set; }

        /// <summary>
        ///     UtilityAccountEntitiesAccountsReceivable
        /// </summary>
        public ObservableCollection<UtilityAccountEntity> UtilityAccountEntitiesAccountsReceivable
        {
            get { return _utilityAccountEntitiesAccountsReceivable; }
            set
            {
                _utilityAccountEntitiesAccountsReceivable = value;
                RaisePropertyChanged(() => UtilityAccountEntitiesAccountsReceivable);
            }
        }

        /// <summary>
        ///     SelectedUtilityAccountEntityAccountsPayable
        /// </summary>
        public UtilityAccountEntity SelectedUtilityAccountEntityAccountsPayable
        {
            // This value is the bound selection from the accounts payable list; its setter also
            // pushes the choice into the transaction entity.
            get { return _selectedUtilityAccountEntityAccountsPayable; }
            set
            {
                // Storing first matters because the lines below read the selection back through
                // the getter; with the order swapped they would copy the previous account.
                _selectedUtilityAccountEntityAccountsPayable = value;
                RaisePropertyChanged(() => SelectedUtilityAccountEntityAccountsPayable);
                // Both checks are needed: a null selection has no GLNumber to read, and a null
                // transaction entity has nowhere to write. When either is null the selection is
                // still stored and announced, but the entity's AP fields keep whatever values they
                // had, so clearing the selection does not clear them.
                if (SelectedUtilityAccountEntityAccountsPayable != null && PastelConvGLTransactionsEntity != null)
                {
                    // The GL number becomes the dropdown item and the description its display
                    // text; for example selecting an account with GLNumber 1000 and PPDesc
                    // "Creditors" sets APDropDownItem to 1000 and APDropDownText to "Creditors".
                    // This setter does not copy the selection later if the transaction entity is
                    // assigned afterwards.
                    PastelConvGLTransactionsEntity.APDropDownItem = SelectedUtilityAccountEntityAccountsPayable.GLNumber;
                    PastelConvGLTransactionsEntity.APDropDownText = SelectedUtilityAccountEntityAccountsPayable.PPDesc;
                }
            }
        }

        /// <summary>
        ///     SelectedUtilityAccountEntityAccountsReceivable
        /// </summary>
        public UtilityAccountEntity SelectedUtilityAccountEntityAccountsReceivable
        {
            // Receivable counterpart of the payable selection above, with the same store, notify,
            // then copy sequence.
            get { return _selectedUtilityAccountEntityAccountsReceivable; }
            set
            {
                _selectedUtilityAccountEntityAccountsReceivable = value;
                RaisePropertyChanged(() => SelectedUtilityAccountEntityAccountsReceivable);
                // Same guard as the payable setter: a null selection or a null transaction entity
                // skips the copy, leaving the previous AR values in place.
                if (SelectedUtilityAccountEntityAccountsReceivable != null && PastelConvGLTransactionsEntity != null)
                {
                    // Writes to the AR fields only, so payable and receivable choices stay
                    // independent on the same transaction entity.
                    PastelConvGLTransactionsEntity.ARDropDownItem = SelectedUtilityAccountEntityAccountsReceivable.GLNumber;
                    PastelConvGLTransactionsEntity.ARDropDownText = SelectedUtilityAccountEntityAccountsReceivable.PPDesc;
                }
            }
        }

        /// <summary>
        /// Customer tax codes are kept apart from vendor tax codes below, each raising its own
        /// notification, so the two lists can be replaced separately.
        /// </summary>
        private ObservableCollection<TaxCodesEntity> _taxCodesEntitiesCustomer { get; set; }

        /// <summary>
        ///     TaxCodesEntitiesCustomer
        /// </summary>
        public ObservableCollection<TaxCodesEntity> TaxCodesEntitiesCustomer
        {
            get { return _taxCodesEntitiesCustomer; }
            set
            {
                _taxCodesEntitiesCustomer = value;
                RaisePropertyChanged(() => TaxCodesEntitiesCustomer);
            }
        }

        /// <summary>
        /// Vendor-side tax code list; same TaxCodesEntity type as the customer list but a separate
        /// collection instance and notification.
        /// </summary>
        private ObservableCollection<TaxCodesEntity> _taxCodesEntitiesVendor { get; set; }

        /// <summary>
        ///     TaxCodesEntitiesVendor
        /// </summary>
        public ObservableCollection<TaxCodesEntity> TaxCodesEntitiesVendor
        {
            get { return _taxCodesEntitiesVendor; }
            set
            {
                _taxCodesEntitiesVendor = value;
                RaisePropertyChanged(() => TaxCodesEntitiesVendor);
            }
        }


        /// <summary>
        /// Accounts offered for tax codes; it uses UtilityAccountEntity like the payable and
        /// receivable lists, yet is held and replaced on its own.
        /// </summary>
        private ObservableCollection<UtilityAccountEntity> _utilityTaxCodeAccountEntities { get; set; }

        /// <summary>
        ///     UtilityTaxCodeAccountEntities
        /// </summary>
        public ObservableCollection<UtilityAccountEntity> UtilityTaxCodeAccountEntities
        {
            get { return _utilityTaxCodeAccountEntities; }
            set
            {
                _utilityTaxCodeAccountEntities = value;
                RaisePropertyChanged(() => UtilityTaxCodeAccountEntities);
            }
        }

        /// <summary>
        /// Terms lookup list; replacing it notifies only UtilityTermsEntities, not the other lists.
        /// </summary>
        private ObservableCollection<UtilityTermsEntity> _utilityTermsEntities { get; set; }

        /// <summary>
        ///     UtilityTermsEntities
        /// </summary>
        public ObservableCollection<UtilityTermsEntity> UtilityTermsEntities
        {
            get { return _utilityTermsEntities; }
            set
            {
                _utilityTermsEntities = value;
                RaisePropertyChanged(() => UtilityTermsEntities);
            }
        }

        /// <summary>
        /// Service and inventory account sets share the UtilityAccountSetEntity type but are stored
        /// in two members, so filling one does not affect the other.
        /// </summary>
        private ObservableCollection<UtilityAccountSetEntity> _utilityAccountSetServiceEntites { get; set; }

        /// <summary>
        ///     UtilityAccountSetServiceEntites
        /// </summary>
        public ObservableCollection<UtilityAccountSetEntity> UtilityAccountSetServiceEntites
        {
            get { return _utilityAccountSetServiceEntites; }
            set
            {
                _utilityAccountSetServiceEntites = value;
                RaisePropertyChanged(() => UtilityAccountSetServiceEntites);
            }
        }

        /// <summary>
        /// Inventory account set list; the doc comment above it names the backing member, but the
        /// public property is what views bind to and what raises the notification.
        /// </summary>
        private ObservableCollection<UtilityAccountSetEntity> _utilityAccountSetInvEntites { get; set; }

        /// <summary>
        ///     _utilityAccountSetInvEntites
        /// </summary>
        public ObservableCollection<UtilityAccountSetEntity> UtilityAccountSetInvEntites
        {
            get { return _utilityAccountSetInvEntites; }
            set
            {
                _utilityAccountSetInvEntites = value;
                RaisePropertyChanged(() => UtilityAccountSetInvEntites);
            }
        }

        /// <summary>
        /// Account sets not yet assigned, held as UtilityAccountSetsUnassignedEntity items and
        /// replaced independently of the assigned set lists.
        /// </summary>
        private ObservableCollection<UtilityAccountSetsUnassignedEntity> _utilityAccountSetsUnassignedEntites { get; set; }

        /// <summary>
        ///     UtilityAccountSetsUnassignedEntites
        /// </summary>
        public ObservableCollection<UtilityAccountSetsUnassignedEntity> UtilityAccountSetsUnassignedEntites
        {
            get { return _utilityAccountSetsUnassignedEntites; }
            set
            {
                _utilityAccountSetsUnassignedEntites = value;
                RaisePropertyChanged(() => UtilityAccountSetsUnassignedEntites);
            }
        }

        /// <summary>
        /// Currency lookup list, following the same store-then-notify setter.
        /// </summary>
        private ObservableCollection<UtilityCurrencyEntity> _utilityCurrencyEntities { get; set; }

        /// <summary>
        ///     UtilityCurrencyEntities
        /// </summary>
        public ObservableCollection<UtilityCurrencyEntity> UtilityCurrencyEntities
        {
            get { return _utilityCurrencyEntities; }
            set
            {
                _utilityCurrencyEntities = value;
                RaisePropertyChanged(() => UtilityCurrencyEntities);
            }
        }


        /// <summary>
        /// Customer category list; customer locations and customers follow, each in its own
        /// collection with its own notification.
        /// </summary>
        private ObservableCollection<UtilityCustomerCatEntity> _utilityCustomerCatEntities { get; set; }

        /// <summary>
        ///     UtilityCustomerCatEntities
        /// </summary>
        public ObservableCollection<UtilityCustomerCatEntity> UtilityCustomerCatEntities
        {
            get { return _utilityCustomerCatEntities; }
            set
            {
                _utilityCustomerCatEntities = value;
                RaisePropertyChanged(() => UtilityCustomerCatEntities);
            }
        }


        private ObservableCollection<UtilityCustomerLocEntity> _utilityCustomerLocEntities { get; set; }

        /// <summary>
        ///     UtilityCustomerLocEntities
        /// </summary>
        public ObservableCollection<UtilityCustomerLocEntity> UtilityCustomerLocEntities
        {
            get { return _utilityCustomerLocEntities; }
            set
            {
                _utilityCustomerLocEntities = value;
                RaisePropertyChanged(() => UtilityCustomerLocEntities);
            }
        }


        /// <summary>
        /// Customer records list; like every setter here it accepts null, after which bound
        /// controls show an empty source.
        /// </summary>
        private ObservableCollection<UtilityCustomerEntity> _utilityCustomerEntities { get; set; }

        /// <summary>
        ///     UtilityCustomerEntities
        /// </summary>
        public ObservableCollection<UtilityCustomerEntity> UtilityCustomerEntities
        {
            get { return _utilityCustomerEntities; }
            set
            {
                _utilityCustomerEntities = value;
                RaisePropertyChanged(() => UtilityCustomerEntities);
            }
        }

        /// <summary>
        /// Vendor category list, kept separate from the customer category list above.
        /// </summary>
        private ObservableCollection<UtilityVendorCatEntity> _utilityVendorCatEntities { get; set; }

        /// <summary>
        ///     UtilityVendorCatEntities
        /// </summary>
        public ObservableCollection<UtilityVendorCatEntity> UtilityVendorCatEntities
        {
            get { return _utilityVendorCatEntities; }
            set
            {
                _utilityVendorCatEntities = value;
                RaisePropertyChanged(() => UtilityVendorCatEntities);
            }
        }


        private ObservableCollection<UtilityVendorEntity> _utilityVendorEntities { get; set; }

        /// <summary>
        ///     UtilityVendorEntities
        /// </summary>
        public ObservableCollection<UtilityVendorEntity> UtilityVendorEntities
        {
            get { return _utilityVendorEntities; }
            set
            {
                _utilityVendorEntities = value;
                RaisePropertyChanged(() => UtilityVendorEntities);
            }
        }

        /// <summary>
        /// Inventory category and location lists come next; items and services after them share one
        /// entity type.
        /// </summary>
        private ObservableCollection<UtilityInvCatEntity> _utilityInvCatEntities { get; set; }

        /// <summary>
        ///     UtilityInvCatEntities
        /// </summary>
        public ObservableCollection<UtilityInvCatEntity> UtilityInvCatEntities
        {
            get { return _utilityInvCatEntities; }
            set
            {
                _utilityInvCatEntities = value;
                RaisePropertyChanged(() => UtilityInvCatEntities);
            }
        }

        private ObservableCollection<UtilityInvLocEntity> _utilityInvLocEntities { get; set; }

        /// <summary>
        ///     UtilityInvLocEntities
        /// </summary>
        public ObservableCollection<UtilityInvLocEntity> UtilityInvLocEntities
        {
            get { return _utilityInvLocEntities; }
            set
            {
                _utilityInvLocEntities = value;
                RaisePropertyChanged(() => UtilityInvLocEntities);
            }
        }

        /// <summary>
        /// Inventory items and services both hold UtilityInvEntity objects in separate collections,
        /// so assigning one list does not refresh or overwrite the other.
        /// </summary>
        private ObservableCollection<UtilityInvEntity> _utilityInvItemsEntities { get; set; }

        /// <summary>
        ///     UtilityInvItemsEntities
        /// </summary>
        public ObservableCollection<UtilityInvEntity> UtilityInvItemsEntities
        {
            get { return _utilityInvItemsEntities; }
            set
            {
                _utilityInvItemsEntities = value;
                RaisePropertyChanged(() => UtilityInvItemsEntities);
            }
        }

        private ObservableCollection<UtilityInvEntity> _utilityInvServicesEntities { get; set; }

        /// <summary>
        ///     UtilityInvServicesEntities
        /// </summary>
        public ObservableCollection<UtilityInvEntity> UtilityInvServicesEntities
        {
            get { return _utilityInvServicesEntities; }
            set
            {
                _utilityInvServicesEntities = value;
                RaisePropertyChanged(() => UtilityInvServicesEntities);
            }
        }

        /// <summary>
        /// Sales person lookup list, using the same assignment and notification pattern as the
        /// lists above.
        /// </summary>
        private ObservableCollection<UtilitySalesPersonEntity> _utilitySalesPersonsEntities { get; set; }

        /// <summary>
        ///     UtilitySalesPersonsEntities
        /// </summary>
        public ObservableCollection<UtilitySalesPersonEntity> UtilitySalesPersonsEntities
        {
            get { return _utilitySalesPersonsEntities; }
            set
            {
                _utilitySalesPersonsEntities = value;
                RaisePropertyChanged(() => UtilitySalesPersonsEntities);
            }
        }



        /// <summary>
        /// Plain string list rather than entities, so bound controls show each line's text
        /// directly.
        /// </summary>
        private ObservableCollection<string> _historyLinesList { get; set; }

        /// <summary>
        ///     HistoryLinesList
        /// </summary>
        public ObservableCollection<string> HistoryLinesList
        {
            get { return _historyLinesList; }
            set
            {
                _historyLinesList = value;
                RaisePropertyChanged(() => HistoryLinesList);
            }
        }


        /// <summary>
        /// Another plain string list; like the history lines it only notifies on replacement, and
        /// per-item edits rely on the collection's own change events.
        /// </summary>
        private ObservableCollection<string> _glSelectionList { get; set; }

        /// <summary>
        ///     GLSelectionList
        /// </summary>
        public ObservableCollection<string> GLSelectionList
        {
            get { return _glSelectionList; }
            set
            {
                _glSelectionList = value;
                RaisePropertyChanged(() => GLSelectionList);
            }
        }
    }
}
