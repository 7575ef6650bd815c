/*
 * Lists salespeople or, with the constructor flag set, workshop technicians. The window builds its
 * own view model from the flag and picks matching icons. It answers the view model's events by
 * opening modal dialogs that share this same view model: SalesPersonAdd for add/edit, and
 * CustInvIncludeExclude after the view model rebinds its data. OnClosing detaches the add/edit
 * handler before the base close runs.
 */
using Palladium.Common.Helpers;
using Palladium.ViewModels.AccountsReceivable;
using System.ComponentModel;
using System.Windows;
using System.Windows.Media.Imaging;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for SalesPersons.xaml
    /// </summary>
    public partial class SalesPersons : ViewBase
    {
        private SalesPersonsViewModel _salesPersonsViewModel;
        private SalesPersonAdd _salesPersonAdd;
        private bool _isSalesPersonEdit;
        public SalesPersons(bool IsWorkshopTecnician)
        {
            InitializeComponent();
            _salesPersonsViewModel = new SalesPersonsViewModel(IsWorkshopTecnician,false);
            DataContext = _salesPersonsViewModel;
            SetIcon(IsWorkshopTecnician);
            _salesPersonsViewModel.EventOpenAddEditSalesPersonForm += _salesPersonsViewModel_EventOpenAddEditSalesPersonForm;
            _salesPersonsViewModel.EventOpenCustInvIncludeExclude += _salesPersonsViewModel_EventOpenCustInvIncludeExclude;
        }

        private void SetIcon(bool IsWorkshopTecnician)
        {
            string iconSource = (IsWorkshopTecnician) ? "Workshop" : "AccountsReceivable";
            var uri = new System.Uri("pack://application:,,,/Palladium.Assets;component/"+ iconSource + "/User_Agent_Male.png", System.UriKind.RelativeOrAbsolute);
            var uriRestricted = new System.Uri("pack://application:,,,/Palladium.Assets;component/" + iconSource + "/User_Agent_Male_Restricted.png", System.UriKind.RelativeOrAbsolute);
            this.Icon = BitmapFrame.Create(uri);
            salesPersonTechnicianFilter.Glyph = BitmapFrame.Create(uriRestricted);
        }

        private void _salesPersonsViewModel_EventOpenCustInvIncludeExclude(SalesPersonsViewModel salesPersonsViewModel)
        {
            // BindData runs before the dialog is built, so the dialog opens over freshly bound
            // data from the view model passed with the event.
            salesPersonsViewModel.BindData();
            CustInvIncludeExclude frmCustInvIncExc = new CustInvIncludeExclude(salesPersonsViewModel);
            frmCustInvIncExc.ShowDialog();
        }

        private void _salesPersonsViewModel_EventOpenAddEditSalesPersonForm()
        {
            // A new dialog is created for each request, and it reuses this window's view model
            // rather than a copy.
            _salesPersonAdd = new SalesPersonAdd(_salesPersonsViewModel);
            _salesPersonAdd.ShowDialog();
        }
                
        protected override void OnClosing(CancelEventArgs e)
        {
            _salesPersonsViewModel.EventOpenAddEditSalesPersonForm -= _salesPersonsViewModel_EventOpenAddEditSalesPersonForm;
            base.OnClosing(e);
        }

        private void btnHomeClick_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }        
    }
}
