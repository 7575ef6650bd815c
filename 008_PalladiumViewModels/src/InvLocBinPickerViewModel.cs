/*
 * Lets the user pick one or more inventory bins for a part at a location and split a transaction
 * quantity across them. Construction sets the mode and inputs, then WindowLoaded reads the
 * negative-inventory setting, shows or hides the issue-quantity column and loads the grid through
 * FillGridData. FillGridData folds quantities passed in by the caller into the loaded rows and
 * records each row's IssueQty as OldQty. OK, Go, close and double-click reach the view model
 * through RelayCommands; OK and double-click run the mode-specific validation. The host learns the
 * outcome through EventPickLocBin and reads the chosen bin from the public fields.
 */
#region USING DIRECTIVES

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Forms;

using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;

using GalaSoft.MvvmLight.Command;

using MessageBoxButtonsEnum = System.Windows.MessageBoxButton;
using MessageBoxEnum = System.Windows.Forms.MessageBox;
using MessageBoxIconEnum = System.Windows.Forms.MessageBoxIcon;
using MessageBoxResultsEnum = System.Windows.Forms.DialogResult; 

#endregion

namespace Palladium.ViewModels
{
    public class InvLocBinPickerViewModel : BaseViewModel
    {
        #region MEMBER VARIABLES

        private InvLocBinPickerDB _invLocBinPickerDB;
        private CommonAccessDB _commonAccessDB;
        /// <summary>
        /// Selects which of the four picking modes drives grid setup, merging, double-click
        /// handling and validation; ValidateForm returns false for any other value.
        /// </summary>
        public InvLocationBinPickerModuleType _invLocationBinPickerModuleType;

        private string _partNumber = string.Empty;
        private string _locationName = string.Empty;
        /// <summary>
        /// Set by the single-select validations to the chosen BinCode; FillGridData also reads it
        /// in SingleSelectAddQty mode to decide which bin's Avail to reduce.
        /// </summary>
        public string binName = string.Empty;
        private bool _isActiveFlag;
        private decimal _transactionQty;
        private string _searchText = string.Empty;
        private string _binIDs = string.Empty;
        /// <summary>
        /// Stays true until GetNegInvCheck returns in WindowLoaded, so a validation that runs
        /// before then treats negative inventory as allowed.
        /// </summary>
        private bool _isAllowNegInv = true;
        private ObservableCollection<InvExtBinEntity> _locationBinEntities;
        private InvExtBinEntity _selectedLocationBinEntity;
        private List<InvExtBinEntity> _invBinExtEntities;
        private List<InvExtBinEntity> _availableInvBinQty;
        private string _warehouseInfo = string.Empty;
        private bool _isFromBin;
        private string _transactionQtyText = string.Empty;
        private bool _isIssueQtyVisible = true;
        /// <summary>
        /// availQty, maxQty and binID are filled only by a single-select validation that returns
        /// true; availQty holds the bin's Avail before the transaction is applied.
        /// </summary>
        public decimal availQty;
        public decimal maxQty;
        public long binID;
        public bool isZeroOnHand;
        /// <summary>
        /// isZeroOnHand is passed to the bin query, isPickTicket drops picking bins from the grid,
        /// and isConversionDA relaxes the over-limit checks to rows whose IssueQty rose above
        /// OldQty.
        /// </summary>
        public bool isPickTicket; public bool isConversionDA;

        #endregion

        #region PUBLIC PROPERTIES

        public string SearchText
        {
            get => _searchText;
            set
            {
                // Returning early on an unchanged value avoids a needless database reload, because
                // every real change reloads through SearchTextChanged.
                if (_searchText == value)
                {
                    return;
                }
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                SearchTextChanged();
            }
        }

        public string TransactionQtyText
        {
            get => _transactionQtyText;
            set
            {
                _transactionQtyText = value;
                RaisePropertyChanged(() => TransactionQtyText);
            }
        }
       
