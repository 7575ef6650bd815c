/*
 * Window listing tender types that opens a modal add or edit dialog when its view model asks for
 * one. It passes that view model and the edit flag on to the dialog. The handler is detached in
 * OnClosing.
 */
using System.ComponentModel;
using Palladium.ViewModels.ControlPanel;
using Palladium.Entities;


namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for TenderTypes.xaml
    /// </summary>
    public partial class TenderTypes : ViewBase
    {
        TenderTypesViewModel _tenderTypesViewModel;

        public TenderTypes()
        {
            InitializeComponent();
            _tenderTypesViewModel = new TenderTypesViewModel();                                    
            _tenderTypesViewModel.eventOpenAddForm += new TenderTypesViewModel.dlgtOpenAddForm(TenderTypesViewModel_eventOpenAddForm);
            this.DataContext = _tenderTypesViewModel;
        }

        private void TenderTypesViewModel_eventOpenAddForm(bool isEdit)
        {
            TenderTypeManage tenderTypeManage = new TenderTypeManage(_tenderTypesViewModel,isEdit);
            // Setting Owner keeps the dialog in front of this window and ties the dialog's
            // lifetime to it.
            tenderTypeManage.Owner = this;
            tenderTypeManage.ShowDialog();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching on close stops the view model from opening dialogs for a window that is
            // already gone.
            _tenderTypesViewModel.eventOpenAddForm -= new TenderTypesViewModel.dlgtOpenAddForm(TenderTypesViewModel_eventOpenAddForm);
            base.OnClosing(e);
        }
    }
}
