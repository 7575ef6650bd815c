/*
 * Backs a screen that lists sales cycles and edits one in an add or edit form. The list comes from
 * SalesCyclesDB, and the form gathers a name, a reference, a customer grid and an inventory item
 * grid. Commands raise the events declared here so the view can open pickers and forms; those
 * pickers then call back into public methods such as UserPickerSalesCycles,
 * InventoryPickerSalesCycles and UpdatePriceListCycles to fill the grids. The inventory grid keeps
 * a trailing row with an empty Number as its new-item row, which the constructor adds,
 * ValidateGridAddNewIfNeeded restores and the save check leaves out of its count. Saving or
 * deleting reloads the list and reselects a cycle by name, and every method that touches the
 * database catches exceptions and shows them through ErrorDialog.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using Palladium.CustomControls;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class SalesCyclesViewModel : BaseViewModel
    {
        #region Members

        /// <summary>
        /// Drives IsEditingAllow; the SelectedInventoryPickerSalesCyclesEntity setter makes it true
        /// only while the selected inventory row has a non-empty Number.
        /// </summary>
        private bool _isEditingAllow;
        /// <summary>
        /// Set by OpenAddFormSalesCycles when a form is requested, even if no form opens, and read
        /// by SaveSalesCycle to decide whether a previous cycle name is sent to the database.
        /// </summary>
        private bool _isEditSalesCycles;
        private bool _isCustomerTabSelected;
        private SalesCyclesDB _salesCyclesDB;
        private string _searchText;
        /// <summary>
        /// Form values for the cycle being added or edited, kept apart from
        /// SelectedSalesCyclesEntity so the list selection is untouched until a save succeeds.
        /// </summary>
        private string _cycName;
        private string _reference;
        private UserPickerSalesCyclesEntity _userPickerSelectedSalesCyclesEntity;
        private InventoryPickerSalesCyclesEntity _inventoryPickerSelectedSalesCyclesEntity;
        private SalesCyclesEntity _selectedSalesCyclesEntity;
        private ObservableCollection<SalesCyclesEntity> _salesCyclesEntity;
        private ObservableCollection<UserPickerSalesCyclesEntity> _userPickerSalesCyclesEntity;
        /// <summary>
        /// Inventory rows of the form; outside the replace step in InventoryPickerSalesCycles it
        /// normally holds one row whose Number is empty, used as the new-item row.
        /// </summary>
        private ObservableCollection<InventoryPickerSalesCyclesEntity> _inventoryPickerSalesCyclesEntity;
        private ObservableCollection<InvPriceEntity> _priceEntities;

        #endregion Members

        #region Properties

        public string CycName
        {
            get { return _cycName; }
            set
            {
                _cycName = value;
                RaisePropertyChanged(() => CycName);
            }
        }

        public string Reference
        {
            get { return _reference; }
            set
            {
                _reference = value;
                RaisePropertyChanged(() => Reference);
            }
        }

        public bool IsEditingAllow
        {
            get { return _isEditingAllow; }
            set
            {
                _isEditingAllow = value;
                RaisePropertyChanged(() => IsEditingAllow);
            }
        }

        public bool IsCustomerTabSelected
        {
            get { return _isCustomerTabSelected; }
            set
            {
                _isCustomerTabSelected = value;
                RaisePropertyChanged(() => IsCustomerTabSelected);
            }
        }

        /// <summary>
        /// Each change reruns the search at once, so the list selection follows the typed text.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                // The argument passed here plays no part in how DoSearch matches.
                DoSearch("default");
                RaisePropertyChanged("SearchText");
            }
        }

        public ObservableCollection<SalesCyclesEntity> SalesCyclesEntities
        {
            get { return _salesCyclesEntity; }
            set
            {
                _salesCyclesEntity = value;
                RaisePropertyChanged(() => SalesCyclesEntities);
            }
        }

        public ObservableCollection<UserPickerSalesCyclesEntity> UserPickerSalesCyclesEntities
        {
            get { return _userPickerSalesCyclesEntity; }
            set
            {
                _userPickerSalesCyclesEntity = value;
                RaisePropertyChanged(() => UserPickerSalesCyclesEntities);
            }
        }
        public ObservableCollection<InventoryPickerSalesCyclesEntity> InventoryPickerSalesCyclesEntities
        {
            get { return _inventoryPickerSalesCyclesEntity; }
            set
            {
                _inventoryPickerSalesCyclesEntity = value;
                RaisePropertyChanged(() => InventoryPickerSalesCyclesEntities);
            }
        }

        public ObservableCollection<InvPriceEntity> InvPriceEntities
        {
            get { return _priceEntities; }
            set
            {
                _priceEntities = value;
                RaisePropertyChanged(() => InvPriceEntities);
            }
        }

        public SalesCyclesEntity SelectedSalesCyclesEntity
        {
            get { return _selectedSalesCyclesEntity; }
            set
            {
                _selectedSalesCyclesEntity = value;
                RaisePropertyChanged(() => SelectedSalesCyclesEntity);
            }
        }
        public UserPickerSalesCyclesEntity SelectedUserPickerSalesCyclesEntity
        {
            get { return _userPickerSelectedSalesCyclesEntity; }
            set
            {
                _userPickerSelectedSalesCyclesEntity = value;
                RaisePropertyChanged(() => SelectedUserPickerSalesCyclesEntity);
            }
        }
        /// <summary>
        /// A null value is ignored entirely, so the previous selection stays and no change is
        /// raised. Otherwise the chosen row is marked visible and every other row whose Number
        /// differs is hidden, while rows sharing its Number keep their current IsVisible. When the
        /// chosen Number is the empty string, every row in the list is hidden, the chosen one
        /// included if it is in the list.
        /// </summary>
        public InventoryPickerSalesCyclesEntity SelectedInventoryPickerSalesCyclesEntity
        {
            get { return _inventoryPickerSelectedSalesCyclesEntity; }
            set
            {
                if (value != null)
                {
                    _inventoryPickerSelectedSalesCyclesEntity = value;
                    _inventoryPickerSelectedSalesCyclesEntity.IsVisible = true;

                    foreach (InventoryPickerSalesCyclesEntity entity in this.InventoryPickerSalesCyclesEntities)
                    {
                        if (entity.Number != _inventoryPickerSelectedSalesCyclesEntity.Number || _inventoryPickerSelectedSalesCyclesEntity.Number == string.Empty)
                        {
                            entity.IsVisible = false;
                        }
                    }

                    RaisePropertyChanged(() => SelectedInventoryPickerSalesCyclesEntity);
                    if (!String.IsNullOrEmpty(SelectedInventoryPickerSalesCyclesEntity.Number))
                    {
                        IsEditingAllow = true;//Valid to only display the buttons 
                    }
                    else
                    {
                        IsEditingAllow = false;
                    }
                }
            }
        }
        #endregion Properties

        #region Events

        /// <summary>
        /// Events the view subscribes to so it can open or close windows; each is raised only when
        /// a handler is attached, and the bool results of the picker and price events are not used
        /// here.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm EventOpenSalesCycleItemForm;
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm EventCloseAddForm;
        public delegate bool DlgtOpenCustomerPickerForm();
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;
        public delegate void DlgtOpenInventoryPickerForm(string autoSearch);
        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;
        public delegate bool DlgtOpenSalesPrice(bool isOk);
        public event DlgtOpenSalesPrice EventOpenSalesPrice;
        public delegate void dlgtOpenRunForm();
        public event dlgtOpenRunForm EventOpenSalesCycleRunForm;

        #endregion Events

        #region Delegates

        /// <summary>
        /// Asks the view to move grid focus to the last row after a customer or inventory row is
        /// added.
        /// </summary>
        public delegate bool DlgtGridLastRowFocus();

        public event DlgtGridLastRowFocus EventGridLastrowFocus;

        #endregion Delegates

        #region Commands

        public RelayCommand<bool> OpenAddFormSalesCyclesCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand OpenCustomerPickerCommand { get; set; }
        public RelayCommand<string> PickInventoryItemCommand { get; set; }
        public RelayCommand<bool> SalesPricePickerCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand RemoveCommand { get; set; }
        public RelayCommand RemoveInActiveCommand { get; set; }
        public RelayCommand<bool> SaveSalesCycleCommand { get; set; }
        public RelayCommand UpdateSalesCycleCommand { get; set; }
        public RelayCommand OpenSalesCyclesRunCommand { get; set; }
        public RelayCommand DeleteInventoryItemCommand { get; set; }

        #endregion Commands

        #region Constructors

        /// <summary>
        /// The order matters here: SelectedSalesCyclesEntity is assigned before GetSalesCycles runs
        /// because that method reads its CycName first. The blank inventory row is added through
        /// InventoryPickerSalesCycles with an empty number, which simply appends it and then finds
        /// no need to add another.
        /// </summary>
        public SalesCyclesViewModel()
        {
            _salesCyclesDB = new SalesCyclesDB();
            SalesCyclesEntities = new ObservableCollection<SalesCyclesEntity>();
            UserPickerSalesCyclesEntities = new ObservableCollection<UserPickerSalesCyclesEntity>();
            InventoryPickerSalesCyclesEntities = new ObservableCollection<InventoryPickerSalesCyclesEntity>();
            //Inventory empty item       
            this.InventoryPickerSalesCycles(string.Empty, string.Empty, decimal.Zero, decimal.Zero);
            SelectedSalesCyclesEntity = new SalesCyclesEntity();
            SelectedUserPickerSalesCyclesEntity = new UserPickerSalesCyclesEntity();
            // Goes through the setter, which sets IsEditingAllow from the new row's Number.
            SelectedInventoryPickerSalesCyclesEntity = new InventoryPickerSalesCyclesEntity();

            OpenAddFormSalesCyclesCommand = new RelayCommand<bool>(OpenAddFormSalesCycles);
            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPicker);
            PickInventoryItemCommand = new RelayCommand<string>(PickInventory);
            SalesPricePickerCommand = new RelayCommand<bool>(SalesPrice);
            DeleteCommand = new RelayCommand(DeleteSalesCycles);
            RemoveCommand = new RelayCommand(RemoveUserPickerSalesCycles);
            RemoveInActiveCommand = new RelayCommand(RemoveInActiveUserSalesCycles);
            SaveSalesCycleCommand = new RelayCommand<bool>(SaveSalesCycle);
            UpdateSalesCycleCommand = new RelayCommand(UpdateSalesCycle);
            OpenSalesCyclesRunCommand = new RelayCommand(RunSalesCycles);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            DeleteInventoryItemCommand = new RelayCommand(DeleteInventoryItem);

            // Starts the async load without waiting for it, so the list fills after the
            // constructor returns.
            GetSalesCycles();
        }

        #endregion Constructors

        #region Methods

        /// <summary>
        /// Remembers the selected cycle's name, reloads every cycle and selects the row with that
        /// exact name, or the first row when no name was selected. If the remembered name is
        /// missing from the reloaded list, the selection becomes null rather than falling back to
        /// the first row. It is async void, so callers continue before the reload ends.
        /// </summary>
        public async void GetSalesCycles()
        {
            try
            {

                string cycname = null;
                if (!string.IsNullOrEmpty(SelectedSalesCyclesEntity.CycName)) {
                    cycname = SelectedSalesCyclesEntity.CycName;
                }

                IEnumerable<SalesCyclesEntity> salesCycleModel = await this._salesCyclesDB.GetSalesCycles();
                // A new collection replaces the old one, so the view rebinds through the raised
                // property change.
                SalesCyclesEntities = new ObservableCollection<SalesCyclesEntity>(salesCycleModel);

                if (!string.IsNullOrEmpty(cycname)) {
                   SelectedSalesCyclesEntity = SalesCyclesEntities.Where(s => s.CycName == cycname).FirstOrDefault();
                } else {
                    SelectedSalesCyclesEntity = SalesCyclesEntities.FirstOrDefault();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Matches case-insensitively on trimmed text against the start of CycName or Reference and
        /// selects the first hit; for example a SearchText of " ab" selects a cycle named "ABC".
        /// When nothing matches, the selection is left as it was, and empty text selects the first
        /// cycle.
        /// </summary>
        private void DoSearch(string CycName = null)
        {
            try
            {
                if (!String.IsNullOrEmpty(SearchText))
                {
                    if (this.SalesCyclesEntities.Where(a => a.CycName.Trim().ToLower().StartsWith(this.SearchText.Trim().ToLower()) || a.Reference.Trim().ToLower().StartsWith(this.SearchText.Trim().ToLower())).Count() > 0)
                    {
                        SelectedSalesCyclesEntity = SalesCyclesEntities.Where(a => a.CycName.Trim().ToLower().StartsWith(SearchText.Trim().ToLower()) || a.Reference.Trim().ToLower().StartsWith(SearchText.Trim().ToLower())).FirstOrDefault();
                    }
                }
                else
                {
                    SelectedSalesCyclesEntity = SalesCyclesEntities.FirstOrDefault();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// For a new cycle the form fields are cleared before the view opens the form, but only
        /// when a handler is attached. For an edit the form opens only when a cycle with a
        /// non-empty name is selected; filling the fields is left to GetSalesCyclesRecord. The
        /// customer tab flag is reset in both cases except the early return on a null selection.
        /// </summary>
        private void OpenAddFormSalesCycles(bool isEditForm)
        {
            this._isEditSalesCycles = isEditForm;
            if (isEditForm == false)
            {
                if (EventOpenSalesCycleItemForm != null)
                {
                    CycName = null;
                    Reference = null;
                    // Items are removed one by one from a ToList copy, so the bound collection
                    // instance stays the same and is not changed while being enumerated.
                    foreach (UserPickerSalesCyclesEntity user in UserPickerSalesCyclesEntities.ToList())
                    {
                        UserPickerSalesCyclesEntities.Remove(user);
                    }
                    foreach (InventoryPickerSalesCyclesEntity inventoryitem in InventoryPickerSalesCyclesEntities.ToList())
                    {
                        // Only rows whose Number equals the empty string survive; a row with a
                        // null Number is removed as well.
                        if (inventoryitem.Number != string.Empty)//Validate to keep the first row
                        {
                            InventoryPickerSalesCyclesEntities.Remove(inventoryitem);
                        }
                    }
                    EventOpenSalesCycleItemForm(isEditForm);
                }
            }
            else
            {
                if (SelectedSalesCyclesEntity == null)
                {
                    return;
                }
                if (EventOpenSalesCycleItemForm != null && !string.IsNullOrEmpty(SelectedSalesCyclesEntity.CycName))
                {
                    EventOpenSalesCycleItemForm(isEditForm);
                }
            }
            this.IsCustomerTabSelected = false;
        }

        /// <summary>
        /// Opens the run form only for a selected cycle that has a non-empty name.
        /// </summary>
        private void RunSalesCycles()
        {
            if (SelectedSalesCyclesEntity == null) {
                return;
            }
            if (this.EventOpenSalesCycleRunForm != null && !string.IsNullOrEmpty(this.SelectedSalesCyclesEntity.CycName)) {
                this.EventOpenSalesCycleRunForm();
            }
        }

        public void CloseAddForm()
        {
            if (EventCloseAddForm != null)
            {
                EventCloseAddForm();
            }
        }

        private void OpenCustomerPicker()
        {
            if (EventOpenCustomerPickerForm != null)
            {
                EventOpenCustomerPickerForm();
            }
        }

        /// <summary>
        /// Adds a customer row unless one with the same CustName is already listed, so picking a
        /// customer twice keeps one row and the first row's description and active flag. Focus
        /// moves to the last row in both cases.
        /// </summary>
        public void UserPickerSalesCycles(string custName, string custDesc, bool IsActive)
        {
            UserPickerSalesCyclesEntity entity = UserPickerSalesCyclesEntities.Where(x => x.CustName == custName).FirstOrDefault();
            if (entity == null)
            {
                entity = new UserPickerSalesCyclesEntity(custName, custDesc, IsActive);
                UserPickerSalesCyclesEntities.Add(entity);
            }

            //Set focus on the last row
            if (EventGridLastrowFocus != null)
            {
                EventGridLastrowFocus();
            }
        }

        /// <summary>
        /// An empty part number clears the selected row's description, quantity and price and
        /// removes that row from the grid. Any other value, null included, is passed to the
        /// inventory picker as its auto-search text.
        /// </summary>
        public void PickInventory(string partNumber)
        {
            if (partNumber == string.Empty)//All access in order to clean the rowparameters
            {
                SelectedInventoryPickerSalesCyclesEntity.Description = string.Empty;
                SelectedInventoryPickerSalesCyclesEntity.Qty = decimal.Zero;
                SelectedInventoryPickerSalesCyclesEntity.Price = decimal.Zero;
                InventoryPickerSalesCyclesEntities.Remove(SelectedInventoryPickerSalesCyclesEntity);
                return;
            }
            if (this.EventOpenInventoryPickerForm != null)
            {
                this.EventOpenInventoryPickerForm(partNumber);
            }
        }

        /// <summary>
        /// An empty number just appends a row, which is how the constructor creates the blank row.
        /// When the selected row is blank, the new item goes just before the last row; for example
        /// with rows A, B and a blank row, Count is 3, the item is inserted at index 2 and the
        /// blank row stays last. Otherwise the new entity replaces the selected row at the same
        /// index and is reselected through the setter.
        /// </summary>
        public void InventoryPickerSalesCycles(string number, string description, decimal qty, decimal price)
        {
            InventoryPickerSalesCyclesEntity entity = new InventoryPickerSalesCyclesEntity(number, description, qty, price);
            if (String.IsNullOrEmpty(number))
            {   // this is because the view model has a default item added when loaded it ensure the selected entity be empty
                this.InventoryPickerSalesCyclesEntities.Add(entity);
            }
            else
            {   // just insert the new row just before the last blank row
                if (string.IsNullOrEmpty(SelectedInventoryPickerSalesCyclesEntity.Number))
                {
                    this.InventoryPickerSalesCyclesEntities.Insert(this.InventoryPickerSalesCyclesEntities.Count - 1, entity);
                }
                else
                {   // evaluate the current item selected and replace it if we have the same item
                    int currentIndex = this.InventoryPickerSalesCyclesEntities.IndexOf(this.SelectedInventoryPickerSalesCyclesEntity);
                    this.InventoryPickerSalesCyclesEntities.Remove(this.SelectedInventoryPickerSalesCyclesEntity);
                    this.InventoryPickerSalesCyclesEntities.Insert(currentIndex, entity);
                    this.SelectedInventoryPickerSalesCyclesEntity = InventoryPickerSalesCyclesEntities.ElementAt(currentIndex);
                }
            }
            // Puts a blank row back at the end if none is left, for example after the blank row
            // itself was removed.
            ValidateGridAddNewIfNeeded();
            //Set focus on the last row
            if (EventGridLastrowFocus != null)
            {
                EventGridLastrowFocus();
            }
        }

        /// <summary>
        /// Both branches raise the same event with the flag passed through unchanged, so the view
        /// alone decides what isOk means.
        /// </summary>
        public void SalesPrice(bool isOk = false)
        {
            if (isOk)
            {
                if (this.EventOpenSalesPrice != null)
                {
                    this.EventOpenSalesPrice(isOk);
                }
            }
            else
            {
                if (EventOpenSalesPrice != null)
                {
                    EventOpenSalesPrice(isOk);
                }
            }
        }

        /// <summary>
        /// Loads the price list for one part into InvPriceEntities, replacing the collection so
        /// bindings refresh.
        /// </summary>
        public async void GetPriceListSalesCycles(string partNumber)
        {
            try
            {
                IEnumerable<InvPriceEntity> priceListModel = await _salesCyclesDB.GetPriceListSalesCycles(partNumber);
                InvPriceEntities = new ObservableCollection<InvPriceEntity>(priceListModel);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Rebuilds the selected row with its own number, description and quantity and the chosen
        /// price; with a non-empty number this goes through the replace branch of
        /// InventoryPickerSalesCycles, so the row keeps its position.
        /// </summary>
        public void UpdatePriceListCycles(decimal selectedPrice)
        {
            try
            {
                string number = SelectedInventoryPickerSalesCyclesEntity.Number;
                string description = SelectedInventoryPickerSalesCyclesEntity.Description;
                decimal qty = SelectedInventoryPickerSalesCyclesEntity.Qty;
                InventoryPickerSalesCycles(number, description, qty, selectedPrice);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Deletes the selected cycle by name after a Yes answer, then reloads the list. The reload
        /// remembers the deleted name, so the selection becomes null if that name no longer comes
        /// back from the database.
        /// </summary>
        private async void DeleteSalesCycles()
        {
            if (SelectedSalesCyclesEntity == null)
            {
                return;
            }
            try
            {
                if (SelectedSalesCyclesEntity != null && SelectedSalesCyclesEntity.CycName != null)
                {
                    MessageBoxResult result = MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (result == MessageBoxResult.No) return;

                    await this._salesCyclesDB.DeleteSalesCycle(SelectedSalesCyclesEntity.CycName);
                    GetSalesCycles();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Removes the selected customer row; if that entity is not in the grid, nothing changes.
        /// </summary>
        private void RemoveUserPickerSalesCycles()
        {
            try
            {
                this.UserPickerSalesCyclesEntities.Remove(this.SelectedUserPickerSalesCyclesEntity);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Removes every customer whose IsActive is false, iterating over a copy so the grid can
        /// change during the loop. The count goes into the message format, so three inactive
        /// customers report 3.
        /// </summary>
        private void RemoveInActiveUserSalesCycles()
        {
            try
            {
               int removedRowsCount = 0;
                foreach ( UserPickerSalesCyclesEntity user in UserPickerSalesCyclesEntities.ToList())
                {
                    if (!user.IsActive)
                    {
                        UserPickerSalesCyclesEntities.Remove(user);
                        removedRowsCount++;
                    }
                }
                MessageBox.Show( string.Format(SystemVariables.SCRemoveInactive, removedRowsCount), SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Checks run in order and the first failure stops the save, with its message shown by
        /// ErrorDialog: name, reference, at least one customer, at least one real inventory row,
        /// and for a new cycle a name not yet used.
        /// </summary>
        private async void SaveSalesCycle(bool isEdit)
        {
            try
            {
                if (string.IsNullOrEmpty(CycName))
                    throw new InvalidUserOperationException(SystemVariables.SCEnterName);
                if (string.IsNullOrEmpty(Reference))
                    throw new InvalidUserOperationException(SystemVariables.SCEnterInvoiceReference);
                // Selecting the customer tab lets the view show where the missing input belongs
                // before the error appears.
                if (UserPickerSalesCyclesEntities.Count < 1)
                {   // a boolean to force the display of the tab
                    this.IsCustomerTabSelected = true;
                    throw new InvalidUserOperationException(SystemVariables.SCEnterCustomer);
                }
                // One is subtracted for the trailing blank row: a grid with only the blank row
                // gives 0 and fails, while one item plus the blank row gives 1 and passes.
                if (InventoryPickerSalesCyclesEntities.Count - 1 < 1)
                    throw new InvalidUserOperationException(SystemVariables.SCEnterBillingItem);

                if (this.SalesCyclesEntities.Any(s => s.CycName == this.CycName) && !isEdit) // check if the new cycle already exists
                    throw new InvalidUserOperationException(SystemVariables.SCItemExists);

                // Uses the flag stored when the form opened, not the isEdit argument, to decide
                // whether the old name is passed along.
                string previousCycleName = this._isEditSalesCycles ? this.SelectedSalesCyclesEntity.CycName : string.Empty;
                SalesCyclesEntity newSalesCycle = new SalesCyclesEntity(); // creating a new sales cycle entity with the given properties Changes of the wizard
                newSalesCycle.CycName = CycName;
                newSalesCycle.Reference = Reference;
                newSalesCycle.LastProcDate = null;
                // Sends snapshots of both grids, the blank inventory row included, together with
                // the previous name and the edit flag.
                await _salesCyclesDB.SaveSalesCycle(previousCycleName, newSalesCycle, this.UserPickerSalesCyclesEntities.ToList(), this.InventoryPickerSalesCyclesEntities.ToList(), isEdit);
                // Setting the new entity as selected makes the following reload reselect the saved
                // cycle by its name.
                this.SelectedSalesCyclesEntity = newSalesCycle; // focus the cycle being edited
                                                                //After the procedure is completed
                CloseAddForm(); // Close the add wizard
                GetSalesCycles(); // The datagrid is refresh with the new changes the current cycle is always set as the selected entity
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Runs the save in edit mode, so the duplicate-name check is skipped; SaveSalesCycle is
        /// async void and this returns at its first await.
        /// </summary>
        private void UpdateSalesCycle()
        {
            SaveSalesCycle(true);
        }

        /// <summary>
        /// Fills the edit form from the selected cycle: copies name and reference, loads its
        /// customers and inventory rows by name into new collections, then appends the blank row if
        /// the loaded rows have none.
        /// </summary>
        public async void GetSalesCyclesRecord()
        {
            try
            {
                CycName = this.SelectedSalesCyclesEntity.CycName;
                Reference = this.SelectedSalesCyclesEntity.Reference;
                IEnumerable<UserPickerSalesCyclesEntity> userSalesCyclesModel = await _salesCyclesDB.GetCustomersSalesCycles(SelectedSalesCyclesEntity.CycName);
                UserPickerSalesCyclesEntities = new ObservableCollection<UserPickerSalesCyclesEntity>(userSalesCyclesModel);
                IEnumerable<InventoryPickerSalesCyclesEntity> inventorySalesCyclesModel = await this._salesCyclesDB.GetInventorySalesCycles(SelectedSalesCyclesEntity.CycName);
                InventoryPickerSalesCyclesEntities = new ObservableCollection<InventoryPickerSalesCyclesEntity>(inventorySalesCyclesModel);
                ValidateGridAddNewIfNeeded();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
           
        }

        /// <summary>
        /// Appends one blank row only when no row has a null or empty Number; inserting at Count
        /// places it last.
        /// </summary>
        public void ValidateGridAddNewIfNeeded()
        {
            if (InventoryPickerSalesCyclesEntities.Where(x => string.IsNullOrEmpty(x.Number)).Count() < 1)
            {
                InventoryPickerSalesCyclesEntities.Insert(InventoryPickerSalesCyclesEntities.Count, new InventoryPickerSalesCyclesEntity());
            }
        }

        /// <summary>
        /// Only rows with a non-empty Number can be deleted, so the blank row cannot be removed
        /// here. If the grid ends up empty, a blank row is put back.
        /// </summary>
        private void DeleteInventoryItem()
        {
            try
            {
                if (SelectedInventoryPickerSalesCyclesEntity != null && SelectedInventoryPickerSalesCyclesEntity.Number != null && SelectedInventoryPickerSalesCyclesEntity.Number.Length > 0)
                {
                    InventoryPickerSalesCyclesEntities.Remove(SelectedInventoryPickerSalesCyclesEntity);
                    if (InventoryPickerSalesCyclesEntities != null && InventoryPickerSalesCyclesEntities.Count == 0)
                        ValidateGridAddNewIfNeeded();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion Methods
    }
}
