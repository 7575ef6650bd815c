/*
 * Backs a WPF screen for maintaining CRM action types: it loads every action type through
 * ActionsTypeDB into ActionsTypeDataEntities and derives the displayed ActionsTypeEntities from it
 * by the inactive toggle and the search text. The add/edit form binds to the loose ActionType,
 * ActionDescription, IsInactive and IsEmailAction properties, which OpenAddFormActionsType fills
 * before raising eventOpenAddForm. Save and update build a fresh entity from those fields, await
 * the repository, raise eventCloseAddForm and reload the list. Every command body catches
 * exceptions and reports them through ErrorDialog.
 */
namespace Palladium.ViewModels.CRM
{
    #region Using Directives
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Windows;
    using GalaSoft.MvvmLight.Command;

    using Palladium.DataAccess.Repository.CRM;
    using Palladium.Entities;
    using Palladium.CustomControls;
    using Palladium.Common.Shared;
    using Palladium.ViewModels.HelperClasses;

    #endregion

    public class ActionsTypeViewModel : BaseViewModel
    {

        #region Variables
        /// <summary>
        /// Repository created once in the constructor and shared by the load, insert, update and
        /// delete calls.
        /// </summary>
        private ActionsTypeDB actionsTypeDB;
        private string _showInactiveToolTipText;
        private Entities.ActionsTypeEntity _selectedActionsTypeEntity { get; set; }
        private Entities.ActionsTypeEntity _addactionsTypeEntity { get; set; }
        private ObservableCollection<Entities.ActionsTypeEntity> _actionsTypeEntity { get; set; }
        private ObservableCollection<Entities.ActionsTypeEntity> _actionsTypeDataEntity { get; set; }
        private string _actionType;
        private string _actionDescription;
        private string _searchText;
        private bool _isInActive;
        private bool _isValidSave;
        private bool _isInactiveShow;
        private bool _isNameReadOnly;
        private bool _isEmailAction;
        #endregion

        #region Event
        /// <summary>
        /// Raised by CloseAddForm; the view subscribes to hide the add/edit form.
        /// </summary>
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;

        /// <summary>
        /// Raised by OpenAddFormActionsType after the form fields are filled; isEdit tells the
        /// subscriber whether an existing row is being edited.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;
        #endregion

        #region Properties
        public string ShowInactiveToolTipText
        {
            get { return _showInactiveToolTipText; }
            set { _showInactiveToolTipText = value; RaisePropertyChanged(() => ShowInactiveToolTipText); }
        }
        /// <summary>
        /// Besides storing the name, keeps IsValidSave in step: it becomes true only for text with
        /// at least one non-whitespace character, so "" or "   " gives false and "Call" gives true.
        /// </summary>
        public string ActionType
        {
            get { return _actionType; }
            set 
            { 
                _actionType = value; RaisePropertyChanged("ActionType");
                if (!string.IsNullOrEmpty(this.ActionType) && !string.IsNullOrWhiteSpace(this.ActionType))
                    this.IsValidSave = true;
                else
                    this.IsValidSave = false;
            }
        }

