using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Threading;

namespace Palladium.CustomControls
{
    /// <summary>
    /// The small "please wait" window that long jobs keep open: SetStaus puts the current step in
    /// its text, the bar (ProgBar, also reached as PgStatus) counts the steps when a job sets its
    /// Maximum and shows it.
    /// </summary>
    public class ProgressDialog : Window
    {
        private readonly TextBlock _status;

        public ProgressDialog()
        {
            Title = "Please wait";
            Width = 420;
            SizeToContent = SizeToContent.Height;
            ResizeMode = ResizeMode.NoResize;
            WindowStyle = WindowStyle.ToolWindow;
            WindowStartupLocation = WindowStartupLocation.CenterScreen;
            ShowInTaskbar = false;
            _status = new TextBlock { TextWrapping = TextWrapping.Wrap, Margin = new Thickness(12, 12, 12, 6) };
            ProgBar = new ProgressBar { Height = 18, Margin = new Thickness(12, 0, 12, 12), Visibility = Visibility.Collapsed };
            var panel = new StackPanel();
            panel.Children.Add(_status);
            panel.Children.Add(ProgBar);
            Content = panel;
        }

        public ProgressBar ProgBar { get; }

        public ProgressBar PgStatus => ProgBar;

        public void SetStaus(string status)
        {
            _status.Text = status;
            this.DoEvents();
        }

        public void DoEvents()
        {
            UIElementExtensions.DoEvents(this);
        }
    }

    public static class UIElementExtensions
    {
        /// <summary>Lets the dispatcher render pending changes (a status text, a bar value) while the
        /// caller keeps the UI thread busy.</summary>
        public static void DoEvents(this UIElement element)
        {
            element.Dispatcher.Invoke(DispatcherPriority.Background, new Action(delegate { }));
        }
    }
}
