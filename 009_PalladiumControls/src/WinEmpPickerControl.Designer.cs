namespace Palladium.Controls
{
    partial class WinEmpPickerControl
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.grdControl = new DevExpress.XtraGrid.GridControl();
            this.gridView1 = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.strEmpNumber = new DevExpress.XtraGrid.Columns.GridColumn();
            this.strEmpName = new DevExpress.XtraGrid.Columns.GridColumn();
            this.strTagNo = new DevExpress.XtraGrid.Columns.GridColumn();
            this.strTelNo = new DevExpress.XtraGrid.Columns.GridColumn();
            this.strEmail = new DevExpress.XtraGrid.Columns.GridColumn();
            this.Surname = new DevExpress.XtraGrid.Columns.GridColumn();
            ((System.ComponentModel.ISupportInitialize)(this.grdControl)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).BeginInit();
            this.SuspendLayout();
            // 
            // grdControl
            // 
            this.grdControl.Cursor = System.Windows.Forms.Cursors.Default;
            this.grdControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grdControl.EmbeddedNavigator.Margin = new System.Windows.Forms.Padding(2);
            this.grdControl.Location = new System.Drawing.Point(0, 0);
            this.grdControl.MainView = this.gridView1;
            this.grdControl.Margin = new System.Windows.Forms.Padding(2);
            this.grdControl.Name = "grdControl";
            this.grdControl.Size = new System.Drawing.Size(412, 219);
            this.grdControl.TabIndex = 0;
            this.grdControl.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.gridView1});
            // 
            // gridView1
            // 
            this.gridView1.Columns.AddRange(new DevExpress.XtraGrid.Columns.GridColumn[] {
            this.strEmpNumber,
            this.strEmpName,
            this.Surname,
            this.strTagNo,
            this.strTelNo,
            this.strEmail});
            this.gridView1.GridControl = this.grdControl;
            this.gridView1.Name = "gridView1";
            this.gridView1.OptionsBehavior.AllowIncrementalSearch = true;
            this.gridView1.OptionsBehavior.AutoPopulateColumns = false;
            this.gridView1.OptionsBehavior.Editable = false;
            this.gridView1.DoubleClick += new System.EventHandler(this.gridView1_DoubleClick);
            // 
            // strEmpNumber
            // 
            this.strEmpNumber.Caption = "Employee Number";
            this.strEmpNumber.FieldName = "Employee Number";
            this.strEmpNumber.Name = "strEmpNumber";
            this.strEmpNumber.Visible = true;
            this.strEmpNumber.VisibleIndex = 0;
            // 
            // strEmpName
            // 
            this.strEmpName.Caption = "Employee Name";
            this.strEmpName.FieldName = "Employee Name";
            this.strEmpName.Name = "strEmpName";
            this.strEmpName.Visible = true;
            this.strEmpName.VisibleIndex = 1;
            // 
            // strTagNo
            // 
            this.strTagNo.Caption = "Tag No";
            this.strTagNo.FieldName = "Tag No";
            this.strTagNo.Name = "strTagNo";
            this.strTagNo.Visible = true;
            this.strTagNo.VisibleIndex = 3;
            // 
            // strTelNo
            // 
            this.strTelNo.Caption = "Tel No.";
            this.strTelNo.FieldName = "Tel No";
            this.strTelNo.Name = "strTelNo";
            this.strTelNo.Visible = true;
            this.strTelNo.VisibleIndex = 4;
            // 
            // strEmail
            // 
            this.strEmail.Caption = "Email";
            this.strEmail.FieldName = "Email";
            this.strEmail.Name = "strEmail";
            this.strEmail.Visible = true;
            this.strEmail.VisibleIndex = 5;
            // 
            // Surname
            // 
            this.Surname.Caption = "Surname";
            this.Surname.FieldName = "Surname";
            this.Surname.Name = "Surname";
            this.Surname.Visible = true;
            this.Surname.VisibleIndex = 2;
            // 
            // WinEmpPickerControl
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.grdControl);
            this.Margin = new System.Windows.Forms.Padding(2);
            this.Name = "WinEmpPickerControl";
            this.Size = new System.Drawing.Size(412, 219);
            ((System.ComponentModel.ISupportInitialize)(this.grdControl)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridView1)).EndInit();
            this.ResumeLayout(false);
        }

        private DevExpress.XtraGrid.GridControl grdControl;
        private DevExpress.XtraGrid.Views.Grid.GridView gridView1;
        private DevExpress.XtraGrid.Columns.GridColumn strEmpNumber;
        private DevExpress.XtraGrid.Columns.GridColumn strEmpName;
        private DevExpress.XtraGrid.Columns.GridColumn strTagNo;
        private DevExpress.XtraGrid.Columns.GridColumn strTelNo;
        private DevExpress.XtraGrid.Columns.GridColumn strEmail;
        private DevExpress.XtraGrid.Columns.GridColumn Surname;
    }
}
