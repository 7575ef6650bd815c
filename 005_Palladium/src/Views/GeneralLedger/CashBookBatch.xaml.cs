/*
 * Code-behind for a cash book batch screen derived from ViewBase. The constructor builds the
 * XAML-defined layout. The class declares handlers for a toolbar button click and for key presses
 * and editor showing/shown events on a payments grid and a receipts grid.
 */
using DevExpress.Xpf.Grid;
using Palladium.Common;
using Palladium.CustomControls;
using Palladium.Reports;
using System.Windows;
using System.Windows.Input;

namespace Palladium.Views.GeneralLedger
{
    /// <summary>
    /// Interaction logic for CashBookBatch.xaml
    /// </summary>
    public partial class CashBookBatch : ViewBase
    {
        #region Constructor

        public CashBookBatch()
        {
            // This loads the XAML tree and hooks up its named elements and event attributes. Any
            // handler named in markup must keep the same method name and signature as declared
            // below.
            InitializeComponent();
        }

        #endregion

        #region BarButtonItem

        private void BarButtonItem_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {

        }

        #endregion

        private void PaymentsData_KeyDown(object sender, KeyEventArgs e)
        {
            
        }

        private void PaymentsData_ShownEditor(object sender, EditorEventArgs e)
        {
        }

        private void PaymentsData_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
        }

        private void ReceiptsData_KeyDown(object sender, KeyEventArgs e)
        {
            
        }

        private void ReceiptsData_ShowingEditor(object sender, ShowingEditorEventArgs e)
        {
            
        }

        private void ReceiptsData_ShownEditor(object sender, EditorEventArgs e)
        {
        }
    }
}
