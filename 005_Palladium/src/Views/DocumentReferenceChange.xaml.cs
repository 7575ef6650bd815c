/*
 * Shows a dialog for changing a document reference, bound to its view model. The view model asks
 * for authorization through EventOpenAuthorization, and this window answers by running a nested
 * modal Authorization dialog and returning its outcome. The view model ends the dialog through
 * EventCloseForm with an accept flag. Both handlers are removed on closing.
 */
using DevExpress.Xpf.Editors;
using Palladium.Common.Helpers;
using Palladium.ViewModels;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for DocumentReferenceChange.xaml
    /// </summary>
    public partial class DocumentReferenceChange : ViewBase
    {
        private DocumentReferenceChangeViewModel _documentReferenceChangeViewModel;

        public DocumentReferenceChange(DocumentReferenceChangeViewModel documentReferenceChangeViewModel)
        {
            InitializeComponent();

            _documentReferenceChangeViewModel = documentReferenceChangeViewModel;

            _documentReferenceChangeViewModel.EventCloseForm += DocumentReferenceChangeViewModel_EventCloseForm;
            _documentReferenceChangeViewModel.EventOpenAuthorization += DocumentReferenceChangeViewModel_EventOpenAuthorization;

            this.DataContext = _documentReferenceChangeViewModel;
            // Turns on spell checking for the notes text box.
            CommonFunctions.SetupSpellChecker(txtNotes);
        }

        private void DocumentReferenceChangeViewModel_EventCloseForm(bool isOk)
        {
            DialogResult = isOk;
            Close();
        }

        private bool DocumentReferenceChangeViewModel_EventOpenAuthorization(AuthorizationViewModel authorizationViewModel)
        {
            Authorization authorization = new Authorization(authorizationViewModel);
            // ShowDialog returns a nullable bool, so a dismissed dialog (null) and a refused one
            // (false) both report no authorization to the view model.
            return authorization.ShowDialog() == true;
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            _documentReferenceChangeViewModel.EventCloseForm -= DocumentReferenceChangeViewModel_EventCloseForm;
            // Both handlers go, or the view model keeps a reference to this closed window.
            _documentReferenceChangeViewModel.EventOpenAuthorization -= DocumentReferenceChangeViewModel_EventOpenAuthorization;
            base.OnClosing(e);
        }


    }
}
