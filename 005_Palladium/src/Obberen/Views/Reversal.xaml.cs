using DevExpress.Xpf.Printing;

namespace Obberen.Views
{
    /// <summary>
    /// Interaction logic for Reversal.xaml
    /// </summary>
    public partial class Reversal : ViewBase
    {
        private Obberen.ViewModels.ReversalViewModel _reversalViewModel;

        public Reversal(Obberen.ViewModels.ReversalViewModel reversalViewModel)
        {
            InitializeComponent();
            this.DataContext = reversalViewModel;
            this._reversalViewModel = reversalViewModel;
            // The handler is never detached, so the view model keeps a reference to this window.
            this._reversalViewModel.EventCloseReversalForm += new Obberen.ViewModels.ReversalViewModel.DlgtCloseReversalForm(_reversalViewModel_EventCloseReversalForm);
        }

        private void _reversalViewModel_EventCloseReversalForm(bool isOkClick)
        {
            // OK or cancel from the view model becomes the ShowDialog result.
            this.DialogResult = isOkClick;
            this.Close();
        }
    }
}
