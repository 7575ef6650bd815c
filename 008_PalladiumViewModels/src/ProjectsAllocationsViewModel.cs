/*
 * Lets a user assign the lines of one document to projects and stages, then save, delete or reopen
 * that assignment. The constructor stores the document number and type, creates the repository,
 * wires the commands and starts an async load that fills ProjectAllocationList and decides whether
 * the document is already allocated. There are two modes: by lines, where each row carries its own
 * project and a stage from StageListGridCol, and whole document, where ProjectNumber and
 * SelectedStage are copied onto every row when recording. The view is driven through three events:
 * opening the project picker, closing the form and focusing a grid cell.
 */
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Common.Helpers;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using NorreLio.Palladium.Common.Settings;
using System.Windows;

namespace Palladium.ViewModels
{
    public class ProjectsAllocationsViewModel : BaseViewModel
    {
        #region Privates

        /// <summary>
        /// Filled from the repository at the start of LoadProjectAllocations, before the allocation
        /// lines are fetched.
        /// </summary>
        public bool IsProjAllowPostInactive;
        private string _documentNumber;
        /// <summary>
        /// Cast to byte for every repository call, together with _documentNumber, to identify the
        /// document.
        /// </summary>
        private ProjectAllocationType _documentType;
        private ProjectAllocationDB _projectAllocationDB;
        private ObservableCollection<ProjectAllocationEntity> _projectAllocationList;
        private ProjectAllocationEntity _selectedProjectAllocation;
        private ObservableCollection<string> _stageList;
        private ObservableCollection<string> _stageListGridCol;
        private string _selectedStage;
        private bool _isAllocated;
        private bool _isAllowedEdit;
        private bool _isStageTextEdit;
        private bool _isByLines;
        private string _projectNumber;
        private string _projectName;
        #endregion

        #region Properties

        public RelayCommand AdjustCommand { get; set; }

        public RelayCommand<bool> OpenProjectsPickerCommand { get; set; }

        public RelayCommand RemoveCommand { get; set; }

        public RelayCommand RecordCommand { get; set; }

        public RelayCommand PickStageCommand { get; set; }

        /// <summary>
        /// Raised by OpenProjectsPicker; isFromGrid tells the view whether the pick is for a grid
        /// row or for the header project.
        /// </summary>
        public delegate void DlgtOpenProjectsPickerForm(bool isFromGrid);

        public event DlgtOpenProjectsPickerForm EventOpenProjectsPickerForm;

        public delegate void DlgtCloseForm();

        public event DlgtCloseForm EventCloseForm;

        /// <summary>
        /// Raised by FocusedGridCell with a row index and a field description so the view can move
        /// focus in the grid.
        /// </summary>
        public delegate void DlgtFocusedGridCell(int row, string fieldName);

        public event DlgtFocusedGridCell EventFocussedGridCell;

        public ObservableCollection<ProjectAllocationEntity> ProjectAllocationList
        {
            get
            {
                return _projectAllocationList;
            }
            set
            {
                _projectAllocationList = value;
                RaisePropertyChanged(() => ProjectAllocationList);
            }
        }

        public ProjectAllocationEntity SelectedProjectAllocation
        {
            get
            {
                return _selectedProjectAllocation;
            }

            set
            {
                _selectedProjectAllocation = value;
                RaisePropertyChanged(() => SelectedProjectAllocation);
            }
        }

        public bool IsAllocated
        {
            get
            {
                return _isAllocated;
            }
            set
            {
                _isAllocated = value;
                RaisePropertyChanged(() => IsAllocated);
            }
        }

        public bool IsAllowedEdit {
            get {
                return _isAllowedEdit;
            }
            set {
                _isAllowedEdit = value;
                RaisePropertyChanged(() => IsAllowedEdit);
            }
        }

        public bool IsStageTextEdit
        {
            get
            {
                return _isStageTextEdit;
            }
            set
            {
                _isStageTextEdit = value;
                RaisePropertyChanged(() => IsStageTextEdit);
            }
        }

        public bool IsByLines
        {
            get
            {
                return _isByLines;
            }
            set
            {
                _isByLines = value;
                RaisePropertyChanged(() => IsByLines);
            }
        }

        public string ProjectNumber
        {
            get
            {
                return _projectNumber;
            }
            set
            {
                _projectNumber = value;
                RaisePropertyChanged(() => ProjectNumber);
            }
        }

