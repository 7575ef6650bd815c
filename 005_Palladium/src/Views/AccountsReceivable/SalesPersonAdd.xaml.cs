/*
 * Adds or edits a salesperson or workshop technician, using the view model shared with the
 * SalesPersons list window. The window answers that view model's events in three ways: it opens a
 * modal province form, opens a non-modal map window fed with the current address fields, or closes
 * itself. All three handlers are removed in OnClosing. The targets grid adds a new row whenever a
 * previously empty Value_To is filled in.
 */
using DevExpress.Xpf.Grid;
using System.ComponentModel;
using System.Windows;
using System.Windows.Media.Imaging;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for SalesPersonAdd.xaml
    /// </summary>
    public partial class SalesPersonAdd : ViewBase
    {
        private Palladium.ViewModels.AccountsReceivable.SalesPersonsViewModel _salesPersonsViewModel;
        private bool _isSalesPersonEdit;
        public SalesPersonAdd(Palladium.ViewModels.AccountsReceivable.SalesPersonsViewModel salesPersonsViewModel)
        {
            InitializeComponent();
            _salesPersonsViewModel = salesPersonsViewModel;
            this.DataContext = salesPersonsViewModel;
            SetIcon(salesPersonsViewModel.IsWorkshopTechnician);
            _salesPersonsViewModel.EventOpenProvinceForm += _salesPersonsViewModel_EventOpenProvinceForm;
            _salesPersonsViewModel.EventCloseAddEditSalesPersonForm += _salesPersonsViewModel_EventCloseAddEditSalesPersonForm;
            _salesPersonsViewModel.EventOpenGoogleMapForm += _salesPersonsViewModel_EventOpenGoogleMapForm;
        }

        private void SetIcon(bool IsWorkshopTecnician)
        {
            // The flag picks both the asset folder and the file name, so technicians get the
            // Workshop icon and salespeople the AccountsReceivable one.
            string iconSource = (IsWorkshopTecnician) ? "Workshop/User_Agent_Male.png" : "AccountsReceivable/User_Agent_Male1.png";
            var uri = new System.Uri("pack://application:,,,/Palladium.Assets;component/"+ iconSource, System.UriKind.RelativeOrAbsolute);
            this.Icon = BitmapFrame.Create(uri);
        }

        private void _salesPersonsViewModel_EventOpenGoogleMapForm()
        {
            // Show rather than ShowDialog leaves the map open alongside this form instead of
            // blocking it.
            GoogleMaps googleMaps = new GoogleMaps();
            googleMaps.SetLocation(_salesPersonsViewModel.Street1, _salesPersonsViewModel.Street2, _salesPersonsViewModel.City, _salesPersonsViewModel.Province, _salesPersonsViewModel.SelectedCountry);
            googleMaps.Show();
        }

        private void _salesPersonsViewModel_EventCloseAddEditSalesPersonForm()
        {
            this.Close();
        }

        private void _salesPersonsViewModel_EventOpenProvinceForm()
        {
            Province frmProvince = new Province();
            frmProvince.ShowDialog();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _salesPersonsViewModel.EventOpenProvinceForm -= _salesPersonsViewModel_EventOpenProvinceForm;
            _salesPersonsViewModel.EventCloseAddEditSalesPersonForm -= _salesPersonsViewModel_EventCloseAddEditSalesPersonForm;
            _salesPersonsViewModel.EventOpenGoogleMapForm -= _salesPersonsViewModel_EventOpenGoogleMapForm;
            base.OnClosing(e);
        }

        private void tblTargets_CellValueChanged(object sender, CellValueChangedEventArgs e)
        {
            // Convert.ToInt32 turns a null old value into 0, so a cell that was empty or 0 counts
            // as newly filled. For example, going from null to 5000 calls AddNewRow(5000), while
            // changing 1000 to 5000 adds nothing.
            if (e.Column.Name.Equals("Value_To"))
            {
                if (System.Convert.ToInt32(e.OldValue) == 0)
                {
                    _salesPersonsViewModel.AddNewRow(System.Convert.ToDecimal(e.Cell.Value));
                }
            }
        }
    }
}
