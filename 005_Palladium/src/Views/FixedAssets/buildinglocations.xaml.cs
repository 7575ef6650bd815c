/*
 * Hosts the building locations window with its own BuildingLocationViewModel as data context. Each
 * open-add-form request creates a new BuildingLocationAdd over that same view model, passes the
 * edit flag through, and shows it modally with this window as owner.
 */
using Palladium.ViewModels.FixedAssets;


namespace Palladium.Views.FixedAssets
{
    public partial class BuildingLocations : ViewBase
    {
        BuildingLocationViewModel _buildinglocationViewModel;
        public BuildingLocations()
        {
            InitializeComponent();
            _buildinglocationViewModel = new BuildingLocationViewModel();
            DataContext = _buildinglocationViewModel;
            _buildinglocationViewModel.eventOpenAddForm += BuildingLocationViewModel_eventOpenAddForm;
        }

        private void BuildingLocationViewModel_eventOpenAddForm(bool isEditForm)
        {
            new BuildingLocationAdd(_buildinglocationViewModel, isEditForm) { Owner = this }.ShowDialog();
        }
    }
}
