/*
 * Maintains trade discount matrices: named headers, each with dated periods, each period holding
 * value bands with discount percentages plus lists of included and excluded inventory lines.
 * Commands wired in the constructor drive the flow: open the header form through eventOpenAddForm,
 * pick or create a period, edit its bands and inventory, then save. Saving flattens everything
 * into the shared tradeDiscountMatrixEntity and passes it to
 * TradeDiscountMatrixDB.AddTradeDiscountMatrix. FormType picks the save path: non-empty saves a
 * period with its lines, while empty (set by the OK command) saves only the header. Many loaders
 * are async void and are not awaited, so their collections fill in after the caller has moved on.
 */
#region NameSpaces

using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Data;
using System.Linq;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.CustomControls;
using System.Windows;
using System.Windows.Controls;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Helpers;

#endregion

namespace Palladium.ViewModels.AccountsReceivable.Maintenance
{
    /// <summary>
    /// Header fields bind through properties that read and write tradeDiscountMatrixEntity.
    /// Changing MatrixType or Desc trims the text and reruns Validation, which switches the OK, bar
    /// manager and copy controls. Two panels alternate: the period list (IsMatrixTypeVisible) and
    /// the band and inventory editor (IsMatrixVisible).
    /// </summary>
    public class TradeDiscountMatrixesViewModel : BaseViewModel
    {
        #region Constructors

        /// <summary>
        /// Every collection and the working entity are created before the commands, so bindings and
        /// handlers never meet a null list on first use. The final GetTradeDiscountMatrix call
        /// starts an async load, so the constructor returns before the matrix list is filled.
        /// </summary>
        public TradeDiscountMatrixesViewModel()
        {
            _tradeDiscountMatrixdb = new TradeDiscountMatrixDB();
            TradeDiscountMatrixEntities = new ObservableCollection<TradeDiscountMatrixEntity>();
            SelectedTradeDiscountMatrixEntities = new ObservableCollection<TradeDiscountMatrixEntity>();
            // Each add or remove in the multi-selection makes DeleteCommand re-query its
            // CanExecute. DeleteCommand is assigned a few lines later, but the handler only runs
            // on a collection change, after construction has finished.
            SelectedTradeDiscountMatrixEntities.CollectionChanged += SelectedTradeDiscountMatrixEntities_CollectionChanged;
            // Working entity behind MatrixType, Desc, Inactive and ApplyDisc; those getters
            // dereference it, so it must exist before the view binds.
            tradeDiscountMatrixEntity = new TradeDiscountMatrixEntity();
            MatrixTypeEntities = new ObservableCollection<TradeDiscountMatrixTypesEntity>();
            MatrixDTEntities = new ObservableCollection<TradeDiscountInv>();
            InventoryInclusionEntities = new ObservableCollection<TradeDiscountInv>();
            InventoryExclusionEntities = new ObservableCollection<TradeDiscountInv>();
            // Starts as an empty entity so that a period save can read its MatrixType as
            // OldMatrixType before any matrix copy has run.
            copyTradeDiscountMatrix = new TradeDiscountMatrixEntity();
            ReadAllCommand = new RelayCommand(GetTradeDiscountMatrix);
            SaveCommand = new RelayCommand(SaveTradeDiscountMatrixClick);
            DeleteCommand = new RelayCommand(DeleteTradeDiscountMatrix);
            FilterCommand = new RelayCommand(FilterRecord);
            SearchCommand = new RelayCommand(SetSearchRowSelected);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            ExcludeCommand = new RelayCommand(Exclude);
            IncludeCommand = new RelayCommand(Include);
            // The bool parameter is false for a new matrix and true to edit the selected one;
            // NewEditCommand follows the same convention for periods.
            NewEditTradeDiscMatrixCommand = new RelayCommand<bool>(AddEditTradeDiscMatrixClick);
            NewEditCommand = new RelayCommand<bool>(AddEditMatrixTypeClick);
            CancelCommand = new RelayCommand(CancelMatrixTypeClick);
            DeleteMatrixTypeCommand = new RelayCommand(DeleteMatrixTypeClick);
            OkCommandClick = new RelayCommand(OkButtonClick);
            CopyTradeDiscMatrixCommand = new RelayCommand(CopyTradeDiscMatrix);
            CopyTradeDiscMatrixTypeCommand = new RelayCommand(CopyTradeDiscMatrixType);
            // True means inactive matrices are hidden: GetTradeDiscountMatrix then keeps only rows
            // with Inactive false. FilterRecord toggles it.
            IsInactiveShow = true;
            GetTradeDiscountMatrix();
        }
        #endregion

        #region Fields

        /// <summary>
        /// Set by AddEditTradeDiscMatrixClick: true while the header form is open for an existing
        /// matrix, false for a new one.
        /// </summary>
        public bool IsTradeDiscMatrixEditMode;
        /// <summary>
        /// Holds the periods matched by SearchMatrixType before they are copied into
        /// MatrixTypeEntities.
        /// </summary>
        ObservableCollection<TradeDiscountMatrixTypesEntity> SearchMatrixTypeEntities;
        

        #region Private Variables

        private TradeDiscountInv _selectedMatrixDT;
        private TradeDiscountMatrixEntity _tradeDiscountMatrix;
        private TradeDiscountMatrixEntity _selectedTradeDiscountMatrix;
        private TradeDiscountMatrixTypesEntity _selectedTradeDiscountMatrixType;
        /// <summary>
        /// Holds the entity returned by the repository's copy call. Its MatrixType is sent as
        /// OldMatrixType on a period save and names the matrix DeleteCopyTradeDiscountMatrix
        /// removes.
        /// </summary>
        TradeDiscountMatrixEntity copyTradeDiscountMatrix;
        public bool _isInactiveShow = false;
        public bool _isApplyTo;

        /// <summary>
        /// Repository through which every load, save, copy and delete in this view model passes.
        /// </summary>
        TradeDiscountMatrixDB _tradeDiscountMatrixdb;
        /// <summary>
        /// One-based position of the period being edited. SaveDateVaildation skips the period at
        /// that position so it is not compared with itself: a value of 3 skips index 2, and 0 skips
        /// nothing.
        /// </summary>
        public int SelectedRowIndex;
        public int SelectedColumnIndex;
        /// <summary>
        /// The matrix with this exact name cannot be deleted, and LoadTheForm locks its name,
        /// description and inactive controls.
        /// </summary>
        private const string DefaultMatrixType = "DEFAULT";
        /// <summary>
        /// Holds "New", "Edit", "edit", "Copy" or an empty string. Save and
        /// DeleteCopyTradeDiscountMatrix compare it after ToLower, so case does not matter. An
        /// empty value sends a save down the header-only path.
        /// </summary>
        private string FormType;
        string ForMatrix;
        /// <summary>
        /// Passed to AddTradeDiscountMatrix on every save. CopyTradeDiscMatrixType sets it true;
        /// opening a period, copying a matrix and cancelling reset it to false.
        /// </summary>
        bool IsFromcopy;

        #endregion

        #region ObservableCollection

        /// <summary>
        /// Cache of all inventory lines from GetTradeDiscMatrixTypeInv. The inclusion and exclusion
        /// loaders filter it by MatrixID and Type, and a save sets it to null so the next load
        /// refetches.
        /// </summary>
        public ObservableCollection<TradeDiscountInv> InventoryInclusionExclusionEntities;

        /// <summary>
        /// MatrixID of the period in the editor. A period save copies it into
        /// tradeDiscountMatrixEntity.ID, and AddNewRow stamps it on new band rows.
        /// </summary>
        public Guid MatrixID;

        #endregion

        #endregion

        #region Properties

        #region PublicViewModelProperties

        #region Commands

        public RelayCommand<bool> NewEditCommand { get; set; }
        public RelayCommand CopyTradeDiscMatrixTypeCommand { get; set; }
        public RelayCommand CancelCommand { get; set; }
        public RelayCommand DeleteMatrixTypeCommand { get; set; }
        public RelayCommand OkCommandClick { get; set; }
        public RelayCommand<bool> OpenAddFormCommand { get; set; }

        public RelayCommand CopyTradeDiscMatrixCommand { get; set; }

        #endregion

        #region Boolean

        private bool _isInactiveType;

        /// <summary>
        /// Inactive flag of the period, not of the matrix. It is saved to
        /// TradeDiscountMatrixTypes.Inactive and loaded from the selected period on edit or copy.
        /// </summary>
        public bool IsInactiveType
        {
            get
            {
                return _isInactiveType;
            }
            set
            {
                _isInactiveType = value;
                RaisePropertyChanged("IsInactiveType");
            }

        }
        private bool _isApplyDiscToIncludedItems;
        /// <summary>
        /// Saved as ApplyDisc on both save paths. LoadTheForm sets it and IsApplyDiscToAllItems as
        /// complements, so the two act as a pair of options.
        /// </summary>
        public bool IsApplyDiscToIncludedItems
        {
            get
            {
                return _isApplyDiscToIncludedItems;
            }
            set
            {
                _isApplyDiscToIncludedItems = value;
                RaisePropertyChanged(() => IsApplyDiscToIncludedItems);
            }

        }
        private bool _isInactive;

