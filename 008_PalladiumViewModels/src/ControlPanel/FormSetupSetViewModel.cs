/*
 * View model for a setup dialog whose IsGlobal flag starts true and notifies bindings whenever
 * set; a bool-taking relay command forwards the dialog result through eventCloseWindow to any
 * subscriber.
 */
using System;
using GalaSoft.MvvmLight.CommandWpf;

namespace Palladium.ViewModels.ControlPanel
{
    public class FormSetupSetViewModel : BaseViewModel
    {
        bool _IsGlobal;

        public RelayCommand<bool> WindowCloseCommand { get; set; }

        public FormSetupSetViewModel()
        {
            WindowCloseCommand = new RelayCommand<bool>(this.CloseCurrentWindow);

            IsGlobal = true;
        }

        public event FormSetupSetViewModel.dlgtCloseWindow eventCloseWindow;
        public delegate void dlgtCloseWindow(Boolean pDialogResult);

        private void CloseCurrentWindow(bool pDialogResult)
        {
            // With no subscriber the command does nothing.
            if (eventCloseWindow != null)
            {
                eventCloseWindow(pDialogResult);
            }
        }

        public bool IsGlobal
        {
            get { return _IsGlobal; }
            set
            {
                _IsGlobal = value;
                // Raised on every assignment, even when the value is unchanged.
                this.RaisePropertyChanged(() => IsGlobal);
            }
        }
    }
}
