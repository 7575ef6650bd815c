/*
 * Dialog for adding or editing an inventory category. It binds to the InvCategoryViewModel passed
 * in by the caller, so its edits show up in the caller's view. It closes when the view model
 * raises EventCloseAddEditInvCategoriesForm and detaches from that event in OnClosing.
 */
using System.Windows;
using System.ComponentModel;
using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for InvCategoryAddEdit.xaml
    /// </summary>
    public partial class InvCategoryAddEdit : ViewBase
    {
        #region Class Fields
        private InvCategoryViewModel _invCategoryViewModel = new InvCategoryViewModel();
        #endregion

        #region Constructor / Destructor
        public InvCategoryAddEdit(InvCategoryViewModel invCategoryViewModel)
        {
            this.InitializeComponent();
            // This replaces the field's initial instance, so from here on the dialog works only
            // with the caller's view model.
            this._invCategoryViewModel = invCategoryViewModel;
            this.DataContext = this._invCategoryViewModel;

            this._invCategoryViewModel.EventCloseAddEditInvCategoriesForm += new InvCategoryViewModel.DlgtCloseAddEditInvCategoriesForm(_invCategoryViewModel_EventCloseAddEditInvCategoriesForm);
        }
        #endregion
        #region Methods
        private void _invCategoryViewModel_EventCloseAddEditInvCategoriesForm()
        {
            this.Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching matters because the view model outlives this dialog in the category list;
            // otherwise every dialog opened would leave a handler behind, and later close events
            // would still reach windows that are already closed.
            this._invCategoryViewModel.EventCloseAddEditInvCategoriesForm -= new InvCategoryViewModel.DlgtCloseAddEditInvCategoriesForm(_invCategoryViewModel_EventCloseAddEditInvCategoriesForm);
            base.OnClosing(e);
        }
        #endregion
    }
}
