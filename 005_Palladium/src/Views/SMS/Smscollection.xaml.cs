/*
 * Debt-collection SMS screen that creates and owns its DebtCollectionViewModel, binds to it and
 * closes when the view model raises its close event. The close handler is removed in OnClosing, so
 * the view model keeps no reference back to the window. The message box gets spell checking and
 * swallows the Enter key.
 */
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Grid.TreeList;
using Palladium.Common.Helpers;
using Palladium.ViewModels.SMS;
using System.Windows;
using System.Windows.Input;
using Palladium.Entities;

namespace Palladium.Views.SMS
{
    /// <summary>
    /// Interaction logic for SMSCollection.xaml
    /// </summary>
    public partial class SMSCollection : ViewBase
    {
        DebtCollectionViewModel _debtCollectionsViewModel;

        public SMSCollection()
        {
            InitializeComponent();

            CommonFunctions.SetupSpellChecker(txtMessage);

            _debtCollectionsViewModel = new DebtCollectionViewModel();
            this.DataContext = _debtCollectionsViewModel;
            _debtCollectionsViewModel.eventCloseDebtCollectionForm += debtCollectionsViewModel_eventCloseDebtCollectionForm;
            // WindowLoaded runs when the window raises Loaded, after its controls are built and
            // laid out.
            this.Loaded += WindowLoaded;

        }

        private void debtCollectionsViewModel_eventCloseDebtCollectionForm()
        {
            this.Close();
        }
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _debtCollectionsViewModel.eventCloseDebtCollectionForm -= debtCollectionsViewModel_eventCloseDebtCollectionForm;
            base.OnClosing(e);
        }
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }

        private void txtMessage_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            // Marking Return as handled here stops the key before the message box processes it.
            if (e.Key == Key.Return)
                e.Handled = true;
        }
    }
}
