/*
 * Job title maintenance window bound to its own JobTitleViewModel. Both constructors build and
 * wire it identically. The second also keeps a customer contact view model, so that on closing
 * with IsOk the contact's selected job title is set to the one chosen here, matched by ID within
 * the contact's AllJobTitles. The close event handler is detached in OnClosing.
 */
using System.Linq;
using System.ComponentModel;
using Palladium.ViewModels;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    public partial class JobTitles
    {
        JobTitleViewModel jobTitleViewModel;
        CustomerContactViewModel _customerContactViewModel;

        public JobTitles()
        {
            InitializeComponent();
            jobTitleViewModel = new JobTitleViewModel();
            this.DataContext = jobTitleViewModel;
            // The view model raises this event when it wants the window closed; the handler may
            // update the contact before closing.
            jobTitleViewModel.eventCloseAddForm += new JobTitleViewModel.dlgtCloseAddForm(JobTitleViewModel_eventCloseAddForm);

        }

        public JobTitles(CustomerContactViewModel customerContactViewModel)
        {
            InitializeComponent();
            _customerContactViewModel = customerContactViewModel;
            jobTitleViewModel = new JobTitleViewModel();
            this.DataContext = jobTitleViewModel;
            jobTitleViewModel.eventCloseAddForm += new JobTitleViewModel.dlgtCloseAddForm(JobTitleViewModel_eventCloseAddForm);

        }

        private void JobTitleViewModel_eventCloseAddForm()
        {
            // Only runs when opened from a contact and the view model reported IsOk; otherwise the
            // window just closes.
            if(jobTitleViewModel.IsOk && _customerContactViewModel != null)
            {
                if(_customerContactViewModel.AllJobTitles != null && _customerContactViewModel.AllJobTitles.Count > 0)
                {
                    // FirstOrDefault sets SelectedJobTitles to null if no entry in AllJobTitles
                    // has the chosen ID.
                    _customerContactViewModel.SelectedJobTitles = _customerContactViewModel.AllJobTitles.Where(x => x.ID == jobTitleViewModel.SelectedJobTitle.ID).FirstOrDefault();
                }
            }

            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching the handler keeps the view model from calling back into a closed window.
            jobTitleViewModel.eventCloseAddForm -= new JobTitleViewModel.dlgtCloseAddForm(JobTitleViewModel_eventCloseAddForm);
            base.OnClosing(e);
        }

    }
}
