/*
 * Hosts a web browser control and points it at a Google Maps search for an address. Callers pass
 * either separate address parts or one free-text address; each overload builds a query URL and
 * assigns it to the browser's Url, which starts navigation.
 */
using System;
using System.Windows;

namespace Palladium.Views
{
	/// <summary>
	///     Interaction logic for GoogleMaps.xaml
	/// </summary>
	public partial class GoogleMaps : ViewBase
	{
		public GoogleMaps()
		{
			this.InitializeComponent();

            // Script errors raised by the loaded map page are suppressed so they do not open error
            // dialogs.
            this.webBrowser.ScriptErrorsSuppressed = true;
		}

        public void SetLocation( string street1, string street2, string city, string province, string country = "" )
        {
            // An empty country gives a four-part query; otherwise country is appended as a fifth
            // space-separated term.
            if( country == "" )
            {
                this.webBrowser.Url = new Uri( string.Format("http://maps.google.co.za/maps?q={0} {1} {2} {3}", street1, street2, city, province ) );
            }
            else
            {
                this.webBrowser.Url = new Uri( string.Format( "http://maps.google.co.za/maps?q={0} {1} {2} {3} {4}", street1, street2, city, province, country ) );
            }
            
		}

		public void SetLocation(string address)
		{
            try
            {
                // & would start another query parameter and # a URL fragment, so both are removed;
                // line breaks become spaces so a multi-line address stays one query.
                this.webBrowser.Url = new Uri(string.Format("http://maps.google.co.za/maps?q={0}", address.Trim().Replace("&", "").Replace("#", "").Replace(Environment.NewLine, " ")));
            }
            catch(Exception)
            {
                // If building the URL throws, for example when address is null and Trim fails, the
                // browser falls back to the bare map page.
                this.webBrowser.Url = new Uri("http://maps.google.co.za/");
            }
		}
	}
}
