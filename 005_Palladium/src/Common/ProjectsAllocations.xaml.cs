/*
 * Window for editing project allocations, driven by a caller-supplied view model through three
 * events: open a project picker, close, and move grid focus to a cell. A picked project goes into
 * the selected grid row or into the view model's own project number and name, depending on where
 * the picker was opened from. Before the Stage column is edited, the stage list is fetched for
 * that row's project number. All three handlers are detached when the window closes.
 */
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using DevExpress.Xpf.Grid;
using Palladium.ViewModels;
using Palladium.Views;

namespace Palladium.Common
{
    /// <summary>
    /// Interaction logic for ProjectsAllocations.xaml
    /// </summary>
    public partial class ProjectsAllocations : Views.ViewBase
    {
        ProjectsAllocationsViewModel _projectAllocationViewModel
        {
            get;
            set;
        }
        public ProjectsAllocations(ProjectsAllocationsViewModel projectAllocationViewModel)
        {
            InitializeComponent();
            _projectAllocationViewModel = projectAllocationViewModel;
            _projectAllocationViewModel.EventOpenProjectsPickerForm += new ProjectsAllocationsViewModel.DlgtOpenProjectsPickerForm(ProjectAllocationViewModel_EventOpenProjectsPickerForm);
            _projectAllocationViewModel.EventCloseForm += new ProjectsAllocationsViewModel.DlgtCloseForm(ProjectAllocationViewModel_EventCloseForm);
            _projectAllocationViewModel.EventFocussedGridCell += new ProjectsAllocationsViewModel.DlgtFocusedGridCell(ProjectAllocationViewModel_EventFocussedGridCell);
            DataContext = _projectAllocationViewModel;
        }

        private void ProjectAllocationViewModel_EventOpenProjectsPickerForm(bool isFromGrid)
        {
            ProjectsPickerViewModel projectsPickerViewModel = new ProjectsPickerViewModel();
            if (!isFromGrid)
            {
                // The inactive-posting setting is passed to the picker only for the non-grid pick;
                // from the grid it is left unset.
                projectsPickerViewModel.ProjectAllowPostInactive = _projectAllocationViewModel.IsProjAllowPostInactive;
            }
            ProjectsPicker projectsPicker = new ProjectsPicker(projectsPickerViewModel);
            if (projectsPicker.ShowDialog() == true)
            {
                if (isFromGrid)
                {
                    _projectAllocationViewModel.SelectedProjectAllocation.ProjNumber = projectsPickerViewModel.ProjectNumberPicked;
					// The stage is cleared because stages are listed per project number, so the
					// old value belongs to the previous project.
					_projectAllocationViewModel.SelectedProjectAllocation.Stage = string.Empty;
                    grdProject.CurrentColumn = null;
                }
                else
                {
					_projectAllocationViewModel.ProjectNumber = projectsPickerViewModel.ProjectNumberPicked;
					_projectAllocationViewModel.ProjectName = projectsPickerViewModel.ProjectNamePicked;
                }

            }
        }

        private void ProjectAllocationViewModel_EventCloseForm()
        {
            Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // Removing a newly built delegate works because delegates compare equal by target and
            // method, so these lines detach the handlers added in the constructor.
            _projectAllocationViewModel.EventOpenProjectsPickerForm -= new ProjectsAllocationsViewModel.DlgtOpenProjectsPickerForm(ProjectAllocationViewModel_EventOpenProjectsPickerForm);
            _projectAllocationViewModel.EventCloseForm -= new ProjectsAllocationsViewModel.DlgtCloseForm(ProjectAllocationViewModel_EventCloseForm);
            _projectAllocationViewModel.EventFocussedGridCell -= new ProjectsAllocationsViewModel.DlgtFocusedGridCell(ProjectAllocationViewModel_EventFocussedGridCell);
            base.OnClosing(e);
        }

        /// <summary>
        /// Runs when the grid is about to show an editor, and acts only on the Stage column.
        /// Because the handler is async void, the grid carries on at the await and the stage list
        /// is filled in after this method has returned control.
        /// </summary>
        private async void GrdProject_BeforeEdit(object sender, DevExpress.Xpf.Grid.ShowingEditorEventArgs e)
        {
            //To populate Stage list
            if (e.Column.FieldName == "Stage")
            {
				// With no project number there is no list to fetch, so only the selected stage is
				// cleared.
				if (string.IsNullOrEmpty(_projectAllocationViewModel.SelectedProjectAllocation.ProjNumber))
				{
					_projectAllocationViewModel.SelectedStage = string.Empty;
				}
				else
				{
					_projectAllocationViewModel.StageListGridCol = new System.Collections.ObjectModel.ObservableCollection<string>(await _projectAllocationViewModel.GetStageList(_projectAllocationViewModel.SelectedProjectAllocation.ProjNumber));
					// A non-empty list turns free-text entry off. An empty list turns it on, so a
					// project with zero stages ends with IsStageTextEdit set to true.
					if (_projectAllocationViewModel.StageListGridCol != null && _projectAllocationViewModel.StageListGridCol.Count > 0)
					{
						_projectAllocationViewModel.IsStageTextEdit = false;
					}
					else
					{
						_projectAllocationViewModel.IsStageTextEdit = true;
					}
				}
            }
        }

        private void ProjectAllocationViewModel_EventFocussedGridCell(int row, string fieldName)
        {
            ProjectAllocationData.Focus();
            ProjectAllocationData.ShowFocusedRectangle = true;
            ProjectAllocationData.FocusedRowHandle = row;
            // FirstOrDefault yields null when no column has that field name, which leaves no
            // column focused.
            ProjectAllocationData.FocusedColumn = grdProject.Columns.Where(c => c.FieldName == fieldName).FirstOrDefault();
        }
    }
}
