namespace Palladium.ViewModels {
    using System;
    using System.Linq;
    using System.Collections.ObjectModel;
    using GalaSoft.MvvmLight;
    using GalaSoft.MvvmLight.Command;
    using Palladium.Common.Enums;
    using Palladium.CustomControls;
    using Palladium.Common.Shared;
    using Palladium.DataAccess.Repository;
    using Palladium.Entities;
    using System.Collections.Generic;
    using Palladium.DataAccess.Repository.Home.TabPages;
    using System.Windows.Forms;
    /// <summary>
    /// Inv loc bin view model.
    /// </summary>
    public class InvLocBinViewModel : BaseViewModel {
        #region Declarations . . .  
        /// <summary>
        /// Raised before a cell edit is handled so the view can fill SelectedRowIndex,
        /// SelectedColumnIndex and FieldName, which CellValueChanging reads straight after.
        /// </summary>
        public delegate void DlgtGetIndexOfCell();
        /// <summary>
        /// The is active flag.
        /// </summary>
        private bool _isActiveFlag;

        /// <summary>
        /// The is allowed.
        /// </summary>
        private bool _isAllowed;

        /// <summary>
        /// The search.
        /// </summary>
        private string _search;

        /// <summary>
        /// The inv bin ext entities.
        /// </summary>
        private List<InvExtBinEntity> _invBinExtEntities;

        /// <summary>
        /// The inv bin ext all entities.
        /// </summary>
        private List<InvExtBinEntity> _invBinExtAllEntities;

        /// <summary>
        /// The inv loc bin data.
        /// </summary>
        private ObservableCollection<InvExtBinEntity> _invLocBinData;

        /// <summary>
        /// The business intelligence dataBase.
        /// </summary>
        private BusinessIntelligenceDB _businessIntelligenceDB;

        /// <summary>
        /// The selected row index.
        /// </summary>
        public int SelectedRowIndex;

        /// <summary>
        /// The selected column index.
        /// </summary>
        public int SelectedColumnIndex;

        /// <summary>
        /// The name of the field.
        /// </summary>
        public string FieldName;

        /// <summary>
        /// The common access db.
        /// </summary>
        private CommonAccessDB _commonAccessDB;
        #endregion

        #region Event Handlers
        /// <summary>
        /// Occurs when event on get index of cell.
        /// </summary>
        public event DlgtGetIndexOfCell EventGetIndexOfCell;

        /// <summary>
        /// Delegates the get inv bin loc.
        /// </summary>
        /// <param name="isOk">If set to <c>true</c> is ok.</param>
        public delegate void DlgtInvBinLocClose(bool isOk);

        /// <summary>
        /// Occurs when form closs.
        /// </summary>
        public event DlgtInvBinLocClose EventInvLoc;
        #endregion

        #region Properties . . .  
        /// <summary>
        /// Gets or sets the search.
        /// </summary>
        /// <value>The search.</value>
        public string Search {
            get {
                return this._search;
            }

            set {
                this._search = value;
                this.RaisePropertyChanged(() => this.Search);
                // Every change to the search text starts a fresh query, so typing runs one search
                // per keystroke; the call is async void and is not awaited here.
                this.FillGridData();
            }
        }

        /// <summary>
        /// Gets or sets the inv bin ext entities.
        /// </summary>
        /// <value>The inv bin ext entities.</value>
        public List<InvExtBinEntity> InvBinExtEntities {
            get {
                return this._invBinExtEntities;
            }

            set {
                this._invBinExtEntities = value;
                this.RaisePropertyChanged(() => this.InvBinExtEntities);
            }
        }

        /// <summary>
        /// Gets or sets the inv bin ext all entities.
        /// </summary>
        /// <value>The inv bin ext all entities.</value>
        public List<InvExtBinEntity> InvBinExtAllEntities {
            get {
                return this._invBinExtAllEntities;
            }

            set {
                this._invBinExtAllEntities = value;
                this.RaisePropertyChanged(() => this.InvBinExtAllEntities);
            }
        }

        /// <summary>
        /// Gets or sets the inv loc bin data.
        /// </summary>
        /// <value>The inv loc bin data.</value>
        public ObservableCollection<InvExtBinEntity> InvLocBinData {
            get {
                return this._invLocBinData;
            }

            set {
                this._invLocBinData = value;
                this.RaisePropertyChanged(() => this.InvLocBinData);
            }
        }

