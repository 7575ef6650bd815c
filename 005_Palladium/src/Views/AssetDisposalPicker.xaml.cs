/*
 * A WPF dialog that lets the user pick an asset disposal reason, with all of its behaviour driven
 * by events from the view model it is bound to. One event opens a modal add or edit window for
 * disposal reasons. The other sets the dialog result and closes this window. Both handlers are
 * attached in the constructor and detached in OnClosing, so the view model stops calling into this
 * window once it is closing.
 */
using DevExpress.Xpf.Core; 
using Palladium.ViewModels;
using Palladium.ViewModels.FixedAssets;
using Palladium.Views.FixedAssets;

namespace Palladium.Views
{
    public partial class AssetDisposalPicker : ViewBase
    {
        private AssetDisposalPickerViewModel _assetDisposalPickerViewModel;
        private DisposalReasonsAdd _disposalReasonsAdd;

        public AssetDisposalPicker(AssetDisposalPickerViewModel assetDisposalPickerViewModel)
        {
            InitializeComponent();
            _assetDisposalPickerViewModel = assetDisposalPickerViewModel;
            this.DataContext = _assetDisposalPickerViewModel;
            _assetDisposalPickerViewModel.DisposalReasonsViewModelObj.eventOpenAddForm += new DisposalReasonsViewModel.dlgtOpenAddForm(DisposalReasonsViewModelObj_eventOpenAddForm);
            _assetDisposalPickerViewModel.EventPickDisposalReasonForm += new AssetDisposalPickerViewModel.DlgtPickDisposalReasonForm(_assetDisposalPickerViewModel_EventPickDisposalReasonForm);
        }
        /// <summary>
        /// The add or edit window gets the same nested disposal-reasons view model, so whatever it
        /// changes is visible to this picker; Owner keeps it above this window, and ShowDialog
        /// blocks until it closes.
        /// </summary>
        private void DisposalReasonsViewModelObj_eventOpenAddForm(bool isEdit)
        {
            _disposalReasonsAdd = new DisposalReasonsAdd(_assetDisposalPickerViewModel.DisposalReasonsViewModelObj, isEdit);
            _disposalReasonsAdd.Owner = this;
            _disposalReasonsAdd.ShowDialog();
        }
        #region  method

        /// <summary>
        /// Setting DialogResult passes isOk back to whoever opened this window with ShowDialog; WPF
        /// throws if the window was not shown as a dialog.
        /// </summary>
        private void _assetDisposalPickerViewModel_EventPickDisposalReasonForm(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }
        #endregion method

        /// <summary>
        /// Delegates compare by target and method, so the newly built delegates remove the ones
        /// added in the constructor.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _assetDisposalPickerViewModel.DisposalReasonsViewModelObj.eventOpenAddForm -= new DisposalReasonsViewModel.dlgtOpenAddForm(DisposalReasonsViewModelObj_eventOpenAddForm);
            _assetDisposalPickerViewModel.EventPickDisposalReasonForm -= new AssetDisposalPickerViewModel.DlgtPickDisposalReasonForm(_assetDisposalPickerViewModel_EventPickDisposalReasonForm);
            base.OnClosing(e);
        }
    }
}