        /// <summary>
        /// Bound to the visibility of the issue-quantity column; SetUpGridTypeWise sets it false in
        /// the single-select modes and true in the multiple modes.
        /// </summary>
        public bool IsIssueQtyVisible
        {
            get => _isIssueQtyVisible;
            set
            {
                _isIssueQtyVisible = value;
                RaisePropertyChanged(() => IsIssueQtyVisible);
            }
        }
     
        public ObservableCollection<InvExtBinEntity> LocationBinEntities
        {
            get => _locationBinEntities;
            set
            {
                _locationBinEntities = value;
                RaisePropertyChanged(() => LocationBinEntities);
            }
        }

        /// <summary>
        /// The single-select validations require this row; when it is null they warn and return
        /// false.
        /// </summary>
        public InvExtBinEntity SelectedLocationBinEntity
        {
            get => _selectedLocationBinEntity;
            set
            {
                _selectedLocationBinEntity = value;
                RaisePropertyChanged(() => SelectedLocationBinEntity);
            }
        }

        /// <summary>
        /// Bins and quantities passed in by the caller; FillGridData matches them by location, part
        /// and bin code to carry IssueQty and Avail into the new rows.
        /// </summary>
        public List<InvExtBinEntity> InvBinExtEntities
        {
            get => _invBinExtEntities;
            set
            {
                _invBinExtEntities = value;
                RaisePropertyChanged(() => InvBinExtEntities);
            }
        }
        
        /// <summary>
        /// A second caller list matched the same way; its first entry also fills the warehouse
        /// header.
        /// </summary>
        public List<InvExtBinEntity> AvailableInvBinQty
        {
            get => _availableInvBinQty;
            set
            {
                _availableInvBinQty = value;
                RaisePropertyChanged(() => AvailableInvBinQty);
            }
        }
        
        public string WarehouseInfo
        {
            get => _warehouseInfo;
            set
            {
                _warehouseInfo = value;
                RaisePropertyChanged(() => WarehouseInfo);
            }
        }

        public RelayCommand OkClickCommand { get; set; }

        public RelayCommand CloseClickCommand { get; set; }

        public RelayCommand GoClickCommand { get; set; }

        public RelayCommand DoubleClickCommand { get; set; }

        /// <summary>
        /// The host subscribes to hear the result: true after a validation passes, false when the
        /// user closes the picker.
        /// </summary>
        public delegate void DlgtPickLocBin(bool isOk);

        public event DlgtPickLocBin EventPickLocBin;

        /// <summary>
        /// The view answers this with the index of the focused grid row; DetailsDoubleClick uses it
        /// as an index into LocationBinEntities.
        /// </summary>
        public delegate int DlgtGetFocusedGridRow();

        public event DlgtGetFocusedGridRow EventGetFocusedGridRow;
        #endregion

        #region ALTERNATE CONSTRUCTORS

        /// <summary>
        /// Runs with an empty part number and location, so the first load asks for bins with blank
        /// filters.
        /// </summary>
        public InvLocBinPickerViewModel()
        {
            InitializeData();
            WindowLoaded();
        }

        /// <summary>
        /// The list arguments may be null; null replaces the empty lists from InitializeData, and
        /// FillGridData then skips the merge and the warehouse header.
        /// </summary>
        public InvLocBinPickerViewModel(InvLocationBinPickerModuleType invLocationBinPickerModuleType,
            string partNumber, string locationName, decimal transactionQty = 0,
            List<InvExtBinEntity> invBinExtEntities = null,
            List<InvExtBinEntity> availableInvBinQty = null, bool isFromBin = false, string autoSearch = "", string binIds = "", bool zeroOnHand = false, bool pickTicket=false, bool conversion = false)
        {
            // Must run first, since the property setters below need the repositories and commands
            // it creates.
            InitializeData();
            _partNumber = partNumber;
            _locationName = locationName;
            InvBinExtEntities = invBinExtEntities;
            _transactionQty = transactionQty;
            _invLocationBinPickerModuleType = invLocationBinPickerModuleType;
            _isFromBin = isFromBin;
            AvailableInvBinQty = availableInvBinQty;
            // A non-empty autoSearch runs the setter's reload here, which reads _binIDs,
            // isZeroOnHand and isPickTicket as they stand at this point; WindowLoaded then starts
            // another load.
            SearchText = autoSearch;
            _binIDs = binIds;
            isZeroOnHand = zeroOnHand;
            // Converted with the current culture, so a value such as 12.5 shows with the local
            // decimal separator.
            TransactionQtyText = Convert.ToString(transactionQty);
            isPickTicket = pickTicket;
            isConversionDA = conversion;
            WindowLoaded();
        }

