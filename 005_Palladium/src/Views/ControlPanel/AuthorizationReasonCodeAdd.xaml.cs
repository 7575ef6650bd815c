/*
 * Add/edit dialog for authorization reason codes, bound to a ReasonCodeViewModel that decides when
 * the dialog closes. The parameterized constructor sets the view model as data context, subscribes
 * to its close event, and points the operation button at either the save or the edit authorization
 * command. OnClosing unsubscribes again. Editors wired to the key handler reject the Space key
 * with a beep.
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
    /// Interaction logic for AuthorizationReasonCodeAdd.xaml
    /// </summary>
    public partial class AuthorizationReasonCodeAdd : ViewBase
    {
        private ReasonCodeViewModel _reasonCodeViewModel;

        /// <summary>
        /// Only loads the XAML; no view model or close handler is attached.
        /// </summary>
        public AuthorizationReasonCodeAdd()
        {
            InitializeComponent();
        }

        public AuthorizationReasonCodeAdd(ReasonCodeViewModel reasonCodeViewModel, bool isEdit)
        {
            InitializeComponent();
           
            _reasonCodeViewModel = reasonCodeViewModel;
            this.DataContext = _reasonCodeViewModel;

            _reasonCodeViewModel.eventCloseAddForm += new ReasonCodeViewModel.dlgtCloseAddForm(ReasonCodeViewModel_eventCloseAddForm);

            // In edit mode the button gets the edit command only when at least one authorization
            // reason entity is selected; otherwise it keeps its XAML-defined command, if any.
            if (isEdit)
            {
                if (_reasonCodeViewModel.SelectedAuthorizationReasonEntities.Count() > 0)
                {
                    btnOperation.Command = (ICommand)_reasonCodeViewModel.EditAuthorizationCommand;
                }
            }
            else
            {
                btnOperation.Command = (ICommand)_reasonCodeViewModel.SaveAuthorizationCommand;
            }
        }

        #region EVENTS
        
        private void ReasonCodeViewModel_eventCloseAddForm()
        {
            Close();
        }

        /// <summary>
        /// Handling Space in the preview phase stops the editor from ever receiving it, and the
        /// beep signals that the key was refused.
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
        /// Detaching here drops the view model's reference to this window before it closes.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _reasonCodeViewModel.eventCloseAddForm -= new ReasonCodeViewModel.dlgtCloseAddForm(ReasonCodeViewModel_eventCloseAddForm);
            base.OnClosing(e);
        }

        #endregion
    }
}
