// Stand-in for DevExpress.DashboardWin (DevExpress.Dashboard.v18.1.Win): the WinForms dashboard
// viewer and designer as the dashboard views host them. They load and hold a Dashboard and raise
// the events the views handle; drawing the dashboard items is not stood in for (a plain panel).
using System;
using System.ComponentModel;
using System.IO;
using System.Windows.Forms;
using DevExpress.DashboardCommon;


namespace DevExpress.DashboardWin
{
    public enum DashboardSaveCommand { Save, SaveAs }

    public class DashboardItemControlEventArgs : EventArgs
    {
        public string DashboardItemName { get; set; }
        public DevExpress.XtraCharts.ChartControl ChartControl { get; set; }
        public DevExpress.XtraGrid.GridControl GridControl { get; set; }
    }
    public delegate void DashboardItemControlCreatedEventHandler(object sender, DashboardItemControlEventArgs e);
    public delegate void DashboardItemControlUpdatedEventHandler(object sender, DashboardItemControlEventArgs e);

    public class DashboardPopupMenuShowingEventArgs : EventArgs
    {
        public string DashboardItemName { get; set; }
        public DevExpress.XtraBars.PopupMenu Menu { get; set; } = new DevExpress.XtraBars.PopupMenu();
    }
    public delegate void DashboardPopupMenuShowingEventHandler(object sender, DashboardPopupMenuShowingEventArgs e);

    public class CustomizeExportDocumentEventArgs : EventArgs
    {
        public Stream Stream { get; set; }
    }
    public delegate void CustomizeExportDocumentEventHandler(object sender, CustomizeExportDocumentEventArgs e);

    public class DashboardExportFormShowingEventArgs : EventArgs
    {
        public bool ShowExportForm { get; set; } = true;
    }
    public delegate void DashboardExportFormShowingEventHandler(object sender, DashboardExportFormShowingEventArgs e);

    public class BeforeExportDocumentEventArgs : EventArgs { }

    public class DashboardSavingEventArgs : EventArgs
    {
        public DashboardSavingEventArgs(DashboardSaveCommand command) { Command = command; }
        public DashboardSaveCommand Command { get; }
        public bool Handled { get; set; }
        public bool Saved { get; set; }
    }
    public delegate void DashboardSavingEventHandler(object sender, DashboardSavingEventArgs e);

    public class DashboardClosingEventArgs : EventArgs
    {
        public bool IsDashboardModified { get; set; }
        public bool Cancel { get; set; }
    }
    public delegate void DashboardClosingEventHandler(object sender, DashboardClosingEventArgs e);

    public delegate void DashboardConfigureDataConnectionEventHandler(object sender, DashboardConfigureDataConnectionEventArgs e);
    public delegate void CustomPaletteEventHandler(object sender, CustomPaletteEventArgs e);

    /// <summary>Holds a dashboard and raises its events; the items themselves are not drawn.</summary>
    public class DashboardViewer : UserControl, ISupportInitialize
    {
        public DevExpress.DashboardCommon.Dashboard Dashboard { get; set; }
        public bool AllowPrintDashboardItems { get; set; }
        public bool EnableWaitForm { get; set; }

        public void LoadDashboard(string path)
        {
            var dashboard = new DevExpress.DashboardCommon.Dashboard();
            dashboard.LoadFromXml(path);
            Dashboard = dashboard;
        }

        public void LoadDashboard(Stream stream)
        {
            var dashboard = new DevExpress.DashboardCommon.Dashboard();
            dashboard.LoadFromXml(stream);
            Dashboard = dashboard;
        }

        /// <summary>
        /// This method does nothing in this stub, while DevExpress's viewer queries the dashboard's
        /// data sources again.
        /// </summary>
        public void ReloadData() { }
        /// <summary>
        /// This method shows no form in this stub, while DevExpress's viewer opens its dashboard
        /// parameters dialog.
        /// </summary>
        public void ShowDashboardParametersForm() { }

        /// <summary>
        /// No member of this class raises these events, so handlers attached to them never run
        /// here; DevExpress's viewer raises them while it connects to data, draws items and
        /// exports.
        /// </summary>
        public event DashboardConfigureDataConnectionEventHandler ConfigureDataConnection;
        public event CustomPaletteEventHandler CustomPalette;
        public event CustomizeExportDocumentEventHandler CustomizeExportDocument;
        public event DashboardItemControlCreatedEventHandler DashboardItemControlCreated;
        public event DashboardItemControlUpdatedEventHandler DashboardItemControlUpdated;
        public event DashboardExportFormShowingEventHandler ExportFormShowing;
        public event DashboardPopupMenuShowingEventHandler PopupMenuShowing;

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    public class DashboardDesigner : DashboardViewer
    {
        /// <summary>
        /// Nothing raises these events in this stub, unlike DevExpress's designer, which raises
        /// them when a dashboard is saved or closed.
        /// </summary>
        public event DashboardSavingEventHandler DashboardSaving;
        public event DashboardClosingEventHandler DashboardClosing;
    }
}
