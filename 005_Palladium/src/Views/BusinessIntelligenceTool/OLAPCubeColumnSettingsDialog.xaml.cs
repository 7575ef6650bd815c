/*
 * Dialog for editing the settings of one pivot grid field. The constructor wraps the given field
 * in a FieldSettingsDialogViewModel and binds that view model as the DataContext. It also copies
 * the view model's SysPivotGridField into a public field that callers can read after the dialog
 * closes. The window's result is set when the view model raises EventSetDialogResult, which this
 * window subscribes to once in its constructor.
 */
using System;
using System.Data.SqlClient;


using System.Text.RegularExpressions;
using System.Windows;
using System.Windows.Input;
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
	///     Interaction logic for the pivot field settings dialog
	/// </summary>
	public partial class FieldSettingsDialog : ViewBase
    {
        #region Fields
        FieldSettingsDialogViewModel _fieldSettingsDialogViewModel;
        public PivotGridField syspivotGridField;

        #endregion

        /// <summary>
        /// Any exception during setup is shown through ErrorDialog instead of being thrown, so the
        /// window can still open without a DataContext, subscription or title.
        /// </summary>
        public FieldSettingsDialog(PivotGridField pivotGridFieldSetting) {
            try {
                InitializeComponent();
                _fieldSettingsDialogViewModel = new FieldSettingsDialogViewModel(pivotGridFieldSetting);
                DataContext = _fieldSettingsDialogViewModel;
                syspivotGridField = _fieldSettingsDialogViewModel.SysPivotGridField;
                _fieldSettingsDialogViewModel.EventSetDialogResult += _fieldSettingsDialogViewModel_EventSetDialogResult;
                this.Title = "Field Settings : " + syspivotGridField.DisplayText;
                
            }
            catch (Exception ex) {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Forwards the view model's verdict to DialogResult. On a WPF window shown with
        /// ShowDialog, setting DialogResult closes it and makes ShowDialog return this value.
        /// </summary>
        void _fieldSettingsDialogViewModel_EventSetDialogResult(bool result) {
            if (result == true)
                this.DialogResult = true;
            else
                this.DialogResult = false;
        }

        /// <summary>
        /// The event is marked handled when the typed text contains any character outside 0-9,
        /// which blocks it, so only digits get through keyboard input. Pasted text does not pass
        /// through PreviewTextInput.
        /// </summary>
        private void txtDecimalPlaces_PreviewTextInput(object sender, TextCompositionEventArgs e) {
            System.Text.RegularExpressions.Regex regex = new System.Text.RegularExpressions.Regex("[^0-9]+");
            e.Handled = regex.IsMatch(e.Text);
        }

        private void btnOK_Click(object sender, RoutedEventArgs e) {
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e) {
            
        }
	}
}
