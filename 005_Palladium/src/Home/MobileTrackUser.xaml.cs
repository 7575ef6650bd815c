/*
 * When the default options switch the feature on, opens the mobile dashboard and tracking page in
 * an embedded WebView2 browser. Once that page's DOM has loaded, calls its trackLocation script
 * with the user name, email, company and database name, each escaped for a single-quoted script
 * string. Errors are shown in message boxes instead of being thrown to the caller.
 */
using Palladium.ViewModels.ViewModels.Home;
using Palladium.Views;
using System;
using System.Windows;
using System.Windows.Forms;

namespace Palladium.Home
{
    public partial class MobileTrackUser : ViewBase
    {
        #region "Fields"
        MobileTrackUserViewModel _mobileTrackUserViewModel;
        #endregion "Fields"

        #region "Constructor"
        public MobileTrackUser()
        {
            try
            {
                InitializeComponent();
                _mobileTrackUserViewModel = new MobileTrackUserViewModel();
                this.DataContext = _mobileTrackUserViewModel;
                this.Title = "Mobile Dashboard and User Tracking";
                LoadForm();
            }
            catch (Exception ex)
            {
                // This catch covers the window setup and the part of LoadForm that runs before its
                // first await; LoadForm has its own catch for the rest.
                System.Windows.MessageBox.Show(ex.Message);
            }
        }
        #endregion "Constructor"

        #region "Methods"

        /// <summary>
        /// Load Form
        /// </summary>
        public async void LoadForm()
        {
            try
            {
                if (_mobileTrackUserViewModel.DefaultOptions.IsMobileUserDashandTrackingActive)
                {
                    // Trimming strips leading and trailing slashes before the path is appended;
                    // for example "base/" becomes "base/UserLocation/RedirectToWeb".
                    string url = _mobileTrackUserViewModel.DefaultOptions.MobileUserDashandTrackingURL.Trim(new char[] { '/' }) + "/" + "UserLocation" + "/" + "RedirectToWeb";

                    // CoreWebView2 stays null until this await completes, so the DOMContentLoaded
                    // handler can only be attached after it.
                    await this.myWebBrowser.EnsureCoreWebView2Async(null);
                    this.myWebBrowser.CoreWebView2.DOMContentLoaded += OnWebViewDOMContentLoaded;

                    // The Uri constructor throws for a relative or malformed address, and the
                    // catch below reports it.
                    Uri uri = new Uri(url);
                    this.myWebBrowser.Source = uri;

                }
                else
                {
                    System.Windows.MessageBox.Show("Mobile user dashboard and tracking is not activated", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);
                }
            }
            catch (Exception ex)
            {
                System.Windows.MessageBox.Show(ex.Message);
            }
        }

        private async void OnWebViewDOMContentLoaded(object sender, Microsoft.Web.WebView2.Core.CoreWebView2DOMContentLoadedEventArgs arg)
        {
            // The handler unsubscribes first, so the script runs once for the first loaded page
            // and not again on later navigations.
            myWebBrowser.CoreWebView2.DOMContentLoaded -= OnWebViewDOMContentLoaded;
            this.myWebBrowser.Focus();
            string js = "trackLocation('" + EscapeForScript(_mobileTrackUserViewModel.UserName) + "', '" + EscapeForScript(_mobileTrackUserViewModel.UserEmail) + "', '" + EscapeForScript(_mobileTrackUserViewModel.CompanyName) + "', '" + EscapeForScript(_mobileTrackUserViewModel.DatabaseName) + "')";
            await myWebBrowser.ExecuteScriptAsync(js);
        }

        /// <summary>
        /// Escapes a value for use inside a single-quoted script string
        /// </summary>
        private static string EscapeForScript(string value)
        {
            // A null value becomes an empty string, so the script gets '' instead of the text
            // null.
            if (value == null)
            {
                return string.Empty;
            }

            // Backslashes are doubled first so the backslashes added for quotes and line breaks
            // are not doubled again; for example O'Neil becomes O\'Neil.
            return value.Replace("\\", "\\\\").Replace("'", "\\'").Replace("\r", "\\r").Replace("\n", "\\n");
        }


        #endregion "Methods"
    }
}
