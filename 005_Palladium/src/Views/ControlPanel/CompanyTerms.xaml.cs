/*
 * Shows the company terms window bound to a new TermViewModel. It opens a modal CompanyTermAdd
 * dialog on that same view model each time the view model asks for the add or edit form.
 */
using Palladium.Common;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CompanyTerms.xaml
    /// </summary>
    public partial class CompanyTerms : ViewBase
    {
        public TermViewModel termViewModel;

        public CompanyTerms()
        {
            InitializeComponent();
            termViewModel = new TermViewModel();
            DataContext = termViewModel;
            termViewModel.eventOpenAddForm += TermViewModel_eventOpenAddForm;
        }

        /// <summary>
        /// isEdit is passed through so the dialog knows whether it adds or edits a term.
        /// </summary>
        private void TermViewModel_eventOpenAddForm(bool isEdit)
        {
            var objCompanyTermAdd = new CompanyTermAdd(termViewModel, isEdit) { Owner = this };
            objCompanyTermAdd.ShowDialog();
        }
    }
}
