/*
 * Add/edit dialog for sales-order cancellation reason codes, sharing the same ReasonCodeViewModel
 * pattern as the other reason code dialogs. The view model becomes the data context and its close
 * event closes the window. The operation button runs the sales-order save command when adding, or
 * the edit command when editing with a selection. The close handler is removed in OnClosing, and
 * Space keypresses in wired editors are swallowed with a beep.
 */
using Palladium.ViewModels.ControlPanel;
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using DevExpress.Xpf.Editors.Settings;
using DevExpress.Xpf.Editors;
using Palladium.Entities;
using System.Windows.Input;
using System.Media;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CancellationReasonCodeAdd.xaml
    /// </summary>
    public partial class CancellationReasonCodeAdd : ViewBase
    {
        private ReasonCodeViewModel _reasonCodeViewModel;

        /// <summary>
        /// Loads the XAML only, with no view model attached.
        /// </summary>
        public CancellationReasonCodeAdd()
        {
            InitializeComponent();
        }

        public CancellationReasonCodeAdd(ReasonCodeViewModel reasonCodeViewModel, bool isEdit)
        {
            InitializeComponent();
           
            _reasonCodeViewModel = reasonCodeViewModel;
            this.DataContext = _reasonCodeViewModel;

            _reasonCodeViewModel.eventCloseAddForm += new ReasonCodeViewModel.dlgtCloseAddForm(ReasonCodeViewModel_eventCloseAddForm);

            // When editing with no sales-order reason entity selected, the button's command is
            // left as the XAML defined it.
            if (isEdit)
            {
                if (_reasonCodeViewModel.SelectedSalesOrderReasonEntities.Count() > 0)
                {
                    btnOperation.Command = (ICommand)_reasonCodeViewModel.EditSalesOrderCommand;
                }
            }
            else
            {
                btnOperation.Command = (ICommand)_reasonCodeViewModel.SaveSalesOrderCommand;
            }
        }

        #region EVENTS
        /// <summary>
        /// Close the form
        /// </summary>
        private void ReasonCodeViewModel_eventCloseAddForm()
        {
            Close();
        }

        /// <summary>
        /// Marks Space as handled before the editor sees it, so no space can be typed, and plays
        /// the system beep.
        /// </summary>
        private void TextEdit_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Space)
            {
                e.Handled = true;
                SystemSounds.Beep.Play();
            }
        }

        /// <summary>
        /// Unsubscribes with an equal delegate so the view model no longer holds this window after
        /// it closes.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _reasonCodeViewModel.eventCloseAddForm -= new ReasonCodeViewModel.dlgtCloseAddForm(ReasonCodeViewModel_eventCloseAddForm);
            base.OnClosing(e);
        }

        #endregion
    }
}
