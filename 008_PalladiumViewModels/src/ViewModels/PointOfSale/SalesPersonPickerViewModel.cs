/*
 * Holds the sales people a user can pick from, loaded once from the repository when the view model
 * is created, with the chosen entry kept in SelectedSalesPerson.
 */
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels.ViewModels.PointOfSale
{
    public class SalesPersonPickerViewModel : BaseViewModel
    {
        private ObservableCollection<SalesPersonEntity> _salesPersonsList;
        public ObservableCollection<SalesPersonEntity> SalesPersonsList
        {
            get
            {
                return _salesPersonsList;
            }

            set
            {
                _salesPersonsList = value;
                RaisePropertyChanged(() => SalesPersonsList);
            }
        }

        private SalesPersonEntity _selectedSalesPerson;
        public SalesPersonEntity SelectedSalesPerson
        {
            get
            {
                return _selectedSalesPerson;
            }

            set
            {
                _selectedSalesPerson = value;
                RaisePropertyChanged(() => SelectedSalesPerson);
            }
        }

        public SalesPersonPickerViewModel()
        {
            var posDashboardDB = new POSDashboardDB();
            // The list is fetched synchronously and wrapped in a new ObservableCollection. Nothing
            // here reloads it later, so changes on the server show only in a new instance.
            SalesPersonsList = new ObservableCollection<SalesPersonEntity>(posDashboardDB.GetSalesPersonList());
        }

    }
}
