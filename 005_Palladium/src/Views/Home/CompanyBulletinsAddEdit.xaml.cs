/*
 * Add/edit window for a company bulletin, bound to the view model it receives. The isEdit flag
 * chooses whether the OK button runs UpdateCommand or SaveCommand. The window unsubscribes and
 * closes when the view model raises eventCloseAddForm.
 */
using Palladium.ViewModels.Home;
using System.Windows;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for CompanyBulletinsAddEdit.xaml
    /// </summary>
    public partial class CompanyBulletinsAddEdit : ViewBase
    {
        private CompanyBulletinsViewModel _companyBulletinsViewModel;

        public CompanyBulletinsAddEdit(CompanyBulletinsViewModel companyBulletinsViewModel, bool isEdit)
        {
            InitializeComponent();
            _companyBulletinsViewModel = companyBulletinsViewModel;
            DataContext = _companyBulletinsViewModel;
            // This runs after InitializeComponent, so the command set here replaces any command
            // that the XAML assigned to btnOk.
            if (isEdit)
            {
                btnOk.Command = _companyBulletinsViewModel.UpdateCommand;
            }
            else
            {
                btnOk.Command = _companyBulletinsViewModel.SaveCommand;
            }

            _companyBulletinsViewModel.eventCloseAddForm += _companyBulletinsViewModel_eventCloseAddForm;
            Loaded += WindowLoaded;
        }

        private void _companyBulletinsViewModel_eventCloseAddForm()
        {
            _companyBulletinsViewModel.eventCloseAddForm -= _companyBulletinsViewModel_eventCloseAddForm;
            Close();
        }
    }
}
