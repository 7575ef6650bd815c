/*
 * Hosts the journal code list and opens the dialogs its view model asks for. The constructor
 * subscribes to three view model events, and OnClosing removes those same three handlers. The
 * add/edit form receives this same view model, so its edits land in the list shown here. When the
 * code builder dialog is accepted, its JournalCodeBuilderList is copied into the view model's
 * CodeBuilderData. The close event sets this window's DialogResult from the view model's flag.
 */
using System.ComponentModel;
using DevExpress.Xpf.Bars;
using Palladium.Common.Helpers;

namespace Palladium.Views
{
    public partial class InvJournalCodes : ViewBase
    {
        #region Fields

        /// <summary>
        /// The view model instance handed to the add form, so both windows read and write the same
        /// state.
        /// </summary>
        public ViewModels.InvJournalCodesViewModel _invJournalCodesViewModel;

        #endregion

        #region Constructors

        public InvJournalCodes(ViewModels.InvJournalCodesViewModel invJournalCodesViewModel)
        {
            InitializeComponent();

            _invJournalCodesViewModel = invJournalCodesViewModel;
            // Subscribed before DataContext is set, so the handlers are in place before any
            // binding can trigger a view model command.
            _invJournalCodesViewModel.EventOpenAddForm += InvJournalCodesViewModel_EventOpenAddForm;
            _invJournalCodesViewModel.EventOpenCodeBuilder += InvJournalCodesViewModel_EventOpenCodeBuilder;
            _invJournalCodesViewModel.EventCloseForm += InvJournalCodesViewModel_EventCloseForm;

            DataContext = _invJournalCodesViewModel;
        }

        /// <summary>
        /// Returns true only when the builder dialog is accepted, and only then overwrites
        /// CodeBuilderData; a false result tells the view model to leave its data unchanged.
        /// </summary>
        private bool InvJournalCodesViewModel_EventOpenCodeBuilder()
        {
            InvJournalCodeBuilder journalCodeBuilder = new InvJournalCodeBuilder();
            bool? result = journalCodeBuilder.ShowDialog();

            // ShowDialog returns a nullable bool, so both false and null take the false branch.
            if (result == true)
            {
                _invJournalCodesViewModel.CodeBuilderData = (journalCodeBuilder.DataContext as ViewModels.InvJournalCodeBuilderViewModel).JournalCodeBuilderList;
                return true;
            }
            else
            {
                return false;
            }
        }

        #endregion

        #region Methods

        #region Event

        private void InvJournalCodesViewModel_EventOpenAddForm(bool isEdit)
        {
            // isEdit is passed straight through, so the same form class serves both adding and
            // editing.
            InvJournalCodesAdd invJournalCodesAdd = new InvJournalCodesAdd(_invJournalCodesViewModel, isEdit);
            invJournalCodesAdd.Owner = this;
            invJournalCodesAdd.ShowDialog();
        }

        private void InvJournalCodesViewModel_EventCloseForm(bool isOk)
        {
            // Setting DialogResult requires that this window was opened with ShowDialog.
            DialogResult = isOk;
            Close();
        }

        /// <summary>
        /// On Closing 
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(CancelEventArgs e)
        {
            // The view model can outlive this window, so the handlers are detached here; otherwise
            // later view model events would still reach a closed window.
            _invJournalCodesViewModel.EventOpenAddForm -= InvJournalCodesViewModel_EventOpenAddForm;
            _invJournalCodesViewModel.EventOpenCodeBuilder -= InvJournalCodesViewModel_EventOpenCodeBuilder;
            _invJournalCodesViewModel.EventCloseForm -= InvJournalCodesViewModel_EventCloseForm;

            base.OnClosing(e);
        }

        #endregion

        #region Actions

        /// <summary>
        /// Home 
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnHomeClick_ItemClick(object sender, ItemClickEventArgs e)
        {
            CommonFunctions.SetToHome(this);
        }
        #endregion

        #endregion
    }
}
