/*
 * Edits tender type mapping directly on the GAAPStoreSetupViewModel it receives. Whatever the
 * bindings change is already in that shared view model, so the buttons only decide the bool the
 * opener gets back.
 */
namespace Palladium.ControlPanel.CompanySetup
{
    using Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup;
    using System.Windows;

    /// <summary>
    /// Interaction logic for GAAPTenderTypePicker.xaml
    /// </summary>
    public partial class GAAPTenderTypePicker
    {
        #region fields

        private GAAPStoreSetupViewModel _gaapStoreSetupViewModel;

        #endregion fields

        #region constructors

        public GAAPTenderTypePicker(GAAPStoreSetupViewModel gaapStoreSetupViewModel) : base()
        {
            this.InitializeComponent();
            this._gaapStoreSetupViewModel = gaapStoreSetupViewModel;
            this.DataContext = this._gaapStoreSetupViewModel;
        }
        #endregion constructors

        #region event handling

        /// <summary>
        /// Save and close differ only in DialogResult; GAAPSetup's tender type remap handler passes
        /// this value back to the view model.
        /// </summary>
        private void SaveButton_Click(object sender, RoutedEventArgs e)
        {
            this.DialogResult = true;
            this.Close();
        }

        private void CloseButton_Click(object sender, RoutedEventArgs e)
        {
            this.DialogResult = false;
            this.Close();
        }
        #endregion event handling
    }
}
