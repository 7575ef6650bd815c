/*
 * Shows the POS display settings window bound to a new view model, and closes itself when that
 * view model raises its close event; the handler is detached again while closing.
 */
using System.Windows;

using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for POSPoleDisplay.xaml
    /// </summary>
    public partial class POSPoleDisplay : ViewBase
    {
        #region Variable Declaration

        public POSDispViewModel posDispViewModel;

        #endregion Variable Declaration

        #region Constructor

        public POSPoleDisplay()
        {
            InitializeComponent();
            this.posDispViewModel = new POSDispViewModel();
            this.DataContext = this.posDispViewModel;
            posDispViewModel.eventCloseForm += new POSDispViewModel.dlgtCloseForm(PosDispViewModel_eventCloseForm);
        }

        #endregion Constructor

        #region Methods

        void PosDispViewModel_eventCloseForm()
        {
            this.Close();
        }

        #endregion Methods

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // Detaching here stops the view model's event from holding a reference to this closed
            // window.
            posDispViewModel.eventCloseForm -= new POSDispViewModel.dlgtCloseForm(PosDispViewModel_eventCloseForm);
            base.OnClosing(e);
        }
    }
}
