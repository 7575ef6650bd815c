/*
 * Add/edit window for a company location, bound to a SetupViewModel. The constructor subscribes to
 * the view model's close event and picks the save or edit location command for the operation
 * button. The view model later raises that event to close the window, and OnClosing removes the
 * subscription again.
 */
using Palladium.ViewModels.ControlPanel;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;


namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CompanyLocation.xaml
    /// </summary>
    public partial class CompanyLocation : ViewBase
    {
        private SetupViewModel _setupViewModel;

        /// <summary>
        /// Only loads the XAML; no view model or close handler is attached.
        /// </summary>
        public CompanyLocation()
        {
            InitializeComponent();
        }

        public CompanyLocation(SetupViewModel setupViewModel, bool isEdit)
        {
            InitializeComponent();
           
            _setupViewModel = setupViewModel;
            this.DataContext = _setupViewModel;

            this._setupViewModel.eventCloseAddForm += 
                new SetupViewModel.dlgtCloseAddForm(this.setupViewModel_eventCloseAddCodeExtForm);

            // Editing wires the edit command only when a company location is selected; a null
            // selection leaves the button's XAML-defined command in place.
            if (isEdit)
            {
                if (_setupViewModel.SelectedCompanyLoc != null)
                {
                    btnOperation.Command = _setupViewModel.EditLocationCommand;
                }
            }
            else
            {
                btnOperation.Command = _setupViewModel.SaveLocationCommand;
            }
        }

        #region EVENTS
        private void setupViewModel_eventCloseAddCodeExtForm()
        {
            Close();
        }

        /// <summary>
        /// Removes the close subscription so the view model stops referencing this window.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            this._setupViewModel.eventCloseAddForm -= 
                new SetupViewModel.dlgtCloseAddForm(this.setupViewModel_eventCloseAddCodeExtForm);
            base.OnClosing(e);
        }

        #endregion
    }
}
