using System.ComponentModel;
using Palladium.Common;
using Palladium.Common.Helpers;
using Palladium.ViewModels;
using Palladium.ViewModels.ControlPanel;
using Palladium.Views.ControlPanel;

namespace Palladium.Views
{
    public partial class InvJournalCodesAdd : ViewBase
    {
        #region Fields

        /// <summary>
        /// The same instance the list window holds, so changes made here appear there without any
        /// copying back.
        /// </summary>
        private ViewModels.InvJournalCodesViewModel _invJournalCodesViewModel;

        #endregion

        #region Constructor

        public InvJournalCodesAdd(ViewModels.InvJournalCodesViewModel invJournalCodesViewModel, bool isEdit)
        {
            InitializeComponent();

            _invJournalCodesViewModel = invJournalCodesViewModel;
            _invJournalCodesViewModel.EventOpenAccountPicker += InvJournalCodesViewModel_EventOpenAccountPicker;
            _invJournalCodesViewModel.EventOpenTaxDefPicker += InvJournalCodesViewModel_EventOpenTaxDefPicker;
            // Bound to EventCloseAddForm rather than the list window's EventCloseForm, so closing
            // this form leaves the list window open.
            _invJournalCodesViewModel.EventCloseAddForm += InvJournalCodesViewModel_EventCloseForm;

            DataContext = _invJournalCodesViewModel;

            CommonFunctions.SetupSpellChecker(txtNotes);
        }

        #endregion

        #region Methods

        #region Event

        /// <summary>
        /// Builds the tax picker from the list the view model supplies. An accepted pick is
        /// appended to InventoryExemptList, so picking the same tax twice adds it twice.
        /// </summary>
        private void InvJournalCodesViewModel_EventOpenTaxDefPicker(System.Collections.Generic.List<string> pickerList)
        {
            TaxDefPickerViewModel taxDefPickerViewModel = new TaxDefPickerViewModel(pickerList);
            TaxDefPicker pick = new TaxDefPicker(taxDefPickerViewModel);
            pick.Owner = this;
            pick.ShowDialog();

            // DialogResult is read after the modal call returns; cancelling or closing leaves the
            // exempt list untouched.
            if (pick.DialogResult == true)
            {
                _invJournalCodesViewModel.InventoryExemptList.Add(taxDefPickerViewModel.PickedTax);
            }
        }

        /// <summary>
        /// On an accepted pick, both the account/department string and its description are copied
        /// into the view model, so the two stay in step.
        /// </summary>
        private void InvJournalCodesViewModel_EventOpenAccountPicker()
        {
            AccountPickerViewModel acctPicker = new AccountPickerViewModel(Common.Enums.AcctToFind.FindMe, false, false);
            AccountPicker pick = new AccountPicker(acctPicker);
            pick.Owner = this;
            pick.ShowDialog();

            if (pick.DialogResult == true)
            {
                _invJournalCodesViewModel.GLNumber = acctPicker.PickedAcctDeptString;
                _invJournalCodesViewModel.AccountDesc = acctPicker.PickedAccountDesc;
            }
        }

        /// <summary>
        /// Blocks typing spaces into the code box.
        /// </summary>
        private void txtCode_PreviewKeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            if (e.Key == System.Windows.Input.Key.Space)
            {
                // Marking the preview event handled stops the key before the text box processes
                // it, so no space is inserted, and the beep tells the user why.
                e.Handled = true;
                System.Media.SystemSounds.Beep.Play();
            }
        }

        /// <summary>
        /// On Closing 
        /// </summary>
        /// <param name="e"></param>
        protected override void OnClosing(CancelEventArgs e)
        {
            _invJournalCodesViewModel.EventOpenAccountPicker -= InvJournalCodesViewModel_EventOpenAccountPicker;
            _invJournalCodesViewModel.EventOpenTaxDefPicker -= InvJournalCodesViewModel_EventOpenTaxDefPicker;
            _invJournalCodesViewModel.EventCloseAddForm -= InvJournalCodesViewModel_EventCloseForm;

            base.OnClosing(e);
        }

        /// <summary>
        /// Only closes this form. Whatever the user changed stays in the shared view model.
        /// </summary>
        private void InvJournalCodesViewModel_EventCloseForm()
        {
            Close();
        }

        #endregion

        #endregion
    }
}
