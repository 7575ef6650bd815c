/*
 * Project picking window bound to a ProjectsPickerViewModel. The window closes when the view model
 * raises its pick event, taking that event's flag as its DialogResult. The single handler is
 * detached in OnClosing.
 */
using System.ComponentModel;

namespace Palladium.Views
{
    public partial class ProjectsPicker : ViewBase
    {
        #region Fields

        private ViewModels.ProjectsPickerViewModel _projectsPickerViewModel;

        #endregion

        #region Contructor

        public ProjectsPicker(ViewModels.ProjectsPickerViewModel projectsPickerViewModel)
        {
            InitializeComponent();

            // Caps the window at the usable primary screen height.
            MaxHeight = System.Windows.SystemParameters.MaximizedPrimaryScreenHeight;

            _projectsPickerViewModel = projectsPickerViewModel;
            DataContext = _projectsPickerViewModel;
            _projectsPickerViewModel.EventPickProjectForm += _projectsPickerViewModel_EventPickProjectForm;
        }

        #endregion

        #region Methods

        #region Events

        /// <summary>
        /// Picker Project Form
        /// </summary>
        /// <param name="isOk"></param>
        private void _projectsPickerViewModel_EventPickProjectForm(bool isOk)
        {
            // Requires that this window was opened with ShowDialog. A false flag returns a
            // cancelled result to the caller.
            DialogResult = isOk;
            Close();
        }

        /// <summary>
        /// OnClosing
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(CancelEventArgs e)
        {
            // Detached so the view model, which can outlive this window, no longer calls into it.
            _projectsPickerViewModel.EventPickProjectForm -= _projectsPickerViewModel_EventPickProjectForm;

            base.OnClosing(e);
        }

        #endregion

        #endregion

    }
}
