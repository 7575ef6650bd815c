/*
 * Add/edit window for payment terms, bound to a TermViewModel. Both constructors limit the height
 * to the primary screen's maximized height and attach WindowLoaded. The parameterized constructor
 * also subscribes to the view model's close event and chooses the save or edit command for the
 * operation button. OnClosing detaches the close handler before the base closing logic runs.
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

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for CompanyTermAdd.xaml
    /// </summary>
    public partial class CompanyTermAdd : ViewBase
    {

        private TermViewModel _termViewModel;

        /// <summary>
        /// Loads the XAML and caps the height, but sets no view model.
        /// </summary>
        public CompanyTermAdd()
        {
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;

            Loaded += WindowLoaded;
        }

        public CompanyTermAdd(TermViewModel termViewModel, bool isEdit)
        {
            InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            _termViewModel = termViewModel;
            this.DataContext = _termViewModel;

            _termViewModel.eventCloseAddForm += new TermViewModel.dlgtCloseAddForm(TermViewModel_eventCloseAddForm);

            // In edit mode the edit command is assigned only when at least one term entity is
            // selected; otherwise the button keeps its XAML-defined command.
            if (isEdit)
            {
                if (_termViewModel.SelectedTermEntities.Count() > 0)
                {
                    btnOperation.Command = _termViewModel.EditCommand;
                }
            }
            else
            {
                btnOperation.Command = _termViewModel.SaveCommand;
            }

            Loaded += WindowLoaded;
        }

        #region EVENTS
       
        private void TermViewModel_eventCloseAddForm()
        {
            Close();
        }

        /// <summary>
        /// Unsubscribing with an equal delegate removes the handler added in the constructor.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _termViewModel.eventCloseAddForm -= new TermViewModel.dlgtCloseAddForm(TermViewModel_eventCloseAddForm);
            
            base.OnClosing(e);
        }
        #endregion
    }
}
