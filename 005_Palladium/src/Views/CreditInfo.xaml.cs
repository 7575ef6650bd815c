/*
 * Displays credit information in a window bound to a view model supplied by the caller. The height
 * is capped at the primary screen's maximized height. The window closes when the view model raises
 * EventCloseForm, and OnClosing detaches that handler. This close event carries no flag, so no
 * DialogResult is set.
 */
using Palladium.Common;
using Palladium.ViewModels;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for CreditInfo.xaml
    /// </summary>
    public partial class CreditInfo : ViewBase
    {
        #region Class Fields
        private CreditInfoViewModel _creditInfoViewModel;
        #endregion

        #region Constructor / Destructor
        public CreditInfo(CreditInfoViewModel creditInfoViewMode)
        {
            this.InitializeComponent();

            // The cap keeps a tall layout from growing past the area a maximized window gets on
            // the primary screen.
            this.MaxHeight = System.Windows.SystemParameters.MaximizedPrimaryScreenHeight;
            this._creditInfoViewModel = creditInfoViewMode;
            this._creditInfoViewModel.EventCloseForm += new CreditInfoViewModel.DlgtCloseForm(CreditInfoViewModel_EventCloseForm);

            this.DataContext = this._creditInfoViewModel;

        }
        #endregion
        #region Methods
    
        private void CreditInfoViewModel_EventCloseForm()
        {
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            this._creditInfoViewModel.EventCloseForm -= new CreditInfoViewModel.DlgtCloseForm(CreditInfoViewModel_EventCloseForm);
            base.OnClosing(e);
        }
        #endregion
    }
}
