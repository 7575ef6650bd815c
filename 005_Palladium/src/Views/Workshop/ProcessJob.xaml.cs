/*
 * Loads this view's XAML layout and handles only one event in code: the home bar item, which hands
 * the view to CommonFunctions.SetToHome.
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
    public partial class ProcessJob : ViewBase
    {
        public ProcessJob()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The sender and event arguments are ignored; only this view is passed on to SetToHome.
        /// </summary>
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
    }
}
