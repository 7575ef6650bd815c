using System;
using System.Data.SqlClient;
using System.IO;
using System.Windows;
using System.Windows.Controls;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Enums;
using Palladium.Common.Shared;

namespace Palladium.CustomControls
{
    /// <summary>
    /// The error window of the WPF screens. View models call it from their catch blocks with the
    /// exception they caught: it writes the error to the error log and shows the exception's
    /// message, with the title and the "what to do" text that the program's own exceptions carry
    /// (PalladiumUserException), or that SQL Server's reference (547) and duplicate key (2627)
    /// errors get. The details (type and stack) sit in a collapsed section of the window. The class
    /// names WPF types only inside, so view models that call it load where WPF is absent.
    /// </summary>
    public static class ErrorDialog
    {
        /// <summary>The window itself; only built when a message is shown.</summary>
        private sealed class ErrorWindow : Window
        {
            public ErrorWindow(string title, string message, string resolve, string details, MessageType messageType, bool isPOS)
            {
                Title = string.IsNullOrEmpty(title) ? messageType.ToString() : title;
                Width = 520;
                SizeToContent = SizeToContent.Height;
                ResizeMode = ResizeMode.NoResize;
                WindowStartupLocation = WindowStartupLocation.CenterOwner;
                Topmost = isPOS;
                var panel = new StackPanel { Margin = new Thickness(12) };
                panel.Children.Add(new TextBlock { Text = message ?? string.Empty, TextWrapping = TextWrapping.Wrap, FontSize = isPOS ? 18 : 13 });
                if (!string.IsNullOrEmpty(resolve))
                    panel.Children.Add(new TextBlock { Text = resolve, TextWrapping = TextWrapping.Wrap, Margin = new Thickness(0, 8, 0, 0) });
                if (!string.IsNullOrEmpty(details))
                    panel.Children.Add(new Expander
                    {
                        Header = "Details",
                        Margin = new Thickness(0, 8, 0, 0),
                        Content = new TextBox { Text = details, IsReadOnly = true, TextWrapping = TextWrapping.Wrap, MaxHeight = 240, VerticalScrollBarVisibility = ScrollBarVisibility.Auto }
                    });
                var ok = new Button { Content = "OK", IsDefault = true, IsCancel = true, Width = 90, Margin = new Thickness(0, 12, 0, 0), HorizontalAlignment = HorizontalAlignment.Right };
                ok.Click += (s, e) => Close();
                panel.Children.Add(ok);
                Content = panel;
            }
        }

        /// <summary>Logs the exception and shows its message. isPOS keeps the window above the full-screen POS
        /// screens; isShutDown ends the program after the window closes; disaplayMessage false only logs;
        /// isDisplayMsgInBox false shows the bare message in a message box instead of the error window.</summary>
        public static void ShowDialog(Exception ex, bool isPOS = false, bool isShutDown = false, bool disaplayMessage = true, bool isDisplayMsgInBox = true)
        {
            LogError(ex);
            if (!disaplayMessage)
                return;
            string title, message, resolve;
            MessageType messageType;
            Describe(ex, out title, out message, out resolve, out messageType);
            if (!isDisplayMsgInBox)
                OnUiThread(() => MessageBox.Show(message, title, MessageBoxButton.OK, messageType == MessageType.Error ? MessageBoxImage.Error : MessageBoxImage.Warning));
            else
                Show(title, message, resolve, Details(ex), messageType, isPOS);
            if (isShutDown)
                OnUiThread(() => Application.Current?.Shutdown());
        }

        /// <summary>Shows the given title, message and "what to do" text; the exception (may be null) is logged.</summary>
        public static void ShowDialog(Exception ex, string title, string message, string resolve, MessageType messageType)
        {
            LogError(ex);
            Show(title, message, resolve, Details(ex), messageType, false);
        }

        /// <summary>As above; isPOS keeps the window above the full-screen POS screens.</summary>
        public static void ShowDialog(Exception ex, string title, string message, string resolve, MessageType messageType, bool isPOS)
        {
            LogError(ex);
            Show(title, message, resolve, Details(ex), messageType, isPOS);
        }

        public static void ShowDialog(Exception ex, string title, string message, string resolve, bool isPOS = false)
        {
            LogError(ex);
            Show(title, message, resolve, Details(ex), MessageType.Error, isPOS);
        }

        /// <summary>Shows the given title and message as an error; the exception (may be null) is logged.</summary>
        public static void ShowDialog(Exception ex, string title, string message)
        {
            LogError(ex);
            Show(title, message, "", Details(ex), MessageType.Error, false);
        }

        /// <summary>Appends the exception with its time and stack to the error log (ErrorLogPath).</summary>
        public static void LogError(Exception ex)
        {
            if (ex == null)
                return;
            try
            {
                Directory.CreateDirectory(Path.GetDirectoryName(ErrorLogPath));
                File.AppendAllText(ErrorLogPath, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + ex + Environment.NewLine + Environment.NewLine);
            }
            catch (IOException)
            {
            }
            catch (UnauthorizedAccessException)
            {
            }
        }

        /// <summary>The error log file: Palladium\ErrorLog.txt under the user's local application data.</summary>
        public static string ErrorLogPath { get; set; } =
            Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Palladium", "ErrorLog.txt");

        private static void Describe(Exception ex, out string title, out string message, out string resolve, out MessageType messageType)
        {
            var inner = ex is AggregateException agg && agg.InnerExceptions.Count == 1 ? agg.InnerException : ex;
            var userException = inner as PalladiumUserException;
            var sqlException = inner as SqlException;
            if (userException != null)
            {
                title = userException.ErrorTitle;
                message = userException.Message;
                resolve = userException.Resolve;
                messageType = MessageType.Warning;
            }
            else if (sqlException != null && sqlException.Number == 547)
            {
                title = ExceptionTitle._547SQLTitle;
                message = ExceptionMessage._547SQLMessage;
                resolve = ExceptionResolveMessage._547SQLResolve;
                messageType = MessageType.Warning;
            }
            else if (sqlException != null && sqlException.Number == 2627)
            {
                title = ExceptionTitle._2627SQLTitle;
                message = ExceptionMessage._2627SQLMessage;
                resolve = string.Empty;
                messageType = MessageType.Warning;
            }
            else
            {
                title = "Error";
                message = inner?.Message ?? string.Empty;
                resolve = string.Empty;
                messageType = MessageType.Error;
            }
        }

        private static string Details(Exception ex) => ex == null ? string.Empty : ex.ToString();

        private static void Show(string title, string message, string resolve, string details, MessageType messageType, bool isPOS)
        {
            OnUiThread(() =>
            {
                var dialog = new ErrorWindow(title, message, resolve, details, messageType, isPOS);
                var owner = Application.Current?.MainWindow;
                if (owner != null && owner.IsVisible)
                    dialog.Owner = owner;
                else
                    dialog.WindowStartupLocation = WindowStartupLocation.CenterScreen;
                dialog.ShowDialog();
            });
        }

        private static void OnUiThread(Action action)
        {
            var dispatcher = Application.Current?.Dispatcher;
            if (dispatcher != null && !dispatcher.CheckAccess())
                dispatcher.Invoke(action);
            else
                action();
        }
    }
}
