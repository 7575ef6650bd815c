/*
 * Runs a picker that assigns serial or lot numbers to one document line for a part at a location.
 * It keeps a grid of assigned rows (SerialNumbersItemEntities) beside a searchable list of
 * available numbers (SerialNumbersList). The constructor stores the line's settings, then
 * LoadSerialNumbersData shapes the screen by type, format, dimensions, expiry and bins, and
 * DoSearch fills the available list from SerialNumbersPickerDB minus what the grid already holds.
 * User edits arrive through the commands and the public after-edit methods. These validate a
 * number (barcode split, mask, length, duplicates, database checks), adjust quantities and end in
 * GoodToGo, which recomputes the unassigned quantity and whether OK is enabled. Dialogs are shown
 * directly, through MessageBox or CustomMessageBoxPOS as _isFromPOS selects, while the view is
 * reached through events; shared fields such as unassigned, _isLoading, IsCancelAutoBuild and the
 * _bC barcode fields make the order of calls matter.
 */
namespace Palladium.ViewModels
{
    #region Using Directives

    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Data;
    using System.Globalization;
    using System.Linq;
    using System.Text.RegularExpressions;
    using System.Windows.Forms;
    using CustomControls;
    using DataAccess.Repository;
    using GalaSoft.MvvmLight.Command;
    using Entities;
    using System.Threading.Tasks;
    using Common.Helpers;
    using Common.Shared;
    using Palladium.ViewModels.HelperClasses;
    using Common.Enums;
    using Common;

    #endregion Using Directives

    /// <summary>
    /// Binds to a serial/lot assignment screen. It inherits RaisePropertyChanged from
    /// BaseViewModel, which every notifying setter below calls so the view refreshes. The grid
    /// holds the rows being assigned to the document line, and the side list holds numbers already
    /// in stock that can be picked.
    /// </summary>
    public class SerialNumbersPickersViewModel : BaseViewModel
    {
        #region Variables

        /// <summary>
        /// Rebuilt by LoadDimensions before EventOpenSalesDimensionsPicker is raised, and public so
        /// the handler can reach it. After the event, its TotalQuantity, Dimensions and
        /// SalesDimensionsDataTableEntities are read back into the selected row and into
        /// DimensionsList.
        /// </summary>
        public SalesDimensionsPickerViewModel SalesDimensionPickerObject;
        /// <summary>
        /// Numeric display mask for the footer quantities. It starts at four decimals and
        /// LoadSerialNumbersData switches it to "N0" for serial numbers without dimensions, where
        /// each row counts as a whole unit.
        /// </summary>
        private string _maskForFooterSpinEdit = "N4";
        private SerialNumbersPickerDB _serialNumbersPickerDb;
        /// <summary>
        /// Gate checked first by LoadSerialNumbersData. Setting it to false before a load makes the
        /// whole screen setup a no-op.
        /// </summary>
        public bool IsLoadSerialData = true;
        /// <summary>
        /// Holds one dimension profile per grid row, matched by DocGUID against the row's
        /// DimensionGuId. LoadDimensions removes any earlier profiles with the same GUID before
        /// adding the new one, so a row never keeps two profiles after a successful dimension edit.
        /// </summary>
        public List<LineDimensionProfileEntity> DimensionsList = new List<LineDimensionProfileEntity>();
        /// <summary>
        /// Pairs with the serial number as Key and the part number as Value. For serial parts,
        /// DoSearch hides any available number found here for the current part, and
        /// AfterEditForSerialNumber rejects a typed number found here with a duplicate message.
        /// </summary>
        public List<KeyValuePair<string, string>> _serialNumberList = new List<KeyValuePair<string, string>>();
        /// <summary>
        /// Line quantity minus the quantity of rows that have a number, recomputed by GoodToGo. For
        /// example, a line of 10 with rows of 4 and 3 leaves 3. ValidateGridAddNewIfNeeded gives
        /// this value to a new row, selection and auto-assign use it to cap quantities, and
        /// LoadSerialNumbersData copies it into _originalQty, so a caller that defers loading can
        /// set it beforehand.
        /// </summary>
        public decimal unassigned;
        private InvSerialTypeEntity _inventorySerialTypeEntity = new InvSerialTypeEntity();

        /// <summary>
        /// Nine expected column headings of an imported sheet, in the order the columns must
        /// appear. _arrayFieldsOld holds the alternative heading for the same position, and
        /// ImportFile renames a column from the second array to the first, matched by index.
        /// </summary>
        private string[] _arrayFields = new string[] { "Part Number", "Type", "Serial Number", "Updated Date", "Location", "Isexpired", "Expiry Date", "Quantity", "Dimension" };
        private string[] _arrayFieldsOld = new string[] { "strPartNumber", "intType", "strSerialLotNumber", "dteUpdatedDate", "strLocation", "bitExpiryDate", "dteExpiryDate", "decQuantity", "strDimension" };

        /// <summary>
        /// Set from the constructor. When true, LoadSerialNumbersData and the constructor skip the
        /// normal available-list search, the duplicate and allow checks switch to their credit
        /// rules, and lot quantities typed in the grid are not compared with stock.
        /// </summary>
        public bool isCreditBtnSelected;
        private ObservableCollection<SerialNumberEntity> _serialNumbersItemEntities;
        private List<SerialNumberEntity> _serialNumbersExcelData = new List<SerialNumberEntity>();
        public List<KeyValuePair<string, string>> serialNumberList = new List<KeyValuePair<string, string>>();
        private SerialNumberEntity _selectedSerialNumbersEntity;
        private ObservableCollection<SerialNumbersListEntity> _serialNumbersList;
        private SerialNumbersListEntity _selectedSerialNumbersList;
        /// <summary>
        /// When _isAutoLoad is true, the next number entered in AfterEditForSerialNumber must equal
        /// some row's AutLoadSN; otherwise the picker closes as cancelled. isManReversal makes the
        /// search return reversal numbers and demands that a typed number be in the available list.
        /// </summary>
        public bool _isAutoLoad = false, isManReversal = false;
        /// <summary>
        /// Sent with every DoSearch request as ManRevJobNumber. It is left empty unless a caller
        /// sets it before the search runs.
        /// </summary>
        public string manRevJobNumber = String.Empty;
        public string pickTicketNum = String.Empty;
        /// <summary>
        /// A posted document changes SerialNumberAlreadyExists: any existing record under another
        /// document counts as a clash, except on GRV transactions. It is also passed to the
        /// database in SerialNumberAllow.
        /// </summary>
        private bool _isPosted = false;
        private string _docNumber;
        private string _poNumber;
        private int _lineNo;
        private string _partNumber;
        private string _location;
        private Decimal _quantity;
        /// <summary>
        /// With _maximumCharacters, this bounds the length of numbers typed or built when
        /// _isAutoCreateLotNo is false. For example, with a minimum of 4 and a maximum of 8, "AB1"
        /// is rejected and "AB12" is accepted.
        /// </summary>
        private int _minimumCharacters;
        private int _maximumCharacters;
        /// <summary>
        /// Its meaning depends on _isAutoCreateLotNo. Without auto-creation, -1 is all characters,
        /// 0 alpha, 1 alpha-numeric and 2 numeric; with auto-creation, 0, 1 and 2 select the
        /// numbers-only, date/number and number/date layouts shown in LoadSerialNumbersData.
        /// </summary>
        private int _format;
        /// <summary>
        /// When true on Sales or ManRevCredit transactions without the credit button, numbers must
        /// come from existing stock. ValidateGridAddNewIfNeeded stops auto-numbering for them, and
        /// SerialNumberAllow and LotNumberAllow reject numbers the database does not return.
        /// </summary>
        private bool _isMethod;
        private int _type;
        private bool _isExpiryDate;
        /// <summary>
        /// Compared with ExpiryDateAuthorization. Warning asks the user before an expired number is
        /// used, Block refuses it, and any other value lets expired numbers through without a
        /// prompt.
        /// </summary>
        private int _expiryDateAuth;
        private TranTypeSerialNumbers _transactionType = TranTypeSerialNumbers.Unknown;
        private bool _isAutoCreateLotNo;
        private int _lotNoStartsFrom = 0;
        /// <summary>
        /// Set while a lot picked from the available list is being assigned for the pick ticket,
        /// sales order or stock-in modules. It stops ValidateGridAddNewIfNeeded from auto-creating
        /// a lot number for the blank row added during that pick.
        /// </summary>
        private bool _isSelectedFromExistingLotNumbers = false;
        /// <summary>
        /// Set by AutoAssign and by list selection for the pick ticket, sales order and stock-in
        /// modules. ValidateGridAddNewIfNeeded then allows an auto-created lot number only while
        /// unassigned is above zero.
        /// </summary>
        private bool _isAutoAssign = false;
        private string _affectedModule = string.Empty;
        /// <summary>
        /// Lets the first auto-created build count a single pre-filled row differently from later
        /// builds. BuildButton clears it on its first run.
        /// </summary>
        private bool _isFirstTimeLoad = true;
        private bool _isCreditNoteFromInvoice;
        private string _inventorySerialType;
        private string _dimentionProCode;
        private bool _isDimensions;
        private bool _isAccountsPayable;
        private bool _isDpSingleSN;
        public bool IsCancelAutoBuild = false;
        private string _nameConvention;
        /// <summary>
        /// True while LoadSerialNumbersData runs. SerialNumbersSelectionChanged returns at once in
        /// that state, so list changes made during setup do not assign numbers.
        /// </summary>
        private bool _isLoading;
        /// <summary>
        /// Compared with _docNumber when GRV or DA accrual uses PostingRef. This lets a number held
        /// by the accrual document pass the duplicate checks, and it is sent to DoSearch as
        /// DADocID.
        /// </summary>
        public string _accrualDocNumber = "";
        private string _unit;
        /// <summary>
        /// The unassigned quantity as it was when loading started. SaveSerialNumbers uses it to
        /// report required against assigned quantity, and a zero here disables the unassigned field
        /// for dimension serials.
        /// </summary>
        private decimal _originalQty;
        /// <summary>
        /// Read from the company options for lots. When true, the OK button can be enabled with
        /// quantity left over or exceeded, and SaveSerialNumbers asks for confirmation instead.
        /// </summary>
        private bool _isLotOverUnder;
        private bool _isRemoveDecimalSpaces;
        private bool _isVisibleDimension;
        private bool _isVisibleQuantity;
        /// <summary>
        /// Sent to the database in DoSearch as IsAdjusting. The constructor overwrites the true
        /// default with isAdjustMode.
        /// </summary>
        public bool _isAdjusting = true;

        public string MaskForFooterSpinEdit
        {
            get { return _maskForFooterSpinEdit; }
            set
            {
                _maskForFooterSpinEdit = value;
                RaisePropertyChanged(() => MaskForFooterSpinEdit);
            }
        }

        public bool IsVisibleDimension
        {
            get { return _isVisibleDimension; }
            set
            {
                _isVisibleDimension = value;
                RaisePropertyChanged(() => IsVisibleDimension);
            }
        }

        public bool IsVisibleQuantity
        {
            get { return _isVisibleQuantity; }
            set
            {
                _isVisibleQuantity = value;
                RaisePropertyChanged(() => IsVisibleQuantity);
            }
        }

        private string _serialNumberPickerTitle;
        public string SerialNumberPickerTitle
        {
            get { return _serialNumberPickerTitle; }
            set
            {
                _serialNumberPickerTitle = value;
                RaisePropertyChanged(() => SerialNumberPickerTitle);
            }
        }

        private string _serialLotStartLabel;
        public string SerialLotStartLabel
        {
            get { return _serialLotStartLabel; }
            set
            {
                _serialLotStartLabel = value;
                RaisePropertyChanged(() => SerialLotStartLabel);
            }
        }

        private string _selectAvailableSerialColumnHeader;
        public string SelectAvailableSerialColumnHeader
        {
            get { return _selectAvailableSerialColumnHeader; }
            set
            {
                _selectAvailableSerialColumnHeader = value;
                RaisePropertyChanged(() => SelectAvailableSerialColumnHeader);
            }
        }

        private string _serialNumberColumnHeader;
        public string SerialNumberColumnHeader
        {
            get { return _serialNumberColumnHeader; }
            set
            {
                _serialNumberColumnHeader = value;
                RaisePropertyChanged(() => SerialNumberColumnHeader);
            }
        }

        private string _serialNumberBuildText;
        public string SerialNumberBuildText
        {
            get { return _serialNumberBuildText; }
            set
            {
                _serialNumberBuildText = value;
                RaisePropertyChanged(() => SerialNumberBuildText);
            }
        }

        private string _serialNumberBuildTooltipText;
        public string SerialNumberBuildTooltipText
        {
            get { return _serialNumberBuildTooltipText; }
            set
            {
                _serialNumberBuildTooltipText = value;
                RaisePropertyChanged(() => SerialNumberBuildTooltipText);
            }
        }

        private bool _isEnabledSerialNumberBuildText = true;
        public bool IsEnabledSerialNumberBuildText
        {
            get { return _isEnabledSerialNumberBuildText; }
            set
            {
                _isEnabledSerialNumberBuildText = value;
                RaisePropertyChanged(() => IsEnabledSerialNumberBuildText);
            }
        }

        private bool _isEditAllowQuantity;
        public bool IsEditAllowQuantity
        {
            get { return _isEditAllowQuantity; }
            set
            {
                _isEditAllowQuantity = value;
                RaisePropertyChanged(() => IsEditAllowQuantity);
            }
        }

        private bool _isEnabledBuildButton = true;
        public bool IsEnabledBuildButton
        {
            get { return _isEnabledBuildButton; }
            set
            {
                _isEnabledBuildButton = value;
                RaisePropertyChanged(() => IsEnabledBuildButton);
            }
        }

        private int _minimumCharactersText;
        public int MinimumCharactersText
        {
            get { return _minimumCharactersText; }
            set
            {
                _minimumCharactersText = value;
                RaisePropertyChanged(() => MinimumCharactersText);
            }
        }

        private int _maximumCharactersText;
        public int MaximumCharactersText
        {
            get { return _maximumCharactersText; }
            set
            {
                _maximumCharactersText = value;
                RaisePropertyChanged(() => MaximumCharactersText);
            }
        }

        private string _formatText;
        public string FormatText
        {
            get { return _formatText; }
            set
            {
                _formatText = value;
                RaisePropertyChanged(() => FormatText);
            }
        }

        private decimal _unAssignedQtyText;
        public decimal UnAssignedQtyText
        {
            get { return _unAssignedQtyText; }
            set
            {
                _unAssignedQtyText = value;
                RaisePropertyChanged(() => UnAssignedQtyText);
            }
        }

        private decimal _generateQtyText;
        public decimal GenerateQtyText
        {
            get { return _generateQtyText; }
            set
            {
                _generateQtyText = value;
                RaisePropertyChanged(() => GenerateQtyText);
            }
        }

        private bool _isEnabledUnassignedQty = true;
        public bool IsEnabledUnassignedQty
        {
            get { return _isEnabledUnassignedQty; }
            set
            {
                _isEnabledUnassignedQty = value;
                RaisePropertyChanged(() => IsEnabledUnassignedQty);
            }
        }

        private bool _isVisibleRowCount = true;
        public bool IsVisibleRowCount
        {
            get { return _isVisibleRowCount; }
            set
            {
                _isVisibleRowCount = value;
                RaisePropertyChanged(() => IsVisibleRowCount);
            }
        }

        private bool _isVisibleAutoIncrement = true;
        public bool IsVisibleAutoIncrement
        {
            get { return _isVisibleAutoIncrement; }
            set
            {
                _isVisibleAutoIncrement = value;
                RaisePropertyChanged(() => IsVisibleAutoIncrement);
            }
        }

        private bool _isVisibleAlphaStart = true;
        public bool IsVisibleAlphaStart
        {
            get { return _isVisibleAlphaStart; }
            set
            {
                _isVisibleAlphaStart = value;
                RaisePropertyChanged(() => IsVisibleAlphaStart);
            }
        }

        private bool _isEditAllowExpiryDate;
        public bool IsEditAllowExpiryDate
        {
            get { return _isEditAllowExpiryDate; }
            set
            {
                _isEditAllowExpiryDate = value;
                RaisePropertyChanged(() => IsEditAllowExpiryDate);
            }
        }

        private bool _isVisibleExpiryDate = true;
        public bool IsVisibleExpiryDate
        {
            get { return _isVisibleExpiryDate; }
            set
            {
                _isVisibleExpiryDate = value;
                RaisePropertyChanged(() => IsVisibleExpiryDate);
            }
        }

        private bool _isEnabledSerialNumberList;
        public bool IsEnabledSerialNumberList
        {
            get { return _isEnabledSerialNumberList; }
            set
            {
                _isEnabledSerialNumberList = value;
                RaisePropertyChanged(() => IsEnabledSerialNumberList);
            }
        }


        private bool _isEnabledSearchText;
        public bool IsEnabledSearchText
        {
            get { return _isEnabledSearchText; }
            set
            {
                _isEnabledSearchText = value;
                RaisePropertyChanged(() => IsEnabledSearchText);
            }
        }

        private bool _isEnabledOkButton = true;
        public bool IsEnabledOkButton
        {
            get { return _isEnabledOkButton; }
            set
            {
                _isEnabledOkButton = value;
                RaisePropertyChanged(() => IsEnabledOkButton);
            }
        }

