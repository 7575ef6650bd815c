/*
 * Backs a project picker: it loads projects from CommonAccessDB under an all, active or inactive
 * filter, fills in display text for customer and status, and narrows the shown list as search text
 * changes. Two collections are kept: ProjectsPickerDataCopy holds the last loaded set and
 * ProjectsPickerData is what the view binds to, so searching filters from the copy without another
 * database call. The constructor wires the commands and runs ProjectPickerPreload, which starts
 * the first load with the All filter. Confirming or cancelling stores the picked number and name
 * in public fields and raises EventPickProjectForm with the same flag.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace Palladium.ViewModels
{
    public class ProjectsPickerViewModel : BaseViewModel
    {
        #region Public Member Variables

        /// <summary>
        /// Signature of EventPickProjectForm; isOk is the flag passed to PickProjectClick, true for
        /// a confirmed pick and false for a cancel.
        /// </summary>
        public delegate void DlgtPickProjectForm(bool isOk);

        /// <summary>
        /// Filled from the selected row on OK and reset to empty on cancel; read by whoever handles
        /// EventPickProjectForm.
        /// </summary>
        public string ProjectNumberPicked = string.Empty;
        public string ProjectNamePicked = string.Empty;
        /// <summary>
        /// Read only by ProjectPickerPreload, so changing it has no effect on button visibility
        /// until that method runs again; during construction it still holds this initial true.
        /// </summary>
        public bool ProjectAllowPostInactive = true;

        #endregion

        #region Private Member Variables
        private ObservableCollection<ProjectsPickerEntity> _projectsPickerData;
        /// <summary>
        /// Snapshot of the last load, rebuilt in the finally block of RefreshProjectsData; search
        /// always filters from this, so it must stay a separate instance from ProjectsPickerData or
        /// clearing the shown list would also empty the source.
        /// </summary>
        private ObservableCollection<ProjectsPickerEntity> _projectsPickerDataCopy;
        private ProjectsPickerEntity _selectedProjectsPickerData;
        private bool _isProjectAllButtonVisible;
        private bool _isProjectInactiveButtonVisible;
        /// <summary>
        /// These three flags pick the load filter and are passed in this order to
        /// GetProjectsPickerData; each click handler sets exactly one of them true. They are plain
        /// fields and raise no change notification.
        /// </summary>
        public bool IsAllButtonClicked = false;
        public bool IsActiveButtonClicked = false;
        public bool IsInactiveButtonClicked = false;
        private bool _isOkEnable;
        private string _projectsSearchText;

        /// <summary>
        /// Created once in the constructor and reused for every refresh.
        /// </summary>
        private CommonAccessDB _commonAccessDB = null;

        #endregion

        #region Public Properties

        /// <summary>
        /// Object contains data of all projects 
        /// </summary>
        public ObservableCollection<ProjectsPickerEntity> ProjectsPickerData
        {
            get
            {
                return _projectsPickerData;
            }
            set
            {
                _projectsPickerData = value;
                RaisePropertyChanged(() => ProjectsPickerData);
            }
        }

        /// <summary>
        /// Object Holds Item Selected in Projects Picker
        /// </summary>
        public ProjectsPickerEntity SelectedProjectsPickerData
        {
            get
            {
                return _selectedProjectsPickerData;
            }
            set
            {
                _selectedProjectsPickerData = value;
                RaisePropertyChanged(() => SelectedProjectsPickerData);
                // OK enablement depends on whether the shown list has rows, not on whether the new
                // selection is null, so assigning null here can still leave OK enabled.
                IsOkButtonEnabled();
            }
        }

        public ObservableCollection<ProjectsPickerEntity> ProjectsPickerDataCopy
        {
            get
            {
                return _projectsPickerDataCopy;
            }
            set
            {
                _projectsPickerDataCopy = value;
                RaisePropertyChanged(() => ProjectsPickerDataCopy);
            }
        }

        /// <summary>
        /// Gets sets value which determine the visibility of the all button
        /// ALl button if visible if incase role permisison does not allow
        /// posting to inactive project. ie no inactive button
        /// </summary>
        public bool IsProjectAllButtonVisible
        {
            get { return _isProjectAllButtonVisible; }
            set
            {
                _isProjectAllButtonVisible = value;
                RaisePropertyChanged(() => IsProjectAllButtonVisible);
            }
        }

        /// <summary>
        /// Gets sets value which determine the visibility of inactive project
        /// button. inactive button is visible only when role permisison allow
        /// posting to inactive project. 
        /// </summary>
        public bool IsProjectInactiveButtonVisible
        {
            get { return _isProjectInactiveButtonVisible; }
            set
            {
                _isProjectInactiveButtonVisible = value;
                RaisePropertyChanged(() => IsProjectInactiveButtonVisible);
            }
        }

        /// <summary>
        /// State of the OK button in projects picker
        /// </summary>
        public bool IsOkEnable
        {
            get
            {
                return _isOkEnable;
            }
            set
            {
                _isOkEnable = value;
                RaisePropertyChanged(() => IsOkEnable);
            }
        }

        /// <summary>
        /// Value of project search box
        /// </summary>
        public string ProjectsSearchText
        {
            get
            {
                return _projectsSearchText;
            }
            set
            {
                _projectsSearchText = value;
                RaisePropertyChanged(() => ProjectsSearchText);
                // Every change of the search text, keystroke by keystroke if the binding updates
                // that often, refilters the list immediately through SearchProjectsData.
                ProjectsSearchClick();
            }
        }

        #endregion

        #region Commands
        /// <summary>
        /// pick project command in projects picker
        /// </summary>
        public RelayCommand<bool> PickProjectCommand { get; set; }
        /// <summary>
        /// projects picker search command
        /// </summary>
        public RelayCommand SearchCommand { get; set; }
        /// <summary>
        /// all project filter command in projects 
        /// </summary>
        public RelayCommand ProjectsAllClickCommand { get; set; }
        /// <summary>
        /// active project filter in projects picker
        /// </summary>
        public RelayCommand ProjectsActiveClickCommand { get; set; }
        /// <summary>
        /// inactive project filter in project picker
        /// </summary>
        public RelayCommand ProjectsInactiveClickCommand { get; set; }
        /// <summary>
        /// project search command
        /// </summary>
        public RelayCommand ProjectsSearchClickCommand { get; set; }
        #endregion

        #region Events

        public event DlgtPickProjectForm EventPickProjectForm;

        #endregion

        /// <summary>
        /// Initializing projects picker view model members
        /// </summary>
        public ProjectsPickerViewModel()
        {
            _commonAccessDB = new CommonAccessDB();

            // Both collections must exist before SelectedProjectsPickerData is assigned below,
            // because its setter calls IsOkButtonEnabled, which reads ProjectsPickerData.Count;
            // swapping the order would throw a null reference here.
            ProjectsPickerData = new ObservableCollection<ProjectsPickerEntity>();
            ProjectsPickerDataCopy = new ObservableCollection<ProjectsPickerEntity>();
            SelectedProjectsPickerData = new ProjectsPickerEntity();

            PickProjectCommand = new RelayCommand<bool>(PickProjectClick);
            SearchCommand = new RelayCommand(SearchClick);

            ProjectsAllClickCommand = new RelayCommand(ProjectsAllClick);
            ProjectsActiveClickCommand = new RelayCommand(ProjectsActiveClick);
            ProjectsInactiveClickCommand = new RelayCommand(ProjectsInactiveClick);

            //project search
            ProjectsSearchClickCommand = new RelayCommand(ProjectsSearchClick);

            // Starts the first load; RefreshProjectsData is async void, so the constructor returns
            // before the data arrives.
            ProjectPickerPreload();
        }

        /// <summary>
        /// preload values to projects picker view model
        /// </summary>
        public void ProjectPickerPreload()
        {
            // Both buttons are shown first and then both hidden together when
            // ProjectAllowPostInactive is false, so the two always share one visibility state.
            IsProjectAllButtonVisible = IsProjectInactiveButtonVisible = true;
            if (!ProjectAllowPostInactive)
            {
                //hides all and inactive filter button
                IsProjectAllButtonVisible = IsProjectInactiveButtonVisible = false;
            }

            // Only sets All; the other two flags are left as they are, which is false on a fresh
            // instance.
            IsAllButtonClicked = true;

            RefreshProjectsData();
        }

        /// <summary>
        /// pick project command
        /// </summary>
        /// <param name="isOk"></param>
        public void PickProjectClick(bool isOk)
        {
            if (isOk)
            {
                // With a null selection an OK keeps whatever number and name were picked before,
                // while the event is still raised with true.
                if (SelectedProjectsPickerData != null)
                {
                    ProjectNumberPicked = SelectedProjectsPickerData.ProjectNumber;
                    ProjectNamePicked = SelectedProjectsPickerData.ProjectName;
                }
            }
            else 
            {
                // Cancel clears both picked values so the handler of the event sees empty strings.
                ProjectNumberPicked = ProjectNamePicked = string.Empty;
            }

            // Raised for both OK and cancel, after the picked fields are set, so subscribers can
            // read them in the handler.
            if (EventPickProjectForm != null)
            {
                EventPickProjectForm(isOk);
            }
        }

        public void SearchClick()
        {
            SerachProjectsData();
        }

        public void SerachProjectsData()
        {

        }

        /// <summary>
        /// Each of these three handlers sets one filter flag true, clears the other two, and
        /// reloads from the database; the current search text is not reapplied to the new data.
        /// </summary>
        public void ProjectsAllClick()
        {
            IsAllButtonClicked = true;
            IsActiveButtonClicked = IsInactiveButtonClicked = false;
            RefreshProjectsData();
        }

        public void ProjectsActiveClick()
        {
            IsActiveButtonClicked = true;
            IsAllButtonClicked = IsInactiveButtonClicked = false;

            RefreshProjectsData();
        }

        public void ProjectsInactiveClick()
        {
            IsInactiveButtonClicked = true;
            IsAllButtonClicked = IsActiveButtonClicked = false;

            RefreshProjectsData();
        }

        /// <summary>
        /// refresh and reload projects picker data after filter
        /// </summary>
        public async void RefreshProjectsData()
        {
            try
            {
                // Clearing the bound collection before the await makes the view show an empty list
                // while the query runs.
                ProjectsPickerData.Clear();

                ProjectsPickerDataCopy.Clear();

                var pickerData = await _commonAccessDB.GetProjectsPickerData(IsAllButtonClicked, IsActiveButtonClicked, IsInactiveButtonClicked);

                // Replaces the collection instance instead of adding to the old one, so the setter
                // raises a change notification and the view rebinds to the new list.
                ProjectsPickerData = new ObservableCollection<ProjectsPickerEntity>(pickerData);

                if (ProjectsPickerData != null && ProjectsPickerData.Count > 0)
                {
                    foreach (ProjectsPickerEntity projects in ProjectsPickerData)
                    {
                        // Joins two fields with a space, for example "North" and "Branch" give
                        // "North Branch"; search matches against this combined text.
                        projects.CustomerDetail = projects.CustomerName + " " + projects.CustomerDescription;
                        // Status is stored as a byte and compared against each ProjectStatus value
                        // cast to byte; the display name comes from the enum's description
                        // attribute.
                        switch (projects.Status)
                        { 
                            case (byte)ProjectStatus.New:
                                projects.StatusName = EnumHelper.GetDescriptionAttribute(ProjectStatus.New, true);
                                break;
                            case (byte)ProjectStatus.Active:
                                projects.StatusName = EnumHelper.GetDescriptionAttribute(ProjectStatus.Active, true);
                                break;
                            case (byte)ProjectStatus.Work:
                                projects.StatusName = EnumHelper.GetDescriptionAttribute(ProjectStatus.Work, true);
                                break;
                            case (byte)ProjectStatus.Deviation:
                                projects.StatusName = EnumHelper.GetDescriptionAttribute(ProjectStatus.Deviation, true);
                                break;
                            case (byte)ProjectStatus.Registration:
                                projects.StatusName = EnumHelper.GetDescriptionAttribute(ProjectStatus.Registration, true);
                                break;
                            case (byte)ProjectStatus.Settlement:
                                projects.StatusName = EnumHelper.GetDescriptionAttribute(ProjectStatus.Settlement, true);
                                break;
                            case (byte)ProjectStatus.NotActive:
                                projects.StatusName = EnumHelper.GetDescriptionAttribute(ProjectStatus.NotActive, true);
                                break;
                            case (byte)ProjectStatus.Invoicing:
                                projects.StatusName = EnumHelper.GetDescriptionAttribute(ProjectStatus.Invoicing, true);
                                break;
                            case (byte)ProjectStatus.Invoiced:
                                projects.StatusName = EnumHelper.GetDescriptionAttribute(ProjectStatus.Invoiced, true);
                                break;
                            case (byte)ProjectStatus.Supervision:
                                projects.StatusName = EnumHelper.GetDescriptionAttribute(ProjectStatus.Supervision, true);
                                break;
                            // Any byte with no matching case, including values added to the enum
                            // later but not listed here, shows as UNKNOWN.
                            default:
                                projects.StatusName = "UNKNOWN";
                                break;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // On a failed load both lists are emptied before the error dialog, so stale rows
                // are not left on screen.
                ProjectsPickerData.Clear();
                ProjectsPickerDataCopy.Clear();

                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Runs on success and failure alike, so the copy always matches what was just
                // loaded, or is empty after an error; it holds the same entity objects in a new
                // collection.
                ProjectsPickerDataCopy = new ObservableCollection<ProjectsPickerEntity>(ProjectsPickerData);
            }
        }

        public void IsOkButtonEnabled()
        {
            // True whenever the shown list has at least one row, e.g. a search that matches
            // nothing sets Count to 0 only after the next selection change, since this runs only
            // from the selection setter.
            IsOkEnable = ProjectsPickerData.Count > 0;
        }
        public void ProjectsSearchClick()
        {
            // Calls the search with no argument, so the text in ProjectsSearchText is what gets
            // used.
            SearchProjectsData();
        }

        /// <summary>
        /// search projects data
        /// </summary>
        /// <param name="searchText"></param>
        public void SearchProjectsData(string searchText = "")
        {
            try
            {
                bool IsFound = false;

                // An explicit searchText argument wins over the bound ProjectsSearchText; when
                // both are empty the full loaded set is restored from the copy.
                if (!String.IsNullOrEmpty(ProjectsSearchText) || !String.IsNullOrEmpty(searchText))
                {
                    var data = "";
                    if (!String.IsNullOrEmpty(searchText))
                    {
                        data = searchText;
                    }
                    else
                    {
                        data = ProjectsSearchText;
                    }

                    ObservableCollection<ProjectsPickerEntity> projectsData = new ObservableCollection<ProjectsPickerEntity>();
                    ObservableCollection<ProjectsPickerEntity> childProjectsData = new ObservableCollection<ProjectsPickerEntity>();
                    // This refers to the copy itself, not a new collection, so the loop reads the
                    // unfiltered snapshot while ProjectsPickerData is cleared and refilled.
                    childProjectsData = ProjectsPickerDataCopy;

                    ProjectsPickerData.Clear();

                    foreach (ProjectsPickerEntity j in childProjectsData)
                    {
                        //if no data is serached
                        if (String.IsNullOrEmpty(data))
                        {
                            IsFound = true;
                        }
                        else
                        {
                            // Lowercasing both sides makes the match case-insensitive; e.g. search
                            // "p-10" against project number "P-1020" gives
                            // "p-1020".Contains("p-10"), which is true, so the row is kept.
                            data = data.ToLower();
                            // A row matches when the text appears anywhere in its number, name,
                            // combined customer detail or status name; these fields are all
                            // dereferenced, so a null in any of them throws and lands in the catch
                            // below.
                            if (j.ProjectNumber.ToLower().Contains(data)
                                || j.ProjectName.ToLower().Contains(data)
                                || j.CustomerDetail.ToLower().Contains(data)
                                || j.StatusName.ToLower().Contains(data))
                            {
                                IsFound = true;
                            }
                            else
                            {
                                IsFound = false;
                            }
                        }

                        if (IsFound)
                        {
                            // Adds into the existing bound collection, so the view updates through
                            // collection change events rather than a property change.
                            ProjectsPickerData.Add(j);
                        }
                    }
                }
                else
                {
                    // A new collection built from the copy, so later clears of the shown list
                    // leave the copy untouched.
                    ProjectsPickerData = new ObservableCollection<ProjectsPickerEntity>(ProjectsPickerDataCopy);
                }
            }
            catch (Exception ex)
            {
                // A failure partway through the loop leaves only the rows added so far in the
                // shown list.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
