/*
 * Shows an image viewer screen for the point of sale whose XAML bindings read from a view model
 * supplied by the caller. The view closes when its OK button is clicked.
 */
using System.Windows;
using System.Windows.Controls;

using Palladium.Common;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.Themes;
using Palladium.Views;

using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Core;
using DevExpress.Xpf.Docking;
using DevExpress.Xpf.Ribbon;
using DevExpress.Xpf.Spreadsheet;
using DevExpress.Xpf.PivotGrid;
using DevExpress.XtraEditors;
using DevExpress.XtraPivotGrid;

using DevExpress.Xpf.Core.Serialization;
using DevExpress.Xpf.Core.Commands;

using System.Windows.Media.Effects;
using System.Windows.Threading;
using DevExpress.Xpf.Grid;
using DevExpress.Xpf.RichEdit;
using DevExpress.Mvvm;
using System.Windows.Interop;
using System.Windows.Forms;
using System.Windows.Controls.Primitives;

namespace Palladium.PointOfSale
{
    public partial class CommonImageViewerPOS : Views.ViewBase
    {
        /// <summary>
        /// Kept so the same instance given to the constructor stays referenced while it serves as
        /// the binding source.
        /// </summary>
        private CommonImageViewerViewModel _commonImageViewerViewModel;

        public CommonImageViewerPOS(CommonImageViewerViewModel commonImageViewerViewModel)
        {
            InitializeComponent();
            _commonImageViewerViewModel = commonImageViewerViewModel;
            // Set after InitializeComponent so the bindings declared in the XAML resolve against
            // this view model.
            this.DataContext = _commonImageViewerViewModel;
        }


        /// <summary>
        /// Closes the view through the Close inherited from ViewBase, without reading or changing
        /// the view model.
        /// </summary>
        private void BtnOK_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

    }
}
