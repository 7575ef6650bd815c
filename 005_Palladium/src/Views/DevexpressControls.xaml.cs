/*
 * A window that fills its dashboard viewer control when it is built. An empty DevExpress dashboard
 * is saved as XML into a memory stream, and that stream is loaded into the viewer.
 */
using System;
using DevExpress.DashboardCommon;
using DevExpress.DashboardWin;
using System.IO;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for DevexpressControls.xaml
    /// </summary>
    public partial class DevexpressControls : ViewBase
    {
        public DevexpressControls()
        {
            InitializeComponent();
            LoadControls();
        }

        /// <summary>
        /// Any exception while building or loading the dashboard is caught and ignored, so the
        /// window still opens and the viewer is left without a dashboard.
        /// </summary>
        private void LoadControls()
        {
            try
            {
                DevExpress.DashboardCommon.Dashboard dashboardSerializable = new DevExpress.DashboardCommon.Dashboard();
                Stream stream = new MemoryStream();
                dashboardSerializable.SaveToXml(stream);
                stream.Flush();
                // SaveToXml leaves the stream positioned at its end, so it is rewound to let the
                // viewer read the XML from the start.
                stream.Position = 0;
                dashViewerControl.LoadDashboard(stream);
            }
            catch (Exception)
            {

            }
        }
    }
}
