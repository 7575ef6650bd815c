/*
 * Code-behind for a terms picker window bound to a TermPickerViewModel passed in by the caller.
 * The view model raises eventCloseForm to set the window's DialogResult and close it, and
 * eventOpenNewForm to open a CompanyTerms window modally. Double-clicking a list item asks the
 * view model to close with a positive result. Both handlers are attached in the constructor, and
 * OnClosing detaches the close handler.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    public partial class TermsPicker : ViewBase
    {
        TermPickerViewModel _termPickeriewModel;
        public TermsPicker(TermPickerViewModel termPickeriewModel)
        {
            InitializeComponent();
            // Caps the window at the height of a maximized window on the primary screen, so a long
            // list scrolls instead of stretching the window past it.
            this.MaxHeight = System.Windows.SystemParameters.MaximizedPrimaryScreenHeight;
            _termPickeriewModel = termPickeriewModel;
            this.DataContext = _termPickeriewModel;
            _termPickeriewModel.eventCloseForm += new TermPickerViewModel.dlgtCloseForm(_termPickeriewModel_eventCloseForm);
            _termPickeriewModel.eventOpenNewForm += new TermPickerViewModel.dlgtOpenNewForm(_termPickeriewModel_eventOpenNewForm);
        }

        private void _termPickeriewModel_eventOpenNewForm()
        {
            try
            {
                var frmTerms = new CompanyTerms();
                // ShowDialog blocks until the CompanyTerms window closes, so the view model's
                // raise of eventOpenNewForm returns only after the user is done there.
                frmTerms.ShowDialog();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        private void _termPickeriewModel_eventCloseForm(bool pDialogResult)
        {
            try
            {
                this.DialogResult = pDialogResult;
                this.Close();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _termPickeriewModel.eventCloseForm -= _termPickeriewModel_eventCloseForm;
            base.OnClosing(e);
        }

        private void ListView_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            var srcObj = (DependencyObject)e.OriginalSource;
            // As in the account class picker, walks up to the nearest Control so a click inside an
            // item's template resolves to its ListViewItem.
            while (srcObj != null && !(srcObj is Control))
            {
                srcObj = VisualTreeHelper.GetParent(srcObj);
            }
            if (srcObj.GetType().Name.ToString().Equals("ListViewItem"))
            {
                _termPickeriewModel.CloseAddForm(true);
            }
        }
    }
}
