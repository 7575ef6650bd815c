/*
 * Backs a list-and-form screen for disposal reasons. It loads every record through
 * DisposalReasonsDB, keeps the full set in DisposalReasonsFilteredData and shows a derived subset
 * in DisposalReasonsEntities, rebuilt whenever the search text or the active/all toggle changes. A
 * single working entity backs the form fields: OpenAddForm fills it from the selected row or
 * clears it, and SaveDisposalReasons sends it to the database. The view is told to open or close
 * the form through two events. After a save or a delete, the grid is reloaded from the database.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Windows;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.FixedAssets;

namespace Palladium.ViewModels.FixedAssets
{
    /// <summary>
    /// Grid and form state share one instance, so the form's working entity and the grid selection
    /// stay separate objects.
    /// </summary>
    public class DisposalReasonsViewModel : BaseViewModel
    {
        #region Properties

        /// <summary>
        /// Working entity behind ID, Code, Description and Inactive; it is created once in the
        /// constructor and reused for every add and edit, and it is what Save passes to the
        /// database.
        /// </summary>
        private DisposalReasonsEntity _disposalReasonsEntity;
        private DisposalReasonsEntity _selectedItem;
        /// <summary>
        /// Created in the constructor and used by every load, save and delete.
        /// </summary>
        private DisposalReasonsDB _disposalReasondb;
        private string _searchText;
        /// <summary>
        /// False means the grid hides records flagged Inactive; true means it shows all of them.
        /// </summary>
        private bool _isInActive;

        #endregion

        #region GridDataObject

        /// <summary>
        /// Collection currently bound to the grid; every filter replaces it with a new instance
        /// rather than editing it in place.
        /// </summary>
        private System.Collections.ObjectModel.ObservableCollection<DisposalReasonsEntity>
            _disposalReasonsEntities { get; set; }

        /// <summary>
        /// Despite its name, this holds the complete list as last loaded, and every filter starts
        /// from it.
        /// </summary>
        private System.Collections.ObjectModel.ObservableCollection<DisposalReasonsEntity>
            _disposalReasonsFilteredData { get; set; }

        public System.Collections.ObjectModel.ObservableCollection<DisposalReasonsEntity> DisposalReasonsEntities
        {
            get { return _disposalReasonsEntities; }
            set
            {
                _disposalReasonsEntities = value;
                RaisePropertyChanged(() => DisposalReasonsEntities);
            }
        }

        public System.Collections.ObjectModel.ObservableCollection<DisposalReasonsEntity> DisposalReasonsFilteredData
        {
            get { return _disposalReasonsFilteredData; }
            set
            {
                _disposalReasonsFilteredData = value;
                RaisePropertyChanged(() => DisposalReasonsFilteredData);
            }
        }

        /// <summary>
        /// Source for the edit form and for delete; a reload resets it to the first visible row.
        /// </summary>
        public DisposalReasonsEntity SelectedItem
        {
            get { return _selectedItem; }
            set
            {
                _selectedItem = value;
                RaisePropertyChanged(() => SelectedItem);
            }
        }

        #endregion

        #region Entity Fields

        /// <summary>
        /// Private wrapper so the field properties below read and write the working entity while
        /// raising change notifications.
        /// </summary>
        private DisposalReasonsEntity disposalReasonsEntity
        {
            get { return _disposalReasonsEntity; }
            set
            {
                _disposalReasonsEntity = value;
                RaisePropertyChanged(() => disposalReasonsEntity);
            }
        }

        public long ID
        {
            get { return disposalReasonsEntity.ID; }
            set
            {
                disposalReasonsEntity.ID = value;
                RaisePropertyChanged("ID");
            }
        }


        /// <summary>
        /// The setter trims the value, so "  AB " is stored as "AB".
        /// </summary>
        public string Code
        {
            get { return disposalReasonsEntity.Code; }
            set
            {
                disposalReasonsEntity.Code = value.Trim();
                RaisePropertyChanged("Code");
            }
        }
        public string Description
        {
            get { return disposalReasonsEntity.Description; }
            set
            {
                disposalReasonsEntity.Description = value;
                RaisePropertyChanged("Description");
            }
        }

        public bool Inactive
        {
            get { return disposalReasonsEntity.Inactive; }
            set
            {
                disposalReasonsEntity.Inactive = value;
                RaisePropertyChanged("Inactive");
            }
        }

        #endregion

        #region Validation

        /// <summary>
        /// Save is allowed only when Code and Description are both non-empty; a Code of only spaces
        /// trims to "" and fails the check.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                return !string.IsNullOrEmpty(Code) && !string.IsNullOrEmpty(Description);
            }
        }

        #endregion

        #region "Textbox control properties for  enable and disable"
        /// <summary>
        /// Cleared while editing, so controls bound to it can lock the existing record's key
        /// fields.
        /// </summary>
        private bool _isEnabled = true;
        public bool IsEnabled
        {
            get { return  _isEnabled; }
            set
            {
                _isEnabled = value;
                RaisePropertyChanged("IsEnabled");
            }
        }
        #endregion

        /// <summary>
        ///     SearchText input from UI
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                // Changing the search text reruns the grid filter at once.
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                FilterResult();
            }
        }

        /// <summary>
        ///     Key property for switching data to display  filter active / all
        /// </summary>
        public bool IsInActive
        {
            get { return _isInActive; }
            set
            {
                _isInActive = value;
                RaisePropertyChanged(() => IsInActive);
            }
        }

        #region Commands

        public GalaSoft.MvvmLight.CommandWpf.RelayCommand<bool> OpenAddFormCommand { get; set; }
        public GalaSoft.MvvmLight.CommandWpf.RelayCommand SaveCommand { get; set; }
        public GalaSoft.MvvmLight.CommandWpf.RelayCommand DeleteCommand { get; set; }
        public GalaSoft.MvvmLight.CommandWpf.RelayCommand CloseAddFormCommand { get; set; }
        public GalaSoft.MvvmLight.CommandWpf.RelayCommand FilterActiveRecordsCommand { get; set; }

        #endregion

        #region Events

        public delegate void dlgtOpenAddForm(bool isEdit);

        /// <summary>
        /// Raised with true for edit and false for add, so the view can open the form in the
        /// matching mode.
        /// </summary>
        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtCloseAddForm();

        public event dlgtCloseAddForm eventCloseAddForm;

        #endregion
       
        #region Constructor

        public DisposalReasonsViewModel()
        {
            // The repository and working entity must exist before the first load and before any
            // field property is read.
            _disposalReasondb = new DisposalReasonsDB();
            disposalReasonsEntity = new DisposalReasonsEntity();
            OpenAddFormCommand = new GalaSoft.MvvmLight.CommandWpf.RelayCommand<bool>(OpenAddForm);
            SaveCommand = new GalaSoft.MvvmLight.CommandWpf.RelayCommand(SaveDisposalReasons);
            DeleteCommand = new GalaSoft.MvvmLight.CommandWpf.RelayCommand(DeleteDisposalReasons);
            CloseAddFormCommand = new GalaSoft.MvvmLight.CommandWpf.RelayCommand(CloseAddForm);
            FilterActiveRecordsCommand = new GalaSoft.MvvmLight.CommandWpf.RelayCommand(FilterActiveRecords);
            // The initial load is started without awaiting it, so the grid fills once the database
            // call completes.
            GetDisposalReasons(true);
        }
        #endregion

        #region Form functionalities

        /// <summary>
        /// Copies values from the selected row into the working entity rather than sharing the row
        /// object, so typing in the form does not change the grid until a save and reload. In edit
        /// mode with no selection, nothing is filled and the event is not raised.
        /// </summary>
        public void OpenAddForm(bool isEditForm)
        {
            if (isEditForm)
            {
                if (SelectedItem != null)
                {
                    ID = SelectedItem.ID;
                    Code = SelectedItem.Code;
                    Description = SelectedItem.Description;
                    Inactive = SelectedItem.Inactive;
                    IsEnabled = false;
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }
            }
            else
            {
                // Add mode clears the working entity and sets ID to 0 before opening the form.
                ID = 0;
                Code = string.Empty;
                Description = string.Empty;
                Inactive = false;
                IsEnabled = true;
                if (eventOpenAddForm != null)
                {
                    eventOpenAddForm(isEditForm);
                }
            }
        }

        /// <summary>
        ///     Close add form
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }

        #endregion

        #region Functions

        #region Data Operations

        /// <summary>
        /// Rebuilds both collections from the database, then selects the first visible row or null
        /// when nothing is visible. Example: 3 records with 1 inactive and IsInActive false leaves
        /// 3 in DisposalReasonsFilteredData and 2 in the grid.
        /// </summary>
        public async System.Threading.Tasks.Task GetDisposalReasons(bool firsttime = false)
        {
            try
            {
                var asyncResult = await _disposalReasondb.GetDisposalReasonList();
                DisposalReasonsEntities = new System.Collections.ObjectModel.ObservableCollection<DisposalReasonsEntity>(asyncResult);
                // This copy becomes the unfiltered list that later filters start from.
                DisposalReasonsFilteredData = new System.Collections.ObjectModel.ObservableCollection<DisposalReasonsEntity>(DisposalReasonsEntities);
                if (IsInActive == false)
                    DisposalReasonsEntities =
                        new System.Collections.ObjectModel.ObservableCollection<DisposalReasonsEntity>(DisposalReasonsFilteredData
                            .Where(x => x.Inactive == false).ToList());
                SetFocusGrid();

                // FirstOrDefault already returns null on an empty list; the count check states
                // that case explicitly.
                SelectedItem = DisposalReasonsEntities.Count > 0
                    ? DisposalReasonsEntities.FirstOrDefault()
                    : null;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public async void SaveDisposalReasons()
        {
            try
            {
                // Add and edit both go through this call with the same entity; they differ only in
                // ID, which is 0 for a new record.
                await _disposalReasondb.AddDisposalReasons(disposalReasonsEntity);
                // The form closes and the list reloads only if the database call did not throw.
                CloseAddForm();
                GetDisposalReasons();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Deletes by the selected row's Code after a Yes/No confirmation.
        /// </summary>
        private async void DeleteDisposalReasons()
        {
            try
            {
                if (SelectedItem != null)
                {
                    if (
                        System.Windows.MessageBox.Show(SystemVariables.Deleteconfirmation,
                            SystemVariables.ApplicationProductName, MessageBoxButton.YesNo,
                            MessageBoxImage.Question) ==
                        MessageBoxResult.No)
                    {
                        // Because of the finally block, even answering No reloads the grid.
                        return;
                    }
                    await _disposalReasondb.DeleteDisposalReasons(SelectedItem.Code);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Runs after success, refusal or an error shown by the catch, so the grid always
                // reflects the database afterwards.
                await GetDisposalReasons();
            }
        }
        #endregion

        /// <summary>
        ///     This method used for filter the records when searchtext changed
        /// </summary>
        public void FilterResult()
        {
            // A text of only spaces counts as no search and takes the else branch.
            if (!string.IsNullOrEmpty(SearchText) && !string.IsNullOrEmpty(SearchText.Trim()))
            {
                // If the loaded list is null or empty, the grid is left as it is.
                if (DisposalReasonsFilteredData != null && DisposalReasonsFilteredData.Count > 0)
                {
                    var filteredactiveRecord = !IsInActive
                        ? DisposalReasonsFilteredData.Where(x => x.Inactive == false)
                        : DisposalReasonsFilteredData;

                    // The match is case-insensitive on Code or Description, applied after the
                    // active filter. Example: searching "sale" matches a Code of "SALE" or a
                    // Description of "Asset sold: Sale".
                    DisposalReasonsEntities =
                            new System.Collections.ObjectModel.ObservableCollection<DisposalReasonsEntity>(filteredactiveRecord.Where(
                                    t =>
                                         t.Code.ToLower().Contains(SearchText.ToLower())
                                            || t.Description.ToLower().Contains(SearchText.ToLower())));
                }
            }
            else if (DisposalReasonsFilteredData != null)
            {
                // With no search text, the grid falls back to the active filter alone.
                var filteredactiveRecord = !IsInActive
                    ? DisposalReasonsFilteredData.Where(x => x.Inactive == false)
                    : DisposalReasonsFilteredData;

                DisposalReasonsEntities =
                     new System.Collections.ObjectModel.ObservableCollection<DisposalReasonsEntity>(filteredactiveRecord);
            }
        }

        /// <summary>
        ///     Key event for filtering active records / all records in grid
        /// </summary>
        public void FilterActiveRecords()
        {
            // The toggle must flip before SearchText is cleared, because clearing it runs
            // FilterResult, which reads IsInActive.
            IsInActive = !IsInActive;
            SearchText = string.Empty;
            // Before the first load completes there is no list to filter, so only the flag and the
            // search text change.
            if (DisposalReasonsFilteredData == null) return;
            if (IsInActive)
            {
                DisposalReasonsEntities =
                    new System.Collections.ObjectModel.ObservableCollection<DisposalReasonsEntity>(
                        DisposalReasonsFilteredData);
            }
            else
            {
                DisposalReasonsEntities =
                    new System.Collections.ObjectModel.ObservableCollection<DisposalReasonsEntity>(
                        DisposalReasonsFilteredData.Where(x => x.Inactive == false));
            }
        }

        #endregion

        public override string this[string columnName]
        {
            get
            {
                // Each lookup refreshes IsValidSave so save-enabled bindings re-read it; the empty
                // string means no column reports an error.
                RaisePropertyChanged("IsValidSave");
                return string.Empty;
            }
        }
    }
}
