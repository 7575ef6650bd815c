using System;
using Palladium.ViewModels.PointOfSale;

namespace Palladium.Views.PointOfSale
{
    /// <summary>
    /// The card entry dialog of the POS split payment: the card's details go to the view model,
    /// which runs the terminal transaction; its progress is shown here, its result in the POS
    /// error dialog, whose chosen button goes back to the view model.
    /// </summary>
    public partial class CardDetails : ViewBase
    {
        private readonly CardDetailsViewModel _cardDetailsViewModel;

        public CardDetails(CardDetailsViewModel cardDetailsViewModel)
        {
            InitializeComponent();
            _cardDetailsViewModel = cardDetailsViewModel;
            DataContext = cardDetailsViewModel;
            cardDetailsViewModel.EventCloseForm += CardDetailsViewModel_EventCloseForm;
            cardDetailsViewModel.EventUpdateProgressStatus += CardDetailsViewModel_EventUpdateProgressStatus;
            cardDetailsViewModel.EventOpenErrorDialog += CardDetailsViewModel_EventOpenErrorDialog;
        }

        // The view model raises its events from the transaction's worker thread.
        private void CardDetailsViewModel_EventCloseForm()
        {
            Dispatcher.Invoke(new Action(Close));
        }

        private void CardDetailsViewModel_EventUpdateProgressStatus(string status)
        {
            Dispatcher.Invoke(new Action(() => txtProgress.Text = status));
        }

        private void CardDetailsViewModel_EventOpenErrorDialog(string message, bool isError)
        {
            Dispatcher.Invoke(new Action(() =>
            {
                POSErrorDialogViewModel errorDialogViewModel = new POSErrorDialogViewModel();
                errorDialogViewModel.Message = message;
                errorDialogViewModel.DocNumber = _cardDetailsViewModel.DocNumber;
                errorDialogViewModel.IsRefund = _cardDetailsViewModel.IsRefund;
                errorDialogViewModel.IsErrorDigalog = isError ? System.Windows.Visibility.Visible : System.Windows.Visibility.Collapsed;
                errorDialogViewModel.IsSuccessDigalog = !isError ? System.Windows.Visibility.Visible : System.Windows.Visibility.Collapsed;
                POSErrorDialog window = new POSErrorDialog(errorDialogViewModel);
                window.ShowDialog();
                _cardDetailsViewModel.ButtonClick = errorDialogViewModel.Type;
            }));
        }
    }
}
