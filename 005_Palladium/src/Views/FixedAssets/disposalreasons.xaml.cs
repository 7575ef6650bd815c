/*
 * Hosts the disposal reasons window with its own DisposalReasonsViewModel as data context. The
 * view model can ask for the add/edit form, which is shown modally over the same view model with
 * this window as owner, or ask for keyboard focus to move to the grid. OnClosing detaches the
 * add-form handler.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels;
using Palladium.ViewModels.FixedAssets;


namespace Palladium.Views.FixedAssets
{
    public partial class DisposalReasons : ViewBase
    {

        private DisposalReasonsViewModel _disposalReasonsViewModel;
        private DisposalReasonsAdd _disposalReasonsAdd;

        public DisposalReasons()
        {
            InitializeComponent();
            _disposalReasonsViewModel = new DisposalReasonsViewModel();
            DataContext = _disposalReasonsViewModel;
            _disposalReasonsViewModel.eventOpenAddForm += DisposalReasonsViewModel_eventOpenAddForm;
            _disposalReasonsViewModel.eventFocusGrid += _disposalReasonsViewModel_eventFocusGrid;
        }

        private void _disposalReasonsViewModel_eventFocusGrid()
        {
            // Focus goes to the grid's View object, not to the grid control itself.
            grdDisposalResons.View.Focus();
        }

        private void DisposalReasonsViewModel_eventOpenAddForm(bool isEdit)
        {
            _disposalReasonsAdd = new DisposalReasonsAdd(_disposalReasonsViewModel, isEdit);
            _disposalReasonsAdd.Owner = this;
            _disposalReasonsAdd.ShowDialog();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _disposalReasonsViewModel.eventOpenAddForm -= DisposalReasonsViewModel_eventOpenAddForm;
            base.OnClosing(e);
        }
    }
}
