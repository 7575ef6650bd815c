/*
 * Reversal dialog bound to a view model the caller supplies; when the view model raises its close
 * event, the window sets DialogResult to whether OK was clicked and closes.
 */
using DevExpress.Xpf.Printing;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for Reversal.xaml
    /// </summary>
    public partial class Reversal : ViewBase
    {
        private Palladium.ViewModels.ReversalViewModel _reversalViewModel;

        public Reversal(Palladium.ViewModels.ReversalViewModel reversalViewModel)
        {
            InitializeComponent();
            this.DataContext = reversalViewModel;
            this._reversalViewModel = reversalViewModel;
            this._reversalViewModel.EventCloseReversalForm += new Palladium.ViewModels.ReversalViewModel.DlgtCloseReversalForm(_reversalViewModel_EventCloseReversalForm);
        }

        private void _reversalViewModel_EventCloseReversalForm(bool isOkClick)
        {
            // The flag becomes the dialog result the caller reads.
            this.DialogResult = isOkClick;
            this.Close();
        }
    }
}
