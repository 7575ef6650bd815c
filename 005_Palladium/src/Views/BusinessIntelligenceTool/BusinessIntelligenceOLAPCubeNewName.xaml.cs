/*
 * Modal dialog that asks for a name for a new OLAP cube. OK is enabled only while the name box
 * holds at least one character. OK sets DialogResult to true and Cancel sets it to false before
 * the window closes, so the caller's ShowDialog returns that value.
 */
using System.Data.SqlClient;


using System.Windows;
using System.Windows.Controls;



using DevExpress.Xpf.Docking;
using DevExpress.Xpf.Ribbon;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Printing;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.PivotGrid;


using Palladium.CustomControls;
using Palladium.Common;
using Palladium.Reports;

using Palladium.ViewModels;
using Palladium.ViewModels.BusinessIntelligenceTool;

namespace Palladium.Views.BusinessIntelligenceTool
{
	/// <summary>
	///     Interaction logic for naming a new OLAP cube
	/// </summary>
	public partial class BusinessIntelligenceOLAPCubeNewName : ViewBase
    {
        #region Fields

        #endregion

        public BusinessIntelligenceOLAPCubeNewName() {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, RoutedEventArgs e) {
            this.DialogResult = true;
            this.Close();
        }

        /// <summary>
        /// Any non-empty text enables OK, even a single space, and clearing the box disables it
        /// again.
        /// </summary>
        private void txtNewSaveFileName_TextChanged(object sender, TextChangedEventArgs e) {
            btnOK.IsEnabled = txtNewSaveFileName.Text.Length > 0 ? true : false;
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e) {
            this.DialogResult = false;
            this.Close();
        }
    }
}
