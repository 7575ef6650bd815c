/*
 * Maintains the list of inventory work centres and an add/edit form for them. RefreshForm loads
 * all work centres from InvWorkCentresDB and, unless IsInactive is set, keeps only the active
 * ones; FilterInvWorkCentres toggles that flag and reloads. OpenAddFormInvWorkCentre copies either
 * blank values or the selected entity into the text properties and raises EventOpenAddForm. Each
 * text or checkbox change reruns GoodToGo to set IsValidSave. Save and update build a new entity
 * from those properties, write it, reload when PL_VPNModeOn is set, and use DoSearch to select the
 * matching row.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository.Inventory;
using NorreLio.Palladium.Common.Settings;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.CustomControls;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels
{
    public class InvWorkCentresViewModel : BaseViewModel
    {
        #region Properties
        /// <summary>
        /// Set each time the form opens and passed to AddUpdateInvWorkCentre, so a save follows
        /// whichever mode the form was last opened in.
        /// </summary>
        private bool _isEdit;
        private readonly InvWorkCentresDB _invWorkCentresDB;

        private InvWorkCentreEntity _selectedInvWorkCentreEntity { get; set; }

        public InvWorkCentreEntity SelectedInvWorkCentreEntity
        {
            get { return _selectedInvWorkCentreEntity; }
            set
            {
                _selectedInvWorkCentreEntity = value;
                RaisePropertyChanged(() => SelectedInvWorkCentreEntity);
            }
        }

        private ObservableCollection<InvWorkCentreEntity> _invWorkCentreEntities { get; set; }
        public ObservableCollection<InvWorkCentreEntity> InvWorkCentreEntities
        {
            get { return _invWorkCentreEntities; }
            set
            {
                _invWorkCentreEntities = value;
                RaisePropertyChanged(() => InvWorkCentreEntities);
            }
        }

        /// <summary>
        /// When false, RefreshForm drops inactive work centres from the list, and
        /// FilterInvWorkCentres flips it. It starts false, so inactive entries are hidden at first.
        /// </summary>
        private bool _isInactive;
        public bool IsInactive
        {
            get { return _isInactive; }
            set
            {
                _isInactive = value;
                RaisePropertyChanged("IsInactive");
            }
        }
        private string _textInvWorkCentresCode;
        public string TextInvWorkCentresCode
        {
            get { return _textInvWorkCentresCode; }
            set
            {
                _textInvWorkCentresCode = value;
                RaisePropertyChanged(() => TextInvWorkCentresCode);
                // Every code edit rechecks IsValidSave, so the save state follows the typed text.
                GoodToGo();
            }
        }
        private string _textInvWorkCentresDesc;
        public string TextInvWorkCentresDesc
        {
            get { return _textInvWorkCentresDesc; }
            set
            {
                _textInvWorkCentresDesc = value;
                RaisePropertyChanged(() => TextInvWorkCentresDesc);
                GoodToGo();

            }
        }

        private bool _isValidSave;
        public bool IsValidSave
        {
            get { return _isValidSave; }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged("IsValidSave");
            }
        }
        /// <summary>
        /// Rerunning GoodToGo here recomputes IsValidSave from the two text fields; the checkbox
        /// value itself does not enter that check.
        /// </summary>
        private bool _isInactiveChecked;
        public bool IsInactiveChecked
        {
            get { return _isInactiveChecked; }
            set
            {
                _isInactiveChecked = value;
                RaisePropertyChanged("IsInactiveChecked");
                GoodToGo();

            }
        }
        /// <summary>
        /// Holds the code as it was when edit mode opened. It is passed alongside the new values on
        /// update, so both the stored code and any edited code reach the database layer.
        /// </summary>
        private string _oldInvWorkCentreCode;
        public string OldInvWorkCentreCode
        {
            get { return _oldInvWorkCentreCode; }
            set
            {
                _oldInvWorkCentreCode = value;
                RaisePropertyChanged(() => OldInvWorkCentreCode);
            }
        }

        private string _searchText;
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                // DoSearch runs before the change notification, so SelectedInvWorkCentreEntity may
                // already have moved to the first match when listeners see SearchText change.
                DoSearch(_searchText);
                RaisePropertyChanged("SearchText");
            }
        }
        private string _showInactiveToolTipText;
        public string ShowInactiveToolTipText
        {
            get { return _showInactiveToolTipText; }
            set
            {
                _showInactiveToolTipText = value;
                RaisePropertyChanged(() => ShowInactiveToolTipText);
            }
        }

        /// <summary>
        /// Used to get Auto pick code which is added by user, so when control come back to 
        /// Inventory View Model, then auto pick that specific Inventory Code.
        /// </summary>
        public string PickedCodeAdded;

        #endregion

        #region Delegates and Events...
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm EventOpenAddForm;

        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm EventCloseAddForm;
        #endregion

        #region Commands
        public RelayCommand<bool> OpenAddFormInvWorkCentreCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand SaveInvWorkCentreCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand UpdateInvWorkCentreCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }

        #endregion



        #region Constractor
        public InvWorkCentresViewModel()
        {
            _invWorkCentresDB = new InvWorkCentresDB();

            InvWorkCentreEntities = new ObservableCollection<InvWorkCentreEntity>();
            // Starts with an empty entity rather than null, so bindings to the selection have an
            // object from the start.
            SelectedInvWorkCentreEntity = new InvWorkCentreEntity();

            OpenAddFormInvWorkCentreCommand = new RelayCommand<bool>(OpenAddFormInvWorkCentre);
            DeleteCommand = new RelayCommand(DeleteInvWorkCentre);
            SaveInvWorkCentreCommand = new RelayCommand(SaveInvWorkCentre);
            FilterCommand = new RelayCommand(FilterInvWorkCentres);
            UpdateInvWorkCentreCommand = new RelayCommand(UpdateInvWorkCentre);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);

            // Matches the starting IsInactive value of false; the tooltip names the action the
            // filter command will take next.
            ShowInactiveToolTipText = "Show Inactive";
            // Not awaited, so the constructor returns before the list is filled; errors are still
            // caught inside RefreshForm.
            RefreshForm();
        }
        #endregion

        #region Methods

        private void OpenAddFormInvWorkCentre(bool isEditForm)
        {
            // Recorded even when edit mode then does nothing, so a later save sees the last
            // requested mode.
            _isEdit = isEditForm;
            if (isEditForm)
            {
                // Edit mode needs a selected entity with a code; otherwise the form is not opened
                // and no fields change.
                if (SelectedInvWorkCentreEntity != null && SelectedInvWorkCentreEntity.InvWCCode != null)
                {
                    OldInvWorkCentreCode = SelectedInvWorkCentreEntity.InvWCCode;
                    TextInvWorkCentresCode = SelectedInvWorkCentreEntity.InvWCCode;
                    TextInvWorkCentresDesc = SelectedInvWorkCentreEntity.Desc;
                    IsInactiveChecked = SelectedInvWorkCentreEntity.IsInactive;
                    if (EventOpenAddForm != null)
                        EventOpenAddForm(isEditForm);
                }
            }
            else
            {
                // Clearing the texts also runs GoodToGo, so IsValidSave becomes false until both
                // fields are filled again.
                TextInvWorkCentresCode = string.Empty;
                TextInvWorkCentresDesc = string.Empty;
                IsInactiveChecked = false;
                if (EventOpenAddForm != null)
                    EventOpenAddForm(isEditForm);
            }
        }

        private async void DeleteInvWorkCentre()
        {
            try
            {
                if (SelectedInvWorkCentreEntity != null && SelectedInvWorkCentreEntity.InvWCCode != null)
                {
                    // In this Yes/No dialog only an explicit No cancels; Yes goes on to delete.
                    var result = System.Windows.MessageBox.Show(SystemVariables.Deleteconfirmation,
                        SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question);
                    if (result == System.Windows.MessageBoxResult.No)
                        return;
                    await _invWorkCentresDB.DeleteInvWorkCentre(SelectedInvWorkCentreEntity.InvWCCode);
                    // Only with PL_VPNModeOn set on mSysVariables does this method reload the list
                    // and clear the selection; otherwise both are left as they were.
                    if (mSysVariables.PL_VPNModeOn)
                    {
                        // RefreshForm is not awaited, so the selection is cleared while the reload
                        // may still be running.
                        RefreshForm();
                        SelectedInvWorkCentreEntity = null;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async Task RefreshForm()
        {
            try
            {
                // The list is replaced rather than edited in place, so anything holding the old
                // collection does not see the new data.
                var results = await _invWorkCentresDB.GetInvWorkCentres();
                InvWorkCentreEntities = new ObservableCollection<InvWorkCentreEntity>(results);
                // With IsInactive false, a second, filtered collection replaces the first; for
                // example, three loaded rows with one inactive leave two.
                if (!IsInactive)
                    InvWorkCentreEntities = new ObservableCollection<InvWorkCentreEntity>(InvWorkCentreEntities.Where(a => a.IsInactive == false));
            }
            catch (Exception ex)
            {
                // Clears whichever collection is current, leaving an empty list alongside the
                // error dialog.
                InvWorkCentreEntities.Clear();
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void SaveInvWorkCentre()
        {
            try
            {
                // Cleared first, so PickedCodeAdded holds a code only when this save reaches its
                // end; a failure leaves it empty.
                PickedCodeAdded = string.Empty;
                InvWorkCentreEntity _invWorkCentreEntity = new InvWorkCentreEntity();
                _invWorkCentreEntity.InvWCCode = TextInvWorkCentresCode;
                _invWorkCentreEntity.Desc = TextInvWorkCentresDesc;
                _invWorkCentreEntity.IsInactive = IsInactiveChecked;
                // An empty string is passed as the old code, whereas UpdateInvWorkCentre passes
                // OldInvWorkCentreCode in that position; _isEdit still comes from the last open.
                await _invWorkCentresDB.AddUpdateInvWorkCentre(_invWorkCentreEntity, string.Empty, _isEdit);
                if (mSysVariables.PL_VPNModeOn)
                {
                    await RefreshForm();
                }

                // The reload is awaited, so this search runs against the reloaded list.
                DoSearch(TextInvWorkCentresCode);
                // Set before CloseAddForm, so a handler of EventCloseAddForm can already read the
                // new code.
                PickedCodeAdded = TextInvWorkCentresCode;
                CloseAddForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                // On failure the form reopens in add mode, which clears the code, description and
                // inactive flag the user entered.
                OpenAddFormInvWorkCentre(false);
            }
        }

        private async void UpdateInvWorkCentre()
        {
            try
            {
                InvWorkCentreEntity _invWorkCentreEntity = new InvWorkCentreEntity();
                _invWorkCentreEntity.InvWCCode = TextInvWorkCentresCode;
                _invWorkCentreEntity.Desc = TextInvWorkCentresDesc;
                _invWorkCentreEntity.IsInactive = IsInactiveChecked;
                await _invWorkCentresDB.AddUpdateInvWorkCentre(_invWorkCentreEntity, OldInvWorkCentreCode, _isEdit);
                // The form closes before the reload and search, unlike SaveInvWorkCentre, which
                // closes last.
                CloseAddForm();
                if (mSysVariables.PL_VPNModeOn)
                {
                    await RefreshForm();
                }

                // Without PL_VPNModeOn, this searches the list as it was before the update, so an
                // edited code may not match any row yet.
                DoSearch(TextInvWorkCentresCode);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                // Reopening in edit mode refills the fields from SelectedInvWorkCentreEntity,
                // replacing the user's edits with the selected row's values. If no row with a code
                // is selected, the form stays closed.
                OpenAddFormInvWorkCentre(true);
            }
        }

        private void DoSearch(string searchText)
        {
            try
            {
                // Case-insensitive prefix match on code or description; for example, "ab" matches
                // a code "AB01" or a description "Abrasives". Null or empty text, or no match,
                // leaves the current selection as it is.
                if (!string.IsNullOrEmpty(searchText)
                    && InvWorkCentreEntities.Where(a => a.InvWCCode.ToLower().StartsWith(searchText.ToLower()) ||
                                                        a.Desc.ToLower().StartsWith(searchText.ToLower())).Count() > 0)
                {
                    // When several rows share the prefix, the first match in list order wins.
                    SelectedInvWorkCentreEntity = InvWorkCentreEntities.Where(a => a.InvWCCode.ToLower().StartsWith(searchText.ToLower()) ||
                                                                                  a.Desc.ToLower().StartsWith(searchText.ToLower())).FirstOrDefault();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        private void FilterInvWorkCentres()
        {
            // Flips the filter and sets the tooltip to the next action, then reloads without
            // awaiting, so the list changes once the query returns.
            if (IsInactive == true)
            {
                IsInactive = false;
                ShowInactiveToolTipText = "Show Inactive";
            }
            else
            {
                IsInactive = true;
                ShowInactiveToolTipText = "Hide Inactive";
            }
            RefreshForm();
        }
        public void CloseAddForm()
        {
            // The null check means nothing happens when no view has subscribed.
            if (EventCloseAddForm != null)
                EventCloseAddForm();
        }

        private void GoodToGo()
        {
            // IsValidSave is true only when both code and description contain a non-whitespace
            // character; a code of "   " makes it false.
            if (!string.IsNullOrEmpty(TextInvWorkCentresCode) && !string.IsNullOrWhiteSpace(TextInvWorkCentresCode) &&
                !string.IsNullOrEmpty(TextInvWorkCentresDesc) && !string.IsNullOrWhiteSpace(TextInvWorkCentresDesc))
            {
                IsValidSave = true;
            }
            else
                IsValidSave = false;
        }
        #endregion
    }
}
