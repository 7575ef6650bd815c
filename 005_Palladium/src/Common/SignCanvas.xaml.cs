/*
 * Signature capture dialog. The constructor hands the XAML ink control to the view model so it can
 * work with the strokes, and the view model's eventSigned closes the window with its save result
 * as DialogResult.
 */
using System.Windows;
using System.Windows.Controls;
using Microsoft.Win32;
using System.Printing;
using System.Windows.Ink;
using Palladium.ViewModels.ViewModels.Common;

namespace Palladium.Common
{
    /// <summary>
    /// Interaction logic for SignCanvas.xaml
    /// </summary>
    public partial class SignCanvas : Palladium.Views.ViewBase
    {
        public SignCanvas(SignCanvasViewModel signCanvasViewModel)
        {
            InitializeComponent();
            signCanvasViewModel.SignInk = SignInk;
            DataContext = signCanvasViewModel;
            signCanvasViewModel.eventSigned += SignCanvasViewModel_eventSigned;
        }
        private void SignCanvasViewModel_eventSigned(bool IsSignSave)
        {
            // This needs the window to have been opened with ShowDialog, since DialogResult cannot
            // be set otherwise.
            DialogResult = IsSignSave;
            this.Close();
        }
    }
}