        private string _searchText;
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Each change of the search text rebuilds the available list at once. DoSearch
                // returns immediately until AvailableSearchFunction has enabled searching.
                DoSearch();
            }
        }

        private bool _isEnabledSecondToolStrip;
        public bool IsEnabledSecondToolStrip
        {
            get { return _isEnabledSecondToolStrip; }
            set
            {
                _isEnabledSecondToolStrip = value;
                RaisePropertyChanged(() => IsEnabledSecondToolStrip);
            }
        }

        private bool _isEnabledFirstToolStrip;
        public bool IsEnabledFirstToolStrip
        {
            get { return _isEnabledFirstToolStrip; }
            set
            {
                _isEnabledFirstToolStrip = value;
                RaisePropertyChanged(() => IsEnabledFirstToolStrip);
            }
        }

        private string _rowCountText;
        public string RowCountText
        {
            get { return _rowCountText; }
            set
            {
                _rowCountText = value;
                RaisePropertyChanged(() => RowCountText);
            }
        }

        private string _alphaStartText;
        public string AlphaStartText
        {
            get { return _alphaStartText; }
            set
            {
                _alphaStartText = value;
                RaisePropertyChanged(() => AlphaStartText);
            }
        }

        private ObservableCollection<string> _autoIncrementList;
        public ObservableCollection<string> AutoIncrementList
        {
            get { return _autoIncrementList; }
            set
            {
                _autoIncrementList = value;
                RaisePropertyChanged(() => AutoIncrementList);
            }
        }

        private string _selectedAutoIncrement;
        public string SelectedAutoIncrement
        {
            get { return _selectedAutoIncrement; }
            set
            {
                _selectedAutoIncrement = value;
                RaisePropertyChanged(() => SelectedAutoIncrement);
                // The alpha-start box is shown only while the Alpha increment type is selected,
                // because BuildButton reads AlphaStartText in that case alone.
                IsVisibleAlphaStart = (value == CommonFunctions.GetDescription(AutoIncrementTypes.Alpha) ? true : false);
            }
        }

        private string _maskSerialNumber;
        public string MaskSerialNumber
        {
            get { return _maskSerialNumber; }
            set
            {
                _maskSerialNumber = value;
                RaisePropertyChanged(() => MaskSerialNumber);
            }
        }

        private string _maskTextSerialNumber;
        public string MaskTextSerialNumber
        {
            get { return _maskTextSerialNumber; }
            set
            {
                _maskTextSerialNumber = value;
                RaisePropertyChanged(() => MaskTextSerialNumber);
            }
        }

        private bool _isVisibleInsertRowAboveToolStripMenuItem = true;
        public bool IsVisibleInsertRowAboveToolStripMenuItem
        {
            get { return _isVisibleInsertRowAboveToolStripMenuItem; }
            set
            {
                _isVisibleInsertRowAboveToolStripMenuItem = value;
                RaisePropertyChanged(() => IsVisibleInsertRowAboveToolStripMenuItem);
            }
        }

        private bool _isVisibleDeleteRowToolStripMenuItem = true;
        public bool IsVisibleDeleteRowToolStripMenuItem
        {
            get { return _isVisibleDeleteRowToolStripMenuItem; }
            set
            {
                _isVisibleDeleteRowToolStripMenuItem = value;
                RaisePropertyChanged(() => IsVisibleDeleteRowToolStripMenuItem);
            }
        }

        public bool IsRemoveDecimalSpaces
        {
            get { return _isRemoveDecimalSpaces; }
            set
            {
                _isRemoveDecimalSpaces = value;
                RaisePropertyChanged(() => IsRemoveDecimalSpaces);
            }
        }

        private bool _isVisibleListQuantity = true;
        public bool IsVisibleListQuantity
        {
            get { return _isVisibleListQuantity; }
            set
            {
                _isVisibleListQuantity = value;
                RaisePropertyChanged(() => IsVisibleListQuantity);
            }
        }

        private bool _isVisibleListDimensions = true;
        public bool IsVisibleListDimensions
        {
            get { return _isVisibleListDimensions; }
            set
            {
                _isVisibleListDimensions = value;
                RaisePropertyChanged(() => IsVisibleListDimensions);
            }
        }

        /// <summary>
        /// Bin filter passed to the search, the bin lookup and the bin picker.
        /// SerialNumberAlreadyExists also compares it as text with a found record's BinId for stock
        /// and transfer types; null from the constructor becomes empty.
        /// </summary>
        public string BinIds = string.Empty;

        private bool _isBinAllowEditing = true;
        public bool IsBinAllowEditing
        {
            get { return _isBinAllowEditing; }
            set
            {
                _isBinAllowEditing = value;
                RaisePropertyChanged(() => IsBinAllowEditing);
            }
        }

        private bool _isBinVisible = true;
        public bool IsBinVisible
        {
            get { return _isBinVisible; }
            set
            {
                _isBinVisible = value;
                RaisePropertyChanged(() => IsBinVisible);
            }
        }

        /// <summary>
        /// Barcode fields filled by CallSwitchCase while AfterEditForSerialNumber splits a scan.
        /// They are instance state and are not reset between scans, so a field absent from a scan
        /// keeps the value of an earlier one.
        /// </summary>
        private string _bCPrefix = string.Empty,
                       _bCItemNumber = string.Empty,
                       _bCLotNumber = string.Empty,
                       _bCQuantity = string.Empty,
                       _bCUnit = string.Empty,
                       _bCExpiryDate = string.Empty,
                       _bCPipeDelimeter = string.Empty;

        /// <summary>
        /// The view's handler for EventCloseSerialNumbersPicker receives true when OK was accepted
        /// and false for a cancel or a forced close.
        /// </summary>
        public delegate void dlgtCloseSerialNumbersPicker(bool isOk);
        public delegate void dlgtOpenInvlocBinPicker(InvLocBinPickerViewModel invLocBinViewModel);
        public delegate void dlgtOpenSalesDimensionsPicker();
        /// <summary>
        /// Raised only by SaveSerialNumbers, after validation passes or when isOk is false. If no
        /// handler is attached, saving leaves isPOSBarcodeScanSuccess false.
        /// </summary>
        public event dlgtCloseSerialNumbersPicker EventCloseSerialNumbersPicker;
        public event dlgtOpenSalesDimensionsPicker EventOpenSalesDimensionsPicker;
        /// <summary>
        /// Raised by BinCellButtonClick with a fresh InvLocBinPickerViewModel. Its binName,
        /// availQty and binID are read back into the grid as soon as the event returns.
        /// </summary>
        public event dlgtOpenInvlocBinPicker EventOpenInvLocPicker;

        public delegate void DlgtGetIndexOfCell();
        /// <summary>
        /// Raised before writing to SelectedRowIndex so its handler can update that index from the
        /// grid's focused row.
        /// </summary>
        public event DlgtGetIndexOfCell EventGetIndexOfCell;

        /// <summary>
        /// With PostingRef, these accrual settings let a number already held by _accrualDocNumber
        /// pass the duplicate checks in SerialNumberAlreadyExists and SerialNumberAllow.
        /// DAAccrualType is also sent to the database search.
        /// </summary>
        public int GRVAccrualType = (int)GrvAccrualType.Off,
                   DAAccrualType = (int)GrvAccrualType.Off;

        /// <summary>
        /// IsConvertingDA lets DoSearch and AfterEditForQuantity count a row's OldQuantity as
        /// available again. IsWIPReturn keeps the search enabled for WIP receipt and return-to-WIP
        /// lines.
        /// </summary>
        public bool IsConvertingDA,
                    IsWIPReturn;
        /// <summary>
        /// Allows bin editing and the dimension picker on transaction types that otherwise lock
        /// them.
        /// </summary>
        public bool IsCreateSerialForceFully;
        public string pickTicketNumber = string.Empty;
        /// <summary>
        /// Available quantity per bin for the line. Selection compares lot quantities against
        /// |IssueQty| of the chosen bin, and SaveSerialNumbers requires the grid totals to match
        /// each bin when more than one is listed; null disables both.
        /// </summary>
        public List<InvExtBinEntity> lstAvailableInvBinQty = new List<InvExtBinEntity>();
        /// <summary>
        /// Starts true, is set false by save and by failed checks, and becomes true again when the
        /// close event is raised. It tells a POS caller whether the last scan or save succeeded.
        /// </summary>
        public bool isPOSBarcodeScanSuccess = true;
        /// <summary>
        /// Base date and day count that GetDefaultExpiryDate turns into the default expiry of new
        /// lot rows when expiry is tracked.
        /// </summary>
        public DateTime dtTransactionDate = DateTime.Now;
        public int intExpireDays = 1;

        #endregion Variables

        #region Properties

        /// <summary>
        /// Replaced as a whole by ImportFile. Most other code edits rows in place, so code holding
        /// an older reference would miss an import.
        /// </summary>
        public ObservableCollection<SerialNumberEntity> SerialNumbersItemEntities
        {
            get { return _serialNumbersItemEntities; }
            set
            {
                _serialNumbersItemEntities = value;
                RaisePropertyChanged(() => SerialNumbersItemEntities);
            }
        }

        public SerialNumberEntity SelectedSerialNumbersEntity
        {
            get { return _selectedSerialNumbersEntity; }
            set
            {
                _selectedSerialNumbersEntity = value;
                RaisePropertyChanged(() => SelectedSerialNumbersEntity);
            }
        }

        /// <summary>
        /// The numbers still available to pick. DoSearch clears and refills it, AutoAssign replaces
        /// it with a sorted copy, and a fully consumed entry is removed.
        /// </summary>
        public ObservableCollection<SerialNumbersListEntity> SerialNumbersList
        {
            get { return _serialNumbersList; }
            set
            {
                _serialNumbersList = value;
                RaisePropertyChanged(() => SerialNumbersList);
            }
        }

        /// <summary>
        /// The list entry being processed. SerialNumbersSelectionChanged, AutoAssign and
        /// AfterEditForSerialNumber set it before calling OnCheckClick, which acts only when
        /// IsSelected is true.
        /// </summary>
        public SerialNumbersListEntity SelectedSerialNumbersList
        {
            get { return _selectedSerialNumbersList; }
            set
            {
                _selectedSerialNumbersList = value;
                RaisePropertyChanged(() => SelectedSerialNumbersList);
            }
        }

        #endregion Properties

        #region Commands

        /// <summary>
        /// The bool argument is isOk; false closes without validation.
        /// </summary>
        public RelayCommand<bool> SaveSerialNumbersCommand { get; set; }
        public RelayCommand AutoAssignCommand { get; set; }
        public RelayCommand BuildButtonCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand OnCheckClickCommand { get; set; }
        public RelayCommand QuantityCellButtonClickCommand { get; set; }
        public RelayCommand BinCellButtonClickCommand { get; set; }
        public RelayCommand InsertRowAboveToolStripMenuItemClickCommand { get; set; }
        public RelayCommand DeleteRowToolStripMenuItemClickCommand { get; set; }

        #endregion Commands

        #region Constructor

        /// <summary>
        /// Stores the line settings, creates the collections and commands, then loads. The
        /// collections must exist before LoadSerialNumbersData and DoSearch run, because both read
        /// them. When isLoadMethodCall is true, loading is left to the caller through the public
        /// LoadSerialNumbersData, for example after filling the grid or setting unassigned.
        /// </summary>
        public SerialNumbersPickersViewModel(bool posted, string documentNumber, int lineNo, string partNumber, string location, Decimal quantity,
                                            int minCharacters, int maxCharacters, int serialNumFormat, bool assignMethod, int serialLotType, bool trackExpiryDate,
                                            int expiryDateAuthorization, TranTypeSerialNumbers tranTypes, string poNumber, string inventorySerialType = "", string dimentionProCode = "",
                                            bool isDimensions = false, bool accountsPayable = false, bool dpSingleSN = false, bool isPickTicket = false, bool isSalesOrder = false,
                                            string binIds = null, bool isCreateSerialForceFully = false, bool isLoadMethodCall = false, bool isZeroQtyAllowForSerialLot = false,
                                            List<InvExtBinEntity> listAvailableInvBinQty = null, bool creditBtnSelected = false, bool isFromPOS = false,
                                            bool isSalesInvoice = false, bool isAdjustMode = false, bool isAutoCreateNo = false, string affectedModule = "", int lotNumberStartsFrom = 0,
                                            bool isCreditNoteFromInvoice = false, int NextLotNumber = 1, DateTime? TransactionDate = null, int ExpireDays = 1)
        {
            // Set passed values to local objects
            IsVisibleQuantity = true;
            _isPosted = posted;
            _docNumber = documentNumber;
            _lineNo = lineNo;
            _partNumber = partNumber;
            _location = location;
            _quantity = quantity;
            _minimumCharacters = minCharacters;
            _maximumCharacters = maxCharacters;
            _format = serialNumFormat;
            _isMethod = assignMethod;
            _type = serialLotType;
            _isExpiryDate = trackExpiryDate;
            _expiryDateAuth = expiryDateAuthorization;
            _transactionType = tranTypes;
            _isAutoCreateLotNo = isAutoCreateNo;
            _affectedModule = affectedModule;
            _lotNoStartsFrom = lotNumberStartsFrom;
            _isCreditNoteFromInvoice = isCreditNoteFromInvoice;
            _poNumber = poNumber;

            _inventorySerialType = inventorySerialType;
            _dimentionProCode = dimentionProCode;
            _isDimensions = isDimensions;
            _isAccountsPayable = accountsPayable;
            _isDpSingleSN = dpSingleSN;
            _isZeroQtyAllowForSerialLot = isZeroQtyAllowForSerialLot;
            _isLoading = false;

            IsEnabledSerialNumberList = true;
            IsEnabledFirstToolStrip = true;
            IsEnabledSecondToolStrip = true;

            _isPickTicket = isPickTicket;
            _isSalesOrder = isSalesOrder;
            BinIds = binIds == null ? string.Empty : binIds;
            _isSalesInvoice = isSalesInvoice;
            _isAdjusting = isAdjustMode;
            IsCreateSerialForceFully = isCreateSerialForceFully;
            // May be null; the code that reads it checks for null before use.
            lstAvailableInvBinQty = listAvailableInvBinQty;
            this.isCreditBtnSelected = creditBtnSelected;
            _isFromPOS = isFromPOS;

            // Without a transaction date, new lot rows default their expiry from the current time
            // captured in the field initializer.
            if (TransactionDate.HasValue)
            {
                dtTransactionDate = TransactionDate.Value;
            }
            intExpireDays = ExpireDays;
            _nextLotNumber = NextLotNumber;
            // Instantiate Observable collections
            _serialNumbersPickerDb = new SerialNumbersPickerDB();
            // Created before any loading because LoadSerialNumbersData, GoodToGo and DoSearch
            // iterate both collections without null checks.
            SerialNumbersList = new ObservableCollection<SerialNumbersListEntity>();
            SerialNumbersItemEntities = new ObservableCollection<SerialNumberEntity>();
            SelectedSerialNumbersEntity = new SerialNumberEntity();

            // Commands
            SaveSerialNumbersCommand = new RelayCommand<bool>(SaveSerialNumbers);
            AutoAssignCommand = new RelayCommand(AutoAssign);
            BuildButtonCommand = new RelayCommand(BuildButton);
            ImportFileCommand = new RelayCommand(ImportFile);
            OnCheckClickCommand = new RelayCommand(OnCheckClick);
            QuantityCellButtonClickCommand = new RelayCommand(QuantityCellButtonClick);
            BinCellButtonClickCommand = new RelayCommand(BinCellButtonClick);
            InsertRowAboveToolStripMenuItemClickCommand = new RelayCommand(InsertRowAboveToolStripMenuItemClick);
            DeleteRowToolStripMenuItemClickCommand = new RelayCommand(DeleteRowToolStripMenuItemClick);

            // Fill ComboBoxes
            FillAutoIncrementCombo();

            // Fill the Grids
            if (!isLoadMethodCall)
            {
                // LoadSerialNumbersData is async void. For lots it pauses at the company option
                // fetch, so the rest of the setup can finish after the constructor has returned.
                LoadSerialNumbersData();
            }
            if (!isCreditBtnSelected)
            {
                // This search does nothing unless LoadSerialNumbersData has already enabled
                // searching through AvailableSearchFunction before its first await.
                DoSearch();
            }
        }

        #endregion Constructor

        #region Methods

        /// <summary>
        /// Fill Auto Increment Combobox
        /// </summary>
        private void FillAutoIncrementCombo()
        {
            try
            {
                // The combo lists the description text of every AutoIncrementTypes value;
                // SelectedAutoIncrement and BuildButton compare against these same descriptions.
                AutoIncrementList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<AutoIncrementTypes>());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        /// <summary>
        /// Load SerialNumbersData
        /// </summary>
        public async void LoadSerialNumbersData()
        {
            // Leaving IsLoadSerialData false skips all setup, including GoodToGo, so the OK button
            // keeps its default.
            if (!IsLoadSerialData)
                return;

            // Blocks SerialNumbersSelectionChanged until the method ends.
            _isLoading = true;

            // The word "Lot" or "Serial" is built into headings and into every message formatted
            // with _nameConvention. Serial parts without dimensions also hide the quantity column
            // because each serial counts as one.
            if (_type == (int)InventorySerialLotType.Lot)
            {
                _nameConvention = "Lot";
                IsVisibleDimension = false;
            }
            else
            {
                _nameConvention = "Serial";
                if (!_isDimensions)
                {
                    IsVisibleQuantity = false;
                    IsVisibleDimension = false;
                }
            }

            // For a lot part P100 the title reads "Assign Lot Numbers - P100".
            SerialNumberPickerTitle = "Assign " + _nameConvention + " Numbers - " + _partNumber;
            SerialLotStartLabel = _nameConvention + " Number Start:";
            SelectAvailableSerialColumnHeader = "Select Available " + _nameConvention + " Numbers";
            SerialNumberColumnHeader = _nameConvention + " Number";

            // The unit of the first row is kept so that rows added later by
            // ValidateGridAddNewIfNeeded and InsertRowAboveToolStripMenuItemClick get the same
            // unit.
            if (SerialNumbersItemEntities != null && SerialNumbersItemEntities.Count > 0)
            {
                _unit = SerialNumbersItemEntities[0].Unit;
            }

            // Binding Format Fields
            _minimumCharactersText = _minimumCharacters;
            _maximumCharactersText = _maximumCharacters;

            // Without auto-created lot numbers, the format only sets the label, except that Alpha
            // disables build text and the Build button, since BuildButton needs a numeric tail to
            // count up.
            if (!_isAutoCreateLotNo)
            {
                switch (_format)
                {
                    case -1:
                        FormatText = "All Characters";
                        break;

                    case 0:
                        FormatText = "Alpha";
                        IsEnabledSerialNumberBuildText = false;
                        IsEnabledBuildButton = false;
                        SerialNumberBuildTooltipText = "Unavailable When Format Has Been Setup As (Alpha)";
                        break;

                    case 1:
                        FormatText = "Alpha-Numeric";
                        break;

                    case 2:
                        FormatText = "Numeric";
                        break;
                }
            }
            else
            {
                // With auto-created lot numbers, typed build text is not used but Build stays
                // enabled, because BuildButton then numbers new rows through
                // InvLotNumber.AutoCreateLotNumber.
                switch (_format)
                {
                    case 0:
                        FormatText = "Numbers Only";
                        break;

                    case 1:
                        FormatText = "Date/Number";
                        break;

                    case 2:
                        FormatText = "Number/Date";
                        break;
                }

                IsEnabledSerialNumberBuildText = false;
                _isVisibleAutoIncrement = false;
                IsEnabledBuildButton = true;
            }

            // Captured before GoodToGo runs below, so it keeps the unassigned value given before
            // loading.
            _originalQty = unassigned;

            if (_type == (int)InventorySerialLotType.Lot)
            {
                // The first await of the method. For lots, everything after this line runs later,
                // once the option fetch completes.
                _isLotOverUnder = Convert.ToBoolean(await FetchLotOverUnder());
                IsEditAllowQuantity = true;
                SelectedAutoIncrement = CommonFunctions.GetDescription(AutoIncrementTypes.Date);
                UnAssignedQtyText = unassigned;
                GenerateQtyText = unassigned;
            }
            else
            {
                // Dimension serials let the user edit quantity. A line with zero original quantity
                // disables the unassigned field, and GoodToGo then reports the total entered as
                // the generate quantity.
                if (_isDimensions)
                {
                    IsEditAllowQuantity = true;
                    if (_originalQty == 0)
                    {
                        IsEnabledUnassignedQty = false;
                    }
                    // A single-serial dimension line keeps one row, so row insert, delete and the
                    // row count are hidden.
                    if (_isDpSingleSN)
                    {
                        IsVisibleInsertRowAboveToolStripMenuItem = false;
                        IsVisibleDeleteRowToolStripMenuItem = false;
                        IsVisibleRowCount = false;
                    }
                }
                else
                {
                    // Plain serial parts count one per row. Quantities and dimensions are hidden
                    // from the list, and the footer shows whole numbers.
                    IsVisibleInsertRowAboveToolStripMenuItem = false;
                    UnAssignedQtyText = 0;
                    GenerateQtyText = 0;
                    IsRemoveDecimalSpaces = true;
                    IsVisibleListQuantity = false;
                    IsVisibleListDimensions = false;
                    MaskForFooterSpinEdit = "N0";
                    IsVisibleRowCount = false;
                }

                IsVisibleAutoIncrement = false;
                IsVisibleAlphaStart = false;

                // Overrides the zero set for plain serials just above, so every serial part starts
                // with the caller's unassigned quantity.
                UnAssignedQtyText = unassigned;
                GenerateQtyText = unassigned;
            }

            if (_isExpiryDate)
            {
                IsEditAllowExpiryDate = true;
            }
            else
            {
                IsVisibleExpiryDate = false;
            }

            if (!isCreditBtnSelected)
            {
                // These transaction types take in new numbers, so there is nothing in stock to
                // choose and the available list is disabled. Manual reversal or a WIP return keeps
                // the list for WIP receipt and return-to-WIP.
                if ((_transactionType == TranTypeSerialNumbers.GRV) ||
                    (_transactionType == TranTypeSerialNumbers.Unknown) ||
                    (_transactionType == TranTypeSerialNumbers.Return) ||
                    (_transactionType == TranTypeSerialNumbers.WorkInProgressIssue) ||
                    (_transactionType == TranTypeSerialNumbers.InventoryAdjIn) ||
                    (!isManReversal && _transactionType == TranTypeSerialNumbers.WorkInProgressReceipt && !IsWIPReturn) ||
                    (!isManReversal && _transactionType == TranTypeSerialNumbers.ReturnToWIP && !IsWIPReturn))
                {
                    IsEnabledSerialNumberList = false;
                }
                else
                {
                    AvailableSearchFunction();
                }
            }
            else if (SerialNumbersList != null && _transactionType == TranTypeSerialNumbers.Unknown && SerialNumbersList.Count == 0)
            {
                AvailableSearchFunction();
            }

            // Without bin support, the bin column is hidden. With it, outbound and adjustment
            // types lock the bin unless IsCreateSerialForceFully is set, while other types allow
            // editing.
            if (SystemVariables.PL_BinAllow)
            {
                if ((_transactionType == TranTypeSerialNumbers.InventoryAdjIn) ||
                   (_transactionType == TranTypeSerialNumbers.InventoryAdjOut) ||
                   (_transactionType == TranTypeSerialNumbers.DirectInvoice) ||
                   (_transactionType == TranTypeSerialNumbers.InventoryTransferOut) ||
                   (_transactionType == TranTypeSerialNumbers.Sales))
                {
                    IsBinAllowEditing = false;
                    if (IsCreateSerialForceFully)
                    {
                        IsBinAllowEditing = true;
                    }
                }
                else
                {
                    IsBinAllowEditing = true;
                }
            }
            else
            {
                IsBinVisible = false;
            }

            // Asks the view to focus the SerialNumber cell of the first row; nothing happens if no
            // handler is attached.
            FocusedGridCell(0, "SerialNumber");
            // Recomputes unassigned and the OK state from the rows present at load.
            GoodToGo();

            // A plain serial line that already has more rows than its quantity shows Delete, so
            // extra rows can be removed.
            if (UnAssignedQtyText < 0)
            {
                if (_type == (int)InventorySerialLotType.Serial && !_isDimensions)
                {
                    IsVisibleDeleteRowToolStripMenuItem = true;
                }
            }
            // For lots this runs after the awaited fetch, so selection changes stay blocked until
            // the whole setup has finished.
            _isLoading = false;
        }

        /// <summary>
        /// Fetch LotOverUnder from Class Fields
        /// </summary>
        private async Task<bool> FetchLotOverUnder()
        {
            // Returns false when the company options row is missing or the call fails; a failure
            // is shown as an error dialog instead of being thrown.
            bool isLotOverUnder = false;
            try
            {
                CoOptEntity coOpDetails = await _serialNumbersPickerDb.GetLotOverUnder();
                if (coOpDetails != null)
                    isLotOverUnder = coOpDetails.InvLotsOverUnder;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
            return isLotOverUnder;
        }

        /// <summary>
        /// Get Available Serial/Lot Numbers based on search
        /// </summary>
        private void AvailableSearchFunction()
        {
            // The only place that turns searching on. Until it runs, DoSearch and the SearchText
            // setter do nothing, and it searches right away only if the grid already has rows.
            IsEnabledSearchText = true;
            if (SerialNumbersItemEntities != null && SerialNumbersItemEntities.Count > 0)
            {
                DoSearch();
            }
        }

        /// <summary>
        /// SerialNumbersItemEntities details fill
        /// </summary>
        private async void DoSearch()
        {
            // Async void: callers continue before the list is refilled, and errors are shown in a
            // dialog instead of reaching them.
            if (!IsEnabledSearchText)
                return;

            try
            {
                bool isAlreadyExists;
                SerialNumbersSetEntity serialNumbersSetEntity = new SerialNumbersSetEntity();

                // Cleared before the await, so the list stays empty until the database answers.
                SerialNumbersList.Clear();
                // Lots are sent as Yes and serials as No.
                serialNumbersSetEntity.InventoryType = _type == (int)InventorySerialLotType.Lot ? (int)DBYesNoStatus.Yes : (int)DBYesNoStatus.No;
                serialNumbersSetEntity.IsExpiryDate = _isExpiryDate;
                serialNumbersSetEntity.PartNumber = _partNumber;
                serialNumbersSetEntity.Location = _location;
                // The search text is wrapped in percent signs on both sides; a null SearchText
                // gives "%%".
                serialNumbersSetEntity.SearchText = "%" + SearchText + "%";
                serialNumbersSetEntity.IsManReversal = isManReversal;
                serialNumbersSetEntity.TransactionType = (int)_transactionType;
                serialNumbersSetEntity.IsPickTicket = _isPickTicket;
                serialNumbersSetEntity.IsSalesOrder = _isSalesOrder;
                serialNumbersSetEntity.IsDimensions = _isDimensions;
                serialNumbersSetEntity.ManRevJobNumber = manRevJobNumber;
                serialNumbersSetEntity.WIPReturn = (int)DBYesNoStatus.Yes;
                serialNumbersSetEntity.IsWIPReturn = IsWIPReturn;
                serialNumbersSetEntity.BinIds = BinIds;
                serialNumbersSetEntity.PkTkDocID = _docNumber;
                serialNumbersSetEntity.DAAccrualType = DAAccrualType;
                serialNumbersSetEntity.DADocID = _accrualDocNumber;
                serialNumbersSetEntity.IsSalesInvoice = _isSalesInvoice;
                serialNumbersSetEntity.IsAdjusting = _isAdjusting;
                serialNumbersSetEntity.IsConvertingDA = IsConvertingDA;

                // Each returned row is then compared with the grid to decide whether it is still
                // available and with what quantity.
                ObservableCollection<SerialNumbersListEntity> serialNumberTableRows = new ObservableCollection<SerialNumbersListEntity>(await _serialNumbersPickerDb.GetInventorySerialLotExtData(serialNumbersSetEntity));

                foreach (var row in serialNumberTableRows)
                {
                    // isAlreadyExists hides the row; availQty and temp carry quantity already in
                    // the grid for the same number and bin.
                    isAlreadyExists = false;
                    #region CheckAvailability

                    decimal availQty = 0;
                    decimal temp = 0;
                    if (SerialNumbersItemEntities != null && SerialNumbersItemEntities.Count() > 0)
                    {
                        foreach (var sn_lot_record in SerialNumbersItemEntities)
                        {
                            // A grid row matches when both the number and the bin id are equal;
                            // the same lot in another bin is treated separately.
                            if (string.Compare(row.SerialLotNumber, sn_lot_record.SerialNumber) == 0 && row.BinID == Convert.ToInt64(sn_lot_record.BinId))
                            {
                                // Example for lot L1 in bin 5 with stock 10: a grid row with
                                // quantity 4 and OldQuantity 6 gives temp 4 and availQty 2. A grid
                                // row at or above the stock quantity hides the number, unless a DA
                                // conversion still has room counting OldQuantity.
                                if (row.Quantity > sn_lot_record.Quantity)
                                {
                                    temp += sn_lot_record.Quantity;
                                    availQty = sn_lot_record.OldQuantity - temp;
                                }
                                else
                                {
                                    // In a DA conversion, the grid row's old quantity counts
                                    // toward stock. Stock 3, OldQuantity 2 and row quantity 4 give
                                    // 5 > 4, so the number stays available.
                                    if (IsConvertingDA)
                                    {
                                        if (row.Quantity + sn_lot_record.OldQuantity > sn_lot_record.Quantity)
                                        {
                                            temp += sn_lot_record.Quantity;
                                            availQty = sn_lot_record.OldQuantity - temp;
                                        }
                                        else
                                        {
                                            isAlreadyExists = true;
                                            break;
                                        }
                                    }
                                    else
                                    {
                                        isAlreadyExists = true;
                                        break;
                                    }
                                }
                            }
                        }
                    }

                    if (!isAlreadyExists)
                    {
                        // Serial numbers are listed whole, minus any that _serialNumberList
                        // records as used for this part.
                        if (_type == (int)InventorySerialLotType.Serial)
                        {
                            bool isAvailable = false;

                            foreach (KeyValuePair<string, string> partnumberandserialnumber in _serialNumberList)
                            {
                                if (string.Compare(partnumberandserialnumber.Key, row.SerialLotNumber) == 0 && string.Compare(partnumberandserialnumber.Value, _partNumber) == 0)
                                {
                                    isAvailable = true;
                                    break;
                                }
                            }

                            if (!isAvailable)
                            {
                                SerialNumbersListEntity serialTableRow = new SerialNumbersListEntity();
                                serialTableRow.SerialLotNumber = row.SerialLotNumber;
                                serialTableRow.Quantity = row.Quantity;
                                // A number without expiry tracking gets the current time as a
                                // placeholder expiry.
                                serialTableRow.ExpiryDate = row.IsExpiryDate ? row.ExpiryDate : DateTime.Now;

                                // Each factor of the dimension text is rewritten without trailing
                                // zeros, so "2.5000*3.0000" becomes "2.5*3". A factor that is not
                                // a decimal throws into the catch below.
                                if (!string.IsNullOrEmpty(row.Dimensions))
                                {
                                    string returnString = row.Dimensions;
                                    var dimensions = row.Dimensions.Split('*');
                                    foreach (var dimension in dimensions)
                                    {
                                        returnString = returnString.Replace(dimension, Convert.ToDecimal(dimension).ToString("0.#######"));
                                    }
                                    serialTableRow.Dimensions = returnString;
                                }
                                else
                                {
                                    serialTableRow.Dimensions = row.Dimensions;
                                }
                                serialTableRow.Bin = row.Bin;
                                serialTableRow.BinID = row.BinID;

                                SerialNumbersList.Add(serialTableRow);
                            }
                        }
                        else
                        {
                            // A lot whose grid rows have not used up its stock stays listed with
                            // the quantity left for this screen.
                            SerialNumbersListEntity lotTableRow = new SerialNumbersListEntity();
                            lotTableRow.SerialLotNumber = row.SerialLotNumber;
                            lotTableRow.ExpiryDate = row.IsExpiryDate ? row.ExpiryDate : DateTime.Now;
                            lotTableRow.Dimensions = string.Empty;
                            lotTableRow.Bin = row.Bin;
                            lotTableRow.BinID = row.BinID;


                            // Continuing the L1 example (stock 10, temp 4, availQty 2): a DA
                            // conversion lists 12, a pick ticket lists 12, and other cases list 10
                            // - 4 = 6. A DA conversion with availQty 0 lists the stock as
                            // returned.
                            if (IsConvertingDA)
                            {
                                if (availQty != 0)
                                {
                                    lotTableRow.Quantity = row.Quantity + availQty;
                                }
                                else
                                {
                                    lotTableRow.Quantity = row.Quantity;
                                }
                            }
                            else if (_isPickTicket)
                            {
                                lotTableRow.Quantity = row.Quantity + availQty;

                            }
                            else
                            {
                                lotTableRow.Quantity = row.Quantity - temp;
                            }

                            SerialNumbersList.Add(lotTableRow);
                        }
                    }
                    #endregion
                }

                // Once the available list has been filled, expiry dates are no longer editable in
                // the grid, since picked numbers bring their own expiry.
                if (_isExpiryDate)
                {
                    IsEditAllowExpiryDate = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        /// <summary>
        /// Validate Controls
        /// </summary>
        private void GoodToGo(bool isQuantity = false)
        {
            // Also called after almost every edit. It sets UnAssignedQtyText, unassigned and, for
            // open-ended dimension lines, GenerateQtyText, and finally IsEnabledOkButton.
            decimal quantity = 0;

            // A plain serial line shows Delete only while it is over-assigned, which is when there
            // are more rows than the line quantity.
            if (_type == (int)InventorySerialLotType.Serial && !_isDimensions)
            {
                if (UnAssignedQtyText >= 0)
                {
                    IsVisibleDeleteRowToolStripMenuItem = false;
                }
                else
                {
                    IsVisibleDeleteRowToolStripMenuItem = true;
                }
            }

            // Rows without a number do not count, even if they carry a quantity.
            foreach (SerialNumberEntity record in SerialNumbersItemEntities)
            {
                if (!string.IsNullOrEmpty(record.SerialNumber))
                {
                    quantity += record.Quantity;
                }
            }

            // Example: a line of 10 with rows of 4 and 3 sets unassigned to 3.
            if (_type == (int)InventorySerialLotType.Lot)
            {
                unassigned = _quantity - quantity;
                UnAssignedQtyText = unassigned;
            }
            else if (_isDimensions && !IsEnabledUnassignedQty)
            {
                // When the unassigned field is disabled (zero original quantity), the total
                // entered becomes the generate quantity and unassigned is left as it was.
                GenerateQtyText = quantity;
            }
            else
            {
                unassigned = _quantity - quantity;
                UnAssignedQtyText = unassigned;
            }

            // Dimension serials need at least one numbered row for OK; quantity balance is not
            // checked for them.
            if (_type == (int)InventorySerialLotType.Serial && _isDimensions)
            {
                bool isRowHaveData = false;

                foreach (SerialNumberEntity record in SerialNumbersItemEntities)
                {
                    if (!string.IsNullOrEmpty(record.SerialNumber))
                    {
                        isRowHaveData = true;
                        break;
                    }
                }

                if (!isRowHaveData)
                {
                    IsEnabledOkButton = false;
                }
                else
                {
                    IsEnabledOkButton = true;
                }
            }
            else
            {

                // A disabled first tool strip, or an empty grid when zero quantity is not allowed,
                // keeps OK off.
                if (!IsEnabledFirstToolStrip)
                {
                    IsEnabledOkButton = false;
                }
                else if (!_isZeroQtyAllowForSerialLot && SerialNumbersItemEntities.Count == 0)
                {
                    IsEnabledOkButton = false;
                }
                else
                {
                    // The per-row loop only runs when isQuantity is true. A serial row with zero
                    // quantity or a blank number then disables OK, and tempvar counts the other
                    // rows.
                    int tempvar = 0;

                    foreach (SerialNumberEntity record in SerialNumbersItemEntities)
                    {
                        if (isQuantity)
                        {
                            if (record.Quantity == 0)
                            {
                                if (_type == (int)InventorySerialLotType.Serial)
                                {
                                    IsEnabledOkButton = false;
                                    return;
                                }
                                else
                                {
                                    tempvar = tempvar + 1;
                                }
                            }
                            else
                            {
                                if (string.IsNullOrEmpty(record.SerialNumber))
                                {
                                    if (_type == (int)InventorySerialLotType.Serial)
                                    {
                                        IsEnabledOkButton = false;
                                        return;
                                    }
                                }
                                else
                                {
                                    tempvar = tempvar + 1;
                                }
                            }
                        }
                    }

                    // Quantity left unassigned blocks OK unless lot over/under is allowed; for
                    // example, 3 of 10 unassigned keeps OK disabled.
                    if (UnAssignedQtyText > 0 && !_isLotOverUnder)
                    {
                        IsEnabledOkButton = false;
                    }
                    else
                    {
                        // Any imbalance, including over-assignment such as -2, blocks serial
                        // lines. Lots pass only with lot over/under, leaving SaveSerialNumbers to
                        // ask for confirmation.
                        if (unassigned != 0)
                        {
                            if (_type == (int)InventorySerialLotType.Serial)
                            {
                                IsEnabledOkButton = false;
                            }
                            else if (!_isLotOverUnder)
                            {
                                IsEnabledOkButton = false;
                            }
                            else
                            {
                                IsEnabledOkButton = true;
                            }
                        }
                        else
                        {
                            // With the quantity exactly assigned, OK is enabled unless the
                            // isQuantity loop counted more than one row.
                            if (tempvar > 1)
                            {
                                IsEnabledOkButton = false;
                            }
                            else
                            {
                                IsEnabledOkButton = true;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Available Serial/Lot Numbers Selection Changed
        /// </summary>
        private void SerialNumbersSelectionChanged()
        {
            try
            {
                // Ignored while LoadSerialNumbersData is running.
                if (_isLoading)
                    return;
                // A blank _affectedModule takes the first branch, where an unticked entry simply
                // returns. Otherwise _isSelectedFromExistingLotNumbers records whether the current
                // pick comes from the list, which ValidateGridAddNewIfNeeded reads.
                if (string.IsNullOrWhiteSpace(_affectedModule) ||
                    (_affectedModule != (EnumHelper.GetDescriptionAttribute(ARSalesType.PickTicket, true)) &&
                    (_affectedModule == (EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.SalesOrder, true))) &&
                    (_affectedModule == (EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.InventoryStockIn, true)))))
                {
                    if (!SelectedSerialNumbersList.IsSelected)
                        return;
                }
                else
                {
                    if (!SelectedSerialNumbersList.IsSelected)
                    {
                        _isSelectedFromExistingLotNumbers = false;
                        return;
                    }
                    else
                    {
                        _isSelectedFromExistingLotNumbers = true;
                    }
                }

                // isSerialNumberSet means the list entry was used up and removed. isDimensionsSet
                // means a single-serial dimension row was cleared and the list must be searched
                // again.
                bool isSerialNumberSet = false;
                bool isDimensionsSet = false;

                if (_type == (int)InventorySerialLotType.Lot)
                {
                    if (!string.IsNullOrWhiteSpace(_affectedModule))
                    {
                        // For these modules, numbered lot rows with zero quantity are blanked so
                        // they can be reused, and _isAutoAssign lets ValidateGridAddNewIfNeeded
                        // auto-number the next row while quantity remains.
                        if (_affectedModule == EnumHelper.GetDescriptionAttribute(ARSalesType.PickTicket, true) ||
                            _affectedModule == EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.SalesOrder, true) ||
                            _affectedModule == EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.InventoryStockIn, true))
                        {
                            foreach (SerialNumberEntity record in SerialNumbersItemEntities)
                            {
                                if (!string.IsNullOrWhiteSpace(record.SerialNumber) && record.Quantity == decimal.Zero)
                                {
                                    record.SerialNumber = string.Empty;
                                }
                            }

                            _isAutoAssign = true;
                        }
                    }

                    // A lot already in the grid in the same bin is topped up instead of getting a
                    // second row.
                    for (int sni = 0; sni < SerialNumbersItemEntities.Count; sni++)
                    {
                        if (!string.IsNullOrEmpty(SerialNumbersItemEntities[sni].SerialNumber) && string.Compare(SerialNumbersItemEntities[sni].SerialNumber, SelectedSerialNumbersList.SerialLotNumber) == 0 && (long)SerialNumbersItemEntities[sni].BinId == SelectedSerialNumbersList.BinID)
                        {
                            // Nothing is added when the generate quantity is zero or less.
                            if (GenerateQtyText > 0)
                            {
                                // With bins, the row grows by the bin's IssueQty while it holds
                                // less than that amount; for example, a row of 2 with IssueQty 5
                                // becomes 7.
                                if (SystemVariables.PL_BinAllow)
                                {
                                    if ((lstAvailableInvBinQty != null) && (lstAvailableInvBinQty.Count > 0))
                                    {
                                        InvExtBinEntity invExtBinEntity = new InvExtBinEntity();
                                        invExtBinEntity = lstAvailableInvBinQty.Where(x => (x.BinId == SelectedSerialNumbersList.BinID)).FirstOrDefault();

                                        if ((SerialNumbersItemEntities[sni].Quantity < invExtBinEntity.IssueQty))
                                        {
                                            SerialNumbersItemEntities[sni].Quantity += invExtBinEntity.IssueQty;
                                            AfterEditForQuantity(false, true, sni);
                                        }
                                        else
                                        {
                                            GoodToGo();
                                        }
                                    }
                                }
                                else if (Convert.ToDecimal(SelectedSerialNumbersList.Quantity) > UnAssignedQtyText)
                                {
                                    // Example: with 3 unassigned and a list entry of 5, the row
                                    // gains 3 and the entry stays listed.
                                    SerialNumbersItemEntities[sni].Quantity += UnAssignedQtyText;
                                    AfterEditForQuantity(false, true, sni);
                                }
                                else
                                {
                                    // With 3 unassigned and an entry of 2, the row gains 2 and the
                                    // entry leaves the list.
                                    SerialNumbersItemEntities[sni].Quantity += SelectedSerialNumbersList.Quantity;
                                    SerialNumbersList.Remove(SelectedSerialNumbersList);
                                    GoodToGo();
                                }

                            }
                            // Returning here skips the blank-row assignment below, so a top-up
                            // never creates a second row.
                            return;
                        }
                    }
                    // Ensures a blank row exists for the new lot; it adds nothing if a row is
                    // still blank or has zero quantity.
                    ValidateGridAddNewIfNeeded();

                }
                else if (_isDimensions)
                {
                    // A single-serial dimension line replaces its one row. The old number is
                    // cleared and DoSearch below returns it to the list.
                    if (_isDpSingleSN)
                    {
                        if (!string.IsNullOrEmpty(SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].SerialNumber))
                        {
                            isDimensionsSet = true;
                            SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].SerialNumber = string.Empty;
                            SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].Quantity = 0;
                            SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].ExpiryDate = DateTime.Now;
                            SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].Dimension = string.Empty;
                        }
                    }
                    else
                    {
                        ValidateGridAddNewIfNeeded();
                    }
                }

                // The selection fills the first row whose number is blank.
                for (int rowNumber = 0; rowNumber < SerialNumbersItemEntities.Count; rowNumber++)
                {
                    if (string.IsNullOrEmpty(SerialNumbersItemEntities[rowNumber].SerialNumber))// New SerialNumbersItemEntities
                    {
                        if (_type == (int)InventorySerialLotType.Lot && _isExpiryDate)
                        {
                            // Both dates are cut to midnight, so a lot expiring on the current day
                            // counts as expired.
                            if (Convert.ToDateTime(Convert.ToDateTime(SelectedSerialNumbersList.ExpiryDate).ToString("yyyy-MM-dd 00:00:00")) <= Convert.ToDateTime(DateTime.Now.ToString("yyyy-MM-dd 00:00:00")))
                            {
                                // Under Warning the user may continue. Declining, or any Block
                                // setting, unticks the entry and leaves the row blank.
                                if (_expiryDateAuth == (int)ExpiryDateAuthorization.Warning)
                                {
                                    if (!_isFromPOS)
                                    {
                                        if (MessageBox.Show(string.Format(SystemVariables.ExpiryDateAuthWarningText, _nameConvention), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                                        {
                                            SelectedSerialNumbersList.IsSelected = false;
                                            return;
                                        }
                                    }
                                    else
                                    {
                                        if (CustomMessageBoxPOS.Show(string.Format(SystemVariables.ExpiryDateAuthWarningText, _nameConvention), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                                        {
                                            SelectedSerialNumbersList.IsSelected = false;
                                            return;
                                        }
                                    }
                                }
                                else if (_expiryDateAuth == (int)ExpiryDateAuthorization.Block)
                                {
                                    // Block refuses the lot after showing the message, whatever
                                    // the user answers.
                                    if (!_isFromPOS)
                                    {
                                        MessageBox.Show(string.Format(SystemVariables.ExpiryDateAuthBlockText, _nameConvention), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    }
                                    else
                                    {
                                        CustomMessageBoxPOS.Show(string.Format(SystemVariables.ExpiryDateAuthBlockText, _nameConvention), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    }
                                    SelectedSerialNumbersList.IsSelected = false;
                                    return;
                                }
                            }
                        }

                        // isQty becomes true when the row takes the entry's whole quantity, which
                        // later removes the entry from the list.
                        bool isQty = false;

                        // Number and bin are copied before the quantity is decided, so the row's
                        // bin id is the one compared in the bin total below.
                        SerialNumbersItemEntities[rowNumber].SerialNumber = SelectedSerialNumbersList.SerialLotNumber;
                        SerialNumbersItemEntities[rowNumber].Bin = SelectedSerialNumbersList.Bin.ToString();
                        SerialNumbersItemEntities[rowNumber].BinId = SelectedSerialNumbersList.BinID;

                        // FOR LOT

                        if (_type == (int)InventorySerialLotType.Lot && !_isLotOverUnder)
                        {
                            // Lots without over/under cap the row by bin stock when bin quantities
                            // are known, and by the unassigned quantity otherwise.
                            if (SystemVariables.PL_BinAllow)
                            {
                                if ((lstAvailableInvBinQty != null) && (lstAvailableInvBinQty.Count > 0))
                                {
                                    // tempquantity totals the grid rows already in the chosen bin,
                                    // including this row as it stands before its new quantity.
                                    decimal tempquantity = 0;

                                    foreach (SerialNumberEntity record in SerialNumbersItemEntities)
                                    {
                                        if ((string.Compare(Convert.ToString(record.BinId), Convert.ToString(SelectedSerialNumbersList.BinID)) == 0))
                                        {
                                            tempquantity += record.Quantity;
                                        }
                                    }

                                    InvExtBinEntity invExtBinEntity = new InvExtBinEntity();

                                    invExtBinEntity = lstAvailableInvBinQty.Where(x => x.BinId == SelectedSerialNumbersList.BinID).FirstOrDefault();

                                    // IssueQty may be negative, so its absolute value is used as
                                    // the amount available.
                                    decimal available = Math.Abs(invExtBinEntity.IssueQty);

                                    // Example with available 10 in the bin, 6 already in it and an
                                    // entry of 8: room is 4. With unassigned 3 the row gets 3 and
                                    // the entry drops to 5; with unassigned 5 the row gets 4 and
                                    // the entry drops to 4.
                                    if (SelectedSerialNumbersList.Quantity > available - tempquantity && available > 0)
                                    {
                                        if (available - tempquantity > unassigned)
                                        {
                                            SerialNumbersItemEntities[rowNumber].Quantity = unassigned;
                                            SelectedSerialNumbersList.Quantity = SelectedSerialNumbersList.Quantity - unassigned;
                                        }
                                        else if (available - tempquantity < 0)
                                        {
                                            SerialNumbersItemEntities[rowNumber].Quantity = 0;
                                        }
                                        else
                                        {
                                            SerialNumbersItemEntities[rowNumber].Quantity = available - tempquantity;
                                            SelectedSerialNumbersList.Quantity = SelectedSerialNumbersList.Quantity - (available - tempquantity);
                                        }
                                    }
                                    else
                                    {
                                        // The entry fits, so the row takes all of it and the entry
                                        // will be removed.
                                        SerialNumbersItemEntities[rowNumber].Quantity = SelectedSerialNumbersList.Quantity;
                                        isQty = true;

                                        if (!string.IsNullOrWhiteSpace(_affectedModule) && (_affectedModule == (EnumHelper.GetDescriptionAttribute(ARSalesType.PickTicket, true)) || _affectedModule == (EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.SalesOrder, true)) || _affectedModule == (EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.InventoryStockIn, true))))
                                        {
                                            _isSelectedFromExistingLotNumbers = false;
                                        }
                                    }
                                }
                                else if (SelectedSerialNumbersList.Quantity > UnAssignedQtyText)
                                {
                                    SerialNumbersItemEntities[rowNumber].Quantity = UnAssignedQtyText;
                                    SelectedSerialNumbersList.Quantity = SelectedSerialNumbersList.Quantity - UnAssignedQtyText;
                                }
                                else
                                {
                                    SerialNumbersItemEntities[rowNumber].Quantity = SelectedSerialNumbersList.Quantity;
                                    isQty = true;

                                    if (!string.IsNullOrWhiteSpace(_affectedModule) && (_affectedModule == (EnumHelper.GetDescriptionAttribute(ARSalesType.PickTicket, true)) || _affectedModule == (EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.SalesOrder, true)) || _affectedModule == (EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.InventoryStockIn, true))))
                                    {
                                        _isSelectedFromExistingLotNumbers = false;
                                    }
                                }
                            }
                            else if (SelectedSerialNumbersList.Quantity > UnAssignedQtyText && UnAssignedQtyText > 0)
                            {
                                // Example: an entry of 5 with 3 unassigned gives the row 3 and
                                // leaves 2 in the list; with nothing unassigned, the row takes the
                                // whole entry.
                                SerialNumbersItemEntities[rowNumber].Quantity = UnAssignedQtyText;
                                SelectedSerialNumbersList.Quantity = SelectedSerialNumbersList.Quantity - UnAssignedQtyText;
                            }
                            else
                            {
                                SerialNumbersItemEntities[rowNumber].Quantity = SelectedSerialNumbersList.Quantity;
                                isQty = true;
                            }
                        }
                        else
                        {
                            // Serial numbers and over/under lots take the entry's quantity as it
                            // stands.
                            SerialNumbersItemEntities[rowNumber].Quantity = SelectedSerialNumbersList.Quantity;
                            isQty = true;
                        }

                        SerialNumbersItemEntities[rowNumber].ExpiryDate = SelectedSerialNumbersList.ExpiryDate;

                        // Dimension rows copy the listed dimensions and go straight to balancing.
                        // Other rows are validated by AfterEditForSerialNumber with isItemChecked
                        // set, which skips the match against the list.
                        if (_isDimensions)
                        {
                            SerialNumbersItemEntities[rowNumber].Dimension = SelectedSerialNumbersList.Dimensions;
                            ValidateGridAddNewIfNeeded(true);
                            GoodToGo();
                        }
                        else
                        {
                            AfterEditForSerialNumber(rowNumber, true, true);
                        }

                        // Only a fully taken entry leaves the list; a partly used lot stays for
                        // the rest of its quantity.
                        if (!string.IsNullOrEmpty(SerialNumbersItemEntities[rowNumber].SerialNumber) && isQty)
                        {
                            SerialNumbersList.Remove(SelectedSerialNumbersList);
                            isSerialNumberSet = true;
                        }
                        break;
                    }
                }

                // Brings back the number cleared from the single-serial row.
                if (isDimensionsSet)
                {
                    DoSearch();
                }

                // An entry that was not fully used is unticked so it can be picked again.
                if (string.IsNullOrWhiteSpace(_affectedModule) ||
                   (_affectedModule != (EnumHelper.GetDescriptionAttribute(ARSalesType.PickTicket, true)) &&
                   (_affectedModule == (EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.SalesOrder, true))) &&
                   (_affectedModule == (EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.InventoryStockIn, true)))))
                {
                    if (!isSerialNumberSet)
                    {
                        SelectedSerialNumbersList.IsSelected = false;
                    }
                }
                else
                {
                    if (!isSerialNumberSet)
                    {
                        SelectedSerialNumbersList.IsSelected = false;
                    }
                    else
                    {
                        _isSelectedFromExistingLotNumbers = false;
                    }
                }
            }
            catch (Exception ex)
            {
                // A failure clears the pick flag so later rows may be auto-numbered again.
                _isSelectedFromExistingLotNumbers = false;
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        /// <summary>
        /// Validate If we need to add new row based on logic
        /// </summary>
        private void ValidateGridAddNewIfNeeded(bool isGridBlank = false, bool isForceNewRow = false)
        {
            // Single-serial dimension lines never get extra rows.
            if (_isDpSingleSN)
            {
                return;
            }
            try
            {
                bool isBlockAddNewRow;
                // No new row while any row still has no serial number or no quantity

                if (!isForceNewRow)
                {
                    foreach (var row in SerialNumbersItemEntities)
                    {
                        if (string.IsNullOrEmpty(row.SerialNumber) || row.Quantity == 0)
                        {
                            return;
                        }
                    }
                }

                // The new row is appended at the end of the grid; the values below refine it.
                SerialNumbersItemEntities.Add(new SerialNumberEntity
                {
                    Location = string.Empty,
                    SerialNumber = string.Empty,
                    Quantity = 0,
                    Unit = string.Empty,
                    AutLoadSN = string.Empty,
                    ExpiryDate = DateTime.Now,
                    OldSerialNumber = string.Empty,
                    OldQuantity = 0,
                    OldExpiryDate = DateTime.Now,
                    LastStatus = 0,
                    SerialLotType = 0,
                    LineNumber = 0,
                    Dimension = string.Empty
                });

                // Blank-grid or forced rows take the location, bin and unit of the line with zero
                // quantity. Other rows copy the first row and take the unassigned quantity; for
                // example, a line of 10 with 7 assigned gives a new row of 3.
                if (isGridBlank || isForceNewRow)
                {
                    SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].Location = _location;
                    SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].Bin = SerialNumbersItemEntities[0].Bin;
                    SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].BinId = SerialNumbersItemEntities[0].BinId;
                    SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].Quantity = 0;
                    SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].Unit = _unit;
                }
                else
                {
                    SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].Location = SerialNumbersItemEntities[0].Location;
                    SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].Quantity = unassigned;
                    SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].Unit = SerialNumbersItemEntities[0].Unit;
                }

                SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].SerialNumber = string.Empty;
                // The new row's expiry comes from the transaction date and expiry days for tracked
                // lots, and from the current time otherwise.
                SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].ExpiryDate = _isExpiryDate && _type == (int)InventorySerialLotType.Lot ? new InvLotNumber().GetDefaultExpiryDate(dtTransactionDate, intExpireDays) : DateTime.Now;
                SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].OldSerialNumber = string.Empty;
                SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].OldQuantity = 0;
                SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].OldExpiryDate = DateTime.Now;
                SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].SerialLotType = _type;
                SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].LineNumber = _lineNo;

                // isBlockAddNewRow decides whether the new row gets an auto-created lot number
                // below; the row itself has already been added.
                isBlockAddNewRow = true;

                // Rules To Block AddNew
                if ((_transactionType == TranTypeSerialNumbers.InventoryAdjOut) ||
                    (_transactionType == TranTypeSerialNumbers.InventoryStockOut) ||
                    (_transactionType == TranTypeSerialNumbers.InventoryTransferIn) ||
                    (_transactionType == TranTypeSerialNumbers.InventoryTransferComp) ||
                    (_transactionType == TranTypeSerialNumbers.InventoryTransferOut) ||
                    ((_transactionType == TranTypeSerialNumbers.Sales || _transactionType == TranTypeSerialNumbers.ManRevCredit) && _isMethod && !isCreditBtnSelected) ||
                    (_transactionType == TranTypeSerialNumbers.Unknown && isCreditBtnSelected))
                {
                    // These outbound and stock-only transactions take numbers from stock, so no
                    // number is generated.
                    isBlockAddNewRow = false;
                }

                if (_type == (int)InventorySerialLotType.Lot)
                {
                    if (!string.IsNullOrWhiteSpace(_affectedModule))
                    {
                        if ((_affectedModule == EnumHelper.GetDescriptionAttribute(ARSalesType.PickTicket, true) ||
                            _affectedModule == EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.SalesOrder, true) ||
                            _affectedModule == EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.InventoryStockIn, true)))
                        {
                            // A lot picked from the list is not auto-numbered. Under auto-assign,
                            // numbering depends on whether quantity is still unassigned, so this
                            // can turn it back on.
                            if (_isSelectedFromExistingLotNumbers)
                            {
                                isBlockAddNewRow = false;
                            }

                            if (_isAutoAssign && unassigned <= 0)
                            {
                                isBlockAddNewRow = false;
                            }
                            else if (_isAutoAssign && unassigned > 0)
                            {
                                isBlockAddNewRow = true;
                            }
                        }
                    }
                    // A credit note from an invoice never auto-creates lot numbers.
                    if (_isCreditNoteFromInvoice)
                    {
                        isBlockAddNewRow = false;
                    }
                }

                // This sum includes rows without a number, unlike the sum in GoodToGo.
                decimal quantity = 0;
                foreach (var row in SerialNumbersItemEntities)
                {
                    quantity += row.Quantity;
                }

                // Check the quantity is okay
                if (GenerateQtyText == quantity)
                {
                    // When the grid already adds up to the generate quantity, no further lot
                    // number is generated.
                    isBlockAddNewRow = false;
                }

                // A number is generated only with auto-creation on and quantity still unassigned.
                if (isBlockAddNewRow && unassigned > 0 && _isAutoCreateLotNo)
                {
                    List<string> createdLotNumbers = new List<string>();
                    createdLotNumbers = GetCreatedLotNumbers();
                    // The numbers already in the grid are passed along with the format and next
                    // number, so the generator can take them into account.
                    SerialNumbersItemEntities[SerialNumbersItemEntities.Count - 1].SerialNumber = new InvLotNumber().AutoCreateLotNumber(_format, _nextLotNumber, createdLotNumbers);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        /// <summary>
        /// Check and Update Auto Build Logic
        /// </summary>
        private void AutoAssign()
        {
            try
            {
                // Returns when nothing is unassigned, unless over/under is allowed.
                if (UnAssignedQtyText == 0 && !_isLotOverUnder)
                    return;

                // For these modules, zero-quantity lot rows are blanked first so auto-assign can
                // refill them.
                if (_type == (int)InventorySerialLotType.Lot && !string.IsNullOrWhiteSpace(_affectedModule))
                {
                    if (_affectedModule == EnumHelper.GetDescriptionAttribute(ARSalesType.PickTicket, true) ||
                        _affectedModule == EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.SalesOrder, true) ||
                        _affectedModule == EnumHelper.GetDescriptionAttribute(TranTypeSerialNumbers.InventoryStockIn, true))
                    {
                        foreach (SerialNumberEntity record in SerialNumbersItemEntities)
                        {
                            if (!string.IsNullOrWhiteSpace(record.SerialNumber) && record.Quantity == decimal.Zero)
                            {
                                record.SerialNumber = string.Empty;
                            }
                        }

                        _isAutoAssign = true;
                    }
                }

                // Take serial numbers in ascending order
                SerialNumbersList = new ObservableCollection<SerialNumbersListEntity>(SerialNumbersList.OrderBy(x => x.SerialLotNumber));

                // The list is ordered by the text of the number, so "L10" comes before "L2".
                for (int i = 0; i < SerialNumbersList.Count; i++)
                {
                    bool isCheckEnabled = true;
                    // Expired numbers are skipped under Warning or Block, so auto-assign never
                    // prompts.
                    if (_isExpiryDate)
                    {
                        if (Convert.ToDateTime(Convert.ToDateTime(SerialNumbersList[i].ExpiryDate).ToString("yyyy-MM-dd 00:00:00")) <= Convert.ToDateTime(DateTime.Now.ToString("yyyy-MM-dd 00:00:00")))
                        {
                            if (_expiryDateAuth == (int)ExpiryDateAuthorization.Warning || _expiryDateAuth == (int)ExpiryDateAuthorization.Block)
                            {
                                isCheckEnabled = false;
                            }
                        }
                    }

                    // Each eligible entry goes through the same path as a manual tick, which
                    // assigns it and may remove it. The loop stops when nothing is unassigned or
                    // the list is empty.
                    if (isCheckEnabled)
                    {
                        SerialNumbersList[i].IsSelected = true;
                        SelectedSerialNumbersList = SerialNumbersList[i];
                        OnCheckClick();
                        // The assigned line is removed from SerialNumbersList, so the same index is checked again
                        if ((UnAssignedQtyText != 0) && SerialNumbersList.Count > 0)
                        {
                            i--;
                        }
                        else
                        {
                            break;
                        }
                    }
                }
                // Leaves a blank row at the end of a lot grid for further entries.
                if (_type == (int)InventorySerialLotType.Lot)
                    ValidateGridAddNewIfNeeded(true);
            }
            catch (Exception ex)
            {
                // A failure ends auto-assign mode so the next row is not auto-numbered.
                _isAutoAssign = false;
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        /// <summary>
        /// Check and Update Build Logic
        /// </summary>
        private void BuildButton()
        {
            try
            {
                string quantity = string.Empty;
                bool isRepeatNumbering = false;
                int charPosition = 0;

                // Lots build RowCountText rows. In Alpha mode the start letter fixes the first
                // suffix, and the loop checks the letters A through Y.
                if (_type == (int)InventorySerialLotType.Lot)
                {
                    quantity = RowCountText;
                    if (SelectedAutoIncrement == CommonFunctions.GetDescription(AutoIncrementTypes.Alpha))
                    {
                        isRepeatNumbering = true;
                        for (int numLetterAscii = 0; numLetterAscii < 25; numLetterAscii++)
                        {
                            if (string.Compare(AlphaStartText, Convert.ToString(Convert.ToChar(0x41 + numLetterAscii)).ToUpper()) == 0)
                            {
                                charPosition = 0x41 + numLetterAscii;
                                break;
                            }
                        }
                    }
                }
                else
                {
                    // Dimension serials build RowCountText rows; plain serials build as many as
                    // the generate quantity.
                    quantity = _isDimensions ? RowCountText : Convert.ToString(GenerateQtyText);
                }

                // A base number is required unless lot numbers are auto-created.
                if (!_isAutoCreateLotNo && string.IsNullOrEmpty(SerialNumberBuildText))
                {
                    throw new InvalidUserOperationException(string.Format(SystemVariables.RowQuantityBlankMessage, _nameConvention));
                }

                if (_type == (int)InventorySerialLotType.Lot)
                {
                    if (string.IsNullOrEmpty(RowCountText))
                    {
                        throw new InvalidUserOperationException(SystemVariables.RowQuantityBlankMessage);
                    }
                }
                else
                {
                    if (string.IsNullOrEmpty(quantity))
                    {
                        throw new InvalidUserOperationException(SystemVariables.GenerateQuantityBlankMessage);
                    }
                }

                // The count must be a plain non-negative number: "12" and "12.5" pass, while "-3"
                // and "1,000" are rejected.
                if (!Regex.IsMatch(quantity, @"^[0-9]\d*(\.\d+)?$"))
                {
                    throw new InvalidUserOperationException(SystemVariables.GenerateQuantityNumericMessage);
                }

                Regex regEx;
                int count = 0, numberLength = 0; // numberLength is the length of the number component of the lot number
                Int64 number = 0; // number is the number component of the lot number
                string alphaString = string.Empty;

                // The base text must fit the format and end in digits; these digits become the
                // counter.
                if (!_isAutoCreateLotNo)
                {
                    // The base text is checked against a mask made of one format character per
                    // typed character, and a length mismatch raises the format's message.
                    if (_format != ((int)SerialLotFormats.AllCharacters))
                    {
                        // Start of Mask Serial Number code
                        MaskSerialNumber = string.Empty;
                        MaskTextSerialNumber = string.Empty;
                        string tempSrl1 = string.Empty;
                        string tempSrl2 = SerialNumberBuildText;

                        switch (_format)
                        {
                            case (int)SerialLotFormats.Alpha:
                                tempSrl1 = MaskTextSerialNumber.PadLeft(SerialNumberBuildText.Length, 'L');
                                break;
                            case (int)SerialLotFormats.AlphaNumeric:
                                tempSrl1 = MaskTextSerialNumber.PadLeft(SerialNumberBuildText.Length, 'A');
                                break;
                            case (int)SerialLotFormats.Numeric:
                                tempSrl1 = MaskTextSerialNumber.PadLeft(SerialNumberBuildText.Length, '0');
                                break;
                        }

                        while (tempSrl2.IndexOf("-") > -1)
                        {
                            int idx = tempSrl2.IndexOf("-");
                            tempSrl2 = tempSrl2.Substring(1, idx).Replace('-', '.') + tempSrl2.Substring(idx + 1, tempSrl2.Length);
                            tempSrl1 = tempSrl1.Substring(1, idx - 1) + '-' + tempSrl1.Substring(idx + 1, tempSrl1.Length);
                        }
                        MaskSerialNumber = tempSrl1;
                        MaskTextSerialNumber = SerialNumberBuildText;

                        if (MaskSerialNumber.Length != MaskTextSerialNumber.Length)
                        {
                            switch (_format)
                            {
                                case (int)SerialLotFormats.Alpha:
                                    throw new InvalidUserOperationException(string.Format(SystemVariables.ErrorMessageForAlpha, _nameConvention, SerialNumberBuildText));
                                case (int)SerialLotFormats.AlphaNumeric:
                                    throw new InvalidUserOperationException(string.Format(SystemVariables.ErrorMessageForAlphaNumeric, _nameConvention, SerialNumberBuildText));
                                case (int)SerialLotFormats.Numeric:
                                    throw new InvalidUserOperationException(string.Format(SystemVariables.ErrorMessageForNumeric, _nameConvention, SerialNumberBuildText));

                            }
                        }
                    }

                    // To check last character of entered string is not number
                    for (int chai = SerialNumberBuildText.Length - 1; chai >= 0; chai--)
                    {
                        // The first suffix from the right that is not all digits marks where the
                        // text part ends. "LOT0099" gives "LOT", a width of 4 and the number 99,
                        // while "LOTA" is rejected because its last character is not a digit.
                        if (Regex.IsMatch(SerialNumberBuildText.Substring(chai), @"^\d+$") == false)
                        {
                            alphaString = SerialNumberBuildText.Substring(0, chai + 1);
                            if (string.Compare(alphaString, SerialNumberBuildText) == 0)
                            {
                                throw new InvalidUserOperationException(string.Format(SystemVariables.LastCharacterNotNumericMessage, _nameConvention, SerialNumberBuildText.Substring(SerialNumberBuildText.Length - 1)));
                            }
                            numberLength = SerialNumberBuildText.Substring(alphaString.Length).Length; // In the case of the lot number A001 the number component is the 001 and the length of this is 3
                            number = Convert.ToInt64(SerialNumberBuildText.Substring(alphaString.Length)); // In the case of the lot number A001 the number component is the 001, which is 1
                            break; // to stop the for loop after the firstoccurance
                        }
                    }

                    if (string.IsNullOrEmpty(alphaString))
                    {
                        // SerialNumberBuildText does not have any Alpha component
                        numberLength = SerialNumberBuildText.Length;
                        // An all-digit base such as "0500" gives a width of 4 and the number 500.
                        number = Convert.ToInt64(SerialNumberBuildText);
                    }
                }

                // Lots and dimension serials first add rows. Plain serials fill their existing
                // blank rows.
                if (_type == (int)InventorySerialLotType.Lot || _isDimensions)
                {
                    int numberOfNewRowsRequired = 0;

                    // Normally this counts the rows that are still blank. On the first auto-create
                    // build with a single row, it counts that row if it already holds a number.
                    if (!_isAutoCreateLotNo)
                    {
                        foreach (var row in SerialNumbersItemEntities)
                        {
                            if (string.IsNullOrEmpty(row.SerialNumber))
                            {
                                numberOfNewRowsRequired++;
                            }
                        }
                    }
                    else
                    {
                        if (_isFirstTimeLoad && SerialNumbersItemEntities.Count == 1)
                        {
                            foreach (var row in SerialNumbersItemEntities)
                            {
                                if (!string.IsNullOrEmpty(row.SerialNumber) && row.SerialNumber.Length != 0)
                                {
                                    numberOfNewRowsRequired++;
                                }
                            }
                            _isFirstTimeLoad = false;
                        }
                        else
                        {
                            if (_isFirstTimeLoad)
                            {
                                _isFirstTimeLoad = false;
                            }

                            foreach (var row in SerialNumbersItemEntities)
                            {
                                if (string.IsNullOrEmpty(row.SerialNumber))
                                {
                                    numberOfNewRowsRequired++;
                                }
                            }
                        }
                    }

                    // Example: a row count of 5 with one blank row adds 4 rows, and a count at or
                    // below the blank rows adds none.
                    int number2 = Convert.ToInt32(RowCountText) - numberOfNewRowsRequired;

                    if (number2 > 0)
                    {
                        for (int numNewLinesNeeded = 1; numNewLinesNeeded <= number2; numNewLinesNeeded++)
                        {
                            // Forced rows skip the blank-row check, so each call adds one row,
                            // auto-numbered when auto-creation applies.
                            ValidateGridAddNewIfNeeded(false, true);
                        }
                    }
                }

                // Need a loop for every single Lot / Serial Number that has been created
                for (int rowNumber = 0; rowNumber < SerialNumbersItemEntities.Count; rowNumber++)
                {
                    if (count == (Convert.ToInt32(Convert.ToDecimal(quantity))))
                    {
                        break;
                    }

                    // Only blank rows are numbered, but every row reaches AfterEditForSerialNumber
                    // below and is validated.
                    if (string.IsNullOrEmpty(SerialNumbersItemEntities[rowNumber].SerialNumber))
                    {
                        // In Alpha mode the suffix letter goes into
                        // SelectedSerialNumbersEntity.SerialNumber: base "LOT" starting at "C"
                        // gives LOTC, then LOTD, and so on.
                        if (isRepeatNumbering)
                        {
                            SelectedSerialNumbersEntity.SerialNumber = SerialNumberBuildText + Convert.ToString(Convert.ToChar(charPosition));
                            charPosition++;
                        }
                        else
                        {
                            // Each generated number is checked against the length limits before it
                            // is written; "LOT" with "0100" is 7 characters.
                            if ((alphaString + Convert.ToString(number).PadLeft(numberLength, '0')).Length < _minimumCharacters)
                            {
                                throw new InvalidUserOperationException(string.Format(SystemVariables.LessThanMinCharactersMessage, _nameConvention, SerialNumberBuildText, Convert.ToString(_minimumCharacters)));
                            }

                            if ((alphaString + Convert.ToString(number).PadLeft(numberLength, '0')).Length > _maximumCharacters || (isRepeatNumbering && (alphaString + Convert.ToString(number).PadLeft(numberLength, '0')).Length > _maximumCharacters))
                            {
                                throw new InvalidUserOperationException(string.Format(SystemVariables.GreaterThanMaxCharactersMessage, _nameConvention, SerialNumberBuildText, Convert.ToString(_maximumCharacters)));
                            }

                            // PadLeft keeps the original width: LOT0099 is followed by LOT0100.
                            // After LOT9999 the number grows to LOT10000, which may exceed the
                            // maximum.
                            SerialNumbersItemEntities[rowNumber].SerialNumber = alphaString + Convert.ToString(number).PadLeft(numberLength, '0');
                            number++;
                        }
                    }

                    // Each row is validated like a typed entry, including the database checks and
                    // the dimension picker.
                    AfterEditForSerialNumber(rowNumber);
                    // LoadDimensions can leave IsCancelAutoBuild set. The build stops at that row
                    // and clears the flag so the next build starts clean.
                    if (IsCancelAutoBuild)
                    {
                        IsCancelAutoBuild = false;
                        return;
                    }

                    // Alpha suffixes end after 'Z', code 90.
                    if (isRepeatNumbering && charPosition > 90)
                    {
                        break;
                    }

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        /// <summary>
        /// Auto Load / Generate Lots
        /// </summary>
        private void ImportFile()
        {
            try
            {
                // Null means no sheet was chosen, and the method returns quietly.
                DataTable bindingResults = CommonFunctions.GetDataTableFromExcel();
                if (bindingResults == null)
                    return;

                if (bindingResults != null)
                {
                    if (bindingResults.Columns.Count == 0)
                    {
                        throw new ImportArgumentException(SystemVariables.ExcelSheetBlankMessage);
                    }

                    // Columns are checked by position against _arrayFields, so the sheet's first
                    // nine columns must follow that order.
                    int intArrayIndex = 0;
                    foreach (DataColumn dc in bindingResults.Columns)
                    {
                        try
                        {
                            // A column still using its older heading, such as
                            // "strSerialLotNumber", is renamed to the current one, here "Serial
                            // Number", before the comparison.
                            bindingResults.Columns[_arrayFieldsOld[intArrayIndex]].ColumnName = _arrayFields[intArrayIndex];
                        }
                        catch (Exception)
                        {
                            // The sheet does not use the old column name
                        }

                        // A wrong heading names the expected column in the error; the serial
                        // column is reported as "Serial / Lot Number" and the expired flag as
                        // "Expiry Date Flag".
                        if (string.Compare(_arrayFields[intArrayIndex], dc.ToString()) != 0)
                        {
                            switch (_arrayFields[intArrayIndex])
                            {

                                case "Serial Number":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Serial / Lot Number"));
                                case "Isexpired":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Expiry Date Flag"));
                                default:
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[intArrayIndex]));
                            }
                        }
                        intArrayIndex += 1;

                        // Checking stops after the ninth expected heading, so extra columns are
                        // allowed.
                        if (intArrayIndex == 9)
                            break;

                        // The sheet is converted to entities and replaces the grid collection, so
                        // rows entered before the import are gone.
                        _serialNumbersExcelData = CommonFunctions.ConvertTo<SerialNumberEntity>(bindingResults, false, false);
                        SerialNumbersItemEntities = new ObservableCollection<SerialNumberEntity>(_serialNumbersExcelData);

                        foreach (SerialNumberEntity item in _serialNumbersExcelData)
                        {
                            // Rows whose InvSerialType differs from this part's serial/lot type
                            // are skipped.
                            if (_type == (Convert.ToInt32(item.InvSerialType)))
                            {
                                string sn = string.Empty;
                                // Serial rows default to a quantity of 1. Lots and dimension
                                // serials take the sheet quantity with the sign dropped, so -5
                                // becomes 5.
                                decimal qty = 1;
                                DateTime? expdate = DateTime.Now;
                                string dms = string.Empty;

                                sn = item.SerialNumber;
                                if (_type == (int)InventorySerialLotType.Lot)
                                {
                                    qty = item.Quantity;
                                    if (qty < decimal.Zero)
                                    {
                                        qty = qty * -1;
                                    }
                                }
                                else if (_type == (int)InventorySerialLotType.Serial && _isDimensions)
                                {
                                    qty = item.Quantity;
                                    if (qty < decimal.Zero)
                                    {
                                        qty = qty * -1;
                                    }
                                    dms = item.Dimension;
                                }

                                // The sheet's expiry is used only when expiry is tracked and the
                                // cell is not null; otherwise the current time is kept.
                                if (_isExpiryDate)
                                {
                                    if (item.ExpiryDate != null)
                                    {
                                        expdate = item.ExpiryDate;
                                    }
                                }

                                if (!string.IsNullOrEmpty(sn))
                                {
                                    // The number is written into the blank grid rows and each is
                                    // validated through AfterEditForSerialNumber, as if typed.
                                    // Dimension lines also get a fresh blank row.
                                    for (int i = 0; i < SerialNumbersItemEntities.Count; i++)
                                    {
                                        if (string.IsNullOrEmpty(SerialNumbersItemEntities[i].SerialNumber))
                                        {
                                            SerialNumbersItemEntities[i].SerialNumber = sn;
                                            SerialNumbersItemEntities[i].Quantity = qty;
                                            SerialNumbersItemEntities[i].ExpiryDate = expdate;
                                            if (!string.IsNullOrEmpty(dms))
                                            {
                                                SerialNumbersItemEntities[i].Dimension = dms;
                                            }
                                            AfterEditForSerialNumber(i);
                                            if (_isDimensions)
                                            {
                                                ValidateGridAddNewIfNeeded();
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        /// <summary>
        /// SerialNumbersList Check Event
        /// </summary>
        private void OnCheckClick()
        {
            // Unticking does nothing; only a ticked entry is assigned.
            if (SelectedSerialNumbersList.IsSelected)
            {
                SerialNumbersSelectionChanged();
            }
        }

        /// <summary>
        /// New Serial number Already existence check
        /// </summary>
        private async Task<bool> SerialNumberAlreadyExists(string serialNumber, int intRow)
        {
            try
            {
                // Returns true when the number must be refused, with the message already shown,
                // and false when it may be used.
                bool isSerialNumberExists = false;
                bool isNoSNForLocation = false;
                string docId = string.Empty;

                // The request carries the document, line, location, part and number, and flags for
                // the transaction types that have their own database rules.
                SetSerialNumbersAlreadyExistsEntity setSerialNumbersAlreadyExistsEntity = new SetSerialNumbersAlreadyExistsEntity();
                setSerialNumbersAlreadyExistsEntity.DocNumber = _docNumber;
                setSerialNumbersAlreadyExistsEntity.LineNumber = _lineNo;
                setSerialNumbersAlreadyExistsEntity.Location = _location;
                setSerialNumbersAlreadyExistsEntity.PartNumber = _partNumber;
                setSerialNumbersAlreadyExistsEntity.SerialNumber = serialNumber;
                setSerialNumbersAlreadyExistsEntity.IsInvTransferOut = _transactionType == TranTypeSerialNumbers.InventoryTransferOut;
                setSerialNumbersAlreadyExistsEntity.IsInventoryAdjIn = _transactionType == TranTypeSerialNumbers.InventoryAdjIn;
                setSerialNumbersAlreadyExistsEntity.IsInventoryStockIn = _transactionType == TranTypeSerialNumbers.InventoryStockIn;
                setSerialNumbersAlreadyExistsEntity.IsGRV = _transactionType == TranTypeSerialNumbers.GRV;
                // The bin of the edited row narrows the lookup.
                long binId = Convert.ToInt64(SerialNumbersItemEntities[intRow].BinId);

                GetSerialNumbersAlreadyExistsEntity getSerialNumbersAlreadyExistsEntity = await _serialNumbersPickerDb.GetSerialNumbersAlreadyExists(setSerialNumbersAlreadyExistsEntity, binId);

                // Which found records count as a clash depends on the transaction type; a found
                // record that does not clash lets the number pass.
                if (getSerialNumbersAlreadyExistsEntity != null)
                {
                    // On a posted document, any record found counts, except on GRV.
                    if (_isPosted && _transactionType != TranTypeSerialNumbers.GRV)
                    {
                        isSerialNumberExists = true;
                        docId = getSerialNumbersAlreadyExistsEntity.DocNumber;
                    }
                    else if ((_transactionType == TranTypeSerialNumbers.GRV) ||
                            (_transactionType == TranTypeSerialNumbers.InventoryAdjIn) ||
                            (_transactionType == TranTypeSerialNumbers.Return) ||
                            (_transactionType == TranTypeSerialNumbers.WorkInProgressIssue) ||
                            (_transactionType == TranTypeSerialNumbers.WorkInProgressReceipt))
                    {
                        // For receipts and returns, a record with Status 1 clashes.
                        if (getSerialNumbersAlreadyExistsEntity.Status == 1)
                        {
                            isSerialNumberExists = true;
                            docId = getSerialNumbersAlreadyExistsEntity.DocNumber;
                        }
                    }
                    else if (_transactionType == TranTypeSerialNumbers.Sales)
                    {
                        // Sales check Status 1 with the credit button and Status 2 without it.
                        if (isCreditBtnSelected)
                        {
                            if (getSerialNumbersAlreadyExistsEntity.Status == 1)
                            {
                                isSerialNumberExists = true;
                                docId = getSerialNumbersAlreadyExistsEntity.DocNumber;
                            }
                        }
                        else
                        {
                            if (getSerialNumbersAlreadyExistsEntity.Status == 2)
                            {
                                isSerialNumberExists = true;
                                docId = getSerialNumbersAlreadyExistsEntity.DocNumber;
                            }
                        }
                    }
                    else if ((_transactionType == TranTypeSerialNumbers.InventoryStockIn) ||
                              (_transactionType == TranTypeSerialNumbers.InventoryStockOut) ||
                              (_transactionType == TranTypeSerialNumbers.InventoryTransferIn) ||
                              (_transactionType == TranTypeSerialNumbers.InventoryStockIn) ||
                              (_transactionType == TranTypeSerialNumbers.InventoryTransferOut) ||
                              (_transactionType == TranTypeSerialNumbers.InventoryTransferComp))
                    {
                        // Stock and transfer types clash when the record is in the same location
                        // and its BinId text equals BinIds.
                        if (_location == getSerialNumbersAlreadyExistsEntity.LocName)
                        {
                            if (BinIds == getSerialNumbersAlreadyExistsEntity.BinId.ToString())
                            {
                                isSerialNumberExists = true;
                                docId = getSerialNumbersAlreadyExistsEntity.DocNumber;
                            }
                        }
                    }
                    else if ((_transactionType == TranTypeSerialNumbers.InventoryAdjOut) ||
                                (_transactionType == TranTypeSerialNumbers.InventoryStockOut) ||
                                (_transactionType == TranTypeSerialNumbers.InventoryTransferIn) ||
                                (_transactionType == TranTypeSerialNumbers.InventoryStockIn) ||
                                (_transactionType == TranTypeSerialNumbers.InventoryTransferOut) ||
                                (_transactionType == TranTypeSerialNumbers.InventoryTransferComp))
                    {
                        // Adjust-out transactions clash on Status 2.
                        if (getSerialNumbersAlreadyExistsEntity.Status == 2)
                        {
                            isSerialNumberExists = true;
                            docId = getSerialNumbersAlreadyExistsEntity.DocNumber;
                        }
                    }
                }
                else
                {
                    // A transfer-out number that is not found at all is refused, with a message
                    // naming the location.
                    if (_transactionType == TranTypeSerialNumbers.InventoryTransferOut)
                    {
                        isNoSNForLocation = true;
                    }
                }

                if (isNoSNForLocation)
                {
                    isPOSBarcodeScanSuccess = false;
                    throw new InvalidUserOperationException(string.Format(SystemVariables.MessageForSerialNumbersNotExistsInBin, _nameConvention, serialNumber, _location));
                }
                // A clash with the current document itself is allowed. A clash under another
                // document ends in an exception, which the catch turns into a dialog and a true
                // result.
                if (isSerialNumberExists)
                {
                    if (string.Compare(_docNumber, docId) != 0)
                    {
                        if (DAAccrualType == (int)GrvAccrualType.PostingRef || GRVAccrualType == (int)GrvAccrualType.PostingRef)
                        {
                            if (!string.IsNullOrEmpty(_accrualDocNumber) && _docNumber != _accrualDocNumber)
                            {
                                throw new InvalidUserOperationException(string.Format(SystemVariables.MessageForSerialNumbersNotExists, _nameConvention, serialNumber, docId));
                            }
                        }
                        else
                        {
                            throw new InvalidUserOperationException(string.Format(SystemVariables.MessageForSerialNumbersNotExists, _nameConvention, serialNumber, docId));
                        }

                        isPOSBarcodeScanSuccess = false;
                        throw new InvalidUserOperationException(string.Format(SystemVariables.MessageForSerialNumbersNotExists, _nameConvention, serialNumber, docId));
                    }
                }
                else
                {
                    // Nothing clashed, so the number is allowed.
                    return false;
                }
            }
            catch (Exception ex)
            {
                // Every refusal, and any database failure, arrives here; the dialog is shown and
                // the number is treated as existing.
                ErrorDialog.ShowDialog(ex, _isFromPOS);
                return true;
            }
            return false;
        }

        /// <summary>
        /// New Serial number allow check
        /// </summary>
        private async Task<bool> SerialNumberAllow(string serialNumber, int introw)
        {
            try
            {
                // Returns true when the number may be used and false after showing why it may not.
                bool isSerialNumberAllow = true;
                string message = string.Empty;

                SetSerialNumbersAlreadyExistsEntity serialNumbersAllowEntity = new SetSerialNumbersAlreadyExistsEntity();
                serialNumbersAllowEntity.DocNumber = _docNumber;
                serialNumbersAllowEntity.LineNumber = _lineNo;
                serialNumbersAllowEntity.PartNumber = _partNumber;
                serialNumbersAllowEntity.SerialNumber = serialNumber;
                serialNumbersAllowEntity.Type = (short)DBYesNoStatus.Yes;
                serialNumbersAllowEntity.IsPosted = _isPosted;
                long binId = Convert.ToInt64(SerialNumbersItemEntities[introw].BinId);

                GetSerialNumbersAlreadyExistsEntity getSerialNumbersAlreadyExistsEntity = await _serialNumbersPickerDb.SerialNumberAllow(serialNumbersAllowEntity, binId);
                if (getSerialNumbersAlreadyExistsEntity != null)
                {
                    // For GRV and Unknown, a found record may still refuse the number. On GRV, a
                    // record with StatusExt 2 is not checked at all.
                    if ((_transactionType == TranTypeSerialNumbers.GRV) || (_transactionType == TranTypeSerialNumbers.Unknown))
                    {
                        if (isSerialNumberAllow && (((_transactionType != TranTypeSerialNumbers.GRV) || (getSerialNumbersAlreadyExistsEntity.StatusExt != 2))))
                        {
                            // A record with Type 2 and Status 2 refuses the number with the
                            // time-of-sale message.
                            if (getSerialNumbersAlreadyExistsEntity.Type == 2 && getSerialNumbersAlreadyExistsEntity.Status == 2)
                            {
                                isSerialNumberAllow = false;
                                message = string.Format(SystemVariables.SerialNumberTimeOfSaleMessage, _nameConvention, serialNumber, getSerialNumbersAlreadyExistsEntity.DocNumber);
                            }
                            else if (getSerialNumbersAlreadyExistsEntity.Status == 1 && (!_isMethod || getSerialNumbersAlreadyExistsEntity.SerialNumberCount != 0) && (!isCreditBtnSelected && getSerialNumbersAlreadyExistsEntity.DocNumberExt != "DN"))
                            {
                                // A Status 1 record counts as a duplicate when it belongs to
                                // another document. Under PostingRef accrual, the accrual document
                                // is the one compared; the checks also need the credit button off
                                // and a DocNumberExt other than "DN".
                                if (GRVAccrualType == (int)GrvAccrualType.PostingRef)
                                {
                                    if (_accrualDocNumber != getSerialNumbersAlreadyExistsEntity.DocNumber)
                                    {
                                        isSerialNumberAllow = false;
                                        message = string.Format(SystemVariables.SerialNumberDuplicationMessage, _nameConvention, serialNumber, getSerialNumbersAlreadyExistsEntity.DocNumber);
                                    }
                                }
                                else
                                {
                                    if (string.Compare(_docNumber, getSerialNumbersAlreadyExistsEntity.DocNumber) != 0)
                                    {
                                        isSerialNumberAllow = false;
                                        message = string.Format(SystemVariables.SerialNumberDuplicationMessage, _nameConvention, serialNumber, getSerialNumbersAlreadyExistsEntity.DocNumber);
                                    }
                                }
                            }
                        }
                    }
                }
                else if ((_transactionType == TranTypeSerialNumbers.InventoryAdjOut) ||
                           (_transactionType == TranTypeSerialNumbers.InventoryStockOut) ||
                           (_transactionType == TranTypeSerialNumbers.InventoryTransferIn) ||
                           (_transactionType == TranTypeSerialNumbers.InventoryTransferComp))
                {
                    // A number not found in the database cannot be issued for these outbound
                    // types, or for sales and manual-reversal credits that must take stock
                    // numbers.
                    isSerialNumberAllow = false;
                    message = string.Format(SystemVariables.SerialNumberNotAvailable, _nameConvention, serialNumber);
                }
                else if ((_transactionType == TranTypeSerialNumbers.Sales) && _isMethod && !isCreditBtnSelected)
                {
                    isSerialNumberAllow = false;
                    message = string.Format(SystemVariables.SerialNumberNotAvailable, _nameConvention, serialNumber);
                }
                else if ((_transactionType == TranTypeSerialNumbers.Unknown) && isCreditBtnSelected)
                {
                    isSerialNumberAllow = false;
                    message = string.Format(SystemVariables.SerialNumberNotAvailable, _nameConvention, serialNumber);
                }
                else if ((_transactionType == TranTypeSerialNumbers.ManRevCredit) && _isMethod && !isCreditBtnSelected)
                {
                    isSerialNumberAllow = false;
                    message = string.Format(SystemVariables.SerialNumberNotAvailable, _nameConvention, serialNumber);
                }

                // A refusal is thrown so the catch shows one dialog and returns false.
                if (!isSerialNumberAllow)
                {
                    throw new InvalidUserOperationException(message);
                }

                return true;
            }
            catch (Exception ex)
            {
                // Errors from the database are shown and treated as a refusal.
                ErrorDialog.ShowDialog(ex, _isFromPOS);
                return false;
            }
        }

        /// <summary>
        /// New Lot number Allow Check
        /// </summary>
        private async Task<bool> LotNumberAllow(string lotNumber)
        {
            try
            {
                bool isLotNumberAllow = true;
                string message = string.Empty;

                SetLotNumberAllowEntity serialNumbersAllowEntity = new SetLotNumberAllowEntity();
                serialNumbersAllowEntity.PartNumber = _partNumber;
                serialNumbersAllowEntity.LotNumber = lotNumber;

                // An empty result means the lot does not exist for this part.
                string result = await _serialNumbersPickerDb.GetInventoryLotExtForLotNumberAllow(serialNumbersAllowEntity);

                // A missing lot is refused for outbound types and stock-only sales; inbound types
                // may create it.
                if (string.IsNullOrEmpty(result))
                {
                    if ((_transactionType == TranTypeSerialNumbers.InventoryAdjOut) ||
                          (_transactionType == TranTypeSerialNumbers.InventoryStockOut) ||
                          (_transactionType == TranTypeSerialNumbers.InventoryTransferIn) ||
                          (_transactionType == TranTypeSerialNumbers.InventoryTransferComp))
                    {
                        isLotNumberAllow = false;
                        message = string.Format(SystemVariables.SerialNumberNotAvailable, _nameConvention, lotNumber);
                    }
                    else if ((_transactionType == TranTypeSerialNumbers.Sales) && _isMethod && !isCreditBtnSelected)
                    {
                        isLotNumberAllow = false;
                        message = string.Format(SystemVariables.SerialNumberNotAvailable, _nameConvention, lotNumber);
                    }
                    else if ((_transactionType == TranTypeSerialNumbers.Unknown) && isCreditBtnSelected)
                    {
                        isLotNumberAllow = false;
                        message = string.Format(SystemVariables.SerialNumberNotAvailable, _nameConvention, lotNumber);
                    }
                    else if ((_transactionType == TranTypeSerialNumbers.ManRevCredit) && _isMethod && !isCreditBtnSelected)
                    {
                        isLotNumberAllow = false;
                        message = string.Format(SystemVariables.SerialNumberNotAvailable, _nameConvention, lotNumber);
                    }
                }

                if (!isLotNumberAllow)
                {
                    throw new InvalidUserOperationException(message);
                }

                // A second check applies when the purchase order already has lot numbers.
                SetLotNumberAllowEntity lotNumberAllowData = new SetLotNumberAllowEntity();
                lotNumberAllowData.PONumber = _poNumber;
                lotNumberAllowData.PartNumber = _partNumber;
                lotNumberAllowData.LotNumber = lotNumber;

                // If the PO has lots and this lot is not among those allowed for the part, it is
                // refused with the not-belong message.
                if (await _serialNumbersPickerDb.GetLotNumberCount(_poNumber) > 0)
                {
                    if (await _serialNumbersPickerDb.LotNumberAllow(lotNumberAllowData) == 0)
                    {
                        isLotNumberAllow = false;
                        throw new InvalidUserOperationException(string.Format(SystemVariables.LotNumberNotBelongToPartNo, _nameConvention, lotNumber, _partNumber));
                    }
                }

                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
                return false;
            }
        }

        /// <summary>
        /// Serial Numbers Saving
        /// </summary>
        public void SaveSerialNumbers(bool isOk)
        {
            // Stays false if validation returns early; it is set true only when the close event is
            // raised.
            isPOSBarcodeScanSuccess = false;
            // Cancelling skips every check and closes with false.
            if (isOk)
            {
                // Recomputes the OK state so the save decision uses the current rows.
                GoodToGo();
                if (IsEnabledOkButton)
                {
                    if (_type == (int)InventorySerialLotType.Lot)
                    {
                        if (_isLotOverUnder)
                        {
                            if (UnAssignedQtyText != 0)
                            {
                                // Example: an original quantity of 10 with 3 unassigned shows
                                // 10.00 required against 7.00 assigned. Answering No keeps the
                                // picker open.
                                decimal assigned = _originalQty - unassigned;
                                if (!_isFromPOS)
                                {
                                    if (MessageBox.Show(string.Format(SystemVariables.MessageForRequiredLot, _originalQty.ToString("#,##0.00"), assigned.ToString("#,##0.00")), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                                    {
                                        return;
                                    }
                                }
                                else
                                {
                                    if (CustomMessageBoxPOS.Show(string.Format(SystemVariables.MessageForRequiredLot, _originalQty.ToString("#,##0.00"), assigned.ToString("#,##0.00")), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                                    {
                                        return;
                                    }
                                }
                            }
                        }

                        // Rows with neither a number nor a quantity are dropped before closing;
                        // the loop runs backward so removals do not shift rows still to be
                        // checked.
                        for (int i = SerialNumbersItemEntities.Count - 1; i >= 0; i--)
                        {
                            if (string.IsNullOrEmpty(SerialNumbersItemEntities[i].SerialNumber) && SerialNumbersItemEntities[i].Quantity == 0)
                            {
                                SerialNumbersItemEntities.Remove(SerialNumbersItemEntities[i]);
                            }
                        }
                    }
                    else if (_isDimensions)
                    {
                        // Blank dimension rows are dropped the same way.
                        for (int i = 0; i < SerialNumbersItemEntities.Count; i++)
                        {
                            if (string.IsNullOrEmpty(SerialNumbersItemEntities[i].SerialNumber) && SerialNumbersItemEntities[i].Quantity == 0)
                            {
                                SerialNumbersItemEntities.Remove(SerialNumbersItemEntities[i]);
                            }
                        }
                    }

                    // With bins on, every transaction except these types checks that each row has
                    // a bin and that per-bin totals match.
                    if (SystemVariables.PL_BinAllow && !(_transactionType == TranTypeSerialNumbers.InventoryAdjIn) &&
                        (!(_transactionType == TranTypeSerialNumbers.InventoryAdjOut)) && (!(_transactionType == TranTypeSerialNumbers.DirectInvoice)) &&
                        (!(_transactionType == TranTypeSerialNumbers.InventoryTransferOut)) && (!(_transactionType == TranTypeSerialNumbers.InventoryStockIn)) &&
                        !(_transactionType == TranTypeSerialNumbers.SalesOrder))
                    {
                        for (int i = 0; i < SerialNumbersItemEntities.Count; i++)
                        {
                            // A row without a bin asks for confirmation, and No stops the save.
                            if (SerialNumbersItemEntities[i].Bin == null || SerialNumbersItemEntities[i].Bin.Length == 0)
                            {
                                if (!_isFromPOS)
                                {
                                    if (MessageBox.Show(String.Format(SystemVariables.BinLocationCannnotBeBlankMessage, i.ToString()), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                                        return;
                                }
                                else
                                {
                                    if (CustomMessageBoxPOS.Show(String.Format(SystemVariables.BinLocationCannnotBeBlankMessage, i.ToString()), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                                        return;
                                }
                            }
                        }
                        // Totals are compared per bin only when more than one bin was issued.
                        if (lstAvailableInvBinQty != null && lstAvailableInvBinQty.Count > 1)
                        {
                            bool isValid = false;
                            for (int i = lstAvailableInvBinQty.Count - 1; i >= 0; i--)
                            {
                                long binId = lstAvailableInvBinQty[i].BinId;
                                decimal quantity = 0;

                                for (int j = SerialNumbersItemEntities.Count - 1; j >= 0; j--)
                                {
                                    if (SerialNumbersItemEntities[j].BinId != null && Convert.ToInt64(SerialNumbersItemEntities[j].BinId) == binId)
                                    {
                                        quantity += SerialNumbersItemEntities[j].Quantity;
                                    }
                                }

                                // Example: bins 5 and 7 issue 3 and 2. A grid holding 2 in bin 5
                                // fails because 2 differs from 3.
                                if (quantity != Math.Abs(lstAvailableInvBinQty[i].IssueQty))
                                {
                                    isValid = true;
                                }
                            }

                            if (isValid)
                            {
                                if (_type == (int)InventorySerialLotType.Lot)
                                {
                                    if (!_isFromPOS)
                                    {
                                        MessageBox.Show("Lot Number Quantities Do Not Match Selected Bin Quantities", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    }
                                    else
                                    {
                                        CustomMessageBoxPOS.Show("Lot Number Quantities Do Not Match Selected Bin Quantities", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    }
                                    // On a lot mismatch, a blank row is offered for correction and
                                    // the picker stays open.
                                    ValidateGridAddNewIfNeeded();
                                    return;
                                }
                                else
                                {
                                    if (!_isFromPOS)
                                    {
                                        MessageBox.Show("Serial Number Quantities Do Not Match Selected Bin Quantities", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    }
                                    else
                                    {
                                        CustomMessageBoxPOS.Show("Serial Number Quantities Do Not Match Selected Bin Quantities", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                    }
                                    return;
                                }
                            }
                        }
                    }
                }
            }
            // Without a close handler nothing is raised, and the success flag remains false.
            if (EventCloseSerialNumbersPicker != null)
            {
                isPOSBarcodeScanSuccess = true;
                EventCloseSerialNumbersPicker(isOk);
            }
        }

        /// <summary>
        /// Checking for quantity cell
        /// </summary>
        private void QuantityCellButtonClick()
        {
            // The quantity button does nothing until the row has a number.
            if (!string.IsNullOrEmpty(SelectedSerialNumbersEntity.SerialNumber))
            {
                if ((_transactionType == TranTypeSerialNumbers.Sales) ||
                    (_transactionType == TranTypeSerialNumbers.InventoryAdjOut) ||
                    (_transactionType == TranTypeSerialNumbers.InventoryTransferOut) ||
                    (_transactionType == TranTypeSerialNumbers.InventoryStockOut) ||
                    (_transactionType == TranTypeSerialNumbers.InventoryStockIn) ||
                    (_transactionType == TranTypeSerialNumbers.SalesOrder) ||
                    (_transactionType == TranTypeSerialNumbers.InventoryTransferComp) ||
                    (isManReversal && _transactionType == TranTypeSerialNumbers.WorkInProgressReceipt) ||
                    (_transactionType == TranTypeSerialNumbers.InventoryTransferIn) ||
                    (_transactionType == TranTypeSerialNumbers.Unknown && !_isAccountsPayable))
                {
                    // For these transaction types the dimension picker opens only when serials are
                    // being created by force; other types open it every time.
                    if (IsCreateSerialForceFully)
                        LoadDimensions();
                }
                else
                {
                    LoadDimensions();
                }
            }
        }

        /// <summary>
        /// Checking for bin cell cell
        /// </summary>
        private void BinCellButtonClick()
        {
            // The bin picker is built for this part and location with the row's quantity and the
            // BinIds filter.
            InvLocBinPickerViewModel invLocBinViewModel = new InvLocBinPickerViewModel(InvLocationBinPickerModuleType.POSerialNumbers, _partNumber, _location, SelectedSerialNumbersEntity.Quantity, null, null, false, "", BinIds);

            if (EventOpenInvLocPicker != null)
            {
                EventOpenInvLocPicker(invLocBinViewModel);
            }

            if (SerialNumbersItemEntities != null && invLocBinViewModel != null)
            {
                // Lets the view set SelectedRowIndex before the chosen bin is written back.
                if (EventGetIndexOfCell != null)
                    EventGetIndexOfCell();

                // The picker's chosen bin code, available quantity and id are copied into the row
                // at SelectedRowIndex.
                SerialNumbersItemEntities[SelectedRowIndex].Bin = invLocBinViewModel.binName;
                SerialNumbersItemEntities[SelectedRowIndex].AvailQty = invLocBinViewModel.availQty;
                SerialNumbersItemEntities[SelectedRowIndex].BinId = invLocBinViewModel.binID;
            }
        }

        /// <summary>
        /// SalesDimensionsPicker Call
        /// </summary>
        private async void LoadDimensions()
        {
            try
            {
                // A new dimension picker is built for each open, seeded with the profile code and
                // the row's number.
                SalesDimensionPickerObject = new SalesDimensionsPickerViewModel(_isAccountsPayable, true);
                SalesDimensionPickerObject.DimProCode = _dimentionProCode;
                SalesDimensionPickerObject.TextSerialNumber = SelectedSerialNumbersEntity.SerialNumber;

                Guid serailNumberGuId = SelectedSerialNumbersEntity.DimensionGuId;

                if (string.IsNullOrEmpty(serailNumberGuId.ToString()))
                {
                    SelectedSerialNumbersEntity.DimensionGuId = Guid.NewGuid();
                }

                // Previously entered dimensions for this row are found through its DimensionGuId.
                SalesDimensionPickerObject.DimensionsObject = DimensionsList.FirstOrDefault(x => x.DocGUID.ToString() == SelectedSerialNumbersEntity.DimensionGuId.ToString());

                if (SalesDimensionPickerObject.DimensionsObject != null)
                {
                    int profileLineCount = await _serialNumbersPickerDb.GetDimensionsProfileLineCount(_dimentionProCode);
                    int count = SalesDimensionPickerObject.DimensionsObject.ProfileItems.FindAll(x => x.LineNo == 1 && x.Visible == true).Count();
                    if (profileLineCount != count)
                    {
                        if (!_isFromPOS)
                        {
                            // Yes discards the saved dimensions; No leaves the row unchanged.
                            if (MessageBox.Show(string.Format(SystemVariables.DimensionProfileChangedMessage, _nameConvention), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                            {
                                SalesDimensionPickerObject.DimensionsObject = null;
                            }
                            else
                            {
                                return;
                            }
                        }
                        else
                        {
                            if (CustomMessageBoxPOS.Show(string.Format(SystemVariables.DimensionProfileChangedMessage, _nameConvention), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                            {
                                SalesDimensionPickerObject.DimensionsObject = null;
                            }
                            else
                            {
                                return;
                            }
                        }
                    }
                }

                // The handler shows the picker. Its results are applied below only when
                // IsCancelAutoBuild is true afterwards.
                if (EventOpenSalesDimensionsPicker != null)
                {
                    EventOpenSalesDimensionsPicker();
                }

                // With the flag false the row keeps its earlier quantity and dimensions.
                // BuildButton reads the same flag to stop building.
                if (!IsCancelAutoBuild)
                    return;

                // Old profiles for this row are removed so DimensionsList holds at most one per
                // GUID.
                foreach (var item in DimensionsList.FindAll(x => x.DocGUID.ToString() == SelectedSerialNumbersEntity.DimensionGuId.ToString()))
                {
                    DimensionsList.Remove(item);
                }

                // The row's quantity becomes the picker's total, and its dimension text comes from
                // the picker.
                SelectedSerialNumbersEntity.Quantity = SalesDimensionPickerObject.TotalQuantity;
                SelectedSerialNumbersEntity.Dimension = SalesDimensionPickerObject.Dimensions;

                LineDimensionProfileEntity profileDetails = new LineDimensionProfileEntity();
                profileDetails.DocGUID = SelectedSerialNumbersEntity.DimensionGuId;

                // Every cell of the picker table is stored with its row, column and heading. An
                // empty cell counts as zero; other non-numeric text throws.
                for (int i = 0; i < SalesDimensionPickerObject.SalesDimensionsDataTableEntities.Rows.Count; i++)
                {
                    for (int j = 0; j < SalesDimensionPickerObject.SalesDimensionsDataTableEntities.Columns.Count; j++)
                    {
                        DimensionsEntity dimensionsEntity = new DimensionsEntity();
                        dimensionsEntity.LineNo = i;
                        dimensionsEntity.ColNo = j;
                        string cellText = SalesDimensionPickerObject.SalesDimensionsDataTableEntities.Rows[i][j].ToString();
                        dimensionsEntity.Value = string.IsNullOrWhiteSpace(cellText) ? 0 : Convert.ToDecimal(cellText);
                        dimensionsEntity.ColHeading = SalesDimensionPickerObject.SalesDimensionsDataTableEntities.Columns[j].Caption;
                        profileDetails.ProfileItems.Add(dimensionsEntity);
                    }
                }
                DimensionsList.Add(profileDetails);

                // Refreshes SelectedRowIndex so the quantity check below runs on the edited row.
                if (EventGetIndexOfCell != null)
                    EventGetIndexOfCell();

                // Rechecks stock and balances the grid with the new quantity.
                AfterEditForQuantity(false, false, SelectedRowIndex);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        /// <summary>
        /// Serial Number aftereffect
        /// </summary>
        public async void SerialNumberAfterEdit(bool isSerialNumberValueChanged, int row = 0, bool isBin = false)
        {
            try
            {
                #region SerialNumberChanged

                // A changed number is validated first. If validation or the user left the row
                // blank, its quantity and expiry are reset.
                if (isSerialNumberValueChanged && !isBin)
                {
                    AfterEditForSerialNumber(row);

                    if (string.IsNullOrEmpty(SelectedSerialNumbersEntity.SerialNumber))
                    {
                        if (_type == (int)InventorySerialLotType.Lot)
                        {
                            SelectedSerialNumbersEntity.Quantity = 0;
                        }
                        else
                        {
                            // A cleared lot row goes to zero, and a serial row to one unless it
                            // has dimensions.
                            SelectedSerialNumbersEntity.Quantity = _isDimensions ? 0 : 1;
                        }
                        SelectedSerialNumbersEntity.ExpiryDate = _isExpiryDate && _type == (int)InventorySerialLotType.Lot ? new InvLotNumber().GetDefaultExpiryDate(dtTransactionDate, intExpireDays) : DateTime.Now;

                        SelectedSerialNumbersEntity.Dimension = string.Empty;
                    }
                }
                #endregion
                #region IsNotSerialNumberChanged
                else if (!isSerialNumberValueChanged && !isBin)
                {
                    // Check for the date if and only if it is not empty
                    if (_isExpiryDate && SelectedSerialNumbersEntity.ExpiryDate.HasValue)
                    {
                        // An edited expiry that falls on or before the current day triggers the
                        // expiry rule. Under Warning, declining resets it to the current time;
                        // Block resets it and stops.
                        if (Convert.ToDateTime(SelectedSerialNumbersEntity.ExpiryDate.Value.ToString("yyyy-MM-dd 00:00:00")) <= Convert.ToDateTime(DateTime.Now.ToString("yyyy-MM-dd 00:00:00")))
                        {
                            if (_expiryDateAuth == (int)ExpiryDateAuthorization.Warning)
                            {
                                if (!_isFromPOS)
                                {
                                    if (MessageBox.Show(string.Format(SystemVariables.ExpiryDateAuthWarningText, _nameConvention), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                                    {
                                        SelectedSerialNumbersEntity.ExpiryDate = DateTime.Now;
                                    }
                                }
                                else
                                {
                                    if (CustomMessageBoxPOS.Show(string.Format(SystemVariables.ExpiryDateAuthWarningText, _nameConvention), SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                                    {
                                        SelectedSerialNumbersEntity.ExpiryDate = DateTime.Now;
                                    }
                                }
                            }
                            else if (_expiryDateAuth == (int)ExpiryDateAuthorization.Block)
                            {
                                if (!_isFromPOS)
                                {
                                    MessageBox.Show(string.Format(SystemVariables.ExpiryDateAuthBlockText, _nameConvention), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                }
                                else
                                {
                                    CustomMessageBoxPOS.Show(string.Format(SystemVariables.ExpiryDateAuthBlockText, _nameConvention), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                }
                                SelectedSerialNumbersEntity.ExpiryDate = DateTime.Now;
                                return;
                            }
                        }
                    }
                }
                #endregion
                #region isBin
                else if (!isSerialNumberValueChanged & isBin && SerialNumbersItemEntities != null && SerialNumbersItemEntities.Count > 0)
                {
                    // The typed bin text is looked up for this part and location within BinIds.
                    string memoValue = SerialNumbersItemEntities[row].Bin;
                    string tmpBin = string.Empty;
                    string tempLocation = SerialNumbersItemEntities[row].Location;

                    // A match replaces the text with the proper bin code and id.
                    InvExtBinEntity invExtBinEntity = await _serialNumbersPickerDb.GetBinLocationData(_partNumber, tempLocation, memoValue, BinIds);

                    if (invExtBinEntity != null)
                    {
                        tmpBin = invExtBinEntity.BinCode;
                        SerialNumbersItemEntities[row].Bin = tmpBin;
                        SerialNumbersItemEntities[row].BinId = invExtBinEntity.BinId;
                    }
                    else
                    {
                        // An unknown bin opens the bin picker. DoSearch and GoodToGo are skipped
                        // on this path, as they are after a Block.
                        BinCellButtonClick();
                        return;
                    }
                }
                #endregion
                // Refreshes the available list against the edited grid, then rebalances.
                DoSearch();
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        /// <summary>
        /// Serial Number Saving Continuation
        /// </summary>
        private async void AfterEditForSerialNumber(int rowNumber, bool isItemChecked = false, bool isListViewSelected = false)
        {
            bool isBlockCapture = false;
            bool isBCScanned = false;
            try
            {
                // Sales and transfer-out entries may be barcodes. A typed or built number is
                // parsed by the part's serial type; a number picked from the list is not.
                if ((_transactionType == TranTypeSerialNumbers.Sales) || (_transactionType == TranTypeSerialNumbers.InventoryTransferOut))
                {
                    if (!string.IsNullOrEmpty(SerialNumbersItemEntities[rowNumber].SerialNumber) && !isListViewSelected)
                    {

                        // Fetch Inventory Serial No. Format
                        InvSerialTypeEntity invSerialTypeEntity = await _serialNumbersPickerDb.GetInventoryLotType(_inventorySerialType);
                        // No serial type found means no barcode handling.
                        if (invSerialTypeEntity != null)
                        {
                            isBCScanned = true;
                            // The whole entry starts as the text still to be split.
                            _bCPipeDelimeter = SerialNumbersItemEntities[rowNumber].SerialNumber;

                            // Does The Serial Number / Lot Number have Pipe Delimeter
                            bool isBCPipeDelimeter = invSerialTypeEntity.IsBCFormat;
                            // In pipe format, the prefix runs up to the first '|'.
                            // "BC|ITEM1|LOT7|5" gives the prefix "BC" and the remainder
                            // "ITEM1|LOT7|5"; an entry without '|' is all prefix.
                            if (isBCPipeDelimeter)
                            {
                                if (_bCPipeDelimeter.IndexOf("|") >= 0)
                                {
                                    _bCPrefix = _bCPipeDelimeter.Substring(0, _bCPipeDelimeter.IndexOf("|"));
                                    _bCPipeDelimeter = _bCPipeDelimeter.Substring(_bCPipeDelimeter.IndexOf("|") + 1);
                                }
                                else
                                {
                                    _bCPrefix = _bCPipeDelimeter;
                                    _bCPipeDelimeter = string.Empty;
                                }
                            }
                            else
                            {
                                // In fixed format, the prefix is the first BCFlag.Length
                                // characters. An entry shorter than the flag throws into the
                                // catch.
                                _bCPrefix = SerialNumbersItemEntities[rowNumber].SerialNumber.Substring(0, invSerialTypeEntity.BCFlag.Length);
                            }

                            ArrayList barCodeInformation = new ArrayList();

                            // Check for next characters of BC Flag
                            if (string.Compare(_bCPrefix, invSerialTypeEntity.BCFlag) == 0)
                            {
                                // Enabled slots 1 to 5 read fields in turn. In pipe format each
                                // one consumes the next field, so slots of item, lot and quantity
                                // turn the remainder above into "ITEM1", "LOT7" and "5".
                                if (invSerialTypeEntity.IsBC1Enabled)
                                {
                                    barCodeInformation = CallSwitchCase(_bCPipeDelimeter, isBCPipeDelimeter, invSerialTypeEntity.BC1Type, invSerialTypeEntity.BC1StartPos, invSerialTypeEntity.BC1EndPos);
                                }
                                if (invSerialTypeEntity.IsBC2Enabled)
                                {
                                    barCodeInformation = CallSwitchCase(_bCPipeDelimeter, isBCPipeDelimeter, invSerialTypeEntity.BC2Type, invSerialTypeEntity.BC2StartPos, invSerialTypeEntity.BC2EndPos);
                                }
                                if (invSerialTypeEntity.IsBC3Enabled)
                                {
                                    barCodeInformation = CallSwitchCase(_bCPipeDelimeter, isBCPipeDelimeter, invSerialTypeEntity.BC3Type, invSerialTypeEntity.BC3StartPos, invSerialTypeEntity.BC3EndPos);
                                }
                                if (invSerialTypeEntity.IsBC4Enabled)
                                {
                                    barCodeInformation = CallSwitchCase(_bCPipeDelimeter, isBCPipeDelimeter, invSerialTypeEntity.BC4Type, invSerialTypeEntity.BC4StartPos, invSerialTypeEntity.BC4EndPos);
                                }
                                if (invSerialTypeEntity.IsBC5Enabled)
                                {
                                    barCodeInformation = CallSwitchCase(_bCPipeDelimeter, isBCPipeDelimeter, invSerialTypeEntity.BC5Type, invSerialTypeEntity.BC5StartPos, invSerialTypeEntity.BC5EndPos);
                                }
                                // While the fields are checked, errors go to the normal dialog;
                                // isBCScanned is set again after they pass.
                                isBCScanned = false;

                                // A scanned item number must equal the part number, ignoring case;
                                // otherwise the row is cleared and an error is shown.
                                if (_bCItemNumber.Length > 0 && string.Compare(_bCItemNumber.ToLower(), _partNumber.ToLower()) != 0)
                                {
                                    SerialNumbersItemEntities[rowNumber].SerialNumber = string.Empty;
                                    throw new InvalidUserOperationException(string.Format(SystemVariables.IncorrectBarcodMessage, _partNumber, _bCItemNumber));
                                }
                                // The row keeps the scanned lot or serial field, or becomes blank
                                // if the scan had none.
                                SerialNumbersItemEntities[rowNumber].SerialNumber = _bCLotNumber.Length > 0 ? _bCLotNumber : string.Empty;
                                if (_bCQuantity.Length > 0)
                                {
                                    // The scanned quantity must be whole digits: "5" is accepted
                                    // and "2.5" is rejected.
                                    if (!Regex.IsMatch(_bCQuantity, @"^\d+$"))
                                    {
                                        _bCQuantity = string.Empty;
                                        throw new InvalidUserOperationException(string.Format(SystemVariables.InvalidQuantityMessage, _bCQuantity));
                                    }
                                    SerialNumbersItemEntities[rowNumber].Quantity = Convert.ToDecimal(_bCQuantity);
                                }

                                if (_bCUnit.Length > 0)
                                {
                                    SerialNumbersItemEntities[rowNumber].Unit = _bCUnit;
                                }

                                // An expiry field is read as a four-digit year and two-digit month
                                // and day, joined with slashes, and must pass the exact parse
                                // before it is stored.
                                if (_bCExpiryDate.Length > 0)
                                {
                                    _bCExpiryDate = _bCExpiryDate.Substring(0, 4) + "/" + _bCExpiryDate.Substring(4, 2) + "/" + _bCExpiryDate.Substring(6, 2);
                                    DateTime intendedDate;
                                    if (!DateTime.TryParseExact(_bCExpiryDate, "yyyy-MM-dd", new CultureInfo("en-US"), DateTimeStyles.None, out intendedDate))
                                    {
                                        _bCExpiryDate = string.Empty;
                                        throw new InvalidUserOperationException(string.Format(SystemVariables.InvalidExpiryDateMessage, _bCExpiryDate));

                                    }
                                    SerialNumbersItemEntities[rowNumber].ExpiryDate = Convert.ToDateTime(_bCExpiryDate);
                                }
                                // Marks the entry as scanned, so it skips the list match below and
                                // a later failure clears the row silently.
                                isBCScanned = true;
                            }
                            else
                            {
                                isBCScanned = false;
                            }
                        }
                    }
                }

                #region CheckForSerialNumber

                // A blank number resets the row, quantity 0 for lots and 1 otherwise, and ends the
                // validation.
                if (string.IsNullOrEmpty(SerialNumbersItemEntities[rowNumber].SerialNumber))
                {
                    SerialNumbersItemEntities[rowNumber].Quantity = _type == (int)InventorySerialLotType.Lot ? 0 : 1;
                    SerialNumbersItemEntities[rowNumber].ExpiryDate = _isExpiryDate && _type == (int)InventorySerialLotType.Lot ? new InvLotNumber().GetDefaultExpiryDate(dtTransactionDate, intExpireDays) : DateTime.Now;

                    return; // force quit
                }
                #endregion

                // A typed number that is in the available list is assigned through the list
                // instead, so its quantity, bin and expiry come from stock.
                if (!isItemChecked && !isBCScanned)
                {
                    bool match = false;
                    foreach (SerialNumbersListEntity row in SerialNumbersList)
                    {
                        if (string.Compare(row.SerialLotNumber, SerialNumbersItemEntities[rowNumber].SerialNumber) == 0)// If serial number entered matches serial number in the list
                        {
                            match = true;
                            // The cell is cleared, and the selection then fills the first blank
                            // row, which may be this one.
                            SelectedSerialNumbersList = SerialNumbersList.Where(x => x.SerialLotNumber == SerialNumbersItemEntities[rowNumber].SerialNumber).FirstOrDefault();
                            SelectedSerialNumbersList.IsSelected = true;
                            SerialNumbersItemEntities[rowNumber].SerialNumber = string.Empty;

                            row.IsSelected = true;
                            OnCheckClick();
                            return;
                        }
                    }

                    // A manual reversal accepts only numbers from the list; anything else is
                    // cleared with an error.
                    if (isManReversal && !match)
                    {
                        string tempSrl = SerialNumbersItemEntities[rowNumber].SerialNumber;
                        SerialNumbersItemEntities[rowNumber].SerialNumber = string.Empty;
                        throw new InvalidUserOperationException(string.Format(SystemVariables.SerialNumberRevNotExist, _nameConvention, tempSrl));
                    }
                }
                isBCScanned = false;
                string textCompare = SerialNumbersItemEntities[rowNumber].SerialNumber;

                #region CheckForMaskSerial
                // For formats other than all characters, a mask of one format character per typed
                // character is built, and a length mismatch clears the row with the format's
                // message.
                if (_format != ((int)SerialLotFormats.AllCharacters))
                {
                    // Start Of Mask Code
                    MaskSerialNumber = string.Empty;
                    MaskTextSerialNumber = string.Empty;
                    string tempSrl1 = string.Empty;
                    string tempSrl2 = string.Empty;
                    // Auto-created lot formats use '0' for numbers only and 'A' for the two date
                    // layouts.
                    if (_isAutoCreateLotNo)
                    {
                        switch (_format)
                        {
                            case 0:
                                tempSrl1 = MaskTextSerialNumber.PadLeft(textCompare.Length, '0');
                                break;
                            case 1:
                                tempSrl1 = MaskTextSerialNumber.PadLeft(textCompare.Length, 'A');
                                break;
                            case 2:
                                tempSrl1 = MaskTextSerialNumber.PadLeft(textCompare.Length, 'A');
                                break;
                        }
                    }
                    else
                    {
                        switch (_format)
                        {
                            case (int)SerialLotFormats.Alpha:
                                tempSrl1 = MaskTextSerialNumber.PadLeft(textCompare.Length, 'L');
                                break;
                            case (int)SerialLotFormats.AlphaNumeric:
                                tempSrl1 = MaskTextSerialNumber.PadLeft(textCompare.Length, 'A');
                                break;
                            case (int)SerialLotFormats.Numeric:
                                tempSrl1 = MaskTextSerialNumber.PadLeft(textCompare.Length, '0');
                                break;
                        }
                    }

                    while (tempSrl2.IndexOf("-") > -1)
                    {
                        int idx = tempSrl2.IndexOf("-");
                        tempSrl2 = tempSrl2.Substring(1, idx).Replace('-', '.') + tempSrl2.Substring(idx + 1, tempSrl2.Length);
                        tempSrl1 = tempSrl1.Substring(1, idx - 1) + '-' + tempSrl1.Substring(idx + 1, tempSrl1.Length);
                    }
                    MaskSerialNumber = tempSrl1;
                    MaskTextSerialNumber = textCompare;

                    if (MaskSerialNumber.Length != MaskTextSerialNumber.Length)
                    {
                        SerialNumbersItemEntities[rowNumber].SerialNumber = string.Empty;

                        if (!_isAutoCreateLotNo)
                        {
                            switch (_format)
                            {
                                case (int)SerialLotFormats.Alpha:
                                    throw new InvalidUserOperationException(String.Format(SystemVariables.ErrorMessageForAlpha, _nameConvention, SerialNumberBuildText));
                                case (int)SerialLotFormats.AlphaNumeric:
                                    throw new InvalidUserOperationException(string.Format(SystemVariables.ErrorMessageForAlphaNumeric, _nameConvention, SerialNumberBuildText));
                                case (int)SerialLotFormats.Numeric:
                                    throw new InvalidUserOperationException(string.Format(SystemVariables.ErrorMessageForNumeric, _nameConvention, SerialNumberBuildText));
                            }
                        }
                        else
                        {
                            switch (_format)
                            {
                                case 0:
                                    throw new InvalidUserOperationException(string.Format(SystemVariables.ErrorMessageForNumeric, _nameConvention, SerialNumberBuildText));
                                case 1:
                                    throw new InvalidUserOperationException(string.Format(SystemVariables.ErrorMessageForDateNumber, _nameConvention, SerialNumberBuildText));
                                case 2:
                                    throw new InvalidUserOperationException(string.Format(SystemVariables.ErrorMessageForNumberDate, _nameConvention, SerialNumberBuildText));
                            }

                        }
                    }
                }
                #endregion
                // Typed lengths are enforced only without auto-creation. With limits of 4 and 8,
                // "AB1" and "ABCDEFGHI" are both cleared.
                if (!_isAutoCreateLotNo)
                {
                    if (SerialNumbersItemEntities[rowNumber].SerialNumber.Length < _minimumCharacters)
                    {
                        SerialNumbersItemEntities[rowNumber].SerialNumber = string.Empty;
                        throw new InvalidUserOperationException(string.Format(SystemVariables.LessThanMinCharactersMessage, _nameConvention, textCompare, _minimumCharacters));
                    }

                    if (SerialNumbersItemEntities[rowNumber].SerialNumber.Length > _maximumCharacters)
                    {
                        SerialNumbersItemEntities[rowNumber].SerialNumber = string.Empty;
                        throw new InvalidUserOperationException(string.Format(SystemVariables.GreaterThanMaxCharactersMessage, _nameConvention, textCompare, _maximumCharacters));
                    }
                }

                // Lot Number Verification
                if (_isAutoLoad == true)
                {
                    // In auto-load mode the entry must equal some row's AutLoadSN. A match copies
                    // every row's AutLoadSN into its number; a miss closes the picker.
                    bool match = false;
                    {
                        foreach (SerialNumberEntity item in SerialNumbersItemEntities)
                        {
                            if (string.Compare(item.AutLoadSN, textCompare) == 0)
                            {
                                match = true;
                                break;
                            }
                        }
                    }

                    if (match)
                    {
                        foreach (SerialNumberEntity item in SerialNumbersItemEntities)
                        {
                            item.SerialNumber = item.AutLoadSN;
                        }
                    }
                    else
                    {
                        // Makes the catch close the picker with false after the message.
                        isBlockCapture = true;
                        throw new InvalidUserOperationException(String.Format(SystemVariables.LotNotBelongPartAndScreenClosed, _nameConvention, textCompare, _partNumber));
                    }
                    // Auto-load applies once, to the first entry after it was set.
                    _isAutoLoad = false;
                }
                #region VerifyForSerial

                else if (_type == (int)InventorySerialLotType.Serial)
                {
                    // A serial number may appear in only one row; a repeat anywhere else in the
                    // grid clears this row.
                    for (int seriali = 0; seriali < SerialNumbersItemEntities.Count; seriali++)
                    {
                        if (SerialNumbersItemEntities[seriali].SerialNumber.Length > 0 && string.Compare(Convert.ToString(rowNumber), Convert.ToString(seriali)) != 0 && string.Compare(Convert.ToString(SerialNumbersItemEntities[seriali].SerialNumber), textCompare) == 0)
                        {
                            SerialNumbersItemEntities[rowNumber].SerialNumber = string.Empty;
                            isPOSBarcodeScanSuccess = false;
                            throw new InvalidUserOperationException(string.Format(SystemVariables.DuplicatesNotallowedMessage, _nameConvention, textCompare));
                        }
                    }
                }

                if (_type == (int)InventorySerialLotType.Serial)
                {
                    // A serial already recorded for this part in _serialNumberList is refused as
                    // well.
                    foreach (KeyValuePair<string, string> partnumberandserialnumber in _serialNumberList)
                    {
                        if (string.Compare(partnumberandserialnumber.Key, textCompare) == 0 && string.Compare(partnumberandserialnumber.Value, _partNumber) == 0)
                        {
                            SerialNumbersItemEntities[rowNumber].SerialNumber = string.Empty;
                            isPOSBarcodeScanSuccess = false;
                            throw new InvalidUserOperationException(string.Format(SystemVariables.DuplicatesNotallowedForNumberAndPartNo, _nameConvention, textCompare, _partNumber));
                        }
                    }
                }
                #endregion

                // Lots are checked with LotNumberAllow, then a blank row is ensured for the next
                // lot.
                if (_type == (int)InventorySerialLotType.Lot)
                {
                    if (!await LotNumberAllow(textCompare))
                    {
                        SerialNumbersItemEntities[rowNumber].SerialNumber = string.Empty;
                    }
                    ValidateGridAddNewIfNeeded(true);
                }
                else if (await SerialNumberAlreadyExists(textCompare, rowNumber))
                {
                    // Serials must pass the existence check first and then the allow check; either
                    // failure blanks the row after its dialog.
                    SerialNumbersItemEntities[rowNumber].SerialNumber = string.Empty;
                }
                else if (!await SerialNumberAllow(textCompare, rowNumber))
                {
                    SerialNumbersItemEntities[rowNumber].SerialNumber = string.Empty;
                }


                // Dimension serials without dimensions yet, or any dimension sale under accounts
                // payable, open the dimension picker before rebalancing.
                if ((_isDimensions && SerialNumbersItemEntities[rowNumber].SerialNumber != string.Empty &&
                    SerialNumbersItemEntities[rowNumber].Dimension == null && _transactionType != TranTypeSerialNumbers.Sales) ||
                    (_isDimensions && _transactionType == TranTypeSerialNumbers.Sales && _isAccountsPayable))
                {
                    LoadDimensions();
                    ValidateGridAddNewIfNeeded(true);
                }

                GoodToGo();
            }
            catch (Exception ex)
            {
                // Errors after a barcode scan clear the row without a dialog; other errors are
                // shown.
                if (isBCScanned)
                {
                    SerialNumbersItemEntities[rowNumber].SerialNumber = string.Empty;
                }
                else
                {
                    ErrorDialog.ShowDialog(ex, _isFromPOS);
                }

                // A failed auto-load match closes the picker as cancelled.
                if (isBlockCapture)
                {
                    SaveSerialNumbers(false);
                }
            }
        }

        /// <summary>
        /// Quantity After Effects
        /// </summary>
        public async void AfterEditForQuantity(bool isItemChecked = false, bool isListViewSelected = false, int row = 0)
        {
            bool isBCScanned = false;
            bool isBlockCapture = false;
            try
            {
                // A negative quantity is flipped with a notice, so -3 becomes 3.
                if (SerialNumbersItemEntities.ElementAt(row).Quantity < 0)
                {
                    SerialNumbersItemEntities.ElementAt(row).Quantity = SerialNumbersItemEntities.ElementAt(row).Quantity * -1;
                    if (!_isFromPOS)
                    {
                        MessageBox.Show(SystemVariables.MessageForNagativeQuantity, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                    else
                    {
                        CustomMessageBoxPOS.Show(SystemVariables.MessageForNagativeQuantity, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                }

                #region Compare With Quantity
                // A lot quantity raised above its old value on a searchable, non-credit,
                // non-stock-in line is checked against stock for its number and bin.
                if (_type == (int)InventorySerialLotType.Lot &&
                    IsEnabledSerialNumberList && !isCreditBtnSelected && _transactionType != TranTypeSerialNumbers.InventoryStockIn &&
                    SerialNumbersItemEntities.ElementAt(row).Quantity > SerialNumbersItemEntities.ElementAt(row).OldQuantity)
                {
                    // The bin id is converted through double to a 64-bit integer for the stock
                    // lookup.
                    decimal quantity = await _serialNumbersPickerDb.GetQuantityFromInvLotExt(_partNumber, _location, SerialNumbersItemEntities.ElementAt(row).SerialNumber, (Int64)Convert.ToDouble(SerialNumbersItemEntities.ElementAt(row).BinId));

                    if (quantity < SerialNumbersItemEntities.ElementAt(row).Quantity)
                    {
                        // In a DA conversion the old quantity counts toward stock. Stock 5 with an
                        // old quantity of 2 allows up to 7: an entry of 8 is cut to 5, and 6 is
                        // kept.
                        if (IsConvertingDA)
                        {
                            if (quantity + SerialNumbersItemEntities.ElementAt(row).OldQuantity < SerialNumbersItemEntities.ElementAt(row).Quantity)
                            {
                                isPOSBarcodeScanSuccess = false;
                                string message = string.Format(SystemVariables.MessageForAvailableQuantity, SerialNumbersItemEntities.ElementAt(row).Quantity.ToString("#,##0.00"), quantity.ToString("#,##0.00"), SerialNumbersItemEntities.ElementAt(row).SerialNumber);
                                if (!_isFromPOS)
                                {
                                    MessageBox.Show(message, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                                }
                                else
                                {
                                    CustomMessageBoxPOS.Show(message, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                                }
                                SerialNumbersItemEntities.ElementAt(row).Quantity = quantity;
                            }
                        }
                        else
                        {
                            isPOSBarcodeScanSuccess = false;
                            string message = string.Format(SystemVariables.MessageForAvailableQuantity, SerialNumbersItemEntities.ElementAt(row).Quantity.ToString("#,##0.00"), quantity.ToString("#,##0.00"), SerialNumbersItemEntities.ElementAt(row).SerialNumber);
                            if (!_isFromPOS)
                            {
                                MessageBox.Show(message, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                            }
                            else
                            {
                                CustomMessageBoxPOS.Show(message, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                            }
                            SerialNumbersItemEntities.ElementAt(row).Quantity = quantity;
                        }
                    }
                }
                #endregion

                // The list is refreshed so it reflects the new quantity, then the grid is
                // rebalanced.
                DoSearch();
                GoodToGo();

                // Lot grids keep a blank row ready for the next entry.
                if (_type == (int)InventorySerialLotType.Lot)
                    ValidateGridAddNewIfNeeded(true);
            }
            catch (Exception ex)
            {
                if (isBCScanned)
                {
                    SerialNumbersItemEntities.ElementAt(row).Quantity = 0;
                }
                else
                {
                    ErrorDialog.ShowDialog(ex, _isFromPOS);
                }

                if (isBlockCapture)
                {
                    SaveSerialNumbers(false);
                }
            }
        }

        #region BarCodeScan

        /// <summary>
        /// Reads one barcode field of the given type into its _bC field. In pipe mode the field is
        /// the text before the next '|', and _bCPipeDelimeter is advanced past it.
        /// </summary>
        private ArrayList CallSwitchCase(string bCPipeDelimeter, bool isBCPipeDelimeter, string serialType, int startPosition, int endPosition)
        {
            ArrayList structureRows = new ArrayList();

            // Pipe mode consumes fields in order. The last field has no '|', so it takes the rest
            // and empties the remainder.
            if (isBCPipeDelimeter)
            {
                if (bCPipeDelimeter.IndexOf("|") >= 0)
                {
                    switch (serialType)
                    {
                        case "Expiry Date":
                            _bCExpiryDate = bCPipeDelimeter.Substring(0, bCPipeDelimeter.IndexOf("|"));
                            break;
                        case "Item Number":
                            _bCItemNumber = bCPipeDelimeter.Substring(0, bCPipeDelimeter.IndexOf("|"));
                            break;
                        case "Serial Number":
                        case "Lot Number":
                            _bCLotNumber = bCPipeDelimeter.Substring(0, bCPipeDelimeter.IndexOf("|"));
                            break;
                        case "Quantity":
                            _bCQuantity = bCPipeDelimeter.Substring(0, bCPipeDelimeter.IndexOf("|"));
                            break;
                        case "Unit":
                            _bCUnit = bCPipeDelimeter.Substring(0, bCPipeDelimeter.IndexOf("|"));
                            break;
                    }
                    _bCPipeDelimeter = bCPipeDelimeter.Substring(bCPipeDelimeter.IndexOf("|") + 1);
                }
                else
                {
                    switch (serialType)
                    {
                        case "Expiry Date":
                            _bCExpiryDate = bCPipeDelimeter;
                            break;
                        case "Item Number":
                            _bCItemNumber = bCPipeDelimeter;
                            break;
                        case "Serial Number":
                        case "Lot Number":
                            _bCLotNumber = bCPipeDelimeter;
                            break;
                        case "Quantity":
                            _bCQuantity = bCPipeDelimeter;
                            break;
                        case "Unit":
                            _bCUnit = bCPipeDelimeter;
                            break;
                    }
                    _bCPipeDelimeter = string.Empty;
                }
            }
            else
            {
                // Fixed mode cuts an inclusive range from the selected row's text, so start 2 and
                // end 5 take the four characters at positions 2 to 5, trimmed. A range past the
                // end throws.
                switch (serialType)
                {
                    case "Expiry Date":
                        _bCExpiryDate = SelectedSerialNumbersEntity.SerialNumber.Substring(startPosition, endPosition - startPosition + 1).Trim();
                        break;
                    case "Item Number":
                        _bCItemNumber = SelectedSerialNumbersEntity.SerialNumber.Substring(startPosition, endPosition - startPosition + 1).Trim();
                        break;
                    case "Serial Number":
                    case "Lot Number":
                        _bCLotNumber = SelectedSerialNumbersEntity.SerialNumber.Substring(startPosition, endPosition - startPosition + 1).Trim();
                        break;
                    case "Quantity":
                        _bCQuantity = SelectedSerialNumbersEntity.SerialNumber.Substring(startPosition, endPosition - startPosition + 1).Trim();
                        break;
                    case "Unit":
                        _bCUnit = SelectedSerialNumbersEntity.SerialNumber.Substring(startPosition, endPosition - startPosition + 1).Trim();
                        break;
                }
            }
            return structureRows;
        }

        #endregion BarCodeScan

        #region AddNewRow

        private void InsertRowAboveToolStripMenuItemClick()
        {
            try
            {
                // Appends a blank row carrying the line's location, unit, type and line number,
                // with the default expiry for tracked lots.
                SerialNumbersItemEntities.Add(new SerialNumberEntity
                {
                    Location = _location,
                    SerialNumber = string.Empty,
                    Quantity = 0,
                    Unit = _unit,
                    ExpiryDate = _isExpiryDate && _type == (int)InventorySerialLotType.Lot ? new InvLotNumber().GetDefaultExpiryDate(dtTransactionDate, intExpireDays) : DateTime.Now,
                    OldSerialNumber = string.Empty,
                    OldQuantity = 0,
                    OldExpiryDate = DateTime.Now,
                    SerialLotType = _type,
                    LineNumber = _lineNo
                });
                GoodToGo();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        #endregion AddNewRow

        #region DeleteRow

        private void DeleteRowToolStripMenuItemClick()
        {
            try
            {
                // With no selected row, nothing happens.
                if (SelectedSerialNumbersEntity != null)
                {
                    BeforeDeleteRow();

                    // A plain serial row can be deleted only while the grid is over-assigned; for
                    // example, a line of 3 with four rows of 1 has -1 unassigned.
                    if (_type == (int)InventorySerialLotType.Serial && !_isDimensions)
                    {
                        if (UnAssignedQtyText >= 0)
                        {
                            return;
                        }
                    }

                    if (SelectedSerialNumbersEntity == null && GRVAccrualType != (int)GrvAccrualType.PostingRef)
                    {
                        return;
                    }

                    if (SelectedSerialNumbersEntity == null && DAAccrualType != (int)GrvAccrualType.PostingRef)
                    {
                        return;
                    }

                    // After removal the balance is recomputed. An emptied lot grid gets a blank
                    // row again.
                    SerialNumbersItemEntities.Remove(SelectedSerialNumbersEntity);
                    GoodToGo();

                    if (SerialNumbersItemEntities == null || SerialNumbersItemEntities.Count <= 0)
                    {
                        if (_type == (int)InventorySerialLotType.Lot)
                        {
                            ValidateGridAddNewIfNeeded(true);
                        }
                    }
                    // Returns the deleted number to the available list.
                    DoSearch();
                    AfterDeleteRow();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        /// <summary>
        /// Before delete row
        /// </summary>
        private void BeforeDeleteRow()
        {
            if (SelectedSerialNumbersEntity != null && !(string.IsNullOrEmpty(SelectedSerialNumbersEntity.LastDoc)) && GRVAccrualType != (int)GrvAccrualType.PostingRef)
            {
                return;
            }

            if (SelectedSerialNumbersEntity != null && !(string.IsNullOrEmpty(SelectedSerialNumbersEntity.LastDoc)) && DAAccrualType == (int)GrvAccrualType.PostingRef)
            {
                return;
            }
        }

        /// <summary>
        /// After delete row
        /// </summary>
        private void AfterDeleteRow()
        {
            GoodToGo();
        }

        #endregion DeleteRow

        #region GridEdit

        /// <summary>
        /// Change Data of Grid
        /// </summary>
        /// <param name="intRow">Int</param>
        public async void ChangeGridData(int intRow)
        {
            // The edit form starts from the selected row's values. The form handler sets
            // EditAction and the Edit values and returns whether to apply them.
            EditAction = string.Empty;
            EditQty = SelectedSerialNumbersEntity.Quantity;
            EditSerialNumber = SelectedSerialNumbersEntity.SerialNumber;
            EditExpirationDate = SelectedSerialNumbersEntity.ExpiryDate;
            bool isContinue = false;
            if (EventOpenGridEditForm != null)
            {
                isContinue = EventOpenGridEditForm();
            }
            if (isContinue)
            {
                #region Switch Condition
                // Deleting a serial clears its number instead, so the row stays and is reset like
                // any cleared number.
                if (EditAction == "delete" && _type == (int)InventorySerialLotType.Serial)
                {
                    EditAction = "edit";
                    EditSerialNumber = string.Empty;
                }

                if (EditAction == "edit")
                {
                    // dirty comparison should be done before getting into various scenarios
                    bool isQuantityChanged = EditQty != SelectedSerialNumbersEntity.Quantity;
                    bool isSerialNumberChanged = EditSerialNumber != SelectedSerialNumbersEntity.SerialNumber;
                    bool isDateChanged = EditExpirationDate != SelectedSerialNumbersEntity.ExpiryDate;
                    BeforeEdit();

                    // The change flags are taken before any change, because SerialNumberAfterEdit
                    // can reset quantity and expiry when the number is cleared.
                    if (isSerialNumberChanged)
                    {
                        SelectedSerialNumbersEntity.SerialNumber = Convert.ToString(EditSerialNumber);
                        SerialNumbersItemEntities[intRow].SerialNumber = Convert.ToString(EditSerialNumber);
                        SerialNumberAfterEdit(true, intRow);
                    }

                    // Quantity and date changes are applied only while the row still has a number
                    // after the number step.
                    if (isQuantityChanged && !string.IsNullOrEmpty(SerialNumbersItemEntities[intRow].SerialNumber))
                    {
                        SelectedSerialNumbersEntity.Quantity = EditQty;
                        AfterEditForQuantity(false, false, intRow);
                    }

                    if (isDateChanged && !string.IsNullOrEmpty(SerialNumbersItemEntities[intRow].SerialNumber))
                    {
                        SelectedSerialNumbersEntity.ExpiryDate = EditExpirationDate;
                        SerialNumberAfterEdit(false);
                    }
                }
                else if (EditAction == "delete")
                {
                    // Deletes through the same path as the context menu.
                    DeleteRowToolStripMenuItemClick();
                }
                #endregion
            }
        }

        /// <summary>
        /// Before Edit
        /// </summary>
        public void BeforeEdit()
        {
            string.IsNullOrEmpty(SelectedSerialNumbersEntity.LastDoc);
        }

        #endregion GridEdit

        /// <summary>
        /// Asks the view to focus a grid cell; nothing happens without a handler.
        /// </summary>
        public void FocusedGridCell(int row, string fieldName)
        {
            if (EventFocussedGridCell != null)
            {
                EventFocussedGridCell(row, fieldName);
            }
        }

        public delegate void DlgtFocusedGridCell(int row, string fieldName);
        public event DlgtFocusedGridCell EventFocussedGridCell;

        public delegate bool DlgtOpenGridEditForm();
        public event DlgtOpenGridEditForm EventOpenGridEditForm;

        /// <summary>
        /// Create the list of already created lot numbers
        /// </summary>
        /// <returns>List Of String</returns>
        private List<string> GetCreatedLotNumbers()
        {
            // Collects every grid number that is not empty, for the lot number generator.
            List<string> lotNumberList = new List<string>();
            foreach (var record in SerialNumbersItemEntities)
            {
                if (record.SerialNumber != string.Empty)
                {
                    lotNumberList.Add(record.SerialNumber);
                }
            }

            return lotNumberList;
        }
        #endregion Methods

        /// <summary>
        /// Row the view reports as current, updated by the EventGetIndexOfCell handler before bin
        /// and dimension results are written.
        /// </summary>
        public int SelectedRowIndex;
        private string _editAction;
        private decimal _editQty;
        private string _editSerialNumber;
        private DateTime? _editExpirationDate;
        private bool _isPickTicket;
        private bool _isSalesOrder;
        private bool _isSalesInvoice;
        /// <summary>
        /// Lets GoodToGo enable OK with an empty grid.
        /// </summary>
        private bool _isZeroQtyAllowForSerialLot;
        public bool isBarcodeScanFromPOSDashboard;
        private bool _isFromPOS;
        /// <summary>
        /// Starting counter passed to the lot number generator; set from the constructor.
        /// </summary>
        private int _nextLotNumber;

        /// <summary>
        /// Set by the edit form to "edit" or "delete"; any other value leaves the row unchanged.
        /// </summary>
        public string EditAction
        {
            set { _editAction = value; }
            get { return _editAction; }
        }
        public decimal EditQty
        {
            set
            {
                _editQty = value;
                RaisePropertyChanged(() => EditQty);
            }
            get { return _editQty; }
        }
        public string EditSerialNumber
        {
            set
            {
                _editSerialNumber = value;
                RaisePropertyChanged(() => EditSerialNumber);
            }
            get { return _editSerialNumber; }
        }
        public DateTime? EditExpirationDate
        {
            set
            {
                _editExpirationDate = value;
                RaisePropertyChanged(() => EditExpirationDate);
            }
            get { return _editExpirationDate; }
        }
    }
}