        public string ProjectName
        {
            get
            {
                return _projectName;
            }
            set
            {
                _projectName = value;
                RaisePropertyChanged(() => ProjectName);
            }
        }
        public ObservableCollection<string> StageList
        {
            get
            {
                return _stageList;
            }
            set
            {
                _stageList = value;
                RaisePropertyChanged(() => StageList);
            }
        }

        public ObservableCollection<string> StageListGridCol
        {
            get
            {
                return _stageListGridCol;
            }
            set
            {
                _stageListGridCol = value;
                RaisePropertyChanged(() => StageListGridCol);
            }
        }

        public string SelectedStage
        {
            get
            {
                return _selectedStage;
            }
            set
            {
                _selectedStage = value;
                RaisePropertyChanged(() => SelectedStage);
            }
        }
        #endregion

        /// <summary>
        /// LoadProjectAllocations is async void, so the constructor returns before the data arrives
        /// and ProjectAllocationList stays null until the first await completes.
        /// </summary>
        public ProjectsAllocationsViewModel(string documentNumber, ProjectAllocationType allocationType)
        {
            //Initialize members
            _documentNumber = documentNumber;
            _documentType = allocationType;
            _projectAllocationDB = new ProjectAllocationDB();

            //Commands
            AdjustCommand = new RelayCommand(Adjust);
            OpenProjectsPickerCommand = new RelayCommand<bool>(OpenProjectsPicker);
            RemoveCommand = new RelayCommand(RemoveData);
            RecordCommand = new RelayCommand(RecordData);

            LoadProjectAllocations();
        }