        #endregion

        #region PRIVATE FUNCTIONS

        /// <summary>
        /// This function will initialize all member variables
        /// </summary> 
        private void InitializeData()
        {
            try
            {
                // Each repository is created once per view model and reused by every load.
                _invLocBinPickerDB = new InvLocBinPickerDB();
                _commonAccessDB = new CommonAccessDB();
                _locationBinEntities = new ObservableCollection<InvExtBinEntity>();
                _invBinExtEntities = new List<InvExtBinEntity>();
                _availableInvBinQty = new List<InvExtBinEntity>();
                OkClickCommand = new RelayCommand(OkClick);
                CloseClickCommand = new RelayCommand(CancelClick);
                GoClickCommand = new RelayCommand(GoClick);
                DoubleClickCommand = new RelayCommand(DetailsDoubleClick);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Load event
        /// </summary> 
        private async void WindowLoaded()
        {
            try
            {
                // Awaited before the grid is set up, so the negative-inventory flag is known
                // before the user can validate rows from this load.
                _isAllowNegInv = await _invLocBinPickerDB.GetNegInvCheck();
                SetUpGridTypeWise();
                // Not awaited, because FillGridData is async void: WindowLoaded returns before the
                // rows arrive, and each load replaces LocationBinEntities when its own query
                // completes.
                FillGridData();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Ok Button Click
        /// </summary> 
        private void OkClick()
        {
            try
            {
                // The host is told only when validation passes; a failed validation has already
                // shown its warning and leaves the picker open.
                if (ValidateForm() && EventPickLocBin != null)
                {
                    EventPickLocBin(true);
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Cancel Button Click
        /// </summary> 
        private void CancelClick()
        {
            // Closing skips validation and reports false, so the host must ignore any bin fields
            // left over from earlier validations.
            if (EventPickLocBin != null)
            {
                EventPickLocBin(false);
            }
        }

        /// <summary>
        /// Go Button Click
        /// </summary> 
        private void GoClick()
        {
            try
            {
                // When rows are shown, Go narrows them in memory instead of querying again;
                // string.Contains is ordinal and case-sensitive, so "a1" does not match "A1".
                if (LocationBinEntities != null && LocationBinEntities.Count > 0)
                {
                    LocationBinEntities = new ObservableCollection<InvExtBinEntity>(
                        LocationBinEntities.Where(s => s.BinCode.Contains(SearchText)));
                }
                else
                {
                    // With no rows to narrow, Go falls back to a full query that already filters
                    // by SearchText.
                    FillGridData();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// This function will filter the grid data by the search text
        /// </summary>
        private void SearchTextChanged()
        {
            try
            {
                // The query filters by the search text, so each change reloads from the database
                // rather than narrowing the rows already shown.
                if (LocationBinEntities != null && LocationBinEntities.Count > 0)
                {
                    if (!string.IsNullOrEmpty(SearchText))
                    {
                        FillGridData();
                    }
                    else
                    {
                        FillGridData();
                    }
                }
                else
                {
                    FillGridData();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// This function will Double Click the Details
        /// </summary>
        private void DetailsDoubleClick()
        {
            // In the multiple modes a double-click puts the whole transaction quantity on one bin;
            // the single-select modes go straight to validation.
            switch (_invLocationBinPickerModuleType)
            {
                case InvLocationBinPickerModuleType.MultipleAddQty:
                case InvLocationBinPickerModuleType.MultipleIssueQty:
                    if (LocationBinEntities != null && LocationBinEntities.Count > 0)
                    {
                        foreach (InvExtBinEntity invExtBinEntity in LocationBinEntities)
                        {
                            // Resetting both values on every row ensures the focused row is the
                            // only allocation, so the total equals _transactionQty; OldQty follows
                            // so conversion checks see no increase.
                            invExtBinEntity.IssueQty = decimal.Zero;
                            invExtBinEntity.OldQty = decimal.Zero;
                        }

                        if (EventGetFocusedGridRow != null)
                        {
                            // This index must be within LocationBinEntities, since ElementAt is
                            // called with it directly.
                            var selectRowIndex = EventGetFocusedGridRow();
                            LocationBinEntities.ElementAt(selectRowIndex).IssueQty = _transactionQty;
                            LocationBinEntities.ElementAt(selectRowIndex).OldQty = _transactionQty;
                        }
                    }
                    break;
            }
            try
            {
                // Runs in every mode, so a double-click acts like OK once the row quantities are
                // set.
                if (ValidateForm() && EventPickLocBin != null)
                {
                    EventPickLocBin(true);
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// This will set up the grid type 
        /// </summary>
        private void SetUpGridTypeWise()
        {
            // Only the multiple modes let the user type a quantity per bin; single-select modes
            // pick one row for the whole quantity.
            switch (_invLocationBinPickerModuleType)
            {
                case InvLocationBinPickerModuleType.SingleSelectAddQty:
                case InvLocationBinPickerModuleType.SingleSelectIssueQty:
                    IsIssueQtyVisible = false;
                    break;

                case InvLocationBinPickerModuleType.MultipleAddQty:
                case InvLocationBinPickerModuleType.MultipleIssueQty:
                    IsIssueQtyVisible = true;
                    break;
            }
        }

        /// <summary>
        /// This function will fill the grid data
        /// </summary>
        private async void FillGridData()
        {
            try
            {
                // The query receives the search text, bin ids, zero-on-hand flag and current user
                // name, so changing any of them needs a reload to take effect.
                var data = await _commonAccessDB.GetLocationBins(_locationName, _partNumber, SearchText, _binIDs, isZeroOnHand, CommonProperties.PL_oCurrentUser.UserName);
                LocationBinEntities = new ObservableCollection<InvExtBinEntity>(data);
                // For pick tickets, rows flagged as picking bins are dropped before the other
                // filters run.
                if(isPickTicket)
                    LocationBinEntities = new ObservableCollection<InvExtBinEntity>(LocationBinEntities.Where(x => x.PickingBin == false));
                try
                {
                    // Keeps bins with no NoOfBinCode count, and bins with a count only when
                    // UserName is not the empty string; a null UserName still passes.
                    LocationBinEntities = new ObservableCollection<InvExtBinEntity>(LocationBinEntities.Where(x => x.NoOfBinCode == 0 || (x.NoOfBinCode > 0 && x.UserName != string.Empty)));
                }
                catch
                {
                    // If filtering throws, the grid is shown empty instead of keeping partly
                    // filtered rows.
                    LocationBinEntities = new System.Collections.ObjectModel.ObservableCollection<InvExtBinEntity>();
                }
                // Both caller lists must be present for quantities to be carried over; otherwise
                // the rows keep the values straight from the query.
                if (InvBinExtEntities != null && AvailableInvBinQty != null)
                {
                  
                    if (LocationBinEntities != null)
                    {
                        foreach (InvExtBinEntity invExtBinEntity in LocationBinEntities)
                        {
                            //reissue product for lot and serial transaction
                            InvExtBinEntity invExtBin = InvBinExtEntities.Where(
                                x => x.LocName == _locationName && x.PartNumber == _partNumber &&
                                     x.BinCode == invExtBinEntity.BinCode).FirstOrDefault();
                            // Only bins that the caller already holds under the same location and
                            // part are adjusted by this first list.
                            if (invExtBin != null)
                            {
                                switch (_invLocationBinPickerModuleType)
                                {
                                    case InvLocationBinPickerModuleType.SingleSelectAddQty:
                                        // Applies only to the bin named in binName; for example, a
                                        // stored Avail of 30 and a transaction of 5 show that bin
                                        // as 25.
                                        if (!string.IsNullOrEmpty(binName))
                                        {
                                            if (binName == invExtBin.BinCode)
                                            {
                                                invExtBinEntity.Avail = invExtBin.Avail - _transactionQty;
                                            }
                                        }
                                        break;

                                    case InvLocationBinPickerModuleType.SingleSelectIssueQty:
                                    case InvLocationBinPickerModuleType.MultipleIssueQty:
                                    case InvLocationBinPickerModuleType.MultipleAddQty:
                                        // Adds the caller's IssueQty to the loaded value, so a row
                                        // loaded with 0 and a stored 4 shows 4.
                                        invExtBinEntity.IssueQty += invExtBin.IssueQty;
                                        break;
                                }
                            }

                            //reissue product for non-lot and non-serial transaction
                            InvExtBinEntity newBinExtEntity = AvailableInvBinQty.Where(x =>
                                x.LocName == _locationName && x.PartNumber == _partNumber &&
                                x.BinCode == invExtBinEntity.BinCode).FirstOrDefault();
                            // The second list supplies the Avail used for each mode;
                            // SingleSelectAddQty leaves Avail as loaded.
                            if (newBinExtEntity != null)
                            {
                                switch (_invLocationBinPickerModuleType)
                                {
                                    case InvLocationBinPickerModuleType.SingleSelectAddQty:
                                        break;

                                    case InvLocationBinPickerModuleType.SingleSelectIssueQty:
                                        // Adds back the quantity already issued: IssueQty 3 with a
                                        // stored Avail of 12 shows 15.
                                        invExtBinEntity.Avail = invExtBinEntity.IssueQty + newBinExtEntity.Avail;
                                        break;

                                    case InvLocationBinPickerModuleType.MultipleAddQty:
                                        // Subtracts the allocated quantity: a stored Avail of 12
                                        // with IssueQty 3 shows 9.
                                        invExtBinEntity.Avail = newBinExtEntity.Avail - invExtBinEntity.IssueQty;
                                        break;

                                    case InvLocationBinPickerModuleType.MultipleIssueQty:
                                        // Adds the size of the issued quantity whatever its sign:
                                        // IssueQty -4 or 4 with a stored Avail of 12 both show 16.
                                        invExtBinEntity.Avail = invExtBinEntity.IssueQty < 0 ? (invExtBinEntity.IssueQty * -1) + newBinExtEntity.Avail : invExtBinEntity.IssueQty + newBinExtEntity.Avail;
                                        break;
                                }
                            }
                        }

                        // Records the merged IssueQty as the baseline; the conversion checks in
                        // the multiple validations compare edits against OldQty.
                        for (int i = 0; i < LocationBinEntities.Count; i++)
                        {
                            LocationBinEntities[i].OldQty = LocationBinEntities[i].IssueQty;
                        }

                        // Index 0 is read only when AvailableInvBinQty has an entry. Otherwise the
                        // warehouse header is not filled.
                        int rowId = AvailableInvBinQty.Count > 0 ? AvailableInvBinQty[0].RowId : 0;
                    }

                    // Only the first entry of AvailableInvBinQty is read, and only when it exists,
                    // to fill the header.
                    if (AvailableInvBinQty.Count > 0)
                        GetWarehouseDetails();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// This function will validate the form
        /// </summary>
        private bool ValidateForm()
        {
            // Each mode has its own rules; all of them warn with a message box and return false on
            // the first failed check.
            switch (_invLocationBinPickerModuleType)
            {
                case InvLocationBinPickerModuleType.SingleSelectAddQty:
                    return SingleSelectAddQtyValidations();

                case InvLocationBinPickerModuleType.SingleSelectIssueQty:
                    return SingleSelectIssueQtyValidations();

                case InvLocationBinPickerModuleType.MultipleAddQty:
                    return MultipleAddQtyValidations();

                case InvLocationBinPickerModuleType.MultipleIssueQty:
                    return MultipleIssueQtyValidations();

                default:
                    return false;
            }
        }

        /// <summary>
        /// Single Select Add Qty Validations
        /// </summary>
        private bool SingleSelectAddQtyValidations()
        {
            try
            {
                // A row must be selected before a single bin can be confirmed.
                if (SelectedLocationBinEntity == null)
                {
                    MessageBoxEnum.Show(SystemVariables.SelectRowWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                    return false;
                }

                decimal availQty = SelectedLocationBinEntity.Avail;
                decimal maximumQty = SelectedLocationBinEntity.MaximumQty;
                // A MaximumQty of zero means the bin has no limit; otherwise Avail 15 plus a
                // transaction of 10 exceeds a maximum of 20 and is refused.
                if (maximumQty != decimal.Zero)
                    if ((availQty + _transactionQty) > maximumQty)
                    {
                        MessageBoxEnum.Show(SystemVariables.TotalQtyMoreWarningMessage, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                        return false;
                    }
                // The chosen bin is copied into the public fields only after every check has
                // passed.
                binName = SelectedLocationBinEntity.BinCode;
                this.availQty = SelectedLocationBinEntity.Avail;
                maxQty = SelectedLocationBinEntity.MaximumQty;
                binID = Convert.ToInt64(SelectedLocationBinEntity.BinId);
                return true;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
                return false;
            }
        }

        /// <summary>
        /// Single Select Issue Qty Validations
        /// </summary>
        private bool SingleSelectIssueQtyValidations()
        {
            try
            {
                if (SelectedLocationBinEntity == null)
                {
                    MessageBoxEnum.Show(SystemVariables.SelectRowWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                    return false;
                }

                decimal availQty = SelectedLocationBinEntity.Avail;
                bool isInvSerialType = SelectedLocationBinEntity.IsInvSerialType;
                // Issuing more than the bin holds, such as 8 from an Avail of 5, is allowed only
                // when negative inventory is allowed and the item is not serial-tracked.
                if (_transactionQty > availQty)
                {
                    // The non-short-circuit | evaluates both operands; the result is the same as
                    // with ||.
                    if (!_isAllowNegInv | isInvSerialType)
                    {
                        MessageBoxEnum.Show(SystemVariables.BinNotSufficientQtyWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                        return false;
                    }
                    else
                    {
                        binName = SelectedLocationBinEntity.BinCode;
                        this.availQty = SelectedLocationBinEntity.Avail;
                        maxQty = SelectedLocationBinEntity.MaximumQty;
                        binID = Convert.ToInt64(SelectedLocationBinEntity.BinId);
                        return true;
                    }
                }
                else
                {
                    binName = SelectedLocationBinEntity.BinCode;
                    this.availQty = SelectedLocationBinEntity.Avail;
                    maxQty = SelectedLocationBinEntity.MaximumQty;
                    binID = Convert.ToInt64(SelectedLocationBinEntity.BinId);
                    return true;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
                return false;
            }
        }

        /// <summary>
        /// Multiple Add Qty Validations
        /// </summary>
        private bool MultipleAddQtyValidations()
        {
            try
            {
                decimal totalQty = 0;
                if (LocationBinEntities != null && LocationBinEntities.Count > 0)
                {
                    foreach (InvExtBinEntity item in LocationBinEntities)
                    {
                        // As in single-select add, a zero MaximumQty skips the per-bin capacity
                        // check.
                        if (item.MaximumQty != decimal.Zero)
                        {
                            if ((item.IssueQty + item.Avail) > item.MaximumQty)
                            {
                                // In conversion mode a row over its maximum is refused only when
                                // IssueQty rose above OldQty; a row kept at or below its loaded
                                // quantity passes.
                                if (isConversionDA)
                                {
                                    decimal issueQty = !string.IsNullOrEmpty(Convert.ToString(item.IssueQty)) ? item.IssueQty : 0;
                                    decimal oldQty = !string.IsNullOrEmpty(Convert.ToString(item.OldQty)) ? item.OldQty : 0;
                                    if (issueQty > oldQty)
                                    {
                                        if (item.MaximumQty != decimal.Zero)
                                        {
                                            if ((issueQty + item.Avail) > item.MaximumQty)
                                            {
                                                MessageBoxEnum.Show(SystemVariables.TotalQtyLessWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                                                return false;
                                            }
                                        }
                                    }
                                }
                                else
                                {
                                    MessageBoxEnum.Show(SystemVariables.TotalQtyLessWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                                    return false;
                                }
                            }
                        }
                        // Every row's IssueQty counts toward the total, including rows that passed
                        // the capacity check.
                        totalQty += item.IssueQty;
                    }
                }

                // The sign of the total must match the transaction: a transaction of 10 with a
                // total of 0 or less is refused, as is -10 with a total of 0 or more.
                if (_transactionQty > 0 && totalQty <= 0)
                {
                    MessageBoxEnum.Show(SystemVariables.ReceivingQtyGreaterWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                    return false;
                }

                if (_transactionQty < 0 && totalQty >= 0)
                {
                    MessageBoxEnum.Show(SystemVariables.ReceivingQtyLessWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                    return false;
                }

                // The total must equal the transaction exactly; rows of 4 and 5 against a
                // transaction of 10 give 9 and are refused.
                if (totalQty != _transactionQty)
                {
                    MessageBoxEnum.Show(SystemVariables.ReceivingQtyEqualWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                    return false;
                }

                return true;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
                return false;
            }
        }

        /// <summary>
        /// Multiple Issue Qty Validations
        /// </summary>
        private bool MultipleIssueQtyValidations()
        {
            try
            {
                decimal totalQty = 0;
                if (LocationBinEntities != null && LocationBinEntities.Count > 0)
                {
                    foreach (InvExtBinEntity item in LocationBinEntities)
                    {
                        // Only rows issuing more than their Avail are checked against the
                        // negative-inventory and serial rules.
                        if (item.IssueQty > item.Avail)
                        {
                            if (isConversionDA)
                            {
                                decimal issueQty = !string.IsNullOrEmpty(Convert.ToString(item.IssueQty)) ? item.IssueQty : 0;
                                decimal oldQty = !string.IsNullOrEmpty(Convert.ToString(item.OldQty)) ? item.OldQty : 0;

                                // In conversion mode the row is refused only when IssueQty rose
                                // above OldQty and still exceeds Avail, and negative stock is
                                // barred for it.
                                if (issueQty > oldQty && issueQty > item.Avail)
                                {
                                    if (!_isAllowNegInv || item.IsInvSerialType)
                                    {
                                        MessageBoxEnum.Show(SystemVariables.IssueQtyLessWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                                        return false;
                                    }
                                }
                            }
                            else
                            {
                                if (!_isAllowNegInv || item.IsInvSerialType)
                                {
                                    MessageBoxEnum.Show(SystemVariables.IssueQtyLessWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                                    return false;
                                }
                            }
                        }
                        totalQty += item.IssueQty;
                    }
                }

                // Same sign checks as the add validation, with the allocation warnings.
                if (_transactionQty > 0 && totalQty <= 0)
                {
                    MessageBoxEnum.Show(SystemVariables.AllocateQtyGreaterWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                    return false;
                }

                if (_transactionQty < 0 && totalQty >= 0)
                {
                    MessageBoxEnum.Show(SystemVariables.AllocateQtyLessWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                    return false;
                }

                // Rows of 3 and 7 against a transaction of 10 pass; any other total is refused.
                if (totalQty != _transactionQty)
                {
                    MessageBoxEnum.Show(SystemVariables.AllocateQtyEqualWarning, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIconEnum.Warning);
                    return false;
                }
                return true;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
                return false;
            }
        }

        /// <summary>
        /// This function will set the warehouse details for the grid
        /// </summary>
        public void GetWarehouseDetails()
        {
            // RowId is zero-based, so RowId 0 shows as "Line No: 1"; the caller must ensure
            // AvailableInvBinQty has at least one entry.
            string lineNo = Convert.ToString(AvailableInvBinQty[0].RowId + 1);
            string partNumber = AvailableInvBinQty[0].PartNumber;
            string locName = AvailableInvBinQty[0].LocName;
            string content = "Line No: {0}      Part Number:  {1}      Location:  {2}";
            WarehouseInfo = string.Format(content, lineNo, partNumber, locName);
        }

        #endregion
    }
}
