/*
 * Add/edit dialog for credit note reason codes. It uses the ReasonCodeViewModel's general save and
 * edit commands rather than the authorization or sales-order variants. The view model is the data
 * context and closes the window through its close event. The subscription is made in the
 * parameterized constructor and removed in OnClosing. Editors wired to the key handler refuse
 * Space with a beep.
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
    /// Interaction logic for CreditNotesReasonCodesAdd.xaml
    /// </summary>
    public partial class CreditNotesReasonCodesAdd : ViewBase
    {
        private ReasonCodeViewModel _reasonCodeViewModel;

        /// <summary>
        /// Loads the XAML only; no view model or close handler is attached.
        /// </summary>
        public CreditNotesReasonCodesAdd()
        {
            InitializeComponent();
        }

        public CreditNotesReasonCodesAdd(ReasonCodeViewModel reasonCodeViewModel, bool isEdit)
        {
            InitializeComponent();
           
            _reasonCodeViewModel = reasonCodeViewModel;
            this.DataContext = _reasonCodeViewModel;

            _reasonCodeViewModel.eventCloseAddForm += new ReasonCodeViewModel.dlgtCloseAddForm(ReasonCodeViewModel_eventCloseAddForm);

            // Editing assigns the edit command only if at least one credit note reason code entity
            // is selected; otherwise the button's XAML-defined command stays.
            if (isEdit)
            {
                if (_reasonCodeViewModel.SelectedCreditNoteReasonCodeEntities.Count() > 0)
                {
                    btnOperation.Command = (ICommand)_reasonCodeViewModel.EditCommand;
                }
            }
            else
            {
                btnOperation.Command = (ICommand)_reasonCodeViewModel.SaveCommand;
            }
           
        
        }

        #region EVENTS
        
        private void ReasonCodeViewModel_eventCloseAddForm()
        {
            Close();
        }

        /// <summary>
        /// Handling Space in the preview phase keeps it out of the editor, and the beep tells the
        /// user the key was refused.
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
        /// Detaches the close handler so the view model no longer references the closed window.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _reasonCodeViewModel.eventCloseAddForm -= new ReasonCodeViewModel.dlgtCloseAddForm(ReasonCodeViewModel_eventCloseAddForm);
            base.OnClosing(e);
        }

        #endregion
    }
}
