/*
 * Code-behind for a sales-document picker window that sizes itself to the primary screen and binds
 * to the view model passed in. The view model drives it through three events: asking for the
 * focused grid cell, opening a modal customer picker, and closing the window with a result. The
 * grid groups rows by order number, shows the raw value as the group text and builds a text
 * summary per group. The on-screen keyboard appears only on touchscreen setups, and closing hands
 * off to the view model's BeforeClose before detaching two handlers.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;
using DevExpress.Data;
using DevExpress.Xpf.Editors.Settings;
using DevExpress.Xpf.Grid;
using Palladium.CustomControls.Keyboard;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using Palladium.Views;

namespace Palladium.PointOfSale
{
    public partial class SalesDocPickerPOS
    {
        public SalesDocPickerViewModel _salesDocPickerViewModel;
        public DocumentAdvanceSearchPicker _documentAdvanceSearchPicker;
        public SalesDocPickerPOS(SalesDocPickerViewModel salesDocPickerViewModel)
        {
            InitializeComponent();
            _salesDocPickerViewModel = salesDocPickerViewModel;

            _salesDocPickerViewModel.EventOpenCustomerPickerForm += SalesDocPickerViewModel_eventOpenCustomerPickerForm;
            _salesDocPickerViewModel.EventCloseSalesDocPickerForm += SalesDocPickerViewModel_eventCloseSalesDocPickerForm;
            _salesDocPickerViewModel.EventGetIndexOfCell += SalesDocPickerViewModel_EventGetIndexOfCell;
           
            DataContext = _salesDocPickerViewModel;
            FontSize = CommonFunction.SetWindowResolutionFontStyle();
            SetWindowStyle();

        }

        private void SalesDocPickerViewModel_EventGetIndexOfCell()
        {
            try
            {
                // If no column is focused, FocusedColumn.VisibleIndex throws. The empty catch then
                // keeps whatever row, column and field values the view model already had.
                _salesDocPickerViewModel.SelectedRowIndex = SalesDocData.FocusedRowHandle;
                _salesDocPickerViewModel.SelectedColumnIndex = SalesDocData.FocusedColumn.VisibleIndex;
                _salesDocPickerViewModel.FieldName = SalesDocData.FocusedColumn.FieldName;
            }
            catch
            {
            }
           
        }

        private string _documentNumber;

        #region Grid Control Custom Summary -- Order Number

        /// <summary>
        /// Builds one text summary per group for the strOrdDocID column. Start clears the shared
        /// accumulator, Calculate appends each row's order number, and Finalize publishes the result.
        /// Total summaries are ignored.
        /// </summary>
        private void GridControl_CustomSummary(object sender, CustomSummaryEventArgs e)
        {
            if (!e.IsGroupSummary) return;
           
            if (e.SummaryProcess == CustomSummaryProcess.Start)
            {
                // Start runs for every custom group summary, whatever its field, so the shared
                // string is reset before each group's pass.
                _documentNumber = string.Empty;
            }

            if (e.SummaryProcess == CustomSummaryProcess.Calculate && ((GridSummaryItem)e.Item).FieldName == "strOrdDocID")
            {
                // Values are joined with no separator, so rows "A1" and "A2" give "A1A2".
                _documentNumber += e.FieldValue;
            }

            // Only the Finalize step for strOrdDocID gets past this line to publish the
            // accumulated text.
            if (e.SummaryProcess != CustomSummaryProcess.Finalize || ((GridSummaryItem)e.Item).FieldName != "strOrdDocID") return;

            e.TotalValue = _documentNumber;
        }

        private void GridControl_CustomGroupDisplayText(object sender, CustomGroupDisplayTextEventArgs e)
        {
            if (e.Column.FieldName == "strOrdDocID")
            {
                // The group row shows only the value, without the column caption.
                e.DisplayText = e.Value.ToString();
            }
        }

        #endregion


      /// <summary>
      /// Returns true only when the customer dialog closes with a true result. In that case the
      /// chosen customer name is copied back and the delivery route is cleared. A cancelled or
      /// closed dialog leaves both values unchanged.
      /// </summary>
      private bool SalesDocPickerViewModel_eventOpenCustomerPickerForm()
      {
          var customerPickerViewModel = new CustomerPickViewModel(true);
          var customerPickerpos = new CustomerPickerPOS(customerPickerViewModel) { Owner = this };
          var dialogResult = customerPickerpos.ShowDialog();

          if (dialogResult == true)
          {
              _salesDocPickerViewModel.PickedCustomer = customerPickerViewModel.CustName;
              _salesDocPickerViewModel.PickedDeliveryRoute = "";
              return true;
          }

          return false;
      }

        private void SalesDocPickerViewModel_eventCloseSalesDocPickerForm(bool isOk)
        {
            // The bool becomes the DialogResult seen by whoever opened this window.
            DialogResult = isOk;
            Close();
        }

        private void SpinEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            Keyboard.Visibility = Visibility.Collapsed;
        }

        private void SpinEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            // The keyboard is shown only when the touchscreen system flag is set, but it is hidden
            // on every lost focus.
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
            }
        }

        private void TableView_OnCustomCellAppearance(object sender, CustomCellAppearanceEventArgs e)
        {
            // In selected or focused rows, the conditional formatting value replaces the default
            // selection look.
            if (e.RowSelectionState != SelectionState.Default)
            {
                e.Result = e.ConditionalValue;
                e.Handled = true;
            }
        }

        public void SetWindowStyle()
        {
            // For example, a 1366-pixel-wide screen falls in the middle band and gets a 1000×550
            // window.
            var width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;
            if (width >= 1400)
            {
                Width = 1100;
                Height = 681;
            }
            else if (width < 1400 && width >= 1280)
            {
                Width = 1000;
                Height = 550;
            }
            else if (width < 1280)
            {
                Width = 780;
                Height = 500;
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // BeforeClose runs while the handlers are still attached.
            _salesDocPickerViewModel.BeforeClose();
            _salesDocPickerViewModel.EventOpenCustomerPickerForm -= SalesDocPickerViewModel_eventOpenCustomerPickerForm;
            _salesDocPickerViewModel.EventCloseSalesDocPickerForm -= SalesDocPickerViewModel_eventCloseSalesDocPickerForm;

            base.OnClosing(e);
        }
    }
}
