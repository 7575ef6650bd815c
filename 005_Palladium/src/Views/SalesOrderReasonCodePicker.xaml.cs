/*
 * Reason code picker whose view model closes it with a true result by raising a single event.
 * Passing isLayby as true only changes the title to the lay-by cancellation wording. A close
 * without a result set ends with DialogResult false.
 */
using Palladium.ViewModels;
using System;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for SalesOrderReasonCodePicker.xaml
    /// </summary>
    public partial class SalesOrderReasonCodePicker : ViewBase
    {
        /// <summary>
        /// View model supplied by the caller, also used as the DataContext.
        /// </summary>
        SalesOrderReasonCodeViewModel _salesOrderReasonCodeViewModel;
        public SalesOrderReasonCodePicker(SalesOrderReasonCodeViewModel salesOrderReasonCodeViewModel,Boolean isLayby = false)
        {
            InitializeComponent();
            _salesOrderReasonCodeViewModel = salesOrderReasonCodeViewModel;
            this.DataContext = _salesOrderReasonCodeViewModel;
            _salesOrderReasonCodeViewModel.EventSalesOrderReasonCodePicker += SalesOrderReasonCodeViewModel_EventSalesOrderReasonCodePicker;
            if(isLayby == true)
            {
                Title = "Lay-By Cancellation Code";
            }
            
        }
        #region Private Methods
        /// <summary>
        /// The event carries no outcome, so raising it always means the choice was accepted.
        /// </summary>
        private void SalesOrderReasonCodeViewModel_EventSalesOrderReasonCodePicker()
        {
            this.DialogResult = true;
            this.Close();
        }
        #endregion

        #region Protected Methods
        
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Gives the result an explicit false when the window closes any other way.
            if(!this.DialogResult.HasValue)
            {
                this.DialogResult = false;
            }

            _salesOrderReasonCodeViewModel.EventSalesOrderReasonCodePicker -= SalesOrderReasonCodeViewModel_EventSalesOrderReasonCodePicker;
        }
        #endregion
    }
}
