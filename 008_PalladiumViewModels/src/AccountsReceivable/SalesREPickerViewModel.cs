/*
 * Backs a picker for saved recurring sales entries that works in one of two modes chosen at
 * construction: recall, where the user picks an existing entry, and save, where the user types or
 * picks a name to store under. The constructor starts loading the rows returned by SalesREDB into
 * two parallel collections: a master copy, and a displayed list that DoSearch filters from it.
 * Selecting a row or typing a name keeps PickedREName, NameText and IsValidSave in step.
 * SaveREEntry ends the dialog by raising EventCloseSalesREPicker with an OK or cancel result, and
 * deleting an entry reloads both collections from the repository.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Forms;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Common.Shared;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class SalesREPickerViewModel : BaseViewModel
    {
        /// <summary>
        /// Signature of the close event; isOk is true only when SaveREEntry accepted the dialog,
        /// and false for cancel or for an empty selection or name.
        /// </summary>
        public delegate void dlgtCloseSalesREPicker(bool isOk);
        public event dlgtCloseSalesREPicker EventCloseSalesREPicker;

        /// <summary>
        /// Name the dialog resolves to: set from the selected row in SelectionChangeREEntry and
        /// from typed text in NameTextChanged, and emptied when the text is cleared.
        /// </summary>
        public string PickedREName;
        private bool _isSaveMode;
        private SalesREDB _salesREDB;
        private bool _isSavePanelVisible;
        private string _nameText;
        private bool _isValidSave;
        private string _searchText;
        private string _windowTitle;
        private ObservableCollection<SalesREEntity> _rEEntriesEntities;
        /// <summary>
        /// Master list of every loaded row that DoSearch filters from; RefreshForm clears and
        /// refills it in place rather than replacing it.
        /// </summary>
        private ObservableCollection<SalesREEntity> _rEEntriesEntitiesCopy;
        private SalesREEntity _selectedREEntry;
        private bool _isOkButtonVisible;

        #region Properties
        public bool IsSavePanelVisible
        {
            get
            {
                return _isSavePanelVisible;
            }

            set
            {
                _isSavePanelVisible = value;
                RaisePropertyChanged(() => IsSavePanelVisible);
            }
        }

        public string WindowTitle
        {
            get
            {
                return this._windowTitle;
            }

            set
            {
                this._windowTitle = value;
                RaisePropertyChanged(() => this.WindowTitle);
            }
        }

        public string NameText
        {
            get
            {
                return this._nameText;
            }

            set
            {
                this._nameText = value;
                RaisePropertyChanged(() => this.NameText);
                // Every change, including the ones made by SelectionChangeREEntry, recomputes
                // PickedREName and IsValidSave.
                this.NameTextChanged();
            }
        }

        public bool IsValidSave
        {
            get
            {
                return _isValidSave;
            }

            set
            {
                this._isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }
        
        public string SearchText
        {
            get
            {
                return this._searchText;
            }

            set
            {
                this._searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Every assignment refilters the displayed list and can change the selection and
                // NameText as a side effect (see DoSearch).
                this.DoSearch();
            }
        }

        public ObservableCollection<SalesREEntity> REEntriesEntities
        {
            get
            {
                return _rEEntriesEntities;
            }

            set
            {
                this._rEEntriesEntities = value;
                RaisePropertyChanged(() => this.REEntriesEntities);
            }
        }

        public ObservableCollection<SalesREEntity> REEntriesEntitiesCopy
        {
            get
            {
                return _rEEntriesEntitiesCopy;
            }

            set
            {
                this._rEEntriesEntitiesCopy = value;
                RaisePropertyChanged(() => this.REEntriesEntitiesCopy);
            }
        }

        public SalesREEntity SelectedREEntry
        {
            get
            {
                return _selectedREEntry;
            }

            set
            {
                this._selectedREEntry = value;
                RaisePropertyChanged(() => this.SelectedREEntry);
                // Only non-null selections update the name, so clearing the selection (as
                // NameTextKeyDown does) leaves NameText and PickedREName as they were and typed
                // text survives.
                if (this._selectedREEntry != null)
                {
                    this.SelectionChangeREEntry();
                }
            }
        }

        public bool IsOkButtonVisible
        {
            get
            {
                return _isOkButtonVisible;
            }

            set
            {
                this._isOkButtonVisible = value;
                RaisePropertyChanged(() => this.IsOkButtonVisible);
            }
        }
        #endregion

        #region Commands
        public RelayCommand SearchCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand<bool> SaveCommand { get; set; }
        public RelayCommand NameTextKeyDownCommand { get; set; }
        #endregion

        #region Construction
        /// <summary>
        /// isSaveMode picks between save (name panel shown) and recall (panel hidden) and is fixed
        /// for the life of the view model.
        /// </summary>
        public SalesREPickerViewModel(bool isSaveMode)
        {
            this._isSaveMode = isSaveMode;
            // Both start visible; LoadREPicker hides the save panel in recall mode, and
            // RefreshForm hides OK if loading fails.
            this.IsSavePanelVisible = true;
            this.IsOkButtonVisible = true;
            this._salesREDB = new SalesREDB();
            this.REEntriesEntities = new ObservableCollection<SalesREEntity>();
            this.REEntriesEntitiesCopy = new ObservableCollection<SalesREEntity>();

            SaveCommand = new RelayCommand<bool>(this.SaveREEntry);
            SearchCommand = new RelayCommand(this.DoSearch);
            DeleteCommand = new RelayCommand(this.DeleteREEntry);
            NameTextKeyDownCommand = new RelayCommand(this.NameTextKeyDown);

            // The load is started, not awaited: RefreshForm is async void, so the constructor
            // returns with empty lists that fill in when the repository call completes.
            this.LoadREPicker();
        }
        #endregion

        #region Methods
        private void LoadREPicker()
        {
            if (!this._isSaveMode)
            {
                this.IsSavePanelVisible = false;
                this.WindowTitle = SystemVariables.RecallSavedEntry;
            }
            else
            {
                this.WindowTitle = SystemVariables.SaveEntry;
            }

            RefreshForm();
        }

        /// <summary>
        /// async void, so callers cannot await it and exceptions must be handled here: any failure
        /// hides the OK button and shows an error dialog.
        /// </summary>
        private async void RefreshForm()
        {
            try
            {
                // A fresh displayed collection replaces any filtered or shared one, while the
                // master copy is cleared in place so references to it see the reload.
                this.REEntriesEntities = new ObservableCollection<SalesREEntity>();
                this.REEntriesEntitiesCopy.Clear();
                ObservableCollection<SalesREEntity> list =
                    new ObservableCollection<SalesREEntity>(await this._salesREDB.GetSalesRecurringData());

                if (list != null && list.Count != 0)
                {
                    foreach (SalesREEntity listItem in list)
                    {
                        // Each source row is cloned twice, so the displayed and master lists hold
                        // separate objects; a null LastProcDate displays as "---", and DoSearch
                        // matches against that text too.
                        this.REEntriesEntities.Add(new SalesREEntity()
                        {
                            RecurringName = listItem.RecurringName,
                            DisplayLastProcDate = listItem.LastProcDate == null ? "---" : Convert.ToString(listItem.LastProcDate),
                            LastProcDate = listItem.LastProcDate,
                            CustomerName = listItem.CustomerName
                        });
                        this.REEntriesEntitiesCopy.Add(new SalesREEntity()
                        {
                            RecurringName = listItem.RecurringName,
                            DisplayLastProcDate = listItem.LastProcDate == null ? "---" : Convert.ToString(listItem.LastProcDate),
                            LastProcDate = listItem.LastProcDate,
                            CustomerName = listItem.CustomerName
                        });
                    }

                    // Only reached when rows were loaded; an empty result leaves IsValidSave as it
                    // was.
                    this.IsValidSave = false;
                }
            }
            catch (Exception exception)
            {
                this.IsOkButtonVisible = false;
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// isOk false (cancel) always closes with false. Recall mode needs a selected row, and save
        /// mode needs a non-blank NameText; a blank name closes with false rather than keeping the
        /// window open.
        /// </summary>
        private void SaveREEntry(bool isOk)
        {
            if (isOk)
            {
                if (!this._isSaveMode)
                {
                    if (this.SelectedREEntry == null)
                    {
                        this.CloseSalesREPicker(false);
                        return;
                    }

                    this.CloseSalesREPicker(isOk);
                }
                else
                {
                    if (string.IsNullOrEmpty(this.NameText) || string.IsNullOrWhiteSpace(this.NameText))
                    {
                        this.CloseSalesREPicker(false);
                        return;
                    }

                    // This duplicate check runs before the close event fires, so a No answer keeps
                    // the window open. The name comparison ignores case and checks all loaded rows.
                    foreach (var listItem in this.REEntriesEntitiesCopy)
                    {
                        // A Yes answer continues the loop, so each further row matching the name
                        // case-insensitively raises the prompt again before the dialog closes.
                        if (string.Compare(listItem.RecurringName, this.NameText, true) == 0)
                        {
                            if (System.Windows.Forms.MessageBox.Show(SystemVariables.OverwriteEntryMessage,
                                    SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Question) == DialogResult.No)
                            {
                                return;
                            }
                        }
                    }

                    this.CloseSalesREPicker(isOk);
                }
            }
            else
            {
                CloseSalesREPicker(isOk);
            }
        }

        private void CloseSalesREPicker(bool isOk)
        {
            // With no subscriber, the call does nothing.
            if (this.EventCloseSalesREPicker != null)
            {
                this.EventCloseSalesREPicker(isOk);
            }
        }

        private void SelectionChangeREEntry()
        {
            if (this.SelectedREEntry == null)
            {
                this.IsValidSave = false;
                this.PickedREName = string.Empty;
                this.NameText = string.Empty;
                return;
            }

            // Assigning NameText runs NameTextChanged, which sets PickedREName again and sets
            // IsValidSave false for an empty name; the next line then forces IsValidSave to true
            // regardless.
            this.PickedREName = this.SelectedREEntry.RecurringName;
            this.NameText = this.PickedREName;
            this.IsValidSave = true;
        }

        private void NameTextChanged()
        {
            // Whitespace-only text counts as non-empty here, so "  " sets IsValidSave true;
            // SaveREEntry's blank check then closes with false.
            if (!string.IsNullOrEmpty(this.NameText))
            {
                this.PickedREName = this.NameText;
                this.IsValidSave = true;
            }
            else
            {
                this.PickedREName = string.Empty;
                this.IsValidSave = false;
            }
        }

        private void DoSearch()
        {
            try
            {
                // Filtering needs a non-empty search and a loaded master list; otherwise the
                // displayed list becomes the master copy itself, the same instance rather than a
                // clone.
                if (!string.IsNullOrEmpty(this.SearchText) && REEntriesEntitiesCopy != null && REEntriesEntitiesCopy.Count > 0)
                {
                    string filterExpression = this.SearchText.ToLower();
                    // Case-insensitive substring match on name, displayed date or customer; for
                    // example, search "BC" keeps a row whose CustomerName is "abcd".
                    this.REEntriesEntities = new ObservableCollection<SalesREEntity>
                                      (this.REEntriesEntitiesCopy.Where((d => d.RecurringName.ToLower().Contains(filterExpression) || d.DisplayLastProcDate.ToLower().Contains(filterExpression) || d.CustomerName.ToLower().Contains(filterExpression))));
                }
                else
                {
                    this.REEntriesEntities = this.REEntriesEntitiesCopy;
                }

                // The first visible row is selected, and through the setter its name overwrites
                // NameText and PickedREName; when nothing matches, the previous selection is kept.
                if (this.REEntriesEntities != null && this.REEntriesEntities.Count > 0)
                {
                    this.SelectedREEntry =
                        this.REEntriesEntities.FirstOrDefault();
                }
            }
            catch (Exception e)
            {
                // Errors are reported without rethrowing, and the displayed list keeps whatever it
                // held before the failing step.
                ErrorDialog.ShowDialog(e, false);
            }
        }

        private async void DeleteREEntry()
        {
            if (this.SelectedREEntry == null)
            {
                return;
            }

            if (System.Windows.Forms.MessageBox.Show(
                    string.Format(SystemVariables.DeleteRecurringMessage,
                          this.SelectedREEntry.RecurringName), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo,
                    MessageBoxIcon.Question) == DialogResult.Yes)
            {
                try
                {
                    // Entries are deleted by RecurringName. The reload after the delete is not
                    // awaited and reports its own errors, so this catch covers only the delete
                    // call.
                    await this._salesREDB.DeleteREEntry(this.SelectedREEntry.RecurringName);
                    this.RefreshForm();
                }
                catch (Exception exception)
                {
                    ErrorDialog.ShowDialog(exception, false);
                }
            }
        }

        private void NameTextKeyDown()
        {
            // Detaches the typed name from any row; the setter skips SelectionChangeREEntry for
            // null, so NameText is kept.
            this.SelectedREEntry = null;
        }
        #endregion
    }
}
