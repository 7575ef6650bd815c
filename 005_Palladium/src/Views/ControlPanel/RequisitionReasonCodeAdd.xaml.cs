/*
 * An add and edit dialog for requisition reason codes that binds a shared ReasonCodeViewModel,
 * closes on its close event, and picks its single operation button's command by mode.
 */
using System;
using System.Linq;
using System.Media;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Palladium.ViewModels.ControlPanel;
using Keyboard = System.Windows.Input.Keyboard;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for RequisitionReasonCodeAdd.xaml
    /// </summary>
    public partial class RequisitionReasonCodeAdd : ViewBase
    {
        #region Contructors
        /// <summary>
        /// This constructor leaves DataContext and the button command at whatever the XAML sets.
        /// </summary>
        public RequisitionReasonCodeAdd()
        {
            InitializeComponent();
        }

        public RequisitionReasonCodeAdd(ReasonCodeViewModel reasonCodeViewModel, bool isEdit)
        {
            InitializeComponent();
            DataContext = reasonCodeViewModel;
            reasonCodeViewModel.eventCloseAddForm += ReasonCodeViewModel_eventCloseAddForm;
            // In edit mode with no selected reason entities, the button keeps its XAML command and
            // no edit command is attached.
            if (isEdit == true)
            {
                if (reasonCodeViewModel.SelectedRequisitionReasonEntities.Count() > 0)
                {
                    btnOperation.Command = reasonCodeViewModel.EditRequisitionCommand;
                }
            }
            else
            {
                btnOperation.Command = reasonCodeViewModel.SaveRequisitionCommand;
            }
        }



        #endregion

        #region Events and Methods

        private void ReasonCodeViewModel_eventCloseAddForm()
        {
            Close();
        }
        private void TextEdit_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            // Space is swallowed with a beep, so no space can be typed into any editor wired to
            // this handler.
            if (e.Key == Key.Space)
            {
                e.Handled = true;
                SystemSounds.Beep.Play();
            }
        }

        #endregion
    }
}
