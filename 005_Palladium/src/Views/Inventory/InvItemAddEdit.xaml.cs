/*
 * Code-behind for an inventory item add/edit view whose layout comes from its XAML.
 */
using DevExpress.Data.Mask;
using DevExpress.Utils;
using DevExpress.Xpf.Editors.Settings;
using DevExpress.Xpf.Grid;
using Palladium.Entities;
using Palladium.ViewModels.Inventory;

namespace Palladium.Views.Inventory
{
    public partial class InvItemAddEdit : ViewBase
    {
        public InvItemAddEdit()
        {
            // Builds the XAML-defined controls; no view model or data context is set here.
            this.InitializeComponent();
        }

        private void BarButtonItem_ItemClick(object sender, DevExpress.Xpf.Bars.ItemClickEventArgs e)
        {
            
        }
    }
}
