/*
 * Year-end window that creates its own YearEndViewModel, uses it as the data context, and closes
 * when the view model raises its close event. OnClosing removes that handler before closing.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using DevExpress.Xpf.Scheduling;
using Palladium.CustomControls;
using DevExpress.Xpf.Bars;
using DevExpress.XtraRichEdit.Model;
using DevExpress.Xpf.RichEdit;
using DevExpress.XtraPrinting;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for YearEnd.xaml
    /// </summary>
    public partial class YearEnd : ViewBase
    {
        #region DECLARATIONS

        YearEndViewModel yearEndViewModel;

        #endregion

        #region CONSTRUCTORS

        /// <summary>
        /// The view model is set as the DataContext before InitializeComponent, so bindings created
        /// while the XAML loads already see it.
        /// </summary>
        public YearEnd()
        {
            yearEndViewModel = new YearEndViewModel();
            this.DataContext = yearEndViewModel;

            yearEndViewModel.eventCloseForm += new YearEndViewModel.dlgtCloseForm(YearEndViewModel_eventCloseForm);

            InitializeComponent();
        }

        #endregion

        #region EVENTS

        private void YearEndViewModel_eventCloseForm()
        {
            Close();
        }

        /// <summary>
        /// Removing the handler drops the view model's reference to this window before it closes.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            yearEndViewModel.eventCloseForm -= new YearEndViewModel.dlgtCloseForm(YearEndViewModel_eventCloseForm);
            base.OnClosing(e);
        }

        #endregion
    }
}
