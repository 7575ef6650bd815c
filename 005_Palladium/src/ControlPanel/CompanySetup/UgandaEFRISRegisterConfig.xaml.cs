/*
 * Shows the Uganda EFRIS register settings window with a view model created here; the window
 * closes when the view model raises EventCloseForm, and OnClosing detaches that handler before the
 * base closing logic runs.
 */
using System.ComponentModel;

namespace Palladium.ControlPanel.CompanySetup
{
    /// <summary>
    /// Interaction logic for UgandaEFRISRegisterConfig.xaml
    /// </summary>
    public partial class UgandaEFRISRegisterConfig : Palladium.Views.ViewBase
    {
        public ViewModels.ViewModels.ControlPanel.CompanySetup.UgandaEFRISRegisterConfigViewModel _ugandaEFRISRegisterConfigViewModel;
        public UgandaEFRISRegisterConfig()
        {
            InitializeComponent();
            _ugandaEFRISRegisterConfigViewModel = new ViewModels.ViewModels.ControlPanel.CompanySetup.UgandaEFRISRegisterConfigViewModel();
            _ugandaEFRISRegisterConfigViewModel.EventCloseForm += UgandaEFRISRegisterConfigViewModel_EventCloseForm;
            this.DataContext = _ugandaEFRISRegisterConfigViewModel;
        }

        private void UgandaEFRISRegisterConfigViewModel_EventCloseForm()
        {
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Detaching here means a later close event from the view model no longer reaches this
            // window.
            _ugandaEFRISRegisterConfigViewModel.EventCloseForm -= UgandaEFRISRegisterConfigViewModel_EventCloseForm;
            base.OnClosing(e);
        }
    }
}