        /// <summary>
        /// The picker event runs synchronously, so the project chosen in the view is already in
        /// SelectedProjectAllocation or ProjectNumber when the stage lookup below runs. Lookup
        /// errors are shown in a dialog and the form stays open.
        /// </summary>
        public async void OpenProjectsPicker(bool isFromGrid = false)
        {
            if (EventOpenProjectsPickerForm != null)
            {
                EventOpenProjectsPickerForm(isFromGrid);
                RaisePropertyChanged(() => SelectedProjectAllocation.ProjNumber);
            }
            try
            {
                if (IsByLines)
                {
                    // By-lines mode loads the stages of the selected row's project into the grid
                    // column list; a row without a project is skipped.
                    if (SelectedProjectAllocation != null && SelectedProjectAllocation.ProjNumber != null)
                    {
                        var stageList = await GetStageList(SelectedProjectAllocation.ProjNumber);
                        StageListGridCol = new ObservableCollection<string>(stageList);
                        // When the project has no stages, for example the repository returns an
                        // empty list, IsStageTextEdit becomes true so the stage can be typed
                        // instead of picked.
                        if (StageListGridCol != null && StageListGridCol.Count > 0)
                        {
                            IsStageTextEdit = false;
                        }
                        else
                        {
                            IsStageTextEdit = true;
                        }
                    }
                }
                else
                {
                    // Whole-document mode loads stages for the header project only when one has
                    // been entered.
                    if (!string.IsNullOrEmpty(ProjectNumber))
                    {
                        var stageList = await GetStageList(ProjectNumber);
                        StageList = new ObservableCollection<string>(stageList);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Only raises the event; closing is left to whatever view has subscribed.
        /// </summary>
        public void CloseForm()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }
        
        /// <summary>
        /// Any failure here, including an empty result, shows the error and closes the form,
        /// because the view cannot work without lines.
        /// </summary>
        private async void LoadProjectAllocations()
        {
            try
            {
                IsProjAllowPostInactive = await _projectAllocationDB.GetProjAllowPostInactive();
                var result = await _projectAllocationDB.GetAllProjectAllocations((byte)_documentType, _documentNumber);
                ProjectAllocationList = new ObservableCollection<ProjectAllocationEntity>(result);

                // An empty result is turned into NoDataFoundException so that it goes through the
                // same dialog-and-close path as a repository error.
                if (ProjectAllocationList.Count() == 0)
                    throw new Common.Helpers.NoDataFoundException(Common.Shared.ExceptionMessage.AllocationDocumentNotFound);
                //Format account#
                foreach (var item in ProjectAllocationList.Where(p => p.Department != null))
                {
                    // Only lines with a Department value have PartNumber reformatted for display;
                    // the others keep the stored value.
                    item.PartNumber = mSysFunctions.GetAccountNumberForDisplay(item.PartNumber, item.Department.Value);
                }
                //Check if already allocated
                IsAllocated = IsByLines = ProjectAllocationList.Any(p => p.ProjNumber != null);
                IsAllowedEdit = !IsAllocated;

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                CloseForm();
            }
        }


        /// <summary>
        /// Deletes all allocations stored for this document and closes on success; on failure the
        /// dialog is shown and the form stays open.
        /// </summary>
        private async void RemoveData()
        {
            try
            {
                await _projectAllocationDB.DeleteProjectAllocation((byte)_documentType, _documentNumber);
                CloseForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// Wraps the repository result in a new collection; callers copy it again into StageList or
        /// StageListGridCol.
        /// </summary>
        public async Task<IEnumerable<string>> GetStageList(string projNumber)
        {
            ObservableCollection<string> _StageList = new ObservableCollection<string>(await _projectAllocationDB.GetProjectAllocationStage(projNumber));
            return _StageList;
        }

        /// <summary>
        /// Validates according to the mode, fills the rows in whole-document mode, saves the rows
        /// that have a project and closes. A validation exception is shown in the dialog and
        /// nothing is saved.
        /// </summary>
        private async void RecordData()
        {
            try
            {
                // Asks the view to focus the Number field of row Count + 1; with 3 lines that is
                // row 4.
                FocusedGridCell(ProjectAllocationList.Count + 1, EnumHelper.GetDescriptionAttribute(AllocationFieldName.Number));
                //Check if lines are being allocated per spec
                if (!IsByLines && string.IsNullOrEmpty(ProjectNumber))
                    throw new InvalidUserOperationException(Common.Shared.ExceptionMessage.SelectProjectForAllocation);

                // In by-lines mode at least one row must have a project number, otherwise there
                // would be nothing to record.
                if (IsByLines)
                {
                    if(!ProjectAllocationList.Any(p => !string.IsNullOrEmpty(p.ProjNumber)))
                        throw new InvalidUserOperationException(Common.Shared.ExceptionMessage.AllocateLineToProject);
                }
              
                if (!IsByLines)
                {
                    // Whole-document mode overwrites every row's project and stage with the header
                    // values, replacing any per-row values.
                    foreach (var item in ProjectAllocationList)
                    {
                        item.ProjNumber = ProjectNumber;
                        try
                        {
                            item.Stage = SelectedStage;
                        }
                        catch (Exception ex)
                        {
                            item.Stage = String.Empty;
                        }
                    }
                }
                    // Only rows with a non-empty project number are sent. If 5 lines exist and 2
                    // were assigned in by-lines mode, just those 2 are recorded for the document.
                    await _projectAllocationDB.RecordProjectAllocation(ProjectAllocationList.Where(p => !string.IsNullOrEmpty(p.ProjNumber)).ToList(), (byte)_documentType, _documentNumber);

                CloseForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Reopens an allocated document for editing in by-lines mode and reloads the stage choices
        /// for the grid; a failure shows the error and closes the form.
        /// </summary>
        private async void Adjust()
        {
            try
            {
                IsAllocated = false;
                IsAllowedEdit = true;
                IsByLines = true;
                if (IsByLines)
                {
                    if (ProjectAllocationList != null && ProjectAllocationList.Count > 0)
                    {
                        // The stage list comes from the first line's project and is used for the
                        // whole grid column, so rows with other projects are offered that same
                        // list.
                        var stageList = await GetStageList(ProjectAllocationList[0].ProjNumber);
                        StageListGridCol = new ObservableCollection<string>(stageList);
                        // The same rule as in OpenProjectsPicker applies: no stages means the
                        // stage is typed as free text.
                        if (StageListGridCol != null && StageListGridCol.Count > 0)
                        {
                            IsStageTextEdit = false;
                        }
                        else
                        {
                            IsStageTextEdit = true;
                        }

                    }
                }
                else
                {
                    if (ProjectNumber != null)
                    {
                        var stageList = await GetStageList(ProjectNumber);
                        StageList = new ObservableCollection<string>(stageList);

                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                CloseForm();
            }
        }
        /// <summary>
        /// Does nothing when no view has subscribed, so RecordData can call it without checking.
        /// </summary>
        public void FocusedGridCell(int row, string fieldName)
        {
            if (EventFocussedGridCell != null)
            {
                EventFocussedGridCell(row, fieldName);
            }
        }
    }
}
