/*
 * Backs a tabbed maintenance screen for five kinds of reason codes: credit note, authorization,
 * sales order, repack and requisition. Each kind has the same members: a displayed list loaded
 * from its repository and filtered on Inactive, a multi-select collection used by edit and delete,
 * a single selected row that search moves, and one private editing entity whose fields are exposed
 * through wrapper properties for the add/edit form. SelectedTabIndex is set from the tab page
 * name, and it decides which kind the shared commands act on (open form, delete, filter, search,
 * validation refresh). The form is opened and closed only by raising the two events declared here.
 * Save and edit write the editing entity through the repository, close the form and reload that
 * tab's list; load, save, edit and delete are async void and show exceptions in ErrorDialog.
 */
#region References

using System;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Xpf.Core;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Shared;

#endregion

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Gets RaisePropertyChanged and the overridable string indexer from BaseViewModel. Every
    /// tab-specific member below comes in a set of five that differ only in entity and repository
    /// type.
    /// </summary>
    public class ReasonCodeViewModel : BaseViewModel
    {
        #region Delegate

        /// <summary>
        /// isEdit is the flag OpenAddForm was called with, and selectedtabindex is SelectedTabIndex
        /// at the moment the form is requested. The view can use the index to choose which tab's
        /// fields to show.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit, int selectedtabindex);

        /// <summary>
        /// Raised only from OpenAddForm, and only after the editing entity for the current tab has
        /// been filled or reset.
        /// </summary>
        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtCloseAddForm();

        /// <summary>
        /// Raised by CloseAddForm. The save and edit methods call it only after their repository
        /// call succeeds, so a failed save keeps the form open.
        /// </summary>
        public event dlgtCloseAddForm eventCloseAddForm;

        #endregion

        #region Private Fields
        /// <summary>
        /// The editing entity for credit note codes, created once in the constructor and never
        /// replaced. The ID, CNReasonCode, CNReasonDesc and Inactive wrappers read and write it
        /// directly. Because OpenAddForm copies values into it field by field, typing in the form
        /// does not change the row shown in the grid until the list is reloaded.
        /// </summary>
        private CreditNoteReasonCodesEntity _creditNoteReasonCodesEntity;
        /// <summary>
        /// The displayed list. Each load replaces it with a new collection instead of changing it
        /// in place, so anything holding the old instance keeps the old rows.
        /// </summary>
        private ObservableCollection<CreditNoteReasonCodesEntity> _creditNoteReasonCodesEntities { get; set; }
        /// <summary>
        /// Single row that SetSearchRowSelected moves to the first prefix match. It is kept apart
        /// from the multi-select collection that edit and delete read.
        /// </summary>
        private CreditNoteReasonCodesEntity _selectedCreditNoteReasonCode;
        /// <summary>
        /// Repository for credit note codes. It is created in the constructor and used for list,
        /// add, edit and delete.
        /// </summary>
        CreditNoteReasonCodesDB _creditNoteReasonCodesdb;

        private AuthorizationReasonEntity _authorizationReasonEntity;
        private ObservableCollection<AuthorizationReasonEntity> _authorizationReasonEntities { get; set; }
        private AuthorizationReasonEntity _selectedAuthorizationReason;
        AuthorizationReasonDB _authorizationReasonDB;

        private SalesOrderReasonEntity _salesOrderReasonEntity;
        private ObservableCollection<SalesOrderReasonEntity> _salesOrderReasonEntities { get; set; }
        private SalesOrderReasonEntity _selectedSalesOrderReason;
        SalesOrderReasonDB _salesOrderReasonDB;

        private RepackReasonEntity _repackReasonEntity;
        private ObservableCollection<RepackReasonEntity> _repackReasonEntities { get; set; }
        private RepackReasonEntity _selectedRepackReason;
        RepackReasonDB _repackReasonDB;

        private RequisitionReasonEntity _requisitionReasonEntity;
        private ObservableCollection<RequisitionReasonEntity> _requisitionReasonEntities { get; set; }
        private RequisitionReasonEntity _selectedRequisitionReason;
        RequisitionReasonDB _requisitionReasonDB;
        /// <summary>
        /// Public field behind IsInactiveShow. Writing it directly skips the change notification,
        /// so assign through the property. It is shared by all five tabs and not kept per tab.
        /// </summary>
        public bool _IsInactiveShow;

        /// <summary>
        /// Public field behind SelectedTabIndex. Values 0 to 4 select credit note, authorization,
        /// sales order, repack and requisition. Any other value makes every tab switch in this
        /// class do nothing.
        /// </summary>
        public int _SelectedTabIndex;
        /// <summary>
        /// Tab page whose Name GetTabIndex maps to SelectedTabIndex. It must not be null when
        /// SelectionTabChanged runs.
        /// </summary>
        private DXTabItem _selectedTabPage;


        #endregion

        #region Public Properties

        #region CreditNoteReasonCodes
        /// <summary>
        /// Bound list for the credit note tab. The setter raises a change notification on every
        /// assignment, including the second, filtered assignment made by the loader.
        /// </summary>
        public ObservableCollection<CreditNoteReasonCodesEntity> CreditNoteReasonCodeEntities
        {
            get
            {
                return _creditNoteReasonCodesEntities;
            }
            set
            {
                _creditNoteReasonCodesEntities = value;
                RaisePropertyChanged(() => CreditNoteReasonCodeEntities);
            }
        }

        /// <summary>
        /// Private, so a binding cannot reach it. The form edits it only through the wrapper
        /// properties below. Replacing it would break the link those wrappers rely on, so it is
        /// assigned once.
        /// </summary>
        private CreditNoteReasonCodesEntity CreditNoteReasonCodesEntity
        {
            get
            {
                return _creditNoteReasonCodesEntity;
            }
            set
            {
                _creditNoteReasonCodesEntity = value;
                RaisePropertyChanged(() => CreditNoteReasonCodesEntity);
            }
        }

        /// <summary>
        /// Backing store for the multi-selection. The constructor attaches a CollectionChanged
        /// handler to the instance it creates, so a collection assigned later through the setter
        /// has no such handler.
        /// </summary>
        private ObservableCollection<CreditNoteReasonCodesEntity> _selectedCreditNoteReasonCodeEntities { get; set; }
        /// <summary>
        /// Rows selected in the credit note grid. OpenAddForm reads only the element at index 0 in
        /// edit mode. DeleteRecord deletes every element.
        /// </summary>
        public ObservableCollection<CreditNoteReasonCodesEntity> SelectedCreditNoteReasonCodeEntities
        {
            get
            {
                return _selectedCreditNoteReasonCodeEntities;
            }
            set
            {
                _selectedCreditNoteReasonCodeEntities = value;
                RaisePropertyChanged(() => SelectedCreditNoteReasonCodeEntities);
            }
        }

        /// <summary>
        /// Row chosen by search. OpenAddForm also checks it, along with the other four
        /// single-selection properties, before it raises the open event in edit mode.
        /// </summary>
        public CreditNoteReasonCodesEntity SelectedCreditNoteReasonCode
        {
            get
            {
                return _selectedCreditNoteReasonCode;
            }
            set
            {
                _selectedCreditNoteReasonCode = value;
                RaisePropertyChanged(() => SelectedCreditNoteReasonCode);
            }
        }

        /// <summary>
        /// Passes straight through to the editing entity's ID. OpenAddForm sets it to 0 for a new
        /// record and to the selected row's ID for an edit.
        /// </summary>
        public Int64 ID
        {
            get
            {
                return (CreditNoteReasonCodesEntity.ID);
            }

            set
            {
                CreditNoteReasonCodesEntity.ID = value;
                RaisePropertyChanged("ID");
            }
        }

        /// <summary>
        /// Code of the record being edited. IsValidSave requires it to contain a non-whitespace
        /// character, and DeleteRecord uses this kind of code, not the ID, as the delete key.
        /// </summary>
        public string CNReasonCode
        {
            get
            {
                return (CreditNoteReasonCodesEntity.CNReasonCode);
            }

            set
            {
                CreditNoteReasonCodesEntity.CNReasonCode = value;
                RaisePropertyChanged("CNReasonCode");
            }
        }

        /// <summary>
        /// Description of the record being edited. IsValidSave requires it only to be non-empty.
        /// </summary>
        public string CNReasonDesc
        {
            get
            {
                return (CreditNoteReasonCodesEntity.CNReasonDesc);
            }

            set
            {
                CreditNoteReasonCodesEntity.CNReasonDesc = value;
                RaisePropertyChanged("CNReasonDesc");
            }
        }

        /// <summary>
        /// Inactive flag of the record being edited. The loaders hide rows with this flag set
        /// unless IsInactiveShow is true.
        /// </summary>
        public bool Inactive
        {
            get
            {
                return (CreditNoteReasonCodesEntity.Inactive);
            }

            set
            {
                CreditNoteReasonCodesEntity.Inactive = value;
                RaisePropertyChanged("Inactive");
            }
        }

        /// <summary>
        /// Computed on each read and never stored. The code must contain a non-whitespace
        /// character, while the description only has to be non-null and non-empty. For example,
        /// code "A1" with description " " gives true, but code " " with description "Damage" gives
        /// false. The indexer raises its change notification so that bindings read it again.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                return (!string.IsNullOrWhiteSpace(CNReasonCode) && !string.IsNullOrEmpty(CNReasonDesc));
            }
        }

        #endregion


        #region Authorization

        /// <summary>
        /// Authorization tab list. It follows the credit note list pattern: it is replaced on each
        /// load and filtered on Inactive.
        /// </summary>
        public ObservableCollection<AuthorizationReasonEntity> AuthorizationReasonEntities
        {
            get
            {
                return _authorizationReasonEntities;
            }
            set
            {
                _authorizationReasonEntities = value;
                RaisePropertyChanged(() => AuthorizationReasonEntities);
            }
        }

        /// <summary>
        /// Private editing entity for authorization reasons. It is created once in the constructor
        /// and read by the Auth wrapper properties below.
        /// </summary>
        private AuthorizationReasonEntity AuthorizationReasonEntity
        {
            get
            {
                return _authorizationReasonEntity;
            }
            set
            {
                _authorizationReasonEntity = value;
                RaisePropertyChanged(() => AuthorizationReasonEntity);
            }
        }

        /// <summary>
        /// Backing store for the authorization multi-selection. The handler attached in the
        /// constructor is bound to this first instance only.
        /// </summary>
        private ObservableCollection<AuthorizationReasonEntity> _selectedAuthorizationReasonEntities { get; set; }
        public ObservableCollection<AuthorizationReasonEntity> SelectedAuthorizationReasonEntities
        {
            get
            {
                return _selectedAuthorizationReasonEntities;
            }
            set
            {
                _selectedAuthorizationReasonEntities = value;
                RaisePropertyChanged(() => SelectedAuthorizationReasonEntities);
            }
        }

        /// <summary>
        /// Authorization row chosen by search. Any non-null value also lets OpenAddForm open the
        /// form in edit mode.
        /// </summary>
        public AuthorizationReasonEntity SelectedAuthorizationReason
        {
            get
            {
                return _selectedAuthorizationReason;
            }
            set
            {
                _selectedAuthorizationReason = value;
                RaisePropertyChanged(() => SelectedAuthorizationReason);
            }
        }

        /// <summary>
        /// Wraps the editing entity's ID but raises the notification under the name
        /// "IDAuthorization". A binding has to use that name, not "ID".
        /// </summary>
        public Int64 IDAuthorization
        {
            get
            {
                return (AuthorizationReasonEntity.ID);
            }

            set
            {
                AuthorizationReasonEntity.ID = value;
                RaisePropertyChanged("IDAuthorization");
            }
        }

        public string AuthReasonCode
        {
            get
            {
                return (AuthorizationReasonEntity.AuthReasonCode);
            }

            set
            {
                AuthorizationReasonEntity.AuthReasonCode = value;
                RaisePropertyChanged("AuthReasonCode");
            }
        }

        public string AuthReasonDesc
        {
            get
            {
                return (AuthorizationReasonEntity.AuthReasonDesc);
            }

            set
            {
                AuthorizationReasonEntity.AuthReasonDesc = value;
                RaisePropertyChanged("AuthReasonDesc");
            }
        }

        public bool AuthorizationInactive
        {
            get
            {
                return (AuthorizationReasonEntity.Inactive);
            }

            set
            {
                AuthorizationReasonEntity.Inactive = value;
                RaisePropertyChanged("AuthorizationInactive");
            }
        }

        /// <summary>
        /// Same rule as IsValidSave, applied to the authorization code and description. The indexer
        /// refreshes it only while SelectedTabIndex is 1.
        /// </summary>
        public bool IsValidSaveAuthorization
        {
            get
            {
                return (!string.IsNullOrWhiteSpace(AuthReasonCode) && !string.IsNullOrEmpty(AuthReasonDesc));
            }
        }
        #endregion


        #region SalesOrder

        /// <summary>
        /// Sales order tab list, replaced on each load and filtered on Inactive in the same way as
        /// the other tabs.
        /// </summary>
        public ObservableCollection<SalesOrderReasonEntity> SalesOrderReasonEntities
        {
            get
            {
                return _salesOrderReasonEntities;
            }
            set
            {
                _salesOrderReasonEntities = value;
                RaisePropertyChanged(() => SalesOrderReasonEntities);
            }
        }

        /// <summary>
        /// Private editing entity for sales order reasons, read and written only through the SO
        /// wrapper properties.
        /// </summary>
        private SalesOrderReasonEntity SalesOrderReasonEntity
        {
            get
            {
                return _salesOrderReasonEntity;
            }
            set
            {
                _salesOrderReasonEntity = value;
                RaisePropertyChanged(() => SalesOrderReasonEntity);
            }
        }

        /// <summary>
        /// Backing store for the sales order multi-selection. Changes to it notify DeleteCommand
        /// through the handler attached in the constructor.
        /// </summary>
        private ObservableCollection<SalesOrderReasonEntity> _selectedSalesOrderReasonEntities { get; set; }
        public ObservableCollection<SalesOrderReasonEntity> SelectedSalesOrderReasonEntities
        {
            get
            {
                return _selectedSalesOrderReasonEntities;
            }
            set
            {
                _selectedSalesOrderReasonEntities = value;
                RaisePropertyChanged(() => SelectedSalesOrderReasonEntities);
            }
        }

        public SalesOrderReasonEntity SelectedSalesOrderReason
        {
            get
            {
                return _selectedSalesOrderReason;
            }
            set
            {
                _selectedSalesOrderReason = value;
                RaisePropertyChanged(() => SelectedSalesOrderReason);
            }
        }

        /// <summary>
        /// Wraps the editing entity's ID under the notification name "IDSalesOrder".
        /// </summary>
        public Int64 IDSalesOrder
        {
            get
            {
                return (SalesOrderReasonEntity.ID);
            }

            set
            {
                SalesOrderReasonEntity.ID = value;
                RaisePropertyChanged("IDSalesOrder");
            }
        }

        public string SOReasonCode
        {
            get
            {
                return (SalesOrderReasonEntity.SOReasonCode);
            }

            set
            {
                SalesOrderReasonEntity.SOReasonCode = value;
                RaisePropertyChanged("SOReasonCode");
            }
        }

        public string SOReasonDesc
        {
            get
            {
                return (SalesOrderReasonEntity.SOReasonDesc);
            }

            set
            {
                SalesOrderReasonEntity.SOReasonDesc = value;
                RaisePropertyChanged("SOReasonDesc");
            }
        }

        /// <summary>
        /// Wraps the editing entity's Inactive flag. The notification name is "SaleOrderInactive",
        /// which differs from the entity's own property name.
        /// </summary>
        public bool SaleOrderInactive
        {
            get
            {
                return (SalesOrderReasonEntity.Inactive);
            }

            set
            {
                SalesOrderReasonEntity.Inactive = value;
                RaisePropertyChanged("SaleOrderInactive");
            }
        }

        /// <summary>
        /// Same rule as IsValidSave, applied to the sales order code and description, and refreshed
        /// by the indexer while SelectedTabIndex is 2.
        /// </summary>
        public bool IsValidSaveSalesOrder
        {
            get
            {
                return (!string.IsNullOrWhiteSpace(SOReasonCode) && !string.IsNullOrEmpty(SOReasonDesc));
            }
        }
        #endregion

        #region Repack

        /// <summary>
        /// Repack tab list, replaced on each load and filtered on Inactive.
        /// </summary>
        public ObservableCollection<RepackReasonEntity> RepackReasonEntities
        {
            get
            {
                return _repackReasonEntities;
            }
            set
            {
                _repackReasonEntities = value;
                RaisePropertyChanged(() => RepackReasonEntities);
            }
        }

        /// <summary>
        /// Private editing entity for repack reasons, read and written only through the Repackaging
        /// wrapper properties.
        /// </summary>
        private RepackReasonEntity RepackReasonEntity
        {
            get
            {
                return _repackReasonEntity;
            }
            set
            {
                _repackReasonEntity = value;
                RaisePropertyChanged(() => RepackReasonEntity);
            }
        }

        private ObservableCollection<RepackReasonEntity> _selectedRepackReasonEntities { get; set; }
        public ObservableCollection<RepackReasonEntity> SelectedRepackReasonEntities
        {
            get
            {
                return _selectedRepackReasonEntities;
            }
            set
            {
                _selectedRepackReasonEntities = value;
                RaisePropertyChanged(() => SelectedRepackReasonEntities);
            }
        }

        public RepackReasonEntity SelectedRepackReason
        {
            get
            {
                return _selectedRepackReason;
            }
            set
            {
                _selectedRepackReason = value;
                RaisePropertyChanged(() => SelectedRepackReason);
            }
        }

        /// <summary>
        /// Wraps the editing entity's ID under the notification name "IDRepackaging".
        /// </summary>
        public Int64 IDRepackaging
        {
            get
            {
                return (RepackReasonEntity.ID);
            }

            set
            {
                RepackReasonEntity.ID = value;
                RaisePropertyChanged("IDRepackaging");
            }
        }

        public string RepackagingReasonCode
        {
            get
            {
                return (RepackReasonEntity.RepackagingReasonCode);
            }

            set
            {
                RepackReasonEntity.RepackagingReasonCode = value;
                RaisePropertyChanged("RepackagingReasonCode");
            }
        }

        public string RepackagingReasonDesc
        {
            get
            {
                return (RepackReasonEntity.RepackagingReasonDesc);
            }

            set
            {
                RepackReasonEntity.RepackagingReasonDesc = value;
                RaisePropertyChanged("RepackagingReasonDesc");
            }
        }

        public bool RepackagingInactive
        {
            get
            {
                return (RepackReasonEntity.Inactive);
            }

            set
            {
                RepackReasonEntity.Inactive = value;
                RaisePropertyChanged("RepackagingInactive");
            }
        }

        /// <summary>
        /// Same rule as IsValidSave, applied to the repack code and description, and refreshed by
        /// the indexer while SelectedTabIndex is 3.
        /// </summary>
        public bool IsValidSaveRepack
        {
            get
            {
                return (!string.IsNullOrWhiteSpace(RepackagingReasonCode) && !string.IsNullOrEmpty(RepackagingReasonDesc));
            }
        }
        #endregion

        #region RequisitionReason

        /// <summary>
        /// Requisition tab list, replaced on each load and filtered on Inactive.
        /// </summary>
        public ObservableCollection<RequisitionReasonEntity> RequisitionReasonEntities
        {
            get
            {
                return _requisitionReasonEntities;
            }
            set
            {
                _requisitionReasonEntities = value;
                RaisePropertyChanged(() => RequisitionReasonEntities);
            }
        }

        /// <summary>
        /// Private editing entity for requisition reasons, read and written only through the
        /// Requisition wrapper properties.
        /// </summary>
        private RequisitionReasonEntity RequisitionReasonEntity
        {
            get
            {
                return _requisitionReasonEntity;
            }
            set
            {
                _requisitionReasonEntity = value;
                RaisePropertyChanged(() => RequisitionReasonEntity);
            }
        }

        private ObservableCollection<RequisitionReasonEntity> _selectedRequisitionReasonEntities { get; set; }
        public ObservableCollection<RequisitionReasonEntity> SelectedRequisitionReasonEntities
        {
            get
            {
                return _selectedRequisitionReasonEntities;
            }
            set
            {
                _selectedRequisitionReasonEntities = value;
                RaisePropertyChanged(() => SelectedRequisitionReasonEntities);
            }
        }

        public RequisitionReasonEntity SelectedRequisitionReason
        {
            get
            {
                return _selectedRequisitionReason;
            }
            set
            {
                _selectedRequisitionReason = value;
                RaisePropertyChanged(() => SelectedRequisitionReason);
            }
        }

        /// <summary>
        /// Wraps the editing entity's ID under the notification name "IDRequisition".
        /// </summary>
        public Int64 IDRequisition
        {
            get
            {
                return (RequisitionReasonEntity.ID);
            }

            set
            {
                RequisitionReasonEntity.ID = value;
                RaisePropertyChanged("IDRequisition");
            }
        }

        public string RequisitionReasonCode
        {
            get
            {
                return (RequisitionReasonEntity.RequisitionReasonCode);
            }

            set
            {
                RequisitionReasonEntity.RequisitionReasonCode = value;
                RaisePropertyChanged("RequisitionReasonCode");
            }
        }

        public string RequisitionReasonDesc
        {
            get
            {
                return (RequisitionReasonEntity.RequisitionReasonDesc);
            }

            set
            {
                RequisitionReasonEntity.RequisitionReasonDesc = value;
                RaisePropertyChanged("RequisitionReasonDesc");
            }
        }

        public bool RequisitionInactive
        {
            get
            {
                return (RequisitionReasonEntity.Inactive);
            }

            set
            {
                RequisitionReasonEntity.Inactive = value;
                RaisePropertyChanged("RequisitionInactive");
            }
        }

        /// <summary>
        /// Same rule as IsValidSave, applied to the requisition code and description, and refreshed
        /// by the indexer while SelectedTabIndex is 4.
        /// </summary>
        public bool IsValidSaveRequisition
        {
            get
            {
                return (!string.IsNullOrWhiteSpace(RequisitionReasonCode) && !string.IsNullOrEmpty(RequisitionReasonDesc));
            }
        }
        #endregion


        private string _SearchText { set; get; }
        /// <summary>
        /// The setter runs the search before it raises its own notification. The selected row
        /// therefore moves first, and an empty or null value leaves the current selection as it is.
        /// </summary>
        public string SearchText
        {
            get
            {
                return _SearchText;
            }
            set
            {
                _SearchText = value;
                SetSearchRowSelected();
                RaisePropertyChanged("SearchText");
            }
        }
        /// <summary>
        /// Shared across all tabs. FilterRecord flips it and reloads only the current tab, so the
        /// other tabs apply the new value when they are next loaded.
        /// </summary>
        public bool IsInactiveShow
        {
            get
            {
                return _IsInactiveShow;
            }
            set
            {
                _IsInactiveShow = value;
                RaisePropertyChanged("IsInactiveShow");
            }
        }
        /// <summary>
        /// Drives every tab switch in this class. It is normally set by GetTabIndex from the tab
        /// page name and is not read from the tab control directly.
        /// </summary>
        public int SelectedTabIndex
        {
            get
            {
                return _SelectedTabIndex;
            }
            set
            {
                _SelectedTabIndex = value;
                RaisePropertyChanged("SelectedTabIndex");
            }
        }

        /// <summary>
        /// Set from the view. Only its Name is read, and GetTabIndex maps that name to
        /// SelectedTabIndex.
        /// </summary>
        public DXTabItem SelectedTabPage
        {
            get
            {
                return (_selectedTabPage);
            }
            set
            {
                _selectedTabPage = value;
                RaisePropertyChanged(() => SelectedTabPage);
            }
        }

        #endregion

        #region Commands

        /// <summary>
        /// Returns string.Empty for every column, so this indexer never reports a validation error.
        /// Its only effect is to raise the IsValidSave* notification for the current tab each time
        /// it is read, so that bound save buttons read validity again. For an index outside 0 to 4
        /// it raises nothing.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                switch (SelectedTabIndex)
                {
                    case 0:
                        RaisePropertyChanged("IsValidSave");
                        break;
                    case 1:
                        RaisePropertyChanged("IsValidSaveAuthorization");
                        break;
                    case 2:
                        RaisePropertyChanged("IsValidSaveSalesOrder");
                        break;
                    case 3:
                        RaisePropertyChanged("IsValidSaveRepack");
                        break;
                    case 4:
                        RaisePropertyChanged("IsValidSaveRequisition");
                        break;
                }
                return string.Empty;
            }
        }

        #region Commands

        #region All Reason Codes
        /// <summary>
        /// Always reloads the credit note list, whatever tab is selected.
        /// </summary>
        public RelayCommand ReadAllCommand { get; set; }
        /// <summary>
        /// The bool parameter goes to OpenAddForm as isEditForm. True copies the first selected row
        /// into the editing entity, and false resets it for a new record.
        /// </summary>
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        #endregion

        #region CreditNote
        /// <summary>
        /// SaveCommand and EditCommand act only on the credit note tab. Each other tab has its own
        /// pair below.
        /// </summary>
        public RelayCommand SaveCommand { get; set; }
        /// <summary>
        /// Shared by all tabs despite this region. DeleteRecord picks the repository from
        /// SelectedTabIndex.
        /// </summary>
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand EditCommand { get; set; }
        #endregion

        #region Authorization
        public RelayCommand SaveAuthorizationCommand { get; set; }
        public RelayCommand EditAuthorizationCommand { get; set; }          
        #endregion

        #region SalesOrder
        public RelayCommand SaveSalesOrderCommand { get; set; }
        public RelayCommand EditSalesOrderCommand { get; set; }
        #endregion

        #region Repack
        public RelayCommand SaveRepackagingCommand { get; set; }
        public RelayCommand EditRepackagingCommand { get; set; }
        #endregion

        #region RequisitionReason
        public RelayCommand SaveRequisitionCommand { get; set; }
        public RelayCommand EditRequisitionCommand { get; set; }
        #endregion


        /// <summary>
        /// FilterCommand toggles the inactive filter, SearchCommand reruns the search with the
        /// current text, and SelectionChangedCommand reads the tab name and reloads that tab's
        /// list.
        /// </summary>
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        public RelayCommand SelectionChangedCommand { get; set; }
        #endregion
        #endregion

        #region Constructor

        /// <summary>
        /// Builds every tab's repository, lists and editing entity before any command can run,
        /// because the wrapper properties dereference the editing entities without a null check.
        /// Only the credit note list is loaded here; the other tabs load when SelectionTabChanged
        /// or FilterRecord reaches them.
        /// </summary>
        public ReasonCodeViewModel()
        {
            // A placeholder tab item named "tpgCN" makes GetTabIndex map to tab 0 before the view
            // assigns a real tab page.
            SelectedTabPage = new DXTabItem();
            SelectedTabPage.Name = "tpgCN";
            #region CreditNote
            _creditNoteReasonCodesdb = new CreditNoteReasonCodesDB();
            CreditNoteReasonCodeEntities = new ObservableCollection<CreditNoteReasonCodesEntity>();
            CreditNoteReasonCodesEntity = new CreditNoteReasonCodesEntity();
            SelectedCreditNoteReasonCodeEntities = new ObservableCollection<CreditNoteReasonCodesEntity>();
            // The handler dereferences DeleteCommand, which is assigned further down. The
            // selection collections therefore must not change before that assignment runs.
            SelectedCreditNoteReasonCodeEntities.CollectionChanged += SelectedCreditNoteReasonCodeEntities_CollectionChanged;

            SaveCommand = new RelayCommand(SaveCreditNoteReasonCode);
            EditCommand = new RelayCommand(EditCreditNoteReasonCode);
            #endregion

            #region Authorization
            _authorizationReasonDB = new AuthorizationReasonDB();
            AuthorizationReasonEntities = new ObservableCollection<AuthorizationReasonEntity>();
            AuthorizationReasonEntity = new AuthorizationReasonEntity();
            SelectedAuthorizationReasonEntities = new ObservableCollection<AuthorizationReasonEntity>();
            SelectedAuthorizationReasonEntities.CollectionChanged += SelectedAuthorizationReasonEntities_CollectionChanged;

            SaveAuthorizationCommand = new RelayCommand(SaveAuthorizationReason);
            EditAuthorizationCommand = new RelayCommand(EditAuthorizationReason);
            #endregion

            #region SalesOrder
            _salesOrderReasonDB = new SalesOrderReasonDB();
            SalesOrderReasonEntities = new ObservableCollection<SalesOrderReasonEntity>();
            SalesOrderReasonEntity = new SalesOrderReasonEntity();
            SelectedSalesOrderReasonEntities = new ObservableCollection<SalesOrderReasonEntity>();
            SelectedSalesOrderReasonEntities.CollectionChanged += SelectedSalesOrderReasonEntities_CollectionChanged; ;

            SaveSalesOrderCommand = new RelayCommand(SaveSalesOrderReason);
            EditSalesOrderCommand = new RelayCommand(EditSalesOrderReason);

            #endregion
            #region RepackReason
            _repackReasonDB = new RepackReasonDB();
            RepackReasonEntities = new ObservableCollection<RepackReasonEntity>();
            RepackReasonEntity = new RepackReasonEntity();
            SelectedRepackReasonEntities = new ObservableCollection<RepackReasonEntity>();
            SelectedRepackReasonEntities.CollectionChanged += SelectedRepackReasonEntities_CollectionChanged; ;

            SaveRepackagingCommand = new RelayCommand(SaveRepackReason);
            EditRepackagingCommand = new RelayCommand(EditRepackReason);

            #endregion
            #region Requisition Reason
            _requisitionReasonDB = new RequisitionReasonDB();
            RequisitionReasonEntities = new ObservableCollection<RequisitionReasonEntity>();
            RequisitionReasonEntity = new RequisitionReasonEntity();
            SelectedRequisitionReasonEntities = new ObservableCollection<RequisitionReasonEntity>();
            SelectedRequisitionReasonEntities.CollectionChanged += SelectedRequisitionReasonEntities_CollectionChanged; ;

            SaveRequisitionCommand = new RelayCommand(SaveRequisitionReason);
            EditRequisitionCommand = new RelayCommand(EditRequisitionReason);

            #endregion


            // ReadAllCommand, OpenAddFormCommand and the commands below are created after the
            // per-tab sections, because they are shared by all tabs.
            ReadAllCommand = new RelayCommand(GetCreditNoteReasonCodes);
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);

            // DeleteCommand is created without a can-execute check. The CollectionChanged handlers
            // only ask it to re-query.
            DeleteCommand = new RelayCommand(DeleteRecord);
            FilterCommand = new RelayCommand(FilterRecord);
            SearchCommand = new RelayCommand(SetSearchRowSelected);
            SelectionChangedCommand = new RelayCommand(SelectionTabChanged);

            // The setter raises a notification. The loader call below then hides inactive credit
            // note codes.
            IsInactiveShow = false;
            SelectedTabIndex = 0;

            // Starts an async void load. The constructor returns before the data arrives, and a
            // failure shows the error dialog instead of throwing to the caller.
            GetCreditNoteReasonCodes();
        }

        #endregion

        #region Public Methods

        #region CreditNote
        /// <summary>
        /// async void: callers cannot await it; an exception from the repository is shown in the
        /// error dialog. The list is assigned twice, first unfiltered and then filtered, so bindings see
        /// two change notifications. Example: 10 codes with 3 inactive leave 7 shown while
        /// IsInactiveShow is false.
        /// </summary>
        public async void GetCreditNoteReasonCodes()
        {
            try
            {
                var entCN = await _creditNoteReasonCodesdb.GetCreditNoteReasonCodeList();
                CreditNoteReasonCodeEntities = new ObservableCollection<CreditNoteReasonCodesEntity>(entCN);
                if (!IsInactiveShow)
                {
                    CreditNoteReasonCodeEntities = new ObservableCollection<CreditNoteReasonCodesEntity>(CreditNoteReasonCodeEntities.Where(A => A.Inactive == false));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            
        }

        /// <summary>
        /// Each of the five selection handlers only asks DeleteCommand to re-query whether it can
        /// run, whatever kind of change occurred.
        /// </summary>
        private void SelectedCreditNoteReasonCodeEntities_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            DeleteCommand.RaiseCanExecuteChanged();
        }

        /// <summary>
        /// Add path for credit note codes. Unlike the edit path, no status string is compared here.
        /// An exception skips the close and reload, so the form stays open with its entered values.
        /// </summary>
        private async void SaveCreditNoteReasonCode()
        {
            try
            {
                // Sends the editing entity that OpenAddForm reset and the form's bindings filled
                // in.
                await _creditNoteReasonCodesdb.AddCreditNoteReasonCode(CreditNoteReasonCodesEntity);
                // Closes the form first and then starts the reload. The reload is async void, so
                // this method finishes before the new list arrives.
                CloseAddForm();
                GetCreditNoteReasonCodes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Edit path. The repository returns a status string, and only "done" counts as success.
        /// </summary>
        private async void EditCreditNoteReasonCode()
        {
            try
            {
                var result = await _creditNoteReasonCodesdb.EditCreditNoteReasonCode(CreditNoteReasonCodesEntity);
                // Lower-casing and trimming make " Done " pass. Any other text shows the
                // item-exists warning and returns with the form still open. A null result would
                // throw inside the try and reach the error dialog.
                if (result.ToLower().Trim() != "done")
                {
                    // Warning box from System.Windows.Forms, using the shared message and product
                    // name from SystemVariables.
                    MessageBox.Show(SystemVariables.SCItemExists, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                CloseAddForm();
                GetCreditNoteReasonCodes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region Authorization
        /// <summary>
        /// Same load-then-filter steps as the credit note loader, against the authorization
        /// repository. It also assigns the list twice when inactive rows are hidden.
        /// </summary>
        public async void GetAuthorizationReasonCodes()
        {
            try
            {
                var entAUTH = await _authorizationReasonDB.GetAuthorizationReasonList();
                AuthorizationReasonEntities = new ObservableCollection<AuthorizationReasonEntity>(entAUTH);
                if (!IsInactiveShow)
                {
                    AuthorizationReasonEntities = new ObservableCollection<AuthorizationReasonEntity>(AuthorizationReasonEntities.Where(A => A.Inactive == false));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Lets DeleteCommand re-query when the authorization selection changes.
        /// </summary>
        private void SelectedAuthorizationReasonEntities_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            DeleteCommand.RaiseCanExecuteChanged();
        }

        /// <summary>
        /// Adds the authorization editing entity. Success closes the form and reloads the
        /// authorization list, and failure keeps the form open.
        /// </summary>
        private async void SaveAuthorizationReason()
        {
            try
            {
                await _authorizationReasonDB.AddAuthorizationReason(AuthorizationReasonEntity);
                CloseAddForm();
                GetAuthorizationReasonCodes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Edits through the authorization repository. Only a trimmed, case-insensitive "done"
        /// closes the form and reloads; any other status shows the item-exists warning.
        /// </summary>
        private async void EditAuthorizationReason()
        {
            try
            {
                var result = await _authorizationReasonDB.EditAuthorizationReason(AuthorizationReasonEntity);
                if (result.ToLower().Trim() != "done")
                {
                    MessageBox.Show(SystemVariables.SCItemExists, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                CloseAddForm();
                GetAuthorizationReasonCodes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region SalesOrder
        /// <summary>
        /// Same load-then-filter steps against the sales order repository.
        /// </summary>
        public async void GetSalesOrderReasonCodes()
        {
            try
            {
                var entSALESORDER = await _salesOrderReasonDB.GetSalesOrderReasonList();
                SalesOrderReasonEntities = new ObservableCollection<SalesOrderReasonEntity>(entSALESORDER);
                if (!IsInactiveShow)
                {
                    SalesOrderReasonEntities = new ObservableCollection<SalesOrderReasonEntity>(SalesOrderReasonEntities.Where(A => A.Inactive == false));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void SelectedSalesOrderReasonEntities_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            DeleteCommand.RaiseCanExecuteChanged();
        }

        /// <summary>
        /// Adds the sales order editing entity, then closes the form and reloads. Failure goes to
        /// the error dialog and skips both.
        /// </summary>
        private async void SaveSalesOrderReason()
        {
            try
            {
                await _salesOrderReasonDB.AddSalesOrderReason(SalesOrderReasonEntity);
                CloseAddForm();
                GetSalesOrderReasonCodes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Edits through the sales order repository, with the same "done" status check as the other
        /// edit methods.
        /// </summary>
        private async void EditSalesOrderReason()
        {
            try
            {
                var result = await _salesOrderReasonDB.EditSalesOrderReason(SalesOrderReasonEntity);
                if (result.ToLower().Trim() != "done")
                {
                    MessageBox.Show(SystemVariables.SCItemExists, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                CloseAddForm();
                GetSalesOrderReasonCodes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion
        #region Repack
        /// <summary>
        /// Same load-then-filter steps against the repack repository.
        /// </summary>
        public async void GetRepackReasonCodes()
        {
            try
            {
                var entREPACK = await _repackReasonDB.GetRepackReasonList();
                RepackReasonEntities = new ObservableCollection<RepackReasonEntity>(entREPACK);
                if (!IsInactiveShow)
                {
                    RepackReasonEntities = new ObservableCollection<RepackReasonEntity>(RepackReasonEntities.Where(A => A.Inactive == false));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void SelectedRepackReasonEntities_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            DeleteCommand.RaiseCanExecuteChanged();
        }

        /// <summary>
        /// Adds the repack editing entity, then closes the form and reloads the repack list.
        /// </summary>
        private async void SaveRepackReason()
        {
            try
            {
                await _repackReasonDB.AddRepackReason(RepackReasonEntity);
                CloseAddForm();
                GetRepackReasonCodes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Edits through the repack repository, with the same "done" status check.
        /// </summary>
        private async void EditRepackReason()
        {
            try
            {
                var result = await _repackReasonDB.EditRepackReason(RepackReasonEntity);
                if (result.ToLower().Trim() != "done")
                {
                    MessageBox.Show(SystemVariables.SCItemExists, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                CloseAddForm();
                GetRepackReasonCodes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
        #region Requisition
        /// <summary>
        /// Same load-then-filter steps against the requisition repository.
        /// </summary>
        public async void GetRequisitionReasonCodes()
        {
            try
            {
                var entREQUISITION = await _requisitionReasonDB.GetRequisitionReasonList();
                RequisitionReasonEntities = new ObservableCollection<RequisitionReasonEntity>(entREQUISITION);
                if (!IsInactiveShow)
                {
                    RequisitionReasonEntities = new ObservableCollection<RequisitionReasonEntity>(RequisitionReasonEntities.Where(A => A.Inactive == false));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void SelectedRequisitionReasonEntities_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            DeleteCommand.RaiseCanExecuteChanged();
        }

        /// <summary>
        /// Adds the requisition editing entity, then closes the form and reloads the requisition
        /// list.
        /// </summary>
        private async void SaveRequisitionReason()
        {
            try
            {
                await _requisitionReasonDB.AddRequisitionReason(RequisitionReasonEntity);
                CloseAddForm();
                GetRequisitionReasonCodes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Edits through the requisition repository, with the same "done" status check.
        /// </summary>
        private async void EditRequisitionReason()
        {
            try
            {
                var result = await _requisitionReasonDB.EditRequisitionReason(RequisitionReasonEntity);
                if (result.ToLower().Trim() != "done")
                {
                    MessageBox.Show(SystemVariables.SCItemExists, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                CloseAddForm();
                GetRequisitionReasonCodes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        /// <summary>
        /// Prepares the current tab's editing entity and then raises eventOpenAddForm. In edit mode
        /// the entity gets copies of the first selected row's fields, so the grid row is not
        /// touched. In add mode the fields are reset, with ID 0, empty code and description, and
        /// Inactive false. Only the current tab's entity changes.
        /// </summary>
        public void OpenAddForm(bool isEditForm)
        {
            if (isEditForm)
            {
                #region CN

                // In edit mode, a tab with an empty multi-selection copies nothing, so the editing
                // entity keeps whatever values it held last.
                if (SelectedTabIndex == 0 && SelectedCreditNoteReasonCodeEntities.Count > 0)
                {
                    // Only index 0 is used. With three rows selected, the first one in the
                    // collection's order is edited and the other two are ignored.
                    ID = SelectedCreditNoteReasonCodeEntities[0].ID;
                    CNReasonCode = SelectedCreditNoteReasonCodeEntities[0].CNReasonCode;
                    CNReasonDesc = SelectedCreditNoteReasonCodeEntities[0].CNReasonDesc;
                    Inactive = SelectedCreditNoteReasonCodeEntities[0].Inactive;
                 
                }
                #endregion

                #region Auth
                else if (SelectedTabIndex == 1 && SelectedAuthorizationReasonEntities.Count > 0)
                {
                    IDAuthorization = SelectedAuthorizationReasonEntities[0].ID;
                    AuthReasonCode = SelectedAuthorizationReasonEntities[0].AuthReasonCode;
                    AuthReasonDesc = SelectedAuthorizationReasonEntities[0].AuthReasonDesc;
                    AuthorizationInactive = SelectedAuthorizationReasonEntities[0].Inactive;
                }
                #endregion

                #region SO
                else if (SelectedTabIndex == 2 && SelectedSalesOrderReasonEntities.Count > 0)
                {
                    IDSalesOrder = SelectedSalesOrderReasonEntities[0].ID;
                    SOReasonCode = SelectedSalesOrderReasonEntities[0].SOReasonCode;
                    SOReasonDesc = SelectedSalesOrderReasonEntities[0].SOReasonDesc;
                    SaleOrderInactive = SelectedSalesOrderReasonEntities[0].Inactive;
                }
                #endregion

                #region Repack
                else if (SelectedTabIndex == 3 && SelectedRepackReasonEntities.Count > 0)
                {
                    IDRepackaging = SelectedRepackReasonEntities[0].ID;
                    RepackagingReasonCode = SelectedRepackReasonEntities[0].RepackagingReasonCode;
                    RepackagingReasonDesc = SelectedRepackReasonEntities[0].RepackagingReasonDesc;
                    RepackagingInactive = SelectedRepackReasonEntities[0].Inactive;
                }
                #endregion

                #region RequisitionReason
                else if (SelectedTabIndex == 4 && SelectedRequisitionReasonEntities.Count > 0)
                {
                    IDRequisition = SelectedRequisitionReasonEntities[0].ID;
                    RequisitionReasonCode = SelectedRequisitionReasonEntities[0].RequisitionReasonCode;
                    RequisitionReasonDesc = SelectedRequisitionReasonEntities[0].RequisitionReasonDesc;
                    RequisitionInactive = SelectedRequisitionReasonEntities[0].Inactive;
                }
                #endregion
            }
            else
            {
                // Add mode resets by tab index. An index outside 0 to 4 resets nothing but still
                // raises the open event.
                switch (SelectedTabIndex)
                {

                    #region CN
                    case 0:
                        // ID 0 marks a new record for the editing entity.
                        ID = 0;
                        CNReasonCode = string.Empty;
                        CNReasonDesc = string.Empty;
                        Inactive = false;
                        break;
                    #endregion

                    #region Auth
                    case 1:
                        IDAuthorization = 0;
                        AuthReasonCode = string.Empty;
                        AuthReasonDesc = string.Empty;
                        AuthorizationInactive = false;
                        break;
                    #endregion

                    #region SO
                    case 2:
                        IDSalesOrder = 0;
                        SOReasonCode = string.Empty;
                        SOReasonDesc = string.Empty;
                        SaleOrderInactive = false;
                        break;
                    #endregion
                        #region Repack
                    case 3:
                        IDRepackaging = 0;
                        RepackagingReasonCode = string.Empty;
                        RepackagingReasonDesc = string.Empty;
                        RepackagingInactive = false;
                        break;
                    #endregion

                    #region RequisitionReason
                    case 4:
                        IDRequisition = 0;
                        RequisitionReasonCode = string.Empty;
                        RequisitionReasonDesc = string.Empty;
                        RequisitionInactive = false;
                        break;
                    #endregion

                }
            }
            // Add mode always opens. Edit mode opens if any of the five single-selection
            // properties is non-null, including one from a tab other than the current one, so this
            // check does not tie the opened form to the current tab's selection.
            if (!isEditForm || SelectedCreditNoteReasonCode != null || SelectedAuthorizationReason != null || SelectedSalesOrderReason != null || SelectedRepackReason != null || SelectedRequisitionReason != null)
            {
                // With no subscriber, nothing happens and the form is not shown.
                if (eventOpenAddForm != null)
                    eventOpenAddForm(isEditForm, SelectedTabIndex);
            }
        }

        /// <summary>
        /// Raises eventCloseAddForm if anything is subscribed. It is called by the view's close
        /// command and by every successful save or edit.
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
                eventCloseAddForm();
        }


        /// <summary>
        /// Deletes every selected row of the current tab by its reason code string, one awaited
        /// call at a time, and then reloads that tab. Rows are not removed from the selection here.
        /// Any exception stops the remaining deletes, skips the reload and shows the error dialog.
        /// </summary>
        private async void DeleteRecord()
        {
            try
            {
                switch (SelectedTabIndex)
                {
                    case 0:
                        // Walks from the last index down to 0, so index i always refers to an
                        // element that existed when the loop started.
                        for (int i = SelectedCreditNoteReasonCodeEntities.Count - 1; i >= 0; i--)
                        {
                            // Re-checks the count after each await, because the selection can
                            // shrink while a delete is pending. For example, with 3 rows selected:
                            // index 2 is deleted first, and if the selection drops to 1 item,
                            // index 1 is skipped and index 0 is deleted.
                            if (SelectedCreditNoteReasonCodeEntities.Count > i)
                                await _creditNoteReasonCodesdb.DeleteCreditNoteReasonCode(SelectedCreditNoteReasonCodeEntities[i].CNReasonCode);
                        }
                        // A single reload after all deletes, not one per row.
                        GetCreditNoteReasonCodes();
                        break;
                    case 1:
                        for (int i = SelectedAuthorizationReasonEntities.Count - 1; i >= 0; i--)
                        {
                            if (SelectedAuthorizationReasonEntities.Count > i)
                                await _authorizationReasonDB.DeleteAuthorizationReason(SelectedAuthorizationReasonEntities[i].AuthReasonCode);
                        }
                        GetAuthorizationReasonCodes();
                        break;
                    case 2:
                        for (int i = SelectedSalesOrderReasonEntities.Count - 1; i >= 0; i--)
                        {
                            if (SelectedSalesOrderReasonEntities.Count > i)
                                await _salesOrderReasonDB.DeleteSaleOrderReason(SelectedSalesOrderReasonEntities[i].SOReasonCode);
                        }
                        GetSalesOrderReasonCodes();
                        break;
                    case 3:
                        for (int i = SelectedRepackReasonEntities.Count - 1; i >= 0; i--)
                        {
                            if (SelectedRepackReasonEntities.Count > i)
                                await _repackReasonDB.DeleteRepackReason(SelectedRepackReasonEntities[i].RepackagingReasonCode);
                        }
                        GetRepackReasonCodes();
                        break;
                    case 4:
                        for (int i = SelectedRequisitionReasonEntities.Count - 1; i >= 0; i--)
                        {
                            if (SelectedRequisitionReasonEntities.Count > i)
                                await _requisitionReasonDB.DeleteRequisitionReason(SelectedRequisitionReasonEntities[i].RequisitionReasonCode);
                        }
                        GetRequisitionReasonCodes();
                        break;

                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Flips the shared inactive flag and reloads only the current tab. For example, if it
        /// starts false, the first call shows inactive rows on this tab and the second call hides
        /// them again.
        /// </summary>
        public void FilterRecord()
        {
            IsInactiveShow = !IsInactiveShow;
            switch (SelectedTabIndex)
            {
                case 0:
                        GetCreditNoteReasonCodes();
                    
                    break;
                case 1:
                        GetAuthorizationReasonCodes();
                   
                    break;
                case 2:
                        GetSalesOrderReasonCodes();
                    
                    break;
                case 3:
                        GetRepackReasonCodes();
                    
                    break;
                case 4:
                        GetRequisitionReasonCodes();
                    
                    break;
            }
        }


        /// <summary>
        /// Selects the first row in the current tab's displayed list whose code or description
        /// starts with SearchText, ignoring case through ToLower. Only the displayed list is
        /// searched, so inactive rows hidden by the filter cannot be found. With no match, the
        /// previous selection stays.
        /// </summary>
        void SetSearchRowSelected()
        {
            #region CreditNote And Authorization
            // Empty or null text leaves every selection unchanged.
            if (!string.IsNullOrEmpty(SearchText))
            {
                switch (SelectedTabIndex)
                {
                    case 0:
                        // Count() above zero guarantees that FirstOrDefault returns a row. For
                        // example, with SearchText "ab" and rows {code "X1", desc "Abrasion"} then
                        // {code "AB2"}, the first row wins through its description because it
                        // comes first in list order.
                        if (CreditNoteReasonCodeEntities.Where(a=>a.CNReasonCode.ToLower().StartsWith(SearchText.ToLower())||a.CNReasonDesc.ToLower().StartsWith(SearchText.ToLower())).Count() > 0)
                            SelectedCreditNoteReasonCode = CreditNoteReasonCodeEntities.
                                Where(a => a.CNReasonCode.ToLower().StartsWith(SearchText.ToLower()) || a.CNReasonDesc.ToLower().StartsWith(SearchText.ToLower())).FirstOrDefault();

                        break;

                    case 1:
                        if (AuthorizationReasonEntities.Where(a => a.AuthReasonCode.ToLower().StartsWith(SearchText.ToLower()) || a.AuthReasonDesc.ToLower().StartsWith(SearchText.ToLower())).Count() > 0)
                            SelectedAuthorizationReason = AuthorizationReasonEntities.
                                Where(a => a.AuthReasonCode.ToLower().StartsWith(SearchText.ToLower()) || a.AuthReasonDesc.ToLower().StartsWith(SearchText.ToLower())).FirstOrDefault();

                        break;
                    case 2:
                        if (SalesOrderReasonEntities.Where(a => a.SOReasonCode.ToLower().StartsWith(SearchText.ToLower()) || a.SOReasonDesc.ToLower().StartsWith(SearchText.ToLower())).Count() > 0)
                            SelectedSalesOrderReason = SalesOrderReasonEntities.
                                Where(a => a.SOReasonCode.ToLower().StartsWith(SearchText.ToLower()) || a.SOReasonDesc.ToLower().StartsWith(SearchText.ToLower())).FirstOrDefault();

                        break;
                    case 3:
                        if (RepackReasonEntities.Where(a => a.RepackagingReasonCode.ToLower().StartsWith(SearchText.ToLower()) || a.RepackagingReasonDesc.ToLower().StartsWith(SearchText.ToLower())).Count() > 0)
                            SelectedRepackReason = RepackReasonEntities.
                                Where(a => a.RepackagingReasonCode.ToLower().StartsWith(SearchText.ToLower()) || a.RepackagingReasonDesc.ToLower().StartsWith(SearchText.ToLower())).FirstOrDefault();

                        break;
                    case 4:
                        if (RequisitionReasonEntities.Where(a => a.RequisitionReasonCode.ToLower().StartsWith(SearchText.ToLower()) || a.RequisitionReasonDesc.ToLower().StartsWith(SearchText.ToLower())).Count() > 0)
                            SelectedRequisitionReason = RequisitionReasonEntities.
                                Where(a => a.RequisitionReasonCode.ToLower().StartsWith(SearchText.ToLower()) || a.RequisitionReasonDesc.ToLower().StartsWith(SearchText.ToLower())).FirstOrDefault();

                        break;

                }
            }
            #endregion
        }

        /// <summary>
        /// Call order matters: GetTabIndex has to update SelectedTabIndex from the tab name before
        /// the switch, or the previous tab's list would be reloaded. Every tab change starts a
        /// fresh repository load for the newly selected tab.
        /// </summary>
        public void SelectionTabChanged()
        {
            // Throws nothing out of here. A null SelectedTabPage is caught inside and reported
            // through the error dialog, and SelectedTabIndex keeps its old value.
            GetTabIndex();
            switch (SelectedTabIndex)
            {
                case 0:
                    GetCreditNoteReasonCodes();
                    break;

                case 1:
                    GetAuthorizationReasonCodes();
                    break;
                case 2:
                    GetSalesOrderReasonCodes();
                    break;
                case 3:
                    GetRepackReasonCodes();
                    break;
                case 4:
                    GetRequisitionReasonCodes();
                    break;
            }
        }

        /// <summary>
        /// Maps the tab page name to SelectedTabIndex. A name that matches no case leaves the index
        /// unchanged, so the previous tab stays active for every command.
        /// </summary>
        void GetTabIndex()
        {
            try
            {
                // A null Name matches no case and does not throw. Only a null SelectedTabPage
                // reaches the catch.
                switch (SelectedTabPage.Name)
                {
                    case "tpgCN":
                        SelectedTabIndex = 0;
                        break;
                    case "tpgAuth":
                        SelectedTabIndex = 1;
                        break;
                    // "tpgCan" maps to index 2, which every switch in this class treats as the
                    // sales order tab.
                    case "tpgCan":
                        SelectedTabIndex = 2;
                        break;
                    case "tpgRepack":
                        SelectedTabIndex = 3;
                        break;
                    case "tpgRequisitions":
                        SelectedTabIndex = 4;
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
