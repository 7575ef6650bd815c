/*
 * Code-behind for a view that loads its XAML layout and returns to the home screen through
 * CommonFunctions.SetToHome when the home bar item is clicked.
 */
using DevExpress.Xpf.Core;
using DevExpress.Mvvm.Native;
using Palladium.Common.Helpers;
using Palladium.ViewModels;
using Palladium.ViewModels.Workshop;
using DevExpress.XtraPrinting;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.Editors;
using DevExpress.Xpf.Editors.Settings;
using Palladium.CustomControls;
using DevExpress.Xpf.Dialogs;
using Palladium.Common;

namespace Palladium.Views.Workshop
{
    public partial class InvoiceJob : ViewBase
    {
        public InvoiceJob()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Passes this view itself, so SetToHome acts on this window; the sender and event
        /// arguments are not used.
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
