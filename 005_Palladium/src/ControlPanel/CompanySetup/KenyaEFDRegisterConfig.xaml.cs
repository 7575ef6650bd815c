/*
 * Shows the Kenya EFD register settings window over a view model it creates itself; the view
 * model's close event closes the window, and that subscription is removed when the window closes.
 */
using System.ComponentModel;
using System.Windows.Controls;

namespace Palladium.ControlPanel.CompanySetup
{
    /// <summary>
    /// Interaction logic for KenyaEFDRegisterConfig.xaml
    /// </summary>
    public partial class KenyaEFDRegisterConfig : Palladium.Views.ViewBase
    {
        public ViewModels.ControlPanel.KenyaEFDRegisterConfigViewModel _EFDRegisterConfigViewModel;
        public KenyaEFDRegisterConfig()
        {
            InitializeComponent();
            _EFDRegisterConfigViewModel = new ViewModels.ControlPanel.KenyaEFDRegisterConfigViewModel();
            _EFDRegisterConfigViewModel.EventCloseForm += EFDRegisterConfigViewModel_EventCloseForm;
            this.DataContext = _EFDRegisterConfigViewModel;
        }

        private void EFDRegisterConfigViewModel_EventCloseForm()
        {
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Removed on closing so the view model no longer holds a reference back to this
            // window.
            _EFDRegisterConfigViewModel.EventCloseForm-=EFDRegisterConfigViewModel_EventCloseForm;
            base.OnClosing(e);
        }
    }
}