        /// <summary>
        /// Gets or sets the inactive command.
        /// </summary>
        /// <value>The inactive command.</value>
        public RelayCommand InaciveCommand { get; set; }

        /// <summary>
        /// Gets or sets the cell value changing command.
        /// </summary>
        /// <value>The cell value changing command.</value>
        public RelayCommand CellValueChangingCommand { get; set; }

        /// <summary>
        /// Gets or sets the ok command.
        /// </summary>
        /// <value>The ok command.</value>
        public RelayCommand OKCommand { get; set; }

        /// <summary>
        /// Gets or sets the cancel command.
        /// </summary>
        /// <value>The cancel command.</value>
        public RelayCommand CancelCommand { get; set; }

        /// <summary>
        /// Gets or sets the go click command.
        /// </summary>
        /// <value>The go click command.</value>
        public RelayCommand GoClickCommand { get; set; }
        #endregion

        #region Functions . . .
        /// <summary>
        /// The _part number.
        /// </summary>
        private string _partNumber = string.Empty;

        /// <summary>
        /// The _location name.
        /// </summary>
        private string _locationName = string.Empty;

        /// <summary>
        /// Initializes a new instance of the <see cref="InvLocBinViewModel"/> class.
        /// </summary>
        /// <param name="itemName">Item name.</param>
        /// <param name="location">Location.</param>
        /// <param name="binExtList">Bin ext list.</param>
        public InvLocBinViewModel(string itemName, string location, List<InvExtBinEntity> binExtList = null) {
            this._commonAccessDB = new CommonAccessDB();
            this._businessIntelligenceDB = new BusinessIntelligenceDB();
            this.InaciveCommand = new RelayCommand(this.InactiveClick);
            this.CellValueChangingCommand = new RelayCommand(this.CellValueChanging);
            this.OKCommand = new RelayCommand(this.OKCLick);
            this.CancelCommand = new RelayCommand(this.CancelClick);
            this.GoClickCommand = new RelayCommand(this.GoClick);
            this.InvBinExtEntities = new List<InvExtBinEntity>();
            this.InvBinExtAllEntities = new List<InvExtBinEntity>();
            this._partNumber = itemName;
            this._locationName = location;
            if (binExtList != null) {
                // Both lists point at the same caller-supplied list, so later edits through
                // InvBinExtAllEntities also change what InvBinExtEntities shows until OKCLick
                // replaces it.
                this.InvBinExtEntities = binExtList;
                this.InvBinExtAllEntities = binExtList;
            }

            this.Load();
        }

