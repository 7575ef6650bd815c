/*
 * Dialog for picking a tax code, bound to a view model supplied by the caller. The view model's
 * close event sets the dialog result and closes the window; a double-click on a list row asks the
 * view model to pick, and the close subscription is removed on closing.
 */
using System.Windows;
using Palladium.ViewModels;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Input;

namespace Palladium.Views
{
    public partial class TaxCodePicker : ViewBase
	{
        private TaxCodePickerViewModel _taxCodePickerViewModel;
        public TaxCodePicker( TaxCodePickerViewModel taxCodePickerViewModel)
        {
            this.InitializeComponent();

            _taxCodePickerViewModel = taxCodePickerViewModel;
            this.DataContext = _taxCodePickerViewModel;

            _taxCodePickerViewModel.eventCloseTaxCodePickerForm += this.TaxCodePickerViewModel_eventCloseTaxCodePickerForm;
        }

        public void TaxCodePickerViewModel_eventCloseTaxCodePickerForm( bool isOk )
        {
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _taxCodePickerViewModel.eventCloseTaxCodePickerForm -= this.TaxCodePickerViewModel_eventCloseTaxCodePickerForm;

            base.OnClosing(e);
        }

        /// <summary>
        /// On Double Clicking object in List Closing the Dialog
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void itemList_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            // Walks up the visual tree from the clicked element to the nearest Control, so a click
            // on text or borders inside a row still reaches its ListViewItem.
            var depObj = (DependencyObject)e.OriginalSource;
            while( !( depObj is Control ) )
                depObj = VisualTreeHelper.GetParent( depObj );

            // Matching the type name means only a double-click that lands in a list row picks;
            // double-clicks on other controls are ignored.
            if( depObj.GetType().Name.ToString().Equals( "ListViewItem" ) )
            {
                _taxCodePickerViewModel.PickTaxCode( true );
            }
        }
    }
}
