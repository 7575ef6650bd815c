/*
 * Reversal dialog bound to a ReversalViewModel. The view model closes it by raising
 * EventCloseReversalForm, whose flag becomes the dialog result.
 */
using Palladium.ViewModels;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for ReversalPOS.xaml
    /// </summary>
    public partial class ReversalPOS
    {
        ReversalViewModel _reversalViewModel;

        public ReversalPOS(ReversalViewModel reversalViewModel)
        {
            InitializeComponent();

            _reversalViewModel = reversalViewModel;
            DataContext = _reversalViewModel;

            _reversalViewModel.EventCloseReversalForm += _reversalViewModel_EventCloseReversalForm;
        }

        private void _reversalViewModel_EventCloseReversalForm(bool isOkClick)
        {
            // If the window was opened with ShowDialog, that call returns isOkClick to the caller.
            DialogResult = isOkClick;
            Close();
        }
    }
}
