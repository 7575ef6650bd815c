/*
 * Lets the user add a new abbreviation or edit an existing one through a view model passed in by
 * the caller. The constructor's isEdit flag decides which of the view model's commands the
 * operation button runs. Spaces are blocked in the text field, and the view model closes the form
 * by raising eventCloseAddForm.
 */
using Palladium.ViewModels.ControlPanel;
using System.ComponentModel;
using System.Media;
using System.Windows;
using System.Windows.Input;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for AddAbbreviation.xaml
    /// </summary>
    public partial class AddAbbreviation : ViewBase
    {
        AbbreviationViewModel _abbreviationViewModel;
        /// <summary>
        /// This constructor sets no DataContext and assigns no command; only the two-argument
        /// constructor wires the view model.
        /// </summary>
        public AddAbbreviation()
        {
            InitializeComponent();
        }
        public AddAbbreviation(AbbreviationViewModel abbreviationViewModel, bool isEdit)
        {
            InitializeComponent();
            _abbreviationViewModel = abbreviationViewModel;
            this.DataContext = _abbreviationViewModel;
            _abbreviationViewModel.eventCloseAddForm += abbreviationViewModel_eventCloseAddForm;
            // In edit mode the button gets EditCommand only when an abbreviation is selected; with
            // no selection it keeps whatever command it already had.
            if (isEdit)
            {
                if (_abbreviationViewModel.SelectedAbbreviation != null)
                {
                    btnOperation.Command = _abbreviationViewModel.EditCommand;
                   
                }
            }
            else
            {
                btnOperation.Command = _abbreviationViewModel.SaveCommand;
            }
        }

        private void abbreviationViewModel_eventCloseAddForm()
        {
            this.Close();
        }
        #region "Disable the Space in TextBox"
        /// <summary>
        /// Marking the space key as handled in the preview phase stops it from reaching the text
        /// box, and the beep tells the user the key was refused.
        /// </summary>
        private void TextEdit_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Space)
            {
                e.Handled = true;
                SystemSounds.Beep.Play();
            }
        }
        #endregion

        #region "Window Closing Event""
        /// <summary>
        /// Detaches the close handler so the view model, which can outlive this form, no longer
        /// calls into it.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            _abbreviationViewModel.eventCloseAddForm -= abbreviationViewModel_eventCloseAddForm;
            base.OnClosing(e);
        }
        #endregion

    }
}