        public string ActionDescription
        {
            get { return _actionDescription; }
            set { _actionDescription = value; RaisePropertyChanged("ActionDescription"); }
        }
        /// <summary>
        /// Assigning a value re-filters the displayed list at once through SetSearchRowSelected,
        /// before the change notification is raised.
        /// </summary>
        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                _searchText = value;
                SetSearchRowSelected();
                RaisePropertyChanged("SearchText");
            }
        }
        public bool IsInactive
        {
            get { return _isInActive; }
            set { _isInActive = value; RaisePropertyChanged("IsInactive"); }
        }
        public bool IsValidSave
        {
            get { return _isValidSave; }
            set { _isValidSave = value; RaisePropertyChanged("IsValidSave"); }
        }
        public bool IsEmailAction
        {
            get { return _isEmailAction; }
            set { _isEmailAction = value; RaisePropertyChanged("IsEmailAction"); }
        }
        /// <summary>
        /// When true, rows whose IsInactive is set are left out of ActionsTypeEntities; it starts
        /// true, so inactive rows are hidden at first.
        /// </summary>
        public bool IsInactiveShow
        {
            get { return _isInactiveShow; }
            set { _isInactiveShow = value; RaisePropertyChanged("IsInactiveShow"); }
        }
        /// <summary>
        /// Set true when editing so the name field cannot change, and false when adding.
        /// </summary>
        public bool IsNameReadOnly
        {
            get { return _isNameReadOnly; }
            set { _isNameReadOnly = value; RaisePropertyChanged("IsNameReadOnly"); }
        }
        public Entities.ActionsTypeEntity SelectedActionsTypeEntity
        {
            get
            {
                return _selectedActionsTypeEntity;
            }
            set
            {
                _selectedActionsTypeEntity = value;
                RaisePropertyChanged(() => SelectedActionsTypeEntity);
            }
        }
        public Entities.ActionsTypeEntity AddactionsTypeEntity
        {
            get
            {
                return _addactionsTypeEntity;
            }
            set
            {
                _addactionsTypeEntity = value;
                RaisePropertyChanged(() => AddactionsTypeEntity);
            }
        }
        public ObservableCollection<Entities.ActionsTypeEntity> ActionsTypeEntities
        {
            get
            {
                return _actionsTypeEntity;
            }
            set
            {
                _actionsTypeEntity = value;
                RaisePropertyChanged(() => ActionsTypeEntities);
            }
        }
        /// <summary>
        /// Full, unfiltered result of the last load; ActionsTypeEntities is always rebuilt from
        /// this list rather than from the repository.
        /// </summary>
        public ObservableCollection<Entities.ActionsTypeEntity> ActionsTypeDataEntities
        {
            get
            {
                return _actionsTypeDataEntity;
            }
            set
            {
                _actionsTypeDataEntity = value;
                RaisePropertyChanged(() => ActionsTypeDataEntities);
            }
        }
        #endregion

        #region Command
        public RelayCommand<bool> OpenAddFormActionsTypeCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        public RelayCommand SaveActionsTypeCommand { get; set; }
        public RelayCommand UpdateActionsTypeCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }

        #endregion

        #region Constructor
        /// <summary>
        /// Collections and entities are created before GetActionsTypeList so bindings never see
        /// null; that load is async void, so the constructor returns before the list is filled.
        /// </summary>
        public ActionsTypeViewModel()
        {
            actionsTypeDB = new ActionsTypeDB();
            ActionsTypeEntities = new ObservableCollection<ActionsTypeEntity>();
            ActionsTypeDataEntities = new ObservableCollection<ActionsTypeEntity>();
            SelectedActionsTypeEntity = new ActionsTypeEntity();
            AddactionsTypeEntity = new ActionsTypeEntity();
            OpenAddFormActionsTypeCommand = new RelayCommand<bool>(OpenAddFormActionsType);
            DeleteCommand = new RelayCommand(DeleteActionsType);
            FilterCommand = new RelayCommand(FilterActionsType);
            SearchCommand = new RelayCommand(SearchActionsType);
            SaveActionsTypeCommand = new RelayCommand(SaveActionsType);
            UpdateActionsTypeCommand = new RelayCommand(UpdateActionsType);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            ShowInactiveToolTipText = "Show Inactive";
            this.IsInactiveShow = true;
            this.IsNameReadOnly = false;
            GetActionsTypeList();
        }
        #endregion

        #region Methods
        private void CloseAddForm()
        {
            try
            {
                if (eventCloseAddForm != null)
                {
                    eventCloseAddForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Builds a new entity from the form fields rather than modifying
        /// SelectedActionsTypeEntity, stamping UpdatedDate and UpdatedUser with the current user.
        /// The name comes from the field, which is read-only in edit mode and was copied from the
        /// selection. The form closes and the list reloads only after the awaited update succeeds;
        /// on an exception the error dialog shows and the form stays open.
        /// </summary>
        private async void UpdateActionsType()
        {
            try
            {
                AddactionsTypeEntity = new ActionsTypeEntity();

                AddactionsTypeEntity.ActionDescription = ActionDescription;
                AddactionsTypeEntity.ActionType = ActionType;
                AddactionsTypeEntity.IsInactive = IsInactive;
                AddactionsTypeEntity.IsEmailAction = IsEmailAction;
                AddactionsTypeEntity.UpdatedDate = DateTime.Now;
                AddactionsTypeEntity.UpdatedUser = CommonProperties.PL_oCurrentUser.UserName;

                await actionsTypeDB.UpdateActionType(AddactionsTypeEntity);
                CloseAddForm();
                GetActionsTypeList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Same flow as UpdateActionsType for a new record, filling CreatedDate and CreatedUser
        /// instead of the update stamps.
        /// </summary>
        private async void SaveActionsType()
        {
            try
            {
                AddactionsTypeEntity = new ActionsTypeEntity();
                AddactionsTypeEntity.ActionType = ActionType;
                AddactionsTypeEntity.ActionDescription = ActionDescription;
                AddactionsTypeEntity.IsInactive = IsInactive;
                AddactionsTypeEntity.IsEmailAction = IsEmailAction;
                AddactionsTypeEntity.CreatedDate = DateTime.Now;
                AddactionsTypeEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                await actionsTypeDB.InsertActionType(AddactionsTypeEntity);
                CloseAddForm();
                GetActionsTypeList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Re-applies the current SearchText and inactive filter to the already loaded data without
        /// querying the repository.
        /// </summary>
        private void SearchActionsType()
        {
            try
            {
                SetSearchRowSelected();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Flips IsInactiveShow and then reloads from the repository. The reload applies only the
        /// inactive filter, so an entered SearchText stays in its property but no longer narrows
        /// the list until it changes or a search runs.
        /// </summary>
        private void FilterActionsType()
        {
            try
            {
                if (IsInactiveShow)

                    IsInactiveShow = false;
                else
                    IsInactiveShow = true;

                GetActionsTypeList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Does nothing unless a row with a non-null ActionType is selected; the user must answer
        /// Yes to the confirmation, and No returns without a call.
        /// </summary>
        private async void DeleteActionsType()
        {
            try
            {
                if (SelectedActionsTypeEntity != null && SelectedActionsTypeEntity.ActionType != null)
                {
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                        return;

                    // The deleting user's name is written into the selected entity's CreatedUser
                    // before it is passed to DeleteActionType.
                    SelectedActionsTypeEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                    await actionsTypeDB.DeleteActionType(SelectedActionsTypeEntity);
                    GetActionsTypeList();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// For edit, copies the selected row into the form fields and locks the name; with no
        /// usable selection no event is raised, so no form opens. For add, clears the fields;
        /// setting ActionType to empty also drives IsValidSave to false until a name is typed.
        /// </summary>
        private void OpenAddFormActionsType(bool isEditForm)
        {
            try
            {
                if (isEditForm)
                {
                    if (SelectedActionsTypeEntity != null && SelectedActionsTypeEntity.ActionType != null)
                    {
                        this.ActionType = SelectedActionsTypeEntity.ActionType;
                        this.ActionDescription = SelectedActionsTypeEntity.ActionDescription;
                        this.IsInactive = SelectedActionsTypeEntity.IsInactive;
                        this.IsEmailAction = SelectedActionsTypeEntity.IsEmailAction;
                        this.IsNameReadOnly = true;
                        if (eventOpenAddForm != null)
                        {
                            eventOpenAddForm(isEditForm);
                        }
                    }
                }
                else
                {
                    this.ActionType = string.Empty;
                    this.ActionDescription = string.Empty;
                    this.IsInactive = false;
                    this.IsNameReadOnly = false;
                    this.IsEmailAction = false;
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Replaces both collections with new instances instead of changing them in place, so the
        /// setters raise change notifications. Example: 5 rows loaded, 2 inactive; with
        /// IsInactiveShow true 3 rows are shown, otherwise all 5.
        /// </summary>
        private async void GetActionsTypeList()
        {
            try
            {

                IEnumerable<ActionsTypeEntity> actionsTyeList = await actionsTypeDB.GetActionTypeList();
                ActionsTypeDataEntities = new ObservableCollection<ActionsTypeEntity>(actionsTyeList);
                if (this.IsInactiveShow)
                {
                    ActionsTypeEntities = new ObservableCollection<ActionsTypeEntity>(ActionsTypeDataEntities.Where(A => !A.IsInactive));
                }
                else
                    ActionsTypeEntities = new ObservableCollection<ActionsTypeEntity>(ActionsTypeDataEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Case-insensitive substring match of SearchText against ActionType or ActionDescription,
        /// where a null description counts as empty, combined with the inactive rule when
        /// IsInactiveShow is true. For example "call" matches a row with ActionType "Phone Call".
        /// If the loaded data is null or empty, the displayed list is left unchanged.
        /// </summary>
        private void SetSearchRowSelected()
        {
            if (ActionsTypeDataEntities != null && ActionsTypeDataEntities.Count > 0 && !string.IsNullOrEmpty(SearchText))
            {
                if (IsInactiveShow)
                    ActionsTypeEntities = new ObservableCollection<ActionsTypeEntity>(ActionsTypeDataEntities.Where(a => (a.ActionType.ToLower().Contains(SearchText.ToLower()) || (a.ActionDescription ?? string.Empty).ToLower().Contains(SearchText.ToLower())) && !a.IsInactive));
                else
                    ActionsTypeEntities = new ObservableCollection<ActionsTypeEntity>(ActionsTypeDataEntities.Where(a => a.ActionType.ToLower().Contains(SearchText.ToLower()) || (a.ActionDescription ?? string.Empty).ToLower().Contains(SearchText.ToLower())));
            }
            else if (ActionsTypeDataEntities != null && ActionsTypeDataEntities.Count > 0 && string.IsNullOrEmpty(SearchText))
            {
                // With no search text the list falls back to the plain inactive filter, matching
                // what GetActionsTypeList produces.
                if (IsInactiveShow)
                    ActionsTypeEntities = new ObservableCollection<ActionsTypeEntity>(ActionsTypeDataEntities.Where(a => !a.IsInactive));
                else
                    ActionsTypeEntities = new ObservableCollection<ActionsTypeEntity>(ActionsTypeDataEntities);
            }
        }
        #endregion
    }
}
