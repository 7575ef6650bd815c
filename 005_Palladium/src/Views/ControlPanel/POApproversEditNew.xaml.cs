/*
 * A modal approver edit dialog that shares the setup window's POAppSetupViewModel. It closes when
 * that view model raises its close event, and OnClosing removes that subscription. When loaded, it
 * strips the Win32 system menu from its window style, which removes the title-bar close button, so
 * it cannot be dismissed from the title bar.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Interop;
using Palladium.CustomControls;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    public partial class POApproversEditNew : ViewBase
    {
        #region Variable Declaration
        POAppSetupViewModel _pOAppSetupViewModel;
        /// <summary>
        /// These are the Win32 index of the window style for GetWindowLong and SetWindowLong, and
        /// the style bit for the system menu.
        /// </summary>
        private const int GWL_STYLE = -16;
        private const int WS_SYSMENU = 0x00080000;
        [DllImport("user32.dll", SetLastError = true)]
        private static extern int GetWindowLong(IntPtr hWnd, int nIndex);
        [DllImport("user32.dll")]
        private static extern int SetWindowLong(IntPtr hWnd, int nIndex, int dwNewLong);
        #endregion

        #region Constructors
        public POApproversEditNew(POAppSetupViewModel pOAppSetupViewModel)
        {
            InitializeComponent();
            _pOAppSetupViewModel = pOAppSetupViewModel;
            DataContext = _pOAppSetupViewModel;
            _pOAppSetupViewModel.EventClosePOApproversEditNewPicker +=
                POAppSetupViewModel_EventClosePOApproversEditNewPicker;

        }

        public void POAppSetupViewModel_EventClosePOApproversEditNewPicker()
        {
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            _pOAppSetupViewModel.EventClosePOApproversEditNewPicker -=
                POAppSetupViewModel_EventClosePOApproversEditNewPicker;
            base.OnClosing(e);
        }
        #endregion

        private void Window_Loaded(object sender, RoutedEventArgs e)
        {
            var hwnd = new WindowInteropHelper(this).Handle;
            // Only the WS_SYSMENU bit is cleared and the other style bits are kept; a real window
            // handle exists only after loading, which is why this runs in Loaded and not in the
            // constructor.
            SetWindowLong(hwnd, GWL_STYLE, GetWindowLong(hwnd, GWL_STYLE) & ~WS_SYSMENU);
        }
    }
}
