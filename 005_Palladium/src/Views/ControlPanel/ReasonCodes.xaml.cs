/*
 * Shows the reason code window and, when its view model asks for an add form, opens the add or
 * edit dialog that matches the selected tab. Each dialog receives this same view model instance,
 * so the window and its dialogs work on shared state.
 */
using System.Windows;

using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for ReasonCodes.xaml
    /// </summary>
    public partial class ReasonCodes : ViewBase
    {
        #region Variable Declaration

        public ReasonCodeViewModel reasonCodeViewModel;

        #endregion Variable Declaration

        #region Constructor
        public ReasonCodes()
        {
            // The view model and DataContext are set before InitializeComponent, so bindings in
            // the markup find their source as soon as they are created.
            reasonCodeViewModel = new ReasonCodeViewModel();
            this.DataContext = this.reasonCodeViewModel;

            InitializeComponent();

            reasonCodeViewModel.eventOpenAddForm += new ReasonCodeViewModel.dlgtOpenAddForm(ReasonCodeViewModel_eventOpenAddForm);
        }
        #endregion Constructor

        #region Methods

        private void ReasonCodeViewModel_eventOpenAddForm(bool isEdit, int selectedTabIndex)
        {
            // The tab index picks the dialog, for example 2 opens the cancellation dialog; an
            // index outside 0 to 4 matches no case and opens nothing.
            switch (selectedTabIndex)
            {
                //CNs
                case 0:
                    new CreditNotesReasonCodesAdd(reasonCodeViewModel, isEdit) { Owner = this }.ShowDialog();
                    break;

                //Payments
                case 1:
                    new AuthorizationReasonCodeAdd(reasonCodeViewModel, isEdit) { Owner = this }.ShowDialog();
                    break;

                //Cancellation
                case 2:
                    new CancellationReasonCodeAdd(reasonCodeViewModel, isEdit) { Owner = this }.ShowDialog();
                    break;

                //Repackaging
                case 3:
                    new RepackagingReasonCodeAdd(reasonCodeViewModel, isEdit) { Owner = this }.ShowDialog();
                    break;

                //Requisitions
                case 4:
                    new RequisitionReasonCodeAdd(reasonCodeViewModel, isEdit) { Owner = this }.ShowDialog();
                    break;
            }
        }
        #endregion Methods
    }
}
