/*
 * Modal dialog that binds to a DeliveryCostsViewModel supplied by the caller and closes itself
 * when that view model raises EventCloseForm. The flag from that event becomes the window's
 * DialogResult. The handler is attached in the constructor and detached in OnClosing, so the view
 * model keeps no reference to a closed window.
 */
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.AccountsReceivable;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views.AccountsReceivable
{
    /// <summary>
    /// Interaction logic for DeliveryCosts.xaml
    /// </summary>
    public partial class DeliveryCosts : ViewBase
    {
        public DeliveryCostsViewModel _deliveryCostsViewModel;
        public DeliveryCosts(DeliveryCostsViewModel deliveryCostsViewModel)
        {
            InitializeComponent();
            // Caps the window at the primary screen's maximized height so a long grid cannot push
            // the dialog past the usable screen area.
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _deliveryCostsViewModel = deliveryCostsViewModel;
            _deliveryCostsViewModel.EventCloseForm += DeliveryCostsViewModel_EventCloseForm;

            this.DataContext = _deliveryCostsViewModel;
        }

        void DeliveryCostsViewModel_EventCloseForm(bool isOk)
        {
            // In WPF, setting DialogResult is only valid on a window opened with ShowDialog, so
            // this dialog must be shown modally.
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _deliveryCostsViewModel.EventCloseForm -= DeliveryCostsViewModel_EventCloseForm;
            base.OnClosing(e);
        }
    }
}
