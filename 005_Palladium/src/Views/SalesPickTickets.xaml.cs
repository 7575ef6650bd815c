/*
 * Pick tickets dialog whose view model closes it by raising EventCloseForm with the result. The
 * window's height is capped at the maximized primary screen height, and the handler is detached
 * when closing.
 */
using Palladium.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for SalesPickTickets.xaml
    /// </summary>
    public partial class SalesPickTickets : ViewBase
    {
        #region Variables
        SalesPickTicketsViewModel _salesPickTicketsViewModel;

        #endregion

        #region Constructor
        public SalesPickTickets(SalesPickTicketsViewModel salesPickTicketsViewModel)
        {
            InitializeComponent();
            // Keeps the window no taller than the primary screen's maximized area.
            this.MaxHeight = System.Windows.SystemParameters.MaximizedPrimaryScreenHeight;
            _salesPickTicketsViewModel = salesPickTicketsViewModel;
            // Subscribed before the DataContext is set, so the close event is handled as soon as
            // bindings use the view model.
            _salesPickTicketsViewModel.EventCloseForm += SalesPickTicketsViewModel_EventCloseForm;
            this.DataContext = _salesPickTicketsViewModel;
        }
        #endregion
        #region Events

        #endregion
        #region EventHandlers
        /// <summary>
        /// isOk becomes the value ShowDialog returns.
        /// </summary>
        private void SalesPickTicketsViewModel_EventCloseForm(bool isOk)
        {
            this.DialogResult = isOk;
            this.Close();
        }
        #endregion
        #region Protected Methods
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaching stops the view model from calling into this closed window.
            _salesPickTicketsViewModel.EventCloseForm -= SalesPickTicketsViewModel_EventCloseForm;

            base.OnClosing(e);
        }
        #endregion
    }
}
