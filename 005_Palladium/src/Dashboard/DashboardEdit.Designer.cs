namespace Palladium.Dashboard
{
    partial class DashboardEdit
    {
        private System.ComponentModel.IContainer components = null;
        private string _viewName;
        private bool _isNewDashboard;
        private bool _isSaved;
        private System.IO.Stream streamDashboard;
        private Palladium.ViewModels.Dashboard.DashboardViewViewModel _dashboardViewViewModel;

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.ribbonControl1 = new DevExpress.XtraBars.Ribbon.RibbonControl();
            this.dashDesigner = new DevExpress.DashboardWin.DashboardDesigner();
            this.fileNewBarItem1 = new DevExpress.DashboardWin.Bars.FileNewBarItem();
            this.fileOpenBarItem1 = new DevExpress.DashboardWin.Bars.FileOpenBarItem();
            this.fileSaveBarItem1 = new DevExpress.DashboardWin.Bars.FileSaveBarItem();
            this.fileSaveAsBarItem1 = new DevExpress.DashboardWin.Bars.FileSaveAsBarItem();
            this.newDataSourceBarItem1 = new DevExpress.DashboardWin.Bars.NewDataSourceBarItem();
            this.editObjectDataSourceBarItem1 = new DevExpress.DashboardWin.Bars.EditObjectDataSourceBarItem();
            this.editExcelDataSourceBarItem1 = new DevExpress.DashboardWin.Bars.EditExcelDataSourceBarItem();
            this.editEFDataSourceBarItem1 = new DevExpress.DashboardWin.Bars.EditEFDataSourceBarItem();
            this.renameDataSourceBarItem1 = new DevExpress.DashboardWin.Bars.RenameDataSourceBarItem();
            this.deleteDataSourceBarItem1 = new DevExpress.DashboardWin.Bars.DeleteDataSourceBarItem();
            this.editSqlConnectionBarItem1 = new DevExpress.DashboardWin.Bars.EditSqlConnectionBarItem();
            this.editOlapConnectionBarItem1 = new DevExpress.DashboardWin.Bars.EditOlapConnectionBarItem();
            this.editExtractSourceConnectionBarItem1 = new DevExpress.DashboardWin.Bars.EditExtractSourceConnectionBarItem();
            this.editExtractSourceBarItem1 = new DevExpress.DashboardWin.Bars.EditExtractSourceBarItem();
            this.SuspendLayout();
            //
            // ribbonControl1
            //
            this.ribbonControl1.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
            this.fileNewBarItem1,
            this.fileOpenBarItem1,
            this.fileSaveBarItem1,
            this.fileSaveAsBarItem1,
            this.newDataSourceBarItem1,
            this.editObjectDataSourceBarItem1,
            this.editExcelDataSourceBarItem1,
            this.editEFDataSourceBarItem1,
            this.renameDataSourceBarItem1,
            this.deleteDataSourceBarItem1,
            this.editSqlConnectionBarItem1,
            this.editOlapConnectionBarItem1,
            this.editExtractSourceConnectionBarItem1,
            this.editExtractSourceBarItem1});
            this.ribbonControl1.Name = "ribbonControl1";
            //
            // dashDesigner
            //
            this.dashDesigner.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dashDesigner.Name = "dashDesigner";
            this.dashDesigner.ConfigureDataConnection += new DevExpress.DashboardWin.DashboardConfigureDataConnectionEventHandler(this.dashDesigner_ConfigureDataConnection);
            this.dashDesigner.CustomPalette += new DevExpress.DashboardWin.CustomPaletteEventHandler(this.dashDesigner_CustomPalette);
            this.dashDesigner.DashboardSaving += new DevExpress.DashboardWin.DashboardSavingEventHandler(this.dashDesigner_DashboardSaving);
            this.dashDesigner.DashboardClosing += new DevExpress.DashboardWin.DashboardClosingEventHandler(this.dashDesigner_DashboardClosing);
            //
            // DashboardEdit
            //
            this.ClientSize = new System.Drawing.Size(1100, 700);
            this.Controls.Add(this.dashDesigner);
            this.Controls.Add(this.ribbonControl1);
            this.Name = "DashboardEdit";
            this.Text = "Dashboard Designer";
            this.ResumeLayout(false);
        }

        private DevExpress.XtraBars.Ribbon.RibbonControl ribbonControl1;
        private DevExpress.DashboardWin.DashboardDesigner dashDesigner;
        private DevExpress.DashboardWin.Bars.FileNewBarItem fileNewBarItem1;
        private DevExpress.DashboardWin.Bars.FileOpenBarItem fileOpenBarItem1;
        private DevExpress.DashboardWin.Bars.FileSaveBarItem fileSaveBarItem1;
        private DevExpress.DashboardWin.Bars.FileSaveAsBarItem fileSaveAsBarItem1;
        private DevExpress.DashboardWin.Bars.NewDataSourceBarItem newDataSourceBarItem1;
        private DevExpress.DashboardWin.Bars.EditObjectDataSourceBarItem editObjectDataSourceBarItem1;
        private DevExpress.DashboardWin.Bars.EditExcelDataSourceBarItem editExcelDataSourceBarItem1;
        private DevExpress.DashboardWin.Bars.EditEFDataSourceBarItem editEFDataSourceBarItem1;
        private DevExpress.DashboardWin.Bars.RenameDataSourceBarItem renameDataSourceBarItem1;
        private DevExpress.DashboardWin.Bars.DeleteDataSourceBarItem deleteDataSourceBarItem1;
        private DevExpress.DashboardWin.Bars.EditSqlConnectionBarItem editSqlConnectionBarItem1;
        private DevExpress.DashboardWin.Bars.EditOlapConnectionBarItem editOlapConnectionBarItem1;
        private DevExpress.DashboardWin.Bars.EditExtractSourceConnectionBarItem editExtractSourceConnectionBarItem1;
        private DevExpress.DashboardWin.Bars.EditExtractSourceBarItem editExtractSourceBarItem1;
    }
}
