/*
 * Lists inventory categories and lets the user open an add/edit dialog or delete the selected
 * category with the Delete key. The window owns its InvCategoryViewModel and hands that same
 * instance to each InvCategoryAddEdit it opens, so changes made in the dialog reach the view model
 * this list is bound to. The Home bar item returns through CommonFunctions.SetToHome.
 */
using Palladium.ViewModels;
using Palladium.Common.Helpers;
using DevExpress.Xpf.Bars;
using Palladium.Common;
using DevExpress.Xpf.Grid;
using System.ComponentModel;
using System.Windows.Input;
using System.Windows;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for InvCategory.xaml
    /// </summary>
    public partial class InvCategory : ViewBase
    {
        #region Class Fields
        private InvCategoryViewModel _invCategoryViewModel;
        private InvCategoryAddEdit _invCategoryAddEdit;
        #endregion

        #region Constructor / Destructor
        public InvCategory()
        {
            this.InitializeComponent();
            this._invCategoryViewModel = new InvCategoryViewModel();
            
            this.DataContext = this._invCategoryViewModel;

            this._invCategoryViewModel.EventOpenAddEditCategoriesForm += new InvCategoryViewModel.DlgtOpenAddEditCategoriesForm(_invCategoryViewModel_EventOpenAddEditCategoriesForm);
        }
        #endregion
        #region Methods
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        private void _invCategoryViewModel_EventOpenAddEditCategoriesForm(bool isEdit)
        {
            // A new dialog is built for every request and gets no separate mode argument;
            // everything it shows comes from the shared view model.
            this._invCategoryAddEdit = new InvCategoryAddEdit(this._invCategoryViewModel);
            // ShowDialog keeps this list window blocked until the dialog closes.
            this._invCategoryAddEdit.ShowDialog();
        }

        private void InvCategory_KeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {

            // Delete acts only when a category is selected; with a null selection the key does
            // nothing here.
            if ((e.Key == Key.Delete) && (this._invCategoryViewModel.SelectedInvCategories != null))
            {
                this._invCategoryViewModel.DeleteInventoryCategory();
            }

        }

        protected override void OnClosing(CancelEventArgs e)
        {
            this._invCategoryViewModel.EventOpenAddEditCategoriesForm -= new InvCategoryViewModel.DlgtOpenAddEditCategoriesForm(_invCategoryViewModel_EventOpenAddEditCategoriesForm);
            base.OnClosing(e);
        }
        #endregion
    }
}
