/*
 * Runs an inventory adjustment screen whose grid lines are filled from an inventory picker with
 * each item's description and unit cost at the chosen location. The constructor starts LoadData
 * without waiting for it. That task fills the location list and the next document number, and
 * PickerInvAdjustmentsClick awaits it before it uses them. The view opens the dialogs and handles
 * the cursor and grid focus through the events; the picker handler returns true only when an item
 * was picked. Files attached before recording are stored under a per-instance GUID, which
 * DocumentSearchAndDelete clears.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.Entities.Inventory;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.ViewModels.Inventory
{
    /// <summary>
    /// Inventory adjustment screen (as 001's frmInvAdjustments): the lines of an adjustment or
    /// requisition at one location; picking an item fills its line with the item's description and
    /// its unit cost at the location.
    /// </summary>
    public class InvAdjustmentsViewModel : BaseViewModel
    {
        public delegate void DlgtCloseForm();
        public delegate void DlgtOpenFileBrowserForm(FileBrowserTransactionTypes transType, string tempGuid);
        public delegate void DlgtSetCursor(bool isWait);
        public delegate void DlgtOpenAccountPickerForm(AccountPickerViewModel accountPickerViewModel);
        public delegate void DlgtOpenUserEnteredForm(string user, DateTime entryDate);
        public delegate void DlgtOpenProjectAllocationForm(ProjectAllocationType allocationtype);
        public delegate bool DlgtOpenInvDocPickerForm(InvDocPickerViewModel invDocPickerViewModel);
        public delegate void DlgtGetIndexOfCell();
        /// <summary>
        /// The bool result tells the view model whether a part was picked; false leaves the line
        /// untouched.
        /// </summary>
        public delegate bool DlgtOpenInventoryPickerForm(int row, string fieldName, InventoryPickerViewModel inventoryPickerViewModel);
        public delegate void DlgtFocusedGridCell(int row, string fieldName);
        public delegate void DlgtGridLastrowFocus();
        public delegate bool DlgtOpenSerialNumbers(SerialNumbersPickersViewModel serialNumberViewModel);

        public event DlgtCloseForm EventCloseForm;
        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;
        public event DlgtSetCursor EventSetCursor;
        public event DlgtOpenAccountPickerForm EventOpenAccountPickerForm;
        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;
        public event DlgtOpenProjectAllocationForm EventOpenProjectAllocationForm;
        public event DlgtOpenInvDocPickerForm EventOpenInvDocPickerForm;
        /// <summary>
        /// Invoked before the picker opens, so SelectedRowIndex and FieldName hold whatever the
        /// handler leaves in them.
        /// </summary>
        public event DlgtGetIndexOfCell EventGetIndexOfCell;
        public event DlgtOpenInventoryPickerForm EventOpenInventoryPickerForm;
        public event DlgtFocusedGridCell EventFocusedGridCell;
        public event DlgtGridLastrowFocus EventGridLastrowFocus;
        public event DlgtOpenSerialNumbers EventOpenSerialNumbers;

        private readonly InvAdjustmentsDB _invAdjustmentsDB = new InvAdjustmentsDB();
        private readonly CommonAccessDB _commonAccessDB = new CommonAccessDB();
        /// <summary>
        /// Fresh for each screen instance. It is the key that DocumentSearchAndDelete uses to find
        /// the unrecorded document's attachments.
        /// </summary>
        private readonly string _tempGuid = Guid.NewGuid().ToString();
        /// <summary>
        /// Kept so later calls can wait for LoadData; awaiting it rethrows any exception LoadData
        /// raised.
        /// </summary>
        private readonly Task _loading;

        /// <summary>
        /// Plain fields with no change notification, written by the view through
        /// EventGetIndexOfCell.
        /// </summary>
        public int SelectedRowIndex;
        public int SelectedColumnIndex;
        public string FieldName;

        private int _fileCount;
        public int FileCount { get { return _fileCount; } set { _fileCount = value; RaisePropertyChanged(() => FileCount); } }
        private string _acctNumber;
        public string AcctNumber { get { return _acctNumber; } set { _acctNumber = value; RaisePropertyChanged(() => AcctNumber); } }
        private string _acctDesc;
        public string AcctDesc { get { return _acctDesc; } set { _acctDesc = value; RaisePropertyChanged(() => AcctDesc); } }
        private string _docNumber;
        public string DocNumber { get { return _docNumber; } set { _docNumber = value; RaisePropertyChanged(() => DocNumber); } }
        /// <summary>
        /// Starts true; DocumentSearchAndDelete only deletes attachments while this is true.
        /// </summary>
        private bool _isRecordEnabled = true;
        public bool IsRecordEnabled { get { return _isRecordEnabled; } set { _isRecordEnabled = value; RaisePropertyChanged(() => IsRecordEnabled); } }
        private ObservableCollection<string> _locationList = new ObservableCollection<string>();
        public ObservableCollection<string> LocationList { get { return _locationList; } set { _locationList = value; RaisePropertyChanged(() => LocationList); } }
        private string _selectedLocation;
        public string SelectedLocation { get { return _selectedLocation; } set { _selectedLocation = value; RaisePropertyChanged(() => SelectedLocation); } }
        /// <summary>
        /// The grid starts with one blank line, which the constructor selects so the picker has a
        /// line to fill.
        /// </summary>
        private ObservableCollection<InvAdjustmentsDocEntity> _invAdjustmentsDocEntities = new ObservableCollection<InvAdjustmentsDocEntity> { new InvAdjustmentsDocEntity() };
        public ObservableCollection<InvAdjustmentsDocEntity> InvAdjustmentsDocEntities { get { return _invAdjustmentsDocEntities; } set { _invAdjustmentsDocEntities = value; RaisePropertyChanged(() => InvAdjustmentsDocEntities); } }
        private InvAdjustmentsDocEntity _selectedInvAdjustmentsDocEntity;
        public InvAdjustmentsDocEntity SelectedInvAdjustmentsDocEntity { get { return _selectedInvAdjustmentsDocEntity; } set { _selectedInvAdjustmentsDocEntity = value; RaisePropertyChanged(() => SelectedInvAdjustmentsDocEntity); } }

        /// <param name="adjustmentType">PL_AdjustmentDocType: 1 adjustment, 2 internal requisition, 3 issue of a requisition.</param>
        public InvAdjustmentsViewModel(int adjustmentType = 1)
        {
            SelectedInvAdjustmentsDocEntity = InvAdjustmentsDocEntities[0];
            // Not awaited here, so the constructor returns before the locations and number are
            // loaded.
            _loading = LoadData(adjustmentType);
        }

        /// <summary>The locations the user may use (those with no user list, or listing the user) and the next document number.</summary>
        private async Task LoadData(int adjustmentType)
        {
            var locations = await _invAdjustmentsDB.GetInvAdjustmentLocations(SystemVariables.UserName);
            // For example, a location with LocationCount 3 and an empty UserName is dropped, while
            // one with LocationCount 0 is kept whatever its UserName.
            LocationList = new ObservableCollection<string>(locations.Where(l => l.LocationCount == 0 || !string.IsNullOrEmpty(l.UserName)).Select(l => l.LocName));
            // Null when no location passes the filter; the picker then gets a null location.
            SelectedLocation = LocationList.FirstOrDefault();
            // The adjustment type picks which number series the repository reads; the number is
            // stored as text.
            DocNumber = (await _invAdjustmentsDB.GetNextDocNumberInvAdjustments(adjustmentType)).ToString();
        }

        /// <summary>
        /// Opens the inventory picker for the focused line and fills the line with the picked item;
        /// a filled last line gets a new blank line after it.
        /// </summary>
        public async Task PickerInvAdjustmentsClick()
        {
            // Waits for LoadData so SelectedLocation is filled before it is given to the picker.
            await _loading;
            EventGetIndexOfCell?.Invoke();
            if (SelectedInvAdjustmentsDocEntity == null) return;
            // The picker is opened location-wise, with the line's current part number as the
            // search text and the selected location.
            var picker = new InventoryPickerViewModel(InventoryTypeFind.LocationWise, "", SelectedInvAdjustmentsDocEntity.Number ?? "", false, "REGULAR", "", false, false, SelectedLocation, false, true);
            // A missing handler or a cancelled pick returns before the wait cursor is set.
            if (EventOpenInventoryPickerForm == null || !EventOpenInventoryPickerForm(SelectedRowIndex, FieldName, picker)) return;
            // From here on, the finally block restores the cursor on every exit, including the
            // early return when no item is found.
            EventSetCursor?.Invoke(true);
            try
            {
                var item = await _invAdjustmentsDB.GetInvAdjDetails(picker.PickedPartNumber, picker.PickedPartNumber, SelectedLocation);
                // No item found: the line keeps its old values.
                if (item == null) return;
                var ext = await _invAdjustmentsDB.GetInvAdjustmentsInvExtData(item.PartNumber, SelectedLocation);
                var line = SelectedInvAdjustmentsDocEntity;
                line.Number = item.PartNumber;
                line.Description = item.Description;
                // Cost at the location: value over on hand (4 places); nothing on hand: the last paid price.
                line.UnitCost = ext != null && ext.OnHand != 0 ? Math.Round(ext.Value / ext.OnHand, 4) : item.LastPPUnit;
                // Filling the last line appends a new blank line, so the grid always ends in an
                // empty row for entry.
                if (line == InvAdjustmentsDocEntities.Last())
                {
                    InvAdjustmentsDocEntities.Add(new InvAdjustmentsDocEntity());
                    EventGridLastrowFocus?.Invoke();
                }
                // Focus moves to the Qty cell of the line just filled; its index is looked up
                // after any append.
                EventFocusedGridCell?.Invoke(InvAdjustmentsDocEntities.IndexOf(line), "Qty");
            }
            finally
            {
                EventSetCursor?.Invoke(false);
            }
        }

        /// <summary>Removes the files attached under the unrecorded document's temporary number.</summary>
        public async void DocumentSearchAndDelete()
        {
            try
            {
                // Once the document is recorded (IsRecordEnabled false), nothing is deleted.
                if (IsRecordEnabled)
                {
                    await _commonAccessDB.DocumentSearchAndDelete(_tempGuid, "");
                }
            }
            catch (Exception ex)
            {
                // This is async void, so the caller cannot catch errors; they are shown here
                // instead.
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
