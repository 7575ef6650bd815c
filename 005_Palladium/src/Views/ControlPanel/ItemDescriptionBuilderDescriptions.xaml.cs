/*
 * Shows the item description builder's descriptions grid, bound to a view model supplied by the
 * caller, and relays that view model's events to the window. The constructor wires three events,
 * and OnClosing removes them again: a close request, a request to open a progress dialog, and
 * status updates. A status update either changes the dialog's text or, when the text is empty,
 * closes the dialog. Grid edits are checked for a case-insensitive duplicate description, and each
 * committed cell change calls back into the view model. Exceptions in the handlers are shown with
 * ErrorDialog and not rethrown.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using DevExpress.XtraEditors.DXErrorProvider;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.ControlPanel;
using Application = System.Windows.Forms.Application;

namespace Palladium.Views.ControlPanel
{
    public partial class ItemDescriptionBuilderDescriptions : ViewBase
    {
        #region Variable Declaration

        private ItemDescriptionBuilderDescriptionsViewModel
            itemDescriptionBuilderDescriptionsViewModel;
        /// <summary>
        /// Only the open-progress handler assigns this, and the status handler uses it without a
        /// null check, so the open event must be raised before any status update.
        /// </summary>
        private ProgressDialog _progressDialog;
        #endregion

        #region Constructors
        public ItemDescriptionBuilderDescriptions(ItemDescriptionBuilderDescriptionsViewModel
            _itemDescriptionBuilderDescriptionsViewModel)
        {
            InitializeComponent();
            itemDescriptionBuilderDescriptionsViewModel = _itemDescriptionBuilderDescriptionsViewModel;
            DataContext = itemDescriptionBuilderDescriptionsViewModel;
            
            itemDescriptionBuilderDescriptionsViewModel.EventCloseForm +=
                ItemDescriptionBuilderDescriptionsViewModel_EventCloseForm;
            itemDescriptionBuilderDescriptionsViewModel.EventUpdateProgressStatus +=
                ItemDescriptionBuilderDescriptionsViewModel_EventUpdateProgressStatus;
            itemDescriptionBuilderDescriptionsViewModel.EvenOpenProgressStatus +=
                ItemDescriptionBuilderDescriptionsViewModel_EvenOpenProgressStatus;
        }
        void ItemDescriptionBuilderDescriptionsViewModel_EvenOpenProgressStatus()
        {
            _progressDialog = new ProgressDialog {Topmost = true};
            _progressDialog.Show();
            // DoEvents processes pending Windows messages so the dialog is painted before control
            // returns to the view model's work.
            Application.DoEvents();
        }

        void ItemDescriptionBuilderDescriptionsViewModel_EventUpdateProgressStatus(string progressDialog)
        {
            // A null or empty status ends the progress: "Saving..." updates the text, while ""
            // closes the dialog.
            if (!string.IsNullOrEmpty(progressDialog))
            {
                _progressDialog.SetStaus(progressDialog);
            }
            else
            {
                _progressDialog.Close();
            }
        }

        #endregion

        #region Event

        private void GridColumn_Validate(object sender, DevExpress.Xpf.Grid.GridCellValidationEventArgs e)
        {
            try
            {
                // A cell left at its current value skips the check, so a row is not reported as a
                // duplicate of itself.
                if (Convert.ToString(e.Value) == Convert.ToString(e.CellValue)) return;

                // Both sides are lowercased, so entering "Bolt" fails when "bolt" already exists
                // in the collection.
                if (itemDescriptionBuilderDescriptionsViewModel.DescriptionsEntities.Where(x =>
                        x.Description.ToLower() == Convert.ToString(e.Value).ToLower()).Count() > 0)
                {
                    e.IsValid = false;
                }

                if (!e.IsValid)
                {
                    // Critical marks the cell so the edit cannot be committed with the duplicate
                    // message shown.
                    e.ErrorType = ErrorType.Critical;
                    e.ErrorContent = "This Description is Already Exists.";
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        private void ItemDescTableView_CellValueChanged(object sender, DevExpress.Xpf.Grid.CellValueChangedEventArgs e)
        {
            try
            {
                itemDescriptionBuilderDescriptionsViewModel.BlankRowForFieldTypeDetails();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        void ItemDescriptionBuilderDescriptionsViewModel_EventCloseForm()
        {
            try
            {
                Close();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        #endregion

        #region Unsubscribers
        /// <summary>
        /// Detaching the handlers stops the caller-supplied view model, which may outlive this
        /// window, from calling back into it after it closes.
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            itemDescriptionBuilderDescriptionsViewModel.EventCloseForm -=
                ItemDescriptionBuilderDescriptionsViewModel_EventCloseForm;
            itemDescriptionBuilderDescriptionsViewModel.EventUpdateProgressStatus -=
                ItemDescriptionBuilderDescriptionsViewModel_EventUpdateProgressStatus;
            itemDescriptionBuilderDescriptionsViewModel.EvenOpenProgressStatus -=
                ItemDescriptionBuilderDescriptionsViewModel_EvenOpenProgressStatus;
            base.OnClosing(e);
        }
        #endregion
    }
}