        /// <summary>
        /// Matrix-level inactive flag. Only the header-only save path writes it to the entity.
        /// </summary>
        public bool IsInactive
        {
            get
            {
                return _isInactive;
            }
            set
            {
                _isInactive = value;
                RaisePropertyChanged(() => IsInactive);
            }

        }
        private bool _isOkBtnEnabled;
        /// <summary>
        /// Validation turns it on only when MatrixType and Desc are both non-empty. Opening the
        /// period editor turns it off, and cancelling the editor turns it on again.
        /// </summary>
        public bool IsOkBtnEnabled
        {
            get
            {
                return _isOkBtnEnabled;
            }

            set
            {
                _isOkBtnEnabled = value;
                RaisePropertyChanged(() => IsOkBtnEnabled);
            }
        }
        private bool _isInactiveEnabled = true;

        /// <summary>
        /// The IsMatrixTypeVisible setter writes this as well, so whichever of the two writes
        /// happens last decides whether the inactive control is enabled.
        /// </summary>
        public bool IsInactiveEnabled
        {
            get
            {
                return _isInactiveEnabled;
            }

            set
            {
                _isInactiveEnabled = value;
                RaisePropertyChanged(() => IsInactiveEnabled);
            }
        }
        public bool _isBarManagerEnabled = false;
        /// <summary>
        /// Validation sets this true when MatrixType and Desc are both non-empty and false
        /// otherwise.
        /// </summary>
        public bool IsBarManagerEnabled
        {
            get
            {
                return _isBarManagerEnabled;
            }
            set
            {
                _isBarManagerEnabled = value;
                RaisePropertyChanged(() => IsBarManagerEnabled);
            }
        }
        private bool _isApplyDiscToAllItems = true;
        /// <summary>
        /// Defaults to true. It is never written to the entity; the saved ApplyDisc comes from
        /// IsApplyDiscToIncludedItems.
        /// </summary>
        public bool IsApplyDiscToAllItems
        {
            get
            {
                return _isApplyDiscToAllItems;
            }
            set
            {
                _isApplyDiscToAllItems = value;
                RaisePropertyChanged(() => IsApplyDiscToAllItems);
            }

        }
        private bool _isNameEnabled = true;

        /// <summary>
        /// Set to false only by LoadTheForm for the DEFAULT matrix; ClearForm sets it back to true.
        /// </summary>
        public bool IsNameEnabled
        {
            get
            {
                return _isNameEnabled;
            }

            set
            {
                _isNameEnabled = value;
                RaisePropertyChanged(() => IsNameEnabled);
            }
        }
        private bool _isDescriptionEnabled = true;

        public bool IsDescriptionEnabled
        {
            get
            {
                return _isDescriptionEnabled;
            }

            set
            {
                _isDescriptionEnabled = value;
                RaisePropertyChanged(() => IsDescriptionEnabled);
            }
        }
        private bool _isMatrixTypeVisible = true;

        /// <summary>
        /// Setting it also copies the value into IsInactiveEnabled. Every method here sets it
        /// together with IsMatrixVisible to opposite values, so only one panel shows at a time.
        /// </summary>
        public bool IsMatrixTypeVisible
        {
            get
            {
                return _isMatrixTypeVisible;
            }

            set
            {
                _isMatrixTypeVisible = value;
                IsInactiveEnabled = value;
                RaisePropertyChanged(() => IsMatrixTypeVisible);
            }
        }
        bool _isMatrixVisible;
        public bool IsMatrixVisible
        {
            get
            {
                return _isMatrixVisible;
            }
            set
            {
                _isMatrixVisible = value;
                RaisePropertyChanged(() => IsMatrixVisible);
            }
        }
        #endregion

        #region Methods

        public RelayCommand ReadAllCommand { get; set; }

        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand ExcludeCommand { get; set; }
        public RelayCommand IncludeCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand EditCommand { get; set; }

        public RelayCommand FilterCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }

        public RelayCommand<bool> NewEditTradeDiscMatrixCommand { get; set; }

