/*
 * Add form for building locations, bound to the BuildingLocationViewModel passed in and closed
 * when that view model raises its close-add-form event.
 */
using Palladium.ViewModels.FixedAssets;


namespace Palladium.Views.FixedAssets
{
    public partial class BuildingLocationAdd : ViewBase
    {
        /// <summary>
        /// Parameterless constructor only loads the XAML; it sets no data context and subscribes to
        /// nothing.
        /// </summary>
        public BuildingLocationAdd()
        {
            InitializeComponent();
        }
        public BuildingLocationAdd(BuildingLocationViewModel buildingLocationViewModel, bool isEditForm)
        {
            InitializeComponent();
            DataContext = buildingLocationViewModel;
            buildingLocationViewModel.eventCloseAddForm += BuildingLocationViewModel_eventCloseAddForm;
            Loaded += WindowLoaded;

        }

        private void BuildingLocationViewModel_eventCloseAddForm()
        {
            Close();
        }
    }
}
