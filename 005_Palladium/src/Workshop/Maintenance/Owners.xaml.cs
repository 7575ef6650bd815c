using DevExpress.Xpf.Bars;
using Palladium.Common.Enums;
using Palladium.ViewModels;
using Palladium.ViewModels.ViewModels.Workshop.Maintenance;

namespace Palladium.Workshop.Maintenance
{
    /// <summary>
    /// Interaction logic for Owners.xaml
    /// </summary>
    public partial class Owners : Views.ViewBase
    {
        OwnersViewModel _ownersViewModel = null;
        public Owners()
        {
            InitializeComponent();
            // One view model per list screen, passed on to each add/edit form it opens.
            _ownersViewModel = new OwnersViewModel();
            _ownersViewModel.EventOpenAddEditOwnerForm += _ownersViewModel_EventOpenAddEditOwnerForm;
            this.DataContext = _ownersViewModel;
        }

        private void _ownersViewModel_EventOpenAddEditOwnerForm()
        {
            // A new form subscribes to the same view model every time and unsubscribes when it
            // closes.
            var ownerAddEdit = new OwnerAddEdit(_ownersViewModel);
            ownerAddEdit.ShowDialog();
        }

        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            Common.Helpers.CommonFunctions.SetToHome(this);
        }
    }
}