        /// <summary>
        /// Load this instance.
        /// </summary>
        public void Load() {
            try {
                // An empty or missing bin list means nothing was handed in, so bins are fetched
                // from the database; otherwise the supplied list is shown as is.
                if (this.InvBinExtEntities.Count == 0) {
                    this.FillGridData();
                } else {
                    this.InvLocBinData = new ObservableCollection<InvExtBinEntity>(this.InvBinExtEntities);
                }
            } catch (Exception ex) {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Fills the data on grid.
        /// </summary>
        public async void FillGridData() {
            try {
                // Clearing the grid source first makes the grid drop its rows before the awaited
                // search finishes, so the grid is empty meanwhile.
                this.InvLocBinData = null;
                InvExtBinEntity invExtBinEntity = new InvExtBinEntity();
                invExtBinEntity.PartNumber = this._partNumber;
                invExtBinEntity.LocName = this._locationName;
                invExtBinEntity.IsAllowed = this._isAllowed;
                // _businessIntelligenceDB is created in the constructor; any exception lands in
                // the catch below.
                var list = new List<string>(await this._businessIntelligenceDB.GetAllUsername());
                if (list != null && list.Count() > 0) {
                    // The current user's name is only attached to the search filter when at least
                    // one user name comes back.
                    invExtBinEntity.UserName = HelperClasses.CommonProperties.PL_oCurrentUser.UserName;
                }

                List<InvExtBinEntity> invBinExtEntities = new List<InvExtBinEntity>(await this._commonAccessDB.BinExt_Search(invExtBinEntity, this.Search));
                // The full list is replaced with just the search results, so the bin rules in
                // ValidateSingleBin only see bins that match the current search.
                this.InvBinExtAllEntities = invBinExtEntities;
                this.InvLocBinData = new ObservableCollection<InvExtBinEntity>(invBinExtEntities);
            } catch (Exception ex) {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Inactives the click.
        /// </summary>
        public void InactiveClick() {
        }

        /// <summary>
        /// Cells the value changing.
        /// </summary>
        public void CellValueChanging() {
            try {
                if (this.EventGetIndexOfCell != null) {
                    this.EventGetIndexOfCell();
                }

                if (this.FieldName == EnumHelper.GetDescriptionAttribute(InvLocBinEnum.IsDefault, true)) {
                    // Snapshot of the rows taken before ValidateSingleBin can rebuild
                    // InvLocBinData, so the reset below works on the rows as they were when the
                    // edit started.
                    var invLocBinData = new List<InvExtBinEntity>(this.InvLocBinData);
                    // A default bin has to be allowed, so the row is marked allowed before the
                    // single-bin rules are checked.
                    InvLocBinData.ElementAt(this.SelectedRowIndex).IsAllowed = true;
                    if (!this.ValidateSingleBin(this.SelectedRowIndex)) {
                        // When the rules reject the bin, the row goes back to neither allowed nor
                        // default and no default change is made.
                        InvLocBinData.ElementAt(this.SelectedRowIndex).IsAllowed = false;
                        InvLocBinData.ElementAt(this.SelectedRowIndex).IsDefault = false;
                        return;
                    }

                    // Setting the source to null and then to a new collection makes the grid
                    // redraw the cleared default flags.
                    this.InvLocBinData = null;
                    if (invLocBinData != null && invLocBinData.Count > 0) {
                        foreach (InvExtBinEntity invExtBinEntity in invLocBinData) {
                            invExtBinEntity.IsDefault = false;
                        }

                        this.InvLocBinData = new ObservableCollection<InvExtBinEntity>(invLocBinData);
                    }

                    // If the snapshot was empty, InvLocBinData stays null here and this line
                    // throws; the catch then shows the error.
                    this.InvLocBinData.ElementAt(this.SelectedRowIndex).IsDefault = true;
                    this.InvLocBinData.ElementAt(this.SelectedRowIndex).IsAllowed = true;
                } else if (this.FieldName == EnumHelper.GetDescriptionAttribute(InvLocBinEnum.IsAllowed, true)) {
                    this.ValidateSingleBin(this.SelectedRowIndex);
                }
            } catch (Exception ex) {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Validates the single bin.
        /// </summary>
        /// <returns><c>true</c>, if single bin was validated, <c>false</c> otherwise.</returns>
        /// <param name="row">Row.</param>
        public bool ValidateSingleBin(int row) {
            try {
                // The rules below only run when PL_BinAllow is off, meaning a part may not have
                // several active bins at this location.
                if (!SystemVariables.PL_BinAllow) {
                    if (this.InvLocBinData.ElementAt(row).IsAllowed) {
                        int index = -1;
                        long binId = this.InvLocBinData.ElementAt(row).BinId;
                        if (this.InvBinExtAllEntities != null && this.InvBinExtAllEntities.Count > 0) {
                            // Looks for another bin of the same part and location whose
                            // IsAllowEditing is false; if one exists, this bin is switched off and
                            // the user only gets a warning.
                            index = this.InvBinExtAllEntities.FindIndex(x => x.PartNumber == this.InvLocBinData.ElementAt(row).PartNumber && x.LocName == this._locationName && x.BinId != binId && !x.IsAllowEditing);
                            if (index > -1) {
                                index = this.InvBinExtAllEntities.FindIndex(x => x.PartNumber == this.InvLocBinData.ElementAt(row).PartNumber && x.LocName == this._locationName && x.BinId == binId);
                                if (index > -1) {
                                    this.InvBinExtAllEntities.ElementAt(index).IsAllowed = false;
                                    this.InvLocBinData = null;
                                    this.InvLocBinData = new ObservableCollection<InvExtBinEntity>(this.InvBinExtAllEntities);
                                    // The grid is rebuilt from InvBinExtAllEntities, so row must
                                    // point at the same entry in both lists; a filtered or
                                    // reordered grid would change the wrong row.
                                    this.InvLocBinData.ElementAt(row).IsAllowed = false;
                                    MessageBox.Show(SystemVariables.MultipleBinInactive, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    return false;
                                }
                            } else {
                                if (this.InvBinExtAllEntities != null && this.InvBinExtAllEntities.Count > 0) {
                                    index = this.InvBinExtAllEntities.FindIndex(x => x.PartNumber == this.InvLocBinData.ElementAt(row).PartNumber && x.LocName == this._locationName && x.BinId != binId && x.IsAllowed);
                                    if (index > -1) {
                                        // Another bin is already allowed, so the user is asked to
                                        // confirm; answering No switches this bin off again and
                                        // returns false.
                                        if (MessageBox.Show(SystemVariables.MultipleBinInactiveConfirmation, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) {
                                            index = this.InvBinExtAllEntities.FindIndex(x => x.PartNumber == this.InvLocBinData.ElementAt(row).PartNumber && x.LocName == this._locationName && x.BinId == binId && x.IsAllowed);
                                            if (index > -1) {
                                                this.InvBinExtAllEntities.ElementAt(index).IsAllowed = false;
                                                this.InvLocBinData = null;
                                                this.InvLocBinData = new ObservableCollection<InvExtBinEntity>(this.InvBinExtAllEntities);
                                                this.InvLocBinData.ElementAt(row).IsAllowed = false;
                                                return false;
                                            }
                                        } else {
                                            index = this.InvBinExtAllEntities.FindIndex(x => x.PartNumber == this.InvLocBinData.ElementAt(row).PartNumber && x.LocName == this._locationName && x.BinId != binId && x.IsAllowed);
                                            if (index > -1) {
                                                this.InvBinExtAllEntities.ElementAt(index).IsAllowed = false;
                                                this.InvBinExtAllEntities.ElementAt(index).IsDefault = false;
                                            }

                                            // A BinId of 0 skips the step that marks this row
                                            // allowed and default again.
                                            if (this.InvBinExtAllEntities != null && this.InvBinExtAllEntities.Count > 0 && binId != 0) {
                                                index = this.InvBinExtAllEntities.FindIndex(x => x.PartNumber == this.InvLocBinData.ElementAt(row).PartNumber && x.LocName == this._locationName && x.BinId == binId && x.IsAllowed);
                                                if (index > -1) {
                                                    this.InvLocBinData.ElementAt(row).IsAllowed = true;
                                                    this.InvLocBinData.ElementAt(row).IsDefault = true;
                                                }
                                            }

                                            this.InvLocBinData = null;
                                            this.InvLocBinData = new ObservableCollection<InvExtBinEntity>(this.InvBinExtAllEntities);
                                        }
                                    }
                                }
                            }
                        }
                    }

                    // This uses row as a position in InvBinExtAllEntities, not in the grid list,
                    // so the two lists have to stay in the same order.
                    this.InvBinExtAllEntities.ElementAt(row).IsDefault = this.InvBinExtAllEntities.ElementAt(row).IsAllowed;
                }

                // Keeps exactly one default only in the case where there is none: this row becomes
                // the default when it is allowed, and if several are set this adds one more.
                if (this.InvBinExtAllEntities.Where(x => x.IsDefault).Count() != 1 && this.InvBinExtAllEntities.ElementAt(row).IsAllowed) {
                    this.InvBinExtAllEntities.ElementAt(row).IsDefault = true;
                }
            } catch (Exception ex) {
                ErrorDialog.ShowDialog(ex, false);
            }

            // True is also returned after an exception has been shown, so callers treat a failed
            // check as passed.
            return true;
        }

        /// <summary>
        /// Oks the click.
        /// </summary>
        public void OKCLick() {
            try {
                this.InvBinExtEntities = this.InvLocBinData.ToList();
                if (this.InvBinExtEntities != null) {
                    // OK is refused unless at least one bin is default; more than one default is
                    // not blocked here.
                    if (!this.InvBinExtEntities.Any(x => x.IsDefault)) {
                        MessageBox.Show(SystemVariables.OneDefaultBin, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return;
                    }
                }

                if (this.EventInvLoc != null) {
                    // The view closes on this event; true means the caller should read the choice
                    // from InvBinExtEntities.
                    this.EventInvLoc(true);
                }
            } catch (Exception ex) {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Cancels the click.
        /// </summary>
        public void CancelClick() {
            try {
                if (this.EventInvLoc != null) {
                    this.EventInvLoc(false);
                }
            } catch (Exception ex) {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Goes the click.
        /// </summary>
        public void GoClick() {
            try {
                this.FillGridData();
            } catch (Exception ex) {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
