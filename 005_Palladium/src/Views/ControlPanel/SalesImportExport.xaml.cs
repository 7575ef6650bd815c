/*
 * Hosts the sales import screen and pairs a SalesImportExportViewModel with a spreadsheet control.
 * When the view model raises eventGetWorksheet with a file path, GetSheet loads that file into the
 * control. It then hands the first worksheet's used range back to the view model as activeRange.
 * Two further events open a progress dialog and then update or close it, so opening must come
 * first. When the view loads, keyboard focus moves to the date box.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using Palladium.Common.Helpers;
using DevExpress.Xpf.Bars;
using Palladium.CustomControls;
using DevExpress.Xpf.Editors;
using Palladium.ViewModels.ControlPanel;
using DevExpress.Xpf.Spreadsheet;
using DevExpress.Spreadsheet;
using System.Windows.Resources;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for SalesImportExport.xaml
    /// </summary>
    public partial class SalesImportExport : ViewBase
    {
        #region Fields        

        ProgressDialog _progressDialog;
        /// <summary>
        /// The view model is created with the field rather than in the constructor, so it already
        /// exists when the constructor wires its events.
        /// </summary>
        SalesImportExportViewModel _salesImportExportViewModel = new SalesImportExportViewModel();

        #endregion

        #region Constructor
        public SalesImportExport()
        {
            InitializeComponent();
            _salesImportExportViewModel.eventGetWorksheet += GetSheet;
            this.DataContext = _salesImportExportViewModel;
            _salesImportExportViewModel.EventUpdateProgressStatus += _salesImportExportViewModel_EventUpdateProgressStatus;
            _salesImportExportViewModel.EvenOpenProgressStatus += _salesImportExportViewModel_EvenOpenProgressStatus;
            this.Loaded += DatePicker_Loaded;
        }

        void DatePicker_Loaded(object sender, RoutedEventArgs e)
        {
            System.Windows.Threading.Dispatcher dispatcher = Application.Current.MainWindow.Dispatcher;
            // The outer call runs at Send priority and queues a second call at the default Normal
            // priority. As a result, focus moves to txtDate only after items already queued at
            // Normal or higher priority have run.
            dispatcher.BeginInvoke(new Action(() => { dispatcher.BeginInvoke(new Action(SetFocusIntoNodeEditor)); }), System.Windows.Threading.DispatcherPriority.Send);
        }

        void SetFocusIntoNodeEditor()
        {
            txtDate.Focus();
        }
        #endregion

        #region GetSheet
        public void GetSheet(string file)
        {
            this.spreadSheetCtrl.LoadDocument(file);
            // Only the first worksheet is read. GetUsedRange spans from the first cell to the last
            // cell that holds data or formatting.
            _salesImportExportViewModel.activeRange = this.spreadSheetCtrl.Document.Worksheets.First().GetUsedRange();
        }
        #endregion

        #region btnHomeClick_ItemClick
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        #endregion

        #region _salesImportExportViewModel_EvenOpenProgressStatus
        private void _salesImportExportViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog()
            {
                Topmost = true,
                Owner = this,
            };

            _progressDialog.Show();
        }
        #endregion

        #region _salesImportExportViewModel_EventUpdateProgressStatus
        private void _salesImportExportViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
            }
            else
            {
                _progressDialog.Close();
            }
        }
        #endregion
    }
}
