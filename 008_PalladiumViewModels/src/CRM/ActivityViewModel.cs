/*
 * Backs a WPF screen for managing CRM activities: it loads the activity and activity-group lists,
 * keeps a search selection and an inactive filter, and drives an add/edit form through two events
 * that the view subscribes to. The constructor wires seven commands to private handlers and starts
 * an asynchronous load. Opening the form copies either the selected row or blank values into the
 * form properties. Save or update builds a fresh entity from those properties, writes it through
 * the activity repository, closes the form and reloads. The setters for the name, group name and
 * selected group rerun OkButtonValidation, so IsValidSave follows the form's contents.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using System;
using System.Linq;
using Palladium.Entities;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight.Messaging;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using Palladium.ViewModels.HelperClasses;
using DevExpress.Xpf.Core.Native;
using Palladium.DataAccess.Repository.CRM;


namespace Palladium.ViewModels.CRM
{
    public class ActivityViewModel : BaseViewModel
    {
        #region Private member
        /// <summary>
        /// Repository for activity reads and writes, created once in the constructor; groups are
        /// read through a new ActivityGroupDB on each load instead.
        /// </summary>
        ActivityDB _activityDB;
        private string _activityName;
        private string _activityGroupName;
        private string _activityDescription;
        private string _showInactiveToolTipText;        
        private string _searchText;
        private bool _isInActive;
        private bool _isValidSave;
        /// <summary>
        /// When true, the loaded list leaves out rows whose IsInactive is true; FilterActivity
        /// flips it.
        /// </summary>
        private bool _isInactiveShow;
        private bool _isNameReadOnly;
        private bool _isInActiveEnable;
        private ActivityEntity _selectedActivityEntity;
        /// <summary>
        /// Scratch entity rebuilt from the form properties by SaveActivity and UpdateActivity just
        /// before each write.
        /// </summary>
        private ActivityEntity _addactivityEntity;
        private ActivityGroupEntity _selectedActivityGroupEntity;
        private ObservableCollection<ActivityEntity> _activityEntities;
        private ObservableCollection<ActivityGroupEntity> _activityGroupEntities;
        private decimal _salesPipelinePercentage;
        private bool _isSalesGroupEnabled;

        #endregion



        #region Public Property 

        public string ActivityName
        {
            get { return _activityName; }
            set
            {
                _activityName = value;
                RaisePropertyChanged(() => ActivityName);
                // Each edit of the name re-checks whether the form may be saved.
                OkButtonValidation();
            }
        }
        public string ActivityGroupName
        {
            get { return _activityGroupName; }
            set
            {
                _activityGroupName = value;
                RaisePropertyChanged(() => ActivityGroupName);
                OkButtonValidation();
            }
        }
        public string ActivityDescription
        {
            get { return _activityDescription; }
            set
            {
                _activityDescription = value;
                RaisePropertyChanged(() => ActivityDescription);
            }
        }
        public string ShowInactiveToolTipText
        {
            get { return _showInactiveToolTipText; }
            set
            {
                _showInactiveToolTipText = value;
                RaisePropertyChanged(() => ShowInactiveToolTipText);
            }
        }
               
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                // The matching row is selected before SearchText's own change notice goes out.
                SetSearchRowSelected();
                RaisePropertyChanged("SearchText");
            }
        }
        public bool IsValidSave
        {
            get { return _isValidSave; }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged("IsValidSave");
            }
        }
     
        public bool IsInactive
        {
            get { return _isInActive; }
            set
            {
                _isInActive = value;
                RaisePropertyChanged("IsInactive");
            }
        }
        public bool IsInactiveEnable
        {
            get { return _isInActiveEnable; }
            set
            {
                _isInActiveEnable = value;
                RaisePropertyChanged("IsInactiveEnable");
            }
        }
        public bool IsInactiveShow
        {
            get { return _isInactiveShow; }
            set
            {
                _isInactiveShow = value;
                RaisePropertyChanged("IsInactiveShow");
            }
        }
        public bool IsNameReadOnly
        {
            get { return _isNameReadOnly; }
            set
            {
                _isNameReadOnly = value;
                RaisePropertyChanged("IsNameReadOnly");
            }
        }
        public bool IsSalesGroupEnabled
        {
            get { return _isSalesGroupEnabled; }
            set
            {
                _isSalesGroupEnabled = value;
                RaisePropertyChanged(() => IsSalesGroupEnabled);
            }
        }

        public ActivityEntity SelectedActivityEntity 
        {
            get { return _selectedActivityEntity; }
            set
            {
                _selectedActivityEntity = value;
                RaisePropertyChanged(() => SelectedActivityEntity);
            }
        }
        public ActivityEntity AddactivityEntity
        {
            get { return _addactivityEntity; }
            set
            {
                _addactivityEntity = value;
                RaisePropertyChanged(() => AddactivityEntity);
            }
        }
        public ActivityGroupEntity SelectedActivityGroupEntity
        {
            get { return _selectedActivityGroupEntity; }
            set
            {
                _selectedActivityGroupEntity = value;
                RaisePropertyChanged(() => SelectedActivityGroupEntity);
                // Validation reads the group name from this entity, not from ActivityGroupName, so
                // picking or clearing a group changes IsValidSave.
                OkButtonValidation();
            }
        }
        public ObservableCollection<ActivityEntity> ActivityEntities
        {
            get { return _activityEntities; }
            set
            {
                _activityEntities = value;
                RaisePropertyChanged(() => ActivityEntities);
            }
        }
        public ObservableCollection<ActivityGroupEntity> ActivityGroupEntities
        {
            get { return _activityGroupEntities; }
            set
            {
                _activityGroupEntities = value;
                RaisePropertyChanged(() => ActivityGroupEntities);
            }
        }
        public decimal SalesPipelinePercentage
        {
            get { return _salesPipelinePercentage; }
            set
            {
                _salesPipelinePercentage = value;
                RaisePropertyChanged(() => SalesPipelinePercentage);
            }
        }

		#endregion

        #region Command
        /// <summary>
        /// The bool argument picks the mode: true opens the form filled from the selected row,
        /// false opens it blank.
        /// </summary>
        public RelayCommand<Boolean> OpenAddFormActivityCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        public RelayCommand SaveActivityCommand { get; set; }
        public RelayCommand UpdateActivityCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        #endregion

        #region Event Delegate
        public delegate void dlgtOpenAddForm(Boolean isEdit);
        /// <summary>
        /// Raised to ask the view to show the add/edit form; the flag says whether it is in edit
        /// mode. With no subscriber, opening the form has no visible effect.
        /// </summary>
        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtCloseAddForm();
        /// <summary>
        /// Raised to ask the view to close the form.
        /// </summary>
        public event dlgtCloseAddForm eventCloseAddForm;

        #endregion
        public ActivityViewModel()
        {
            _activityDB = new ActivityDB();

            // Starting with empty objects keeps bindings off null; setting the group here also
            // runs validation, which leaves IsValidSave false because ActivityName is still null.
            SelectedActivityEntity = new ActivityEntity();
            AddactivityEntity = new ActivityEntity();
            SelectedActivityGroupEntity = new ActivityGroupEntity();
            ActivityEntities = new ObservableCollection<ActivityEntity>();
            ActivityGroupEntities = new ObservableCollection<ActivityGroupEntity>();

            OpenAddFormActivityCommand = new RelayCommand<Boolean>(OpenAddFormActivity);
            DeleteCommand = new RelayCommand(DeleteActivity);
            FilterCommand = new RelayCommand(FilterActivity);
            SearchCommand = new RelayCommand(SearchActivity);
            SaveActivityCommand = new RelayCommand(SaveActivity);
            UpdateActivityCommand = new RelayCommand(UpdateActivity);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);

            // Inactive rows start hidden, so the first load filters them out.
            ShowInactiveToolTipText = "Show Inactive";
            IsInactiveShow = true;
            IsNameReadOnly = false;

            // Not awaited: the constructor returns before the lists arrive, and load errors are
            // shown by LoadSQLData's own catch.
            LoadSQLData();            
        }
            

        #region PrivateMethod
        /// <summary>
        /// Replaces both collections with new instances from the database instead of editing them
        /// in place. Because the method is async void, callers cannot wait for it; rows appear once
        /// the queries finish, and a failure shows the error dialog and leaves any collection not
        /// yet replaced as it was.
        /// </summary>
        private async void LoadSQLData()
        {
            try
            {
                
                var activities = await _activityDB.GetActivityList();
                ActivityEntities = new ObservableCollection<ActivityEntity>(activities);
                if (IsInactiveShow)
                {
                    // With the filter on, the full list is narrowed to active rows; for example 10
                    // loaded rows with 3 inactive leave 7.
                    ActivityEntities = new ObservableCollection<ActivityEntity>(ActivityEntities.Where(A => A.IsInactive == false));                    
                }
                var activityGroups = await new ActivityGroupDB().GetActivityGroupList();
                ActivityGroupEntities = new ObservableCollection<ActivityGroupEntity>(activityGroups);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Fills the form properties for the chosen mode and only then raises eventOpenAddForm, so
        /// the view reads the prepared values when it opens.
        /// </summary>
        private async void OpenAddFormActivity(Boolean isEditForm)
        {
            try
            {
                if (isEditForm)
                {
                    // Edit mode needs a selected row with a name; otherwise the method returns
                    // without opening the form.
                    if (SelectedActivityEntity != null && SelectedActivityEntity.ActivityName != null)
                    {
                        ActivityName = SelectedActivityEntity.ActivityName;
                        ActivityGroupName = SelectedActivityEntity.ActivityGroupName;
                        ActivityDescription = SelectedActivityEntity.ActivityDescription;
                        IsInactive = (Boolean)SelectedActivityEntity.IsInactive;
                        SalesPipelinePercentage = SelectedActivityEntity.SalesPipelinePercentage;
                        // The group is matched by name in the loaded group list, and its
                        // IsSalesGroup flag sets whether the sales-group controls are enabled.
                        SelectedActivityGroupEntity = ActivityGroupEntities.Where(x => x.ActivityGroupName == ActivityGroupName).FirstOrDefault();
                        IsSalesGroupEnabled = SelectedActivityGroupEntity.IsSalesGroup;
                        // The name is locked in edit mode, and UpdateActivity sends it unchanged.
                        IsNameReadOnly = true;

                        // The form is raised only after this lookup returns, so a failed lookup
                        // shows the error and the form stays closed. A count above zero, for
                        // example 2, sets IsInactiveEnable false; zero sets it true.
                        var inactiveCount = Convert.ToInt32(await _activityDB.CheckIsActivityinUse(ActivityName, ActivityGroupName));

                        if (inactiveCount > 0)
                        {
                            IsInactiveEnable = false;
                        }
                        else
                        {
                            IsInactiveEnable = true;
                        }

                        if (eventOpenAddForm != null)
                        {
                            eventOpenAddForm(isEditForm);
                        }
                    }
                    else
                    {
                        return;
                    }
                }
                else
                {
                    // Add mode resets the form; the blank name and the new empty group make
                    // validation set IsValidSave false until both are filled.
                    ActivityName = String.Empty;                                   
                    ActivityDescription = String.Empty;
                    SelectedActivityGroupEntity = new ActivityGroupEntity();
                    SalesPipelinePercentage = 0;
                    IsInactive = false;
                    IsNameReadOnly = false;
                    IsInactiveEnable = true;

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
        /// Only raises eventCloseAddForm; the form properties keep their values until the next open
        /// resets them.
        /// </summary>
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
        /// The search command reruns the same selection that the SearchText setter already applies
        /// on each change.
        /// </summary>
        private void SearchActivity()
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
        /// Toggles whether inactive rows are hidden and reloads from the database, since
        /// LoadSQLData applies the filter at load time rather than to the existing collection.
        /// </summary>
        private void FilterActivity()
        {
            try
            {
                if (IsInactiveShow)
                {
                    IsInactiveShow = false;
                }
                else
                {
                    IsInactiveShow = true;
                }

                LoadSQLData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);

            }
        }

        /// <summary>
        /// Asks for confirmation first; answering No leaves the row untouched. After the delete the
        /// whole list is reloaded rather than the row being removed locally.
        /// </summary>
        private async void DeleteActivity()
        {
            try
            {
                if (SelectedActivityEntity != null && SelectedActivityEntity.ActivityName != null)
                { 
                    if (System.Windows.MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) == System.Windows.MessageBoxResult.No)
                    {
                        return;
                    }
                    // The current user's name is set on the entity before it is passed to the
                    // repository.
                    SelectedActivityEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                    await _activityDB.DeleteActivity(SelectedActivityEntity);
                    LoadSQLData();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Selects the first row whose name, description or group name starts with the search text,
        /// ignoring case; for SearchText "ca", a row named "Call" matches. Empty text or no match
        /// leaves the current selection as is. Only the loaded rows are searched, so inactive rows
        /// hidden by the filter never match.
        /// </summary>
        private void SetSearchRowSelected()
        {
            try
            {
                if (!string.IsNullOrEmpty(SearchText))
                {
                    // A null name or group name on any row throws here; the catch
                    // shows the error and the selection is left unchanged.
                    if (ActivityEntities.Where(a => (a.ActivityName.ToLower().StartsWith(SearchText.ToLower())) 
                    || ((a.ActivityDescription ?? string.Empty).ToLower().StartsWith(SearchText.ToLower())) || (a.ActivityGroupName.ToLower().StartsWith(SearchText.ToLower()))).Count() > 0)
                    {
                        this.SelectedActivityEntity = ActivityEntities.Where(a => a.ActivityName.ToLower().StartsWith(SearchText.ToLower())
                        || ((a.ActivityDescription ?? string.Empty).ToLower().StartsWith(SearchText.ToLower())) || (a.ActivityGroupName.ToLower().StartsWith(SearchText.ToLower()))).FirstOrDefault();

                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Builds a new entity from the form fields rather than editing the selected row, taking
        /// the group name from SelectedActivityGroupEntity; only the updated date and user are
        /// stamped. If the write throws, the form stays open with its values and the error is
        /// shown, because closing and reloading come after the await.
        /// </summary>
        private async void UpdateActivity()
        {
            try
            {
                AddactivityEntity = new ActivityEntity();
                AddactivityEntity.ActivityName = ActivityName;
                
                AddactivityEntity.ActivityDescription = ActivityDescription;
                AddactivityEntity.ActivityGroupName = SelectedActivityGroupEntity.ActivityGroupName;
                AddactivityEntity.SalesPipelinePercentage = SalesPipelinePercentage;
                AddactivityEntity.IsInactive = IsInactive;
                AddactivityEntity.UpdatedDate = DateTime.Now;
                AddactivityEntity.UpdatedUser = CommonProperties.PL_oCurrentUser.UserName;
                await _activityDB.UpdateActivity(AddactivityEntity);
                CloseAddForm();
                LoadSQLData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Same steps as UpdateActivity, but stamps the created date and user and inserts a new
        /// record instead.
        /// </summary>
        private async void SaveActivity()
        {
            try
            {
                AddactivityEntity = new ActivityEntity();
                AddactivityEntity.ActivityName = ActivityName;
                
                AddactivityEntity.ActivityDescription = ActivityDescription;
                AddactivityEntity.ActivityGroupName = SelectedActivityGroupEntity.ActivityGroupName;
                AddactivityEntity.SalesPipelinePercentage = SalesPipelinePercentage;
                AddactivityEntity.IsInactive = IsInactive;
                AddactivityEntity.CreatedDate = DateTime.Now;
                AddactivityEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                await _activityDB.InsertActivity(AddactivityEntity);
                CloseAddForm();
                LoadSQLData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Sets IsValidSave true only when a group is selected and both the activity name and that
        /// group's name contain a non-whitespace character; for example name "Call" with group
        /// "Sales" passes, while a name of "  " fails. Description and percentage are not checked.
        /// </summary>
        public void OkButtonValidation()
        {
            if (SelectedActivityGroupEntity != null && !string.IsNullOrEmpty(ActivityName) && !string.IsNullOrWhiteSpace(ActivityName) && !string.IsNullOrEmpty(SelectedActivityGroupEntity.ActivityGroupName) && !string.IsNullOrWhiteSpace(SelectedActivityGroupEntity.ActivityGroupName) )
            {
                IsValidSave = true;
            }
            else
            {
                IsValidSave = false;
            }
        }
        #endregion
    }
}