        /// <summary>
        /// Lets the delete button re-evaluate whenever rows are added to or removed from the
        /// multi-selection.
        /// </summary>
        private void SelectedTradeDiscountMatrixEntities_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            DeleteCommand.RaiseCanExecuteChanged();
        }
        #endregion

        #region Observable Collection
        ObservableCollection<TradeDiscountMatrixEntity> _TradeDiscountMatrixEntity { get; set; }
        /// <summary>
        /// The matrix list. Loads replace the whole collection rather than filling it, so the
        /// setter's change notification reaches the grid.
        /// </summary>
        public ObservableCollection<TradeDiscountMatrixEntity> TradeDiscountMatrixEntities
        {
            get { return _TradeDiscountMatrixEntity; }
            set
            {
                _TradeDiscountMatrixEntity = value;
                RaisePropertyChanged(() => TradeDiscountMatrixEntities);

            }
        }

        ObservableCollection<TradeDiscountMatrixEntity> _selectedTradeDiscountMatrixEntity { get; set; }
        public ObservableCollection<TradeDiscountMatrixEntity> SelectedTradeDiscountMatrixEntities
        {
            get { return _selectedTradeDiscountMatrixEntity; }
            set
            {
                _selectedTradeDiscountMatrixEntity = value;
                RaisePropertyChanged(() => SelectedTradeDiscountMatrixEntities);
            }
        }
        /// <summary>
        /// Shared working entity for the header and the period being saved. It is reused across
        /// saves, so any field that a save path does not set keeps the value from an earlier save.
        /// </summary>
        TradeDiscountMatrixEntity tradeDiscountMatrixEntity { get { return _tradeDiscountMatrix; } set { _tradeDiscountMatrix = value; RaisePropertyChanged(() => _tradeDiscountMatrix); } }
        /// <summary>
        /// Matrix row selected in the grid. SetSearchRowSelected sets it from search text, and
        /// LoadTheForm replaces it with the instance of the same name in the current list.
        /// </summary>
        public TradeDiscountMatrixEntity SelectedTradeDiscountMatrix
        {
            get { return _selectedTradeDiscountMatrix; }
            set { _selectedTradeDiscountMatrix = value; RaisePropertyChanged(() => SelectedTradeDiscountMatrix); }
        }
        /// <summary>
        /// Selected period. Editing, copying and deleting a period all take the MatrixID from it.
        /// </summary>
        public TradeDiscountMatrixTypesEntity SelectedTradeDiscountMatrixType
        {
            get { return _selectedTradeDiscountMatrixType; }
            set { _selectedTradeDiscountMatrixType = value; RaisePropertyChanged(() => SelectedTradeDiscountMatrixType); }
        }
        ObservableCollection<TradeDiscountMatrixTypesEntity> _matrixTypeEntities { get; set; }
        /// <summary>
        /// Periods of the current matrix, ordered by StartDate. A search can replace it with a
        /// filtered subset. SaveDateVaildation checks new dates against it, and Validation reads
        /// its count.
        /// </summary>
        public ObservableCollection<TradeDiscountMatrixTypesEntity> MatrixTypeEntities
        {
            get { return _matrixTypeEntities; }
            set { _matrixTypeEntities = value; RaisePropertyChanged(() => MatrixTypeEntities); }
        }


        ObservableCollection<TradeDiscountMatrixTypesEntity> _matrixTypeEntitiesCopy { get; set; }
        /// <summary>
        /// Unfiltered snapshot taken on each period load. Searches always filter this snapshot, so
        /// typing more text does not narrow an already-filtered list.
        /// </summary>
        public ObservableCollection<TradeDiscountMatrixTypesEntity> MatrixTypeEntitiesCopy
        {
            get { return _matrixTypeEntitiesCopy; }
            set { _matrixTypeEntitiesCopy = value; RaisePropertyChanged(() => MatrixTypeEntitiesCopy); }
        }

        ObservableCollection<TradeDiscountInv> _matrixDTEntities { get; set; }

        /// <summary>
        /// Band rows (Type 0) of the open period. Each row has ValueFrom, ValueTo and DiscPerc,
        /// plus Old values that an edit-mode save compares against to write tracking entries.
        /// </summary>
        public ObservableCollection<TradeDiscountInv> MatrixDTEntities
        {
            get { return _matrixDTEntities; }
            set { _matrixDTEntities = value; RaisePropertyChanged(() => MatrixDTEntities); }
        }

        /// <summary>
        /// Band grid row; AddNewRow reads and sets its Count.
        /// </summary>
        public TradeDiscountInv SelectedMatrixDT
        {
            get { return _selectedMatrixDT; }
            set { _selectedMatrixDT = value; RaisePropertyChanged(() => SelectedMatrixDT); }
        }

        ObservableCollection<TradeDiscTrackingEntity> _matrixTrakingEntities { get; set; }
        public ObservableCollection<TradeDiscTrackingEntity> MatrixTrakingEntities
        {
            get { return _matrixTrakingEntities; }
            set { _matrixTrakingEntities = value; RaisePropertyChanged(() => MatrixTrakingEntities); }
        }

        ObservableCollection<TradeDiscountInv> _inventoryInclusionEntities { get; set; }
        /// <summary>
        /// Rows saved as Type 1 lines. For a new period it starts as all active inventory; Include
        /// and Exclude move rows between this list and the exclusion list.
        /// </summary>
        public ObservableCollection<TradeDiscountInv> InventoryInclusionEntities
        {
            get { return _inventoryInclusionEntities; }
            set { _inventoryInclusionEntities = value; RaisePropertyChanged(() => InventoryInclusionEntities); }
        }

        ObservableCollection<TradeDiscountInv> _inventoryExclusionEntities { get; set; }

        /// <summary>
        /// Rows saved as Type 2 lines. For a new period it starts as all inactive inventory.
        /// </summary>
        public ObservableCollection<TradeDiscountInv> InventoryExclusionEntities
        {
            get { return _inventoryExclusionEntities; }
            set { _inventoryExclusionEntities = value; RaisePropertyChanged(() => InventoryExclusionEntities); }
        }


        #endregion

        #region String
        /// <summary>
        /// Stores the trimmed text, so " ABC " is kept as "ABC". Trim is called on the stored
        /// value, so callers clear the field with string.Empty, as ClearForm and the copy command
        /// do.
        /// </summary>
        public string MatrixType
        {
            get { return tradeDiscountMatrixEntity.MatrixType; }
            set
            {
                tradeDiscountMatrixEntity.MatrixType = value;
                tradeDiscountMatrixEntity.MatrixType = tradeDiscountMatrixEntity.MatrixType.Trim();
                Validation();
                RaisePropertyChanged("MatrixType");
            }
        }
        /// <summary>
        /// Also trimmed, so a description of only spaces becomes empty and fails Validation.
        /// IsOkBtnEnabled is announced before Validation and then set again by Validation itself.
        /// </summary>
        public string Desc
        {
            get { return tradeDiscountMatrixEntity.Description; }
            set
            {
                tradeDiscountMatrixEntity.Description = value;
                tradeDiscountMatrixEntity.Description = tradeDiscountMatrixEntity.Description.Trim();
                RaisePropertyChanged("Desc");
                RaisePropertyChanged("IsOkBtnEnabled");
                Validation();
            }
        }

        public bool Inactive
        {
            get { return tradeDiscountMatrixEntity.Inactive; }
            set
            {
                tradeDiscountMatrixEntity.Inactive = value;
                RaisePropertyChanged("Inactive");
            }
        }
        public bool ApplyDisc
        {
            get { return tradeDiscountMatrixEntity.ApplyDisc; }
            set
            {
                tradeDiscountMatrixEntity.ApplyDisc = value;
                RaisePropertyChanged("ApplyDisc");
            }
        }
        string _searchText { get; set; }
        /// <summary>
        /// Every keystroke runs SetSearchRowSelected, so the grid selection follows the text as it
        /// is typed.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set { _searchText = value; RaisePropertyChanged(() => SearchText); SetSearchRowSelected(); }
        }
        #endregion

        #region Boolean
        /// <summary>
        /// True when the trimmed MatrixType has non-whitespace text and Desc is non-empty. Since
        /// both setters trim, Desc "  " becomes "" and this returns false.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                return !(string.IsNullOrWhiteSpace(MatrixType)) && !(string.IsNullOrEmpty(Desc)) ? true : false;
            }

        }
        /// <summary>
        /// True hides inactive matrices in the list; see GetTradeDiscountMatrix.
        /// </summary>
        public bool IsInactiveShow
        {
            get { return _isInactiveShow; }
            set
            {
                _isInactiveShow = value;
                RaisePropertyChanged("IsInactiveShow");
            }

        }

        bool _isEditEnabled = true;
        /// <summary>
        /// For a new matrix this comes from the current user's ARMatrixTypeEdit right; in edit mode
        /// it is forced true.
        /// </summary>
        public bool IsEditEnabled
        {
            get
            {
                return _isEditEnabled;
            }
            set
            {
                _isEditEnabled = value;
                RaisePropertyChanged(() => IsEditEnabled);
            }
        }

        bool _isDeleteEnabled = true;
        /// <summary>
        /// For a new matrix this comes from the user's ARMatrixTypeRemove right; in edit mode it is
        /// forced true.
        /// </summary>
        public bool IsDeleteEnabled
        {
            get
            {
                return _isDeleteEnabled;
            }
            set
            {
                _isDeleteEnabled = value;
                RaisePropertyChanged(() => IsDeleteEnabled);
            }
        }

        bool _isCopyEnabled;
        /// <summary>
        /// Validation sets it true when both header fields are filled and at least one period is
        /// listed, and false when the period list is empty. It stays unchanged while either header
        /// field is empty.
        /// </summary>
        public bool IsCopyEnabled
        {
            get
            {
                return _isCopyEnabled;
            }
            set
            {
                _isCopyEnabled = value;
                RaisePropertyChanged(() => IsCopyEnabled);
            }
        }
        #endregion

        #region Delegates

        public delegate void dlgtCloseAddEditForm();

        /// <summary>
        /// The isEdit argument passes on the bool the command received: false for new or copied
        /// matrices, true for editing.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);

        #endregion

        #region Events

        /// <summary>
        /// Raised to show the header form, and raised only when a handler is attached.
        /// </summary>
        public event dlgtOpenAddForm eventOpenAddForm;

        public event dlgtCloseAddEditForm eventCloseAddEditTradeMatrixForm;

        #endregion

        public delegate void dlgtCloseAddForm();
        /// <summary>
        /// Raised by CloseAddForm after a header-only save.
        /// </summary>
        public event dlgtCloseAddForm EventCloseAddForm;
        public delegate void DlgtFocusedGridCell();
        /// <summary>
        /// Raised at the start of a Save click, before SaveDateVaildation reads any grid value.
        /// </summary>
        public event DlgtFocusedGridCell EventFocussedGridCell;

        #endregion

        #region MatrixType
        DateTime? _startDate;
        DateTime? _endDate;
        /// <summary>
        /// Period start date. RefreshDetails sets it to the session date, and a period save writes
        /// it to TradeDiscountMatrixTypes.StartDate.
        /// </summary>
        public DateTime? StartDate
        {
            get
            {
                return _startDate;
            }
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        /// <summary>
        /// Period end date, saved as FinishDate. With the start date it sets the range that
        /// SaveDateVaildation checks for overlaps.
        /// </summary>
        public DateTime? EndDate
        {
            get
            {
                return _endDate;
            }
            set
            {
                _endDate = value;
                RaisePropertyChanged(() => EndDate);
            }
        }
        #endregion

        string _searchTextForType;
        /// <summary>
        /// Every change re-filters the period list through SearchMatrixType, and an empty value
        /// reloads the full list.
        /// </summary>
        public string SearchTextForType
        {
            get
            {
                return _searchTextForType;
            }
            set
            {
                _searchTextForType = value;
                RaisePropertyChanged(() => SearchTextForType);
                SearchMatrixType();
            }
        }

        #region Inclusion

        // ComboBox
        List<string> _filterInclusionList;
        /// <summary>
        /// Filled with "Items" and "Category" each time a period opens, and both selected filters
        /// are set to the first entry.
        /// </summary>
        public List<string> FilterInclusionList
        {
            get { return _filterInclusionList; }
            set { _filterInclusionList = value; RaisePropertyChanged(() => FilterInclusionList); }
        }
        string _selectedInclusionFilter;
        public string SelectedInclusionFilter
        {
            get { return _selectedInclusionFilter; }
            set
            {
                _selectedInclusionFilter = value;
                RaisePropertyChanged(() => SelectedInclusionFilter);
            }
        }
        #endregion

        #region Exclusion
        string _selectedExclusionFilter;
        public string SelectedExclusionFilter
        {
            get { return _selectedExclusionFilter; }
            set
            {
                _selectedExclusionFilter = value;
                RaisePropertyChanged(() => SelectedExclusionFilter);
            }

        }
        #endregion

        #endregion

        #region Methods

        /// <summary>
        /// Opens the header form. For a new matrix it applies the user's rights, clears the form
        /// and resets the dates. For an edit it marks FormType, resets the dates and loads the
        /// selected matrix. Both paths then show the period list and raise eventOpenAddForm; an
        /// edit raises it only when a matrix is selected.
        /// </summary>
        public void AddEditTradeDiscMatrixClick(bool IsTradeMatrixEdit)
        {
            try
            {
                if (IsTradeMatrixEdit == false)
                {
                    IsTradeDiscMatrixEditMode = false;
                    IsEditEnabled = CommonProperties.PL_oCurrentUser.ARMatrixTypeEdit;
                    IsDeleteEnabled = CommonProperties.PL_oCurrentUser.ARMatrixTypeRemove;
                    // ClearForm runs synchronously and sets FormType to an empty string, so the
                    // ToLower calls inside RefreshDetails do not meet a null value.
                    ClearForm();
                    RefreshDetails();
                }
                else
                {
                    IsTradeDiscMatrixEditMode = true;
                    IsEditEnabled = true;
                    IsDeleteEnabled = true;
                    // Lower-case "edit"; the save path compares with ToLower, so it matches the
                    // "Edit" set elsewhere.
                    FormType = "edit";
                    RefreshDetails();
                    // LoadTheForm runs after RefreshDetails, so the session-date defaults are in
                    // place before the periods load.
                    LoadTheForm();
                }

                IsMatrixTypeVisible = true;
                IsMatrixVisible = false;
                if ((IsTradeMatrixEdit == false) || ((IsTradeMatrixEdit == true) && (SelectedTradeDiscountMatrix != null)))
                {
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(IsTradeMatrixEdit);
                    }
                }
                // In VPN mode the matrix list is reloaded once more after the form opens.
                if (mSysVariables.PL_VPNModeOn)
                {
                    RefreshForm();
                }
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Opens the band and inventory editor for a period. Editing needs a selected period and
        /// loads its stored lines. A new period gets a fresh Guid and starts from all inventory
        /// split by active state. If edit is requested with no period selected, only the band list
        /// is reset.
        /// </summary>
        public async void AddEditMatrixTypeClick(bool IsMatrixEdit)
        {
            try
            {
                // An empty band list makes GetTradeDiscountMatrixTypesDT fetch from the repository
                // instead of filtering rows left from another period.
                MatrixDTEntities = new ObservableCollection<TradeDiscountInv>();

                if ((SelectedTradeDiscountMatrixType != null) || (!IsMatrixEdit))
                {
                    IsMatrixTypeVisible = false;
                    IsFromcopy = false;
                    IsMatrixVisible = true;
                    // IsMatrixTypeVisible was just set to false, so OK stays disabled while a
                    // period is being edited.
                    IsOkBtnEnabled = IsMatrixTypeVisible;

                    // A new list instance is assigned so the setter notifies the combo boxes.
                    FilterInclusionList = new List<string>();
                    FilterInclusionList.Add("Items");
                    FilterInclusionList.Add("Category");
                    SelectedInclusionFilter = FilterInclusionList.FirstOrDefault();
                    SelectedExclusionFilter = FilterInclusionList.FirstOrDefault();

                    if (IsMatrixEdit)
                    {
                        if (SelectedTradeDiscountMatrixType != null)
                        {
                            // These three loaders are async void and are not awaited. The dates,
                            // flag and MatrixID below are set before the lists arrive.
                            GetTradeDiscountMatrixTypesDT(SelectedTradeDiscountMatrixType.MatrixID);
                            GetTradeDiscountMatrixInclusion(SelectedTradeDiscountMatrixType.MatrixID);
                            GetTradeDiscountMatrixExclusion(SelectedTradeDiscountMatrixType.MatrixID);
                            StartDate = SelectedTradeDiscountMatrixType.StartDate;
                            EndDate = SelectedTradeDiscountMatrixType.FinishDate;
                            IsInactiveType = SelectedTradeDiscountMatrixType.Inactive;
                            // A fresh period object stops dates or flags from an earlier save
                            // carrying into this one; only the MatrixID is copied in.
                            tradeDiscountMatrixEntity.TradeDiscountMatrixTypes = new TradeDiscountMatrixTypesEntity();
                            // The period's MatrixID is taken from the selected period.
                            tradeDiscountMatrixEntity.TradeDiscountMatrixTypes.MatrixID = SelectedTradeDiscountMatrixType.MatrixID;
                            // MatrixID is kept in step with the period so the save path and
                            // AddNewRow use the same ID.
                            MatrixID = tradeDiscountMatrixEntity.TradeDiscountMatrixTypes.MatrixID;
                            FormType = "Edit";
                        }
                    }
                    else
                    {
                        // Adds one all-zero band row. SaveDateVaildation drops rows whose
                        // ValueFrom and ValueTo are both zero, so an untouched blank row is never
                        // saved.
                        GetBlankRowForMatrixDT();
                        var _inventroy = await _tradeDiscountMatrixdb.GetTradeDiscountInventroy();
                        // Active inventory (Inactive false) starts on the inclusion side, and
                        // inactive inventory (Inactive true) starts on the exclusion side.
                        InventoryInclusionEntities = new ObservableCollection<TradeDiscountInv>(_inventroy.Where(x => x.Inactive == false));
                        InventoryExclusionEntities = new ObservableCollection<TradeDiscountInv>(_inventroy.Where(x => x.Inactive == true));
                        tradeDiscountMatrixEntity.TradeDiscountMatrixTypes = new TradeDiscountMatrixTypesEntity();
                        // New periods get a client-generated Guid, which becomes the MatrixID of
                        // every line saved for them.
                        tradeDiscountMatrixEntity.TradeDiscountMatrixTypes.MatrixID = Guid.NewGuid();
                        MatrixID = tradeDiscountMatrixEntity.TradeDiscountMatrixTypes.MatrixID;
                        FormType = "New";

                        // Each saved line copies its MatrixID from its source row, so every row is
                        // stamped with the new period's ID here.
                        foreach (TradeDiscountInv inv in InventoryInclusionEntities)
                        {
                            inv.MatrixID = tradeDiscountMatrixEntity.TradeDiscountMatrixTypes.MatrixID;
                        }
                        foreach (TradeDiscountInv inv in InventoryExclusionEntities)
                        {
                            inv.MatrixID = tradeDiscountMatrixEntity.TradeDiscountMatrixTypes.MatrixID;
                        }
                        foreach (TradeDiscountInv inv in MatrixDTEntities)
                        {
                            inv.MatrixID = tradeDiscountMatrixEntity.TradeDiscountMatrixTypes.MatrixID;
                        }
                    }
                }



            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }//AddEditMatrixTypeClick

        /// <summary>
        /// Raises the focus event first, then validates. If SaveDateVaildation fails it has already
        /// shown its message, and nothing is saved.
        /// </summary>
        private void SaveTradeDiscountMatrixClick()
        {
            if (EventFocussedGridCell != null)
            {
                EventFocussedGridCell();
            }

            if (!SaveDateVaildation())
            {
                return;
            }

            SaveTradeDiscountMatrix();
        }

        private async void SaveTradeDiscountMatrix()
        {
            try
            {
                if (!string.IsNullOrEmpty(FormType))
                {
                        #region NewAndEdit in MatrixType

                        tradeDiscountMatrixEntity.Tracking = new List<TradeDiscTrackingEntity>();
                        tradeDiscountMatrixEntity.MatrixTypesDT = new List<TradeDiscountMatrixTypeDTEntity>();
                        // On the period path the entity ID is the period's MatrixID.
                        tradeDiscountMatrixEntity.ID = MatrixID;
                        tradeDiscountMatrixEntity.MatrixType = MatrixType;
                        // Unless a matrix copy has run, this is the MatrixType of the empty entity
                        // created in the constructor.
                        tradeDiscountMatrixEntity.OldMatrixType = copyTradeDiscountMatrix.MatrixType;
                        tradeDiscountMatrixEntity.Description = Desc;
                        // Writes into TradeDiscountMatrixTypes, which AddEditMatrixTypeClick and
                        // the header path each create.
                        tradeDiscountMatrixEntity.TradeDiscountMatrixTypes.StartDate = StartDate;
                        tradeDiscountMatrixEntity.TradeDiscountMatrixTypes.FinishDate = EndDate;
                        tradeDiscountMatrixEntity.TradeDiscountMatrixTypes.Inactive = IsInactiveType;
                        tradeDiscountMatrixEntity.ApplyDisc = IsApplyDiscToIncludedItems;
                        TradeDiscountMatrixTypeDTEntity TradeDiscount = new TradeDiscountMatrixTypeDTEntity();
                        TradeDiscTrackingEntity TradeDiscTrak = new TradeDiscTrackingEntity();
                        // One counter shared by all three loops, so line numbers run on from bands
                        // through inclusions to exclusions without restarting.
                        int transactionID = 1;
                        
                        foreach (TradeDiscountInv item in MatrixDTEntities)
                        {
                            TradeDiscount = new TradeDiscountMatrixTypeDTEntity();
                            TradeDiscount.MatrixID = item.MatrixID;
                            TradeDiscount.LineNo = transactionID;
                            TradeDiscount.PartNumber = null;
                            TradeDiscount.ValueFrom = item.ValueFrom;
                            TradeDiscount.ValueTo = item.ValueTo;
                            TradeDiscount.DiscPerc = item.DiscPerc;
                            // Type 0 marks a value band; band lines carry no part number.
                            TradeDiscount.Type = 0;

                            // Tracking entries are written only when editing an existing period;
                            // new and copied periods record none.
                            if (FormType.ToLower().Equals("edit"))
                            {
                                // A tracking entry stores the old value in ValueFrom and the new
                                // value in ValueTo. For a band start moved from 100 to 150 it
                                // records 100 and 150 with the ValueFrom tracking type, and
                                // DiscValueFrom/To stay zero. UpdatedDate holds today's date
                                // without a time.
                                if (item.ValueFrom != item.OldValueFrom)
                                {
                                    TradeDiscTrak = new TradeDiscTrackingEntity();
                                    TradeDiscTrak.MatrixID = item.MatrixID;
                                    TradeDiscTrak.MatrixType = tradeDiscountMatrixEntity.MatrixType;
                                    TradeDiscTrak.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                    TradeDiscTrak.DiscValueFrom = 0;
                                    TradeDiscTrak.DiscValueTo = 0;
                                    TradeDiscTrak.ValueFrom = item.OldValueFrom;
                                    TradeDiscTrak.ValueTo = item.ValueFrom;
                                    TradeDiscTrak.Type = Convert.ToInt16(mEntEnums.PL_TradeDiscTracking.ValueFrom);
                                    TradeDiscTrak.UpdatedDate = DateTime.Today;
                                    tradeDiscountMatrixEntity.Tracking.Add(TradeDiscTrak);
                                }
                                // Same pattern for the band's upper bound. A row added by
                                // AddNewRow starts with OldValueTo 0, so giving it an upper bound
                                // of 500 records 0 and 500.
                                if (item.ValueTo != item.OldValueTo)
                                {
                                    TradeDiscTrak = new TradeDiscTrackingEntity();
                                    TradeDiscTrak.MatrixID = item.MatrixID;
                                    TradeDiscTrak.MatrixType = tradeDiscountMatrixEntity.MatrixType;
                                    TradeDiscTrak.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                    TradeDiscTrak.DiscValueFrom = 0;
                                    TradeDiscTrak.DiscValueTo = 0;
                                    TradeDiscTrak.ValueFrom = item.OldValueTo;
                                    TradeDiscTrak.ValueTo = item.ValueTo;
                                    TradeDiscTrak.Type = Convert.ToInt16(mEntEnums.PL_TradeDiscTracking.ValueTo);
                                    TradeDiscTrak.UpdatedDate = DateTime.Today;
                                    tradeDiscountMatrixEntity.Tracking.Add(TradeDiscTrak);
                                }
                                // Same pattern for the discount percentage, using the DiscPerc
                                // tracking type.
                                if (item.DiscPerc != item.OldDiscPerc)
                                {
                                    TradeDiscTrak = new TradeDiscTrackingEntity();
                                    TradeDiscTrak.MatrixID = item.MatrixID;
                                    TradeDiscTrak.MatrixType = tradeDiscountMatrixEntity.MatrixType;
                                    TradeDiscTrak.UserName = CommonProperties.PL_oCurrentUser.UserName;
                                    TradeDiscTrak.DiscValueFrom = 0;
                                    TradeDiscTrak.DiscValueTo = 0;
                                    TradeDiscTrak.ValueFrom = item.OldDiscPerc;
                                    TradeDiscTrak.ValueTo = item.DiscPerc;
                                    TradeDiscTrak.Type = Convert.ToInt16(mEntEnums.PL_TradeDiscTracking.DiscPerc);
                                    TradeDiscTrak.UpdatedDate = DateTime.Today;
                                    tradeDiscountMatrixEntity.Tracking.Add(TradeDiscTrak);
                                }
                            }

                            // A band line is added whether or not its values changed; tracking
                            // only records what differs.
                            tradeDiscountMatrixEntity.MatrixTypesDT.Add(TradeDiscount);
                            transactionID++;
                        }//DT

                        // Inclusion lines carry only a part number; their values are zero and they
                        // are marked Type 1.
                        foreach (TradeDiscountInv item2 in InventoryInclusionEntities)
                        {
                            TradeDiscount = new TradeDiscountMatrixTypeDTEntity();
                            TradeDiscount.MatrixID = item2.MatrixID;
                            TradeDiscount.LineNo = transactionID;
                            TradeDiscount.PartNumber = item2.PartNumber;
                            TradeDiscount.ValueFrom = 0;
                            TradeDiscount.ValueTo = 0;
                            TradeDiscount.DiscPerc = 0;
                            TradeDiscount.Type = 1;
                            tradeDiscountMatrixEntity.MatrixTypesDT.Add(TradeDiscount);
                            transactionID++;
                        }//DT

                        // Exclusion lines use the same shape, marked Type 2.
                        foreach (TradeDiscountInv item3 in InventoryExclusionEntities)
                        {
                            TradeDiscount = new TradeDiscountMatrixTypeDTEntity();
                            TradeDiscount.MatrixID = item3.MatrixID;
                            TradeDiscount.LineNo = transactionID;
                            TradeDiscount.PartNumber = item3.PartNumber;
                            TradeDiscount.ValueFrom = 0;
                            TradeDiscount.ValueTo = 0;
                            TradeDiscount.DiscPerc = 0;
                            TradeDiscount.Type = 2;
                            tradeDiscountMatrixEntity.MatrixTypesDT.Add(TradeDiscount);
                            transactionID++;
                        }//DT
                        #endregion
                    


                }
                else
                {
                    #region New Matrix

                    // Fresh line lists and a fresh period object are created, so a header-only
                    // save sends no lines and no period dates.
                    tradeDiscountMatrixEntity.Tracking = new List<TradeDiscTrackingEntity>();
                    tradeDiscountMatrixEntity.MatrixTypesDT = new List<TradeDiscountMatrixTypeDTEntity>();
                    tradeDiscountMatrixEntity.TradeDiscountMatrixTypes = new TradeDiscountMatrixTypesEntity();
                    tradeDiscountMatrixEntity.MatrixType = MatrixType;
                    // OldMatrixType is updated only when a named matrix is selected; otherwise the
                    // value from an earlier save stays on the shared entity.
                    if (SelectedTradeDiscountMatrix != null && !string.IsNullOrEmpty(SelectedTradeDiscountMatrix.MatrixType))
                    {
                        tradeDiscountMatrixEntity.OldMatrixType = SelectedTradeDiscountMatrix.MatrixType;
                    }
                    tradeDiscountMatrixEntity.Description = Desc;
                    tradeDiscountMatrixEntity.Inactive = IsInactive;
                    tradeDiscountMatrixEntity.ApplyDisc = IsApplyDiscToIncludedItems;
                    if (SelectedTradeDiscountMatrix != null)
                    {
                        if (SelectedTradeDiscountMatrix.ID != null)
                        {
                            tradeDiscountMatrixEntity.ID = SelectedTradeDiscountMatrix.ID;
                        }
                    }
                    tradeDiscountMatrixEntity.TradeDiscountMatrixTypes.StartDate = null;
                    tradeDiscountMatrixEntity.TradeDiscountMatrixTypes.FinishDate = null;
                    #endregion
                }

                if (tradeDiscountMatrixEntity != null)
                {
                    await _tradeDiscountMatrixdb.AddTradeDiscountMatrix(tradeDiscountMatrixEntity, IsFromcopy);
                    // Clearing the cache makes the next period load refetch, so it sees the lines
                    // just saved.
                    InventoryInclusionExclusionEntities = null;
                }
                // Reloads the period list for the current name, which also reruns Validation once
                // the load completes.
                GetTradeDiscountMatrixTypes(!string.IsNullOrEmpty(MatrixType) ? MatrixType : string.Empty);
                Validation();
                // Fresh empty lists are assigned, so the editor starts blank next time it opens.
                MatrixDTEntities = new ObservableCollection<TradeDiscountInv>();
                InventoryInclusionEntities = new ObservableCollection<TradeDiscountInv>();
                InventoryExclusionEntities = new ObservableCollection<TradeDiscountInv>();
                IsMatrixTypeVisible = true;
                IsMatrixVisible = false;
                // Only the header path closes the form and reloads the matrix list; a period save
                // leaves the form open on the period list.
                if (string.IsNullOrEmpty(FormType))
                {
                    CloseAddForm();
                    GetTradeDiscountMatrix();
                }
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Asks the repository to copy the selected matrix by name and keeps the returned entity.
        /// It lists the copy's periods, renames the selected grid row to the copy's name, clears
        /// name and description for new input, and opens the form as new.
        /// DeleteCopyTradeDiscountMatrix can later remove that copy by the same name.
        /// </summary>
        public async void CopyTradeDiscMatrix()
        {
            try
            {
                if (SelectedTradeDiscountMatrix != null)
                {
                    copyTradeDiscountMatrix = new TradeDiscountMatrixEntity();
                    copyTradeDiscountMatrix = await _tradeDiscountMatrixdb.CopyTradeDiscountMatrix(SelectedTradeDiscountMatrix.MatrixType);
                    GetTradeDiscountMatrixTypes(copyTradeDiscountMatrix.MatrixType);

                    // A later header save with this row selected sends this name as OldMatrixType.
                    SelectedTradeDiscountMatrix.MatrixType = copyTradeDiscountMatrix.MatrixType;
                    FormType = "Copy";
                    // Clearing the name runs Validation, which disables OK until a new name and
                    // description are entered.
                    MatrixType = string.Empty;
                    Desc = string.Empty;
                    IsApplyDiscToAllItems = true;
                    IsInactive = false;
                    IsMatrixTypeVisible = true;
                    IsMatrixVisible = false;
                    IsFromcopy = false;
                    if(eventOpenAddForm != null)
                    {
                        eventOpenAddForm(false);
                    }
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }
        /// <summary>
        /// Loads the selected period's dates, flag, bands and inventory lists into the editor. It
        /// sets FormType "Copy", so no tracking is written, and IsFromcopy true for the repository.
        /// No new MatrixID is assigned, and the loaded rows keep the selected period's ID. Because
        /// MatrixDTEntities is not reset here, existing band rows are filtered rather than
        /// refetched.
        /// </summary>
        public void CopyTradeDiscMatrixType()
        {
            try
            {
                if (SelectedTradeDiscountMatrixType != null)
                {
                    StartDate = SelectedTradeDiscountMatrixType.StartDate;
                    EndDate = SelectedTradeDiscountMatrixType.FinishDate;
                    IsInactiveType = SelectedTradeDiscountMatrixType.Inactive;
                    GetTradeDiscountMatrixTypesDT(SelectedTradeDiscountMatrixType.MatrixID);
                    GetTradeDiscountMatrixInclusion(SelectedTradeDiscountMatrixType.MatrixID);
                    GetTradeDiscountMatrixExclusion(SelectedTradeDiscountMatrixType.MatrixID);
                    IsMatrixTypeVisible = false;
                    IsMatrixVisible = true;
                    FormType = "Copy";
                    IsFromcopy = true;
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Clears FormType so SaveTradeDiscountMatrix takes the header-only path. This path runs
        /// neither the focus event nor SaveDateVaildation.
        /// </summary>
        public void OkButtonClick()
        {
            try
            {
                FormType = string.Empty;
                SaveTradeDiscountMatrix();
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Deletes the selected matrix by name after a Yes/No prompt, then reloads the list. With
        /// no selection it does nothing.
        /// </summary>
        private async void DeleteTradeDiscountMatrix()
        {
            try
            {
                if (SelectedTradeDiscountMatrix == null)
                {
                    return;
                }

                // Exact, case-sensitive comparison with the DEFAULT name.
                if (SelectedTradeDiscountMatrix.MatrixType.Equals(DefaultMatrixType))
                {
                    // The exception is caught below and shown through ErrorDialog, which ends the
                    // delete before the prompt.
                    throw new InvalidUserOperationException(string.Format(ExceptionMessage.TradeDiscountDefault));
                }

                if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                {
                    return;
                }
                await _tradeDiscountMatrixdb.DeleteTradeDiscountMatrix(SelectedTradeDiscountMatrix.MatrixType);
                #region Timeout Command
                if (mSysVariables.PL_VPNModeOn)
                {
                    RefreshForm();
                }
                #endregion
                RefreshForm();
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }
        /// <summary>
        /// Deletes the selected period by MatrixID without a prompt. It then removes the period
        /// from MatrixTypeEntities locally rather than reloading. MatrixTypeEntitiesCopy keeps the
        /// row until GetTradeDiscountMatrixTypes runs again.
        /// </summary>
        public async void DeleteMatrixTypeClick()
        {
            try
            {
                if (SelectedTradeDiscountMatrixType == null)
                {
                    return;
                }
                await _tradeDiscountMatrixdb.DeleteTradeDiscountMatrixType(SelectedTradeDiscountMatrixType.MatrixID);

                // If no listed period has that ID, FirstOrDefault gives null and Remove finds
                // nothing to remove.
                MatrixTypeEntities.Remove(MatrixTypeEntities.Where(a => a.MatrixID == SelectedTradeDiscountMatrixType.MatrixID).FirstOrDefault());
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Moves every checked exclusion row to the inclusion list as a new copy with Select
        /// cleared. The saved line type comes from the list that holds the row, not from the Type
        /// copied here.
        /// </summary>
        public void Include()
        {
            try
            {
                TradeDiscountInv InclInv;


                // Rows to remove are gathered and removed after the loop; removing from the
                // collection inside its own foreach would throw InvalidOperationException.
                ObservableCollection<TradeDiscountInv> DeleteRow = new ObservableCollection<TradeDiscountInv>();

                foreach (TradeDiscountInv inv in InventoryExclusionEntities)
                {
                    if (inv.Select == true)
                    {
                        InclInv = new TradeDiscountInv();

                        InclInv.Select = false;
                        InclInv.Type = 1;
                        InclInv.MatrixID = inv.MatrixID;
                        InclInv.Type = inv.Type;
                        InclInv.LineNo = inv.LineNo;
                        InclInv.ValueFrom = inv.ValueFrom;
                        InclInv.ValueTo = inv.ValueTo;
                        InclInv.DiscPerc = inv.DiscPerc;
                        InclInv.PartNumber = inv.PartNumber;
                        InclInv.PartNumberInv = inv.PartNumberInv;
                        InclInv.TypeInv = inv.TypeInv;
                        InclInv.TypeValue = inv.TypeValue;
                        InclInv.Desc = inv.Desc;
                        InclInv.Category = inv.Category;
                        InclInv.Inactive = inv.Inactive;
                        InclInv.OldValueFrom = inv.OldValueFrom;
                        InclInv.OldValueTo = inv.OldValueTo;
                        InclInv.OldDiscPerc = inv.OldDiscPerc;
                        InventoryInclusionEntities.Add(InclInv);

                        DeleteRow.Add(inv);
                    }
                }
                foreach (TradeDiscountInv inv in DeleteRow)
                {
                    InventoryExclusionEntities.Remove(inv);
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }
        /// <summary>
        /// Mirror of Include: checked inclusion rows are copied to the exclusion list with Select
        /// cleared, then removed from the inclusion list.
        /// </summary>
        public void Exclude()
        {
            try
            {
                TradeDiscountInv ExclInv;


                // Removal is deferred for the same reason as in Include.
                ObservableCollection<TradeDiscountInv> DeleteRow = new ObservableCollection<TradeDiscountInv>();

                foreach (TradeDiscountInv inv in InventoryInclusionEntities)
                {
                    if (inv.Select == true)
                    {
                        ExclInv = new TradeDiscountInv();

                        ExclInv.Select = false;
                        ExclInv.Type = 1;
                        ExclInv.MatrixID = inv.MatrixID;
                        ExclInv.Type = inv.Type;
                        ExclInv.LineNo = inv.LineNo;
                        ExclInv.ValueFrom = inv.ValueFrom;
                        ExclInv.ValueTo = inv.ValueTo;
                        ExclInv.DiscPerc = inv.DiscPerc;
                        ExclInv.PartNumber = inv.PartNumber;
                        ExclInv.PartNumberInv = inv.PartNumberInv;
                        ExclInv.TypeInv = inv.TypeInv;
                        ExclInv.TypeValue = inv.TypeValue;
                        ExclInv.Desc = inv.Desc;
                        ExclInv.Category = inv.Category;
                        ExclInv.Inactive = inv.Inactive;
                        ExclInv.OldValueFrom = inv.OldValueFrom;
                        ExclInv.OldValueTo = inv.OldValueTo;
                        ExclInv.OldDiscPerc = inv.OldDiscPerc;
                        InventoryExclusionEntities.Add(ExclInv);

                        DeleteRow.Add(inv);
                    }
                }
                foreach (TradeDiscountInv inv in DeleteRow)
                {
                    InventoryInclusionEntities.Remove(inv);
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }
        /// <summary>
        /// Flips between hiding and showing inactive matrices, then reloads the list from the
        /// repository.
        /// </summary>
        private void FilterRecord()
        {
            try
            {
                if (IsInactiveShow == true)
                {
                    IsInactiveShow = false;
                }
                else
                {
                    IsInactiveShow = true;
                }
                GetTradeDiscountMatrix();
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }
        /// <summary>
        /// Abandons period editing. It empties the three editor lists in place, resets the period
        /// flags and FormType, and shows the period list with OK enabled. The inventory cache is
        /// left as it is.
        /// </summary>
        public void CancelMatrixTypeClick()
        {
            try
            {
                MatrixDTEntities.Clear();
                InventoryInclusionEntities.Clear();
                InventoryExclusionEntities.Clear();
                IsInactiveType = false;
                IsFromcopy = false;
                IsMatrixTypeVisible = true;
                IsMatrixVisible = false;
                IsOkBtnEnabled = IsMatrixTypeVisible;
                FormType = string.Empty;
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Contains no await, so it runs synchronously and only raises EventCloseAddForm when a
        /// handler is attached.
        /// </summary>
        public async void CloseAddForm()
        {
            try
            {
                if (EventCloseAddForm != null)
                    EventCloseAddForm();
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// When FormType is "copy" or "new" in any case, deletes the matrix named by
        /// copyTradeDiscountMatrix.MatrixType; other values do nothing. It has no try block of its
        /// own.
        /// </summary>
        public async void DeleteCopyTradeDiscountMatrix()
        {
            if (!string.IsNullOrEmpty(FormType))
            {
                if (FormType.ToLower().Equals("copy") || FormType.ToLower().Equals("new"))
                {
                    await _tradeDiscountMatrixdb.DeleteTradeDiscountMatrix(copyTradeDiscountMatrix.MatrixType);
                }
            }

        }

        /// <summary>
        /// Replaces the band list with a single row whose three values are zero.
        /// </summary>
        private void GetBlankRowForMatrixDT()
        {
            try
            {
                MatrixDTEntities = new ObservableCollection<TradeDiscountInv>();

                MatrixDTEntities.Add(new TradeDiscountInv()
                {
                    ValueFrom = Convert.ToDecimal(0),
                    ValueTo = Convert.ToDecimal(0),
                    DiscPerc = Convert.ToDecimal(0)
                });
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Fetches every matrix and replaces the list. When IsInactiveShow is true it replaces the
        /// list again with only active rows, so the grid receives two change notifications.
        /// </summary>
        public async void GetTradeDiscountMatrix()
        {
            try
            {
                var TempEntity = await _tradeDiscountMatrixdb.GetTradeDiscMatrixList();
                TradeDiscountMatrixEntities = new ObservableCollection<TradeDiscountMatrixEntity>(TempEntity);
                if (IsInactiveShow)
                {
                    TradeDiscountMatrixEntities = new ObservableCollection<TradeDiscountMatrixEntity>(TradeDiscountMatrixEntities.Where(A => A.Inactive == false));
                }
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Fetches every period, keeps those whose MatrixType equals the argument exactly, and
        /// sorts them by StartDate; null start dates sort first. The snapshot used by search is
        /// taken from this result, and Validation then updates IsCopyEnabled.
        /// </summary>
        public async void GetTradeDiscountMatrixTypes(string _matrixType)
        {
            try
            {
                var TempEntity = await _tradeDiscountMatrixdb.GetTradeDiscMatrixTypes();

                MatrixTypeEntities = new ObservableCollection<TradeDiscountMatrixTypesEntity>(TempEntity);
                MatrixTypeEntities = new ObservableCollection<TradeDiscountMatrixTypesEntity>(MatrixTypeEntities.Where(A => A.MatrixType == _matrixType).OrderBy(x => x.StartDate));
                MatrixTypeEntitiesCopy = new ObservableCollection<TradeDiscountMatrixTypesEntity>(MatrixTypeEntities);
                Validation();
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Fetches from the repository only when the band list is null or empty, then keeps rows
        /// with this MatrixID and Type 0. Callers that need a fresh load reset MatrixDTEntities
        /// first, as AddEditMatrixTypeClick does.
        /// </summary>
        public async void GetTradeDiscountMatrixTypesDT(Guid _matrixid)
        {
            try
            {
                if (MatrixDTEntities == null || MatrixDTEntities.Count <= 0)
                {
                    var _inventroy = await _tradeDiscountMatrixdb.GetTradeDiscMatrixTypeInv();
                    MatrixDTEntities = new ObservableCollection<TradeDiscountInv>(_inventroy);
                }
                MatrixDTEntities = new ObservableCollection<TradeDiscountInv>(MatrixDTEntities.Where(A => (A.MatrixID == _matrixid) && (A.Type == 0)));
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }//GetTradeDiscountMatrixTypesDT

        /// <summary>
        /// Filters the cached inventory to this MatrixID and Type 1. If the filter finds nothing,
        /// it refetches the cache once and filters again, so a cache loaded before this period's
        /// lines existed is refreshed. If the second pass also finds nothing, the list stays empty.
        /// </summary>
        public async void GetTradeDiscountMatrixInclusion(Guid _matrixid)
        {
            try
            {
                if (InventoryInclusionExclusionEntities == null || InventoryInclusionExclusionEntities.Count <= 0)
                {
                    var _inventroy = await _tradeDiscountMatrixdb.GetTradeDiscMatrixTypeInv();
                    InventoryInclusionExclusionEntities = new ObservableCollection<TradeDiscountInv>(_inventroy);
                }
                InventoryInclusionEntities = new ObservableCollection<TradeDiscountInv>(InventoryInclusionExclusionEntities.Where(A => (A.MatrixID == _matrixid) && (A.Type == 1)));

               
                if (InventoryInclusionEntities == null || InventoryInclusionEntities.Count <= 0)
                {
                    var _inventroy = await _tradeDiscountMatrixdb.GetTradeDiscMatrixTypeInv();
                    InventoryInclusionExclusionEntities = new ObservableCollection<TradeDiscountInv>(_inventroy);
                    InventoryInclusionEntities = new ObservableCollection<TradeDiscountInv>(InventoryInclusionExclusionEntities.Where(A => (A.MatrixID == _matrixid) && (A.Type == 1)));
                }
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Same two-pass lookup as the inclusion loader, keeping Type 2 rows for the exclusion
        /// list.
        /// </summary>
        public async void GetTradeDiscountMatrixExclusion(Guid _matrixid)
        {
            try
            {
                if (InventoryInclusionExclusionEntities == null || InventoryInclusionExclusionEntities.Count <= 0)
                {
                    var _inventroy = await _tradeDiscountMatrixdb.GetTradeDiscMatrixTypeInv();
                    InventoryInclusionExclusionEntities = new ObservableCollection<TradeDiscountInv>(_inventroy);
                }
                InventoryExclusionEntities = new ObservableCollection<TradeDiscountInv>(InventoryInclusionExclusionEntities.Where(A => (A.MatrixID == _matrixid) && (A.Type == 2)));


                if (InventoryExclusionEntities == null || InventoryExclusionEntities.Count <= 0)
                {
                    var _inventroy = await _tradeDiscountMatrixdb.GetTradeDiscMatrixTypeInv();
                    InventoryInclusionExclusionEntities = new ObservableCollection<TradeDiscountInv>(_inventroy);
                    InventoryExclusionEntities = new ObservableCollection<TradeDiscountInv>(InventoryInclusionExclusionEntities.Where(A => (A.MatrixID == _matrixid) && (A.Type == 2)));
                }
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Sends the working entity to the repository's edit call, then closes the form and reloads
        /// the matrix list.
        /// </summary>
        private async void EditTradeDiscountMatrix()
        {
            try
            {
                await _tradeDiscountMatrixdb.EditTradeDiscountMatrix(tradeDiscountMatrixEntity);
                CloseAddForm();
                GetTradeDiscountMatrix();
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Returns an empty string for every column name, so no field ever reports an error. Each
        /// query also announces IsValidSave, which refreshes that binding.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                RaisePropertyChanged("IsValidSave");
                return String.Empty;
            }
        }

        /// <summary>
        /// Selects the first matrix whose name, description, apply-to label or status label
        /// contains the text, ignoring case. Status labels are "Active" and "Inactive". Since
        /// "inactive" contains "active", searching "active" matches every row and picks the first.
        /// No match sets the selection to null, and empty text leaves it unchanged.
        /// </summary>
        private void SetSearchRowSelected()
        {
            try
            {
                if (TradeDiscountMatrixEntities != null && TradeDiscountMatrixEntities.Count > 0 &&
                    !string.IsNullOrEmpty(SearchText))
                {
                    {
                        SelectedTradeDiscountMatrix = TradeDiscountMatrixEntities.Where(a =>
                        a.MatrixType.ToLower().Contains(SearchText.ToLower()) ||
                        a.Description.ToLower().Contains(SearchText.ToLower()) ||
                        (a.ApplyDisc == true ? "Included Items Only".ToLower().Contains(SearchText.ToLower()) : "All Items".ToLower().Contains(SearchText.ToLower())) ||
                        (a.Inactive == false ? "Active".ToLower().Contains(SearchText.ToLower()) : "Inactive".ToLower().Contains(SearchText.ToLower()))).FirstOrDefault();
                    }


                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Fills the header form from the selected matrix and loads its periods. It does nothing
        /// when the list is empty or nothing is selected. The DEFAULT matrix gets its name,
        /// description and inactive controls disabled.
        /// </summary>
        private void LoadTheForm()
        {
            try
            {
                if (TradeDiscountMatrixEntities.Count() > 0)
                {
                    if (SelectedTradeDiscountMatrix == null)
                    {
                        return;
                    }
                    if (String.Compare(SelectedTradeDiscountMatrix.MatrixType, DefaultMatrixType) == 0)
                    {
                        IsNameEnabled = false;
                        IsDescriptionEnabled = false;
                        IsInactive = false;
                        IsInactiveEnabled = false;
                    }
                    string matrixType = SelectedTradeDiscountMatrix.MatrixType;
                    // The selection is found again by name in the current list. If no row has that
                    // name, the selection ends up null and the header fields are left as they
                    // were.
                    SelectedTradeDiscountMatrix = new TradeDiscountMatrixEntity();
                    if (TradeDiscountMatrixEntities != null && TradeDiscountMatrixEntities.Count > 0)
                    {
                        SelectedTradeDiscountMatrix = TradeDiscountMatrixEntities.Where(x => x.MatrixType == matrixType).FirstOrDefault();
                    }
                    try
                    {
                        if (SelectedTradeDiscountMatrix != null)
                        {
                            MatrixType = SelectedTradeDiscountMatrix.MatrixType;
                            Desc = SelectedTradeDiscountMatrix.Description;
                            IsInactive = SelectedTradeDiscountMatrix.Inactive;
                            // Both options come from one stored flag: ApplyDisc true sets
                            // IncludedItems true and AllItems false.
                            IsApplyDiscToAllItems = !SelectedTradeDiscountMatrix.ApplyDisc;
                            IsApplyDiscToIncludedItems = SelectedTradeDiscountMatrix.ApplyDisc;
                            // Runs after MatrixType is set, which trims the name, so the period
                            // lookup uses the trimmed value.
                            GetTradeDiscountMatrixTypes(MatrixType);
                        }
                    }
                    catch (Exception e)
                    {
                        ErrorDialog.ShowDialog(e, false);
                    }
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Reloads the matrix list; the delete and VPN paths call it.
        /// </summary>
        public void RefreshForm()
        {
            GetTradeDiscountMatrix();
        }

        /// <summary>
        /// Enables OK and the bar manager only when name and description are both non-empty. In
        /// that case it also enables copy when periods exist. It reads MatrixTypeEntities.Count, so
        /// the list must not be null, which the constructor ensures.
        /// </summary>
        private void Validation()
        {
            try
            {
                if (!string.IsNullOrEmpty(MatrixType) && !string.IsNullOrEmpty(Desc))
                {
                    IsBarManagerEnabled = true;
                    IsOkBtnEnabled = true;
                    if (MatrixTypeEntities.Count > 0)
                    {
                        IsCopyEnabled = true;
                    }
                    else
                    {
                        IsCopyEnabled = false;
                    }
                }

                else
                {
                    IsBarManagerEnabled = false;
                    IsOkBtnEnabled = false;
                }
            }

            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Sets both period dates to the session date, so a new period starts as a one-day range.
        /// ToLower is called on FormType, so FormType must be non-null before this runs.
        /// </summary>
        public void RefreshDetails()
        {
            StartDate = mSysVariables.dteSessionDate;
            EndDate = mSysVariables.dteSessionDate;

            if (FormType.ToLower().Equals("new"))
            {

            }
            else if (FormType.ToLower().Equals("edit"))
            {

            }
            else if (FormType.ToLower().Equals("copy"))
            {

            }
        }

        /// <summary>
        /// Reloads the period list for the current matrix name.
        /// </summary>
        public void RefreshMain()
        {
            GetTradeDiscountMatrixTypes(MatrixType);
        }

        /// <summary>
        /// Appends a band that starts 0.01 above the given upper bound. For ValueTo 100 the new row
        /// is 100.01 to 0 at 0%. Old values equal the starting values, so tracking records only
        /// later edits. A row is added only while SelectedMatrixDT.Count is 0, and the Count is
        /// then set to 1.
        /// </summary>
        public void AddNewRow(decimal ValueTo = 0)
        {
            try
            {
                if (MatrixDTEntities == null)
                {
                    MatrixDTEntities = new ObservableCollection<TradeDiscountInv>();
                }

                if (SelectedMatrixDT.Count == 0)
                {
                    TradeDiscountInv NewEntity = new TradeDiscountInv();
                    NewEntity.ValueFrom = ValueTo + Convert.ToDecimal(0.01);
                    NewEntity.OldValueFrom = ValueTo + Convert.ToDecimal(0.01);
                   
                    NewEntity.ValueTo =  0;
                    NewEntity.OldValueTo = 0;
                    NewEntity.DiscPerc = 0;
                    NewEntity.PartNumber = null;
                    NewEntity.MatrixID = MatrixID;

                    MatrixDTEntities.Add(NewEntity);

                    SelectedMatrixDT.Count = 1;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }


        /// <summary>
        /// Filters the period snapshot by status label or by date text in the current culture's
        /// DateTime format. Status matching lowercases the search text; date matching does not.
        /// Because "inactive" contains "active", searching "active" keeps every period. An empty
        /// list with search text triggers a reload first, and empty search text restores the full
        /// list.
        /// </summary>
        private void SearchMatrixType()
        {
            try
            {

                if (MatrixTypeEntitiesCopy != null && MatrixTypeEntitiesCopy.Count > 0 &&
                    !string.IsNullOrEmpty(SearchTextForType))
                {
                    SearchMatrixTypeEntities = new ObservableCollection<TradeDiscountMatrixTypesEntity>(MatrixTypeEntitiesCopy.Where(data => 
                    ((!data.Inactive ? "active" : "inactive").Contains(SearchTextForType.ToLower()) ||
                    (data.StartDate.ToString().ToLower().Contains(SearchTextForType)) ||
                    (data.FinishDate.ToString().ToLower().Contains(SearchTextForType)))));
                    MatrixTypeEntities = new ObservableCollection<TradeDiscountMatrixTypesEntity>(SearchMatrixTypeEntities);
                }
                else if(MatrixTypeEntities.Count <= 0 && !string.IsNullOrEmpty(SearchTextForType))
                {
                    GetTradeDiscountMatrixTypes(MatrixType);
                    SearchMatrixTypeEntities = new ObservableCollection<TradeDiscountMatrixTypesEntity>(MatrixTypeEntitiesCopy.Where(data =>
                   ((!data.Inactive ? "active" : "inactive").Contains(SearchTextForType.ToLower()) ||
                   (data.StartDate.ToString().ToLower().Contains(SearchTextForType)) ||
                   (data.FinishDate.ToString().ToLower().Contains(SearchTextForType)))));
                    MatrixTypeEntities = new ObservableCollection<TradeDiscountMatrixTypesEntity>(SearchMatrixTypeEntities);
                }
                else if (string.IsNullOrEmpty(SearchTextForType))
                {
                    GetTradeDiscountMatrixTypes(MatrixType);
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Contains no await, so it runs synchronously. It resets header text and flags, empties
        /// all lists, starts an async reload of the matrix list, and clears FormType.
        /// </summary>
        private async void ClearForm()
        {
            try
            {
                // Clearing name and description runs Validation, which disables OK and the bar
                // manager.
                MatrixType = string.Empty;
                Desc = string.Empty;
                TradeDiscountMatrixEntities.Clear();
                MatrixTypeEntities.Clear();
                MatrixDTEntities.Clear();
                InventoryInclusionEntities.Clear();
                InventoryExclusionEntities.Clear();
                IsInactive = false;
                IsInactiveType = false;
                IsNameEnabled = true;
                IsDescriptionEnabled = true;
                IsApplyDiscToAllItems = true;
                IsApplyDiscToIncludedItems = false;
                GetTradeDiscountMatrix();
                FormType = string.Empty;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        
        /// <summary>
        /// Shows a message and returns false at the first problem it finds. It checks that the
        /// start date is not after the end date, that the dates do not overlap another listed
        /// period, and that bands have from at most to and do not overlap. It also removes all-zero
        /// band rows from MatrixDTEntities before the band checks. Any exception returns false.
        /// </summary>
        public bool SaveDateVaildation()
        {
            try
            {
               
                // Lifted comparison on DateTime? is false when either date is null, so a missing
                // date passes this check.
                if (StartDate > EndDate)
                {
                    MessageBox.Show(ExceptionMessage.MaxStartDate, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                    return false;
                }
                // Position to skip in the period loop; see SelectedRowIndex.
                var ColumnCount = SelectedRowIndex;
                if (MatrixTypeEntities != null && MatrixTypeEntities.Count > 0)
                {
                    
                    foreach (var item in MatrixTypeEntities)
                    {
                        // IndexOf(item) + 1 is the item's one-based position, so with
                        // SelectedRowIndex 2 the second period is never compared.
                        if (MatrixTypeEntities.IndexOf(item) + 1 != ColumnCount)
                        {

                            // A period counts as overlapping if this start or end date falls
                            // inside another period, or if it fully encloses another period, for
                            // example 1 to 31 around 10 to 20. A stored period with a null
                            // FinishDate never matches these comparisons.
                            if ((StartDate >= item.StartDate && StartDate <= item.FinishDate) || (StartDate <= item.StartDate && EndDate >= item.FinishDate))
                            {
                                // The message shows the clashing period's one-based position and
                                // its dates in short date format; a null finish date is shown as
                                // "null".
                                MessageBox.Show(string.Format(ExceptionMessage.StartDateValidation, MatrixTypeEntities.IndexOf(item) + 1, (item.StartDate != null ? item.StartDate.Value.ToString("d") : ""), (item.FinishDate == null ? "null" : item.FinishDate.Value.ToString("d"))), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                                return false;

                            }
                            else if (EndDate >= item.StartDate && EndDate <= item.FinishDate)
                            {
                                // Reached when the new end date falls inside another period, for
                                // example an end of 15 against a period from 10 to 20.
                                MessageBox.Show(string.Format(ExceptionMessage.EndtDateValidation, MatrixTypeEntities.IndexOf(item) + 1, (item.StartDate != null ? item.StartDate.Value.ToString("d") : ""), (item.FinishDate == null ? "null" : item.FinishDate.Value.ToString("d"))), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                                return false;

                            }
                        }

                    }
                   


                }
                // Walks a snapshot backwards and removes rows whose ValueFrom and ValueTo are both
                // zero, such as the blank starter row. A row with only ValueTo left at zero stays.
                if (MatrixDTEntities != null && MatrixDTEntities.Count() > 0)
                {
                    ObservableCollection<TradeDiscountInv>LST = new ObservableCollection<TradeDiscountInv>(MatrixDTEntities);
                    for (int Count = LST.Count() - 1; Count >= 0; Count--)
                    {
                        if (LST[Count].ValueFrom == 0 && LST[Count].ValueTo == 0)
                        {
                            MatrixDTEntities.Remove(LST[Count]);

                        }

                    }
                }
                if (MatrixDTEntities != null && MatrixDTEntities.Count > 0)
                {
                    for (int i =0; i < MatrixDTEntities.Count-1;i++ )
                    {
                            // A band whose lower bound exceeds its upper bound fails, for example
                            // 200 to 100.
                            if (MatrixDTEntities[i].ValueFrom > MatrixDTEntities[i].ValueTo)
                            {
                                MessageBox.Show(string.Format(ExceptionMessage.ValueFromToValidation, MatrixDTEntities.IndexOf(MatrixDTEntities[i]) + 1, MatrixDTEntities[i].ValueFrom, MatrixDTEntities[i].ValueTo), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                                return false;
                            }
                        foreach (var item in MatrixDTEntities)
                        {
                            if(MatrixDTEntities[i] != item)
                          { 
                            // Bounds are inclusive, so touching bands overlap: 0.01-100 and
                            // 100-200 clash at 100, while 100.01-200, the start AddNewRow gives,
                            // does not. Rows are compared by reference, so a row is never tested
                            // against itself.
                            if(MatrixDTEntities[i].ValueFrom >= item.ValueFrom && MatrixDTEntities[i].ValueFrom <= item.ValueTo)
                            {
                                MessageBox.Show(string.Format(ExceptionMessage.OverlapsFromValidation, MatrixDTEntities.IndexOf(MatrixDTEntities[i]) + 1, MatrixDTEntities[i].ValueFrom,MatrixDTEntities.IndexOf(item) + 1), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                                return false;
                            }
                               // The same inclusive test applied to this row's upper bound:
                               // 150-300 against 250-400 fails because 300 falls inside.
                               if (MatrixDTEntities[i].ValueTo >= item.ValueFrom && MatrixDTEntities[i].ValueTo <= item.ValueTo)
                               {
                                MessageBox.Show(string.Format(ExceptionMessage.OverlapsToValidation, MatrixDTEntities.IndexOf(MatrixDTEntities[i]) + 1, MatrixDTEntities[i].ValueTo, MatrixDTEntities.IndexOf(item) + 1), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Warning);
                                return false;
                               }
                            }
                        }
                    }
                    
                   
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
            // Reached only when no check failed.
            return true;
        }

        #endregion
    }
}
