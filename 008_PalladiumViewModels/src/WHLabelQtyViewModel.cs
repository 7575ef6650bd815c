/*
 * Drives a label-quantity dialog that prints either by item quantity or by serial/lot numbers,
 * with a choice of label document forms. When IsInvPrint is set, it also offers a stock location
 * and an optional price list with a dated price window. Property setters chain into loaders:
 * checking print price fills the price lists, choosing a price list loads its date ranges, and
 * switching to serial/lot mode builds one label row per serial number. LoadInitialData runs from
 * the constructor and reads IsLabelSerialLot, IsSerialLotExists, IsInvPrint and LocName, so values
 * set afterwards take effect only if it runs again. The OK/cancel command validates the required
 * selections before raising eventWHQtyOkCancelClick.
 */
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.SMS;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels
{
    public class WHLabelQtyViewModel : BaseViewModel
    {
        #region "Properties"

        /// <summary>
        /// Date ranges for the chosen price list; BindPriceListByDate rebuilds them, and they are
        /// emptied when print price is turned off.
        /// </summary>
        private ObservableCollection<PriceListByStartEndDateEntity> _printPriceDateCombo;

        public ObservableCollection<PriceListByStartEndDateEntity> PrintPriceDateCombo
        {
            get { return _printPriceDateCombo; }
            set
            {
                _printPriceDateCombo = value;
                RaisePropertyChanged(() => PrintPriceDateCombo);
            }
        }

        private PriceListByStartEndDateEntity _selectedPrintPriceDateCombo;

        public PriceListByStartEndDateEntity SelectedPrintPriceDateCombo
        {
            get { return _selectedPrintPriceDateCombo; }
            set
            {
                _selectedPrintPriceDateCombo = value;
                RaisePropertyChanged(() => SelectedPrintPriceDateCombo);
            }
        }

        /// <summary>
        /// Price list names, filled only while IsPrintPriceChecked is true.
        /// </summary>
        private ObservableCollection<string> _printPriceCombo;

        public ObservableCollection<string> PrintPriceCombo
        {
            get { return _printPriceCombo; }
            set
            {
                _printPriceCombo = value;
                RaisePropertyChanged(() => PrintPriceCombo);
            }
        }

        private string _selectedPrintPriceCombo;

        public string SelectedPrintPriceCombo
        {
            get { return _selectedPrintPriceCombo; }
            set
            {
                _selectedPrintPriceCombo = value;
                RaisePropertyChanged(() => SelectedPrintPriceCombo);
                // Every change, including to null or empty, starts a reload of the date ranges for
                // the chosen list.
                BindPriceListByDate();
            }
        }

        private ObservableCollection<string> _locationCombo;

        public ObservableCollection<string> LocationCombo
        {
            get { return _locationCombo; }
            set
            {
                _locationCombo = value;
                RaisePropertyChanged(() => LocationCombo);
            }
        }

        private string _selectedLocationCombo;

        public string SelectedLocationCombo
        {
            get { return _selectedLocationCombo; }
            set
            {
                _selectedLocationCombo = value;
                RaisePropertyChanged(() => SelectedLocationCombo);
            }
        }
        /// <summary>
        /// The visibility flags start true and are all turned off together in LoadInitialData when
        /// IsInvPrint is false.
        /// </summary>
        private bool _isPrintPriceVisible = true;

        public bool IsPrintPriceVisible
        {
            get { return _isPrintPriceVisible; }
            set
            {
                _isPrintPriceVisible = value;
                RaisePropertyChanged(() => IsPrintPriceVisible);
            }
        }

        private bool _isPrintPriceChecked;

        public bool IsPrintPriceChecked
        {
            get { return _isPrintPriceChecked; }
            set
            {
                _isPrintPriceChecked = value;
                RaisePropertyChanged(() => IsPrintPriceChecked);
                // Toggling either refills or clears the price list combos; turning it off also
                // resets the price list and date selections.
                FillPriceListCombo();
            }
        }

        private bool _isPriceListVisible = true;

        public bool IsPriceListVisible
        {
            get { return _isPriceListVisible; }
            set
            {
                _isPriceListVisible = value;
                RaisePropertyChanged(() => IsPriceListVisible);
            }
        }

        private bool _isPriceListDateVisible = true;

        public bool IsPriceListDateVisible
        {
            get { return _isPriceListDateVisible; }
            set
            {
                _isPriceListDateVisible = value;
                RaisePropertyChanged(() => IsPriceListDateVisible);
            }
        }
        private bool _isLocationVisible = true;

        public bool IsLocationVisible
        {
            get { return _isLocationVisible; }
            set
            {
                _isLocationVisible = value;
                RaisePropertyChanged(() => IsLocationVisible);
            }
        }

        private bool _isPriceListComboEnable;

        public bool IsPriceListComboEnable
        {
            get { return _isPriceListComboEnable; }
            set
            {
                _isPriceListComboEnable = value;
                RaisePropertyChanged(() => IsPriceListComboEnable);
            }
        }
        /// <summary>
        /// Location to preselect; LoadInitialData uses it only when the loaded location list
        /// contains it.
        /// </summary>
        public string LocName = string.Empty;

        private string _item;

        public string Item
        {
            get { return _item; }
            set
            {
                _item = value;
                RaisePropertyChanged(() => Item);
            }
        }

        private decimal _qty;

        public decimal Qty
        {
            get { return _qty; }
            set
            {
                _qty = value;
                RaisePropertyChanged(() => Qty);
            }
        }
        private CommonAccessDB _commonAccessDB;
        private SMSMarketingDB _sMSMarketingDB;
        /// <summary>
        /// Public field with no change notification. LoadInitialData and WHQtyOkCancelClick read
        /// it, and SetFromParent turns it on.
        /// </summary>
        public bool IsInvPrint;
        private bool _isLabelSerialLot;

        public bool IsLabelSerialLot
        {
            get { return _isLabelSerialLot; }
            set
            {
                _isLabelSerialLot = value;
                RaisePropertyChanged(() => IsLabelSerialLot);
            }
        }

        private bool _isSerialLotExists;

        public bool IsSerialLotExists
        {
            get { return _isSerialLotExists; }
            set
            {
                _isSerialLotExists = value;
                RaisePropertyChanged(() => IsSerialLotExists);
            }
        }
        /// <summary>
        /// Forced off in serial/lot mode, where every label counts as one, and turned back on when
        /// item mode is chosen.
        /// </summary>
        private bool _isQtyEnabled = true;

        public bool IsQtyEnabled
        {
            get { return _isQtyEnabled; }
            set
            {
                _isQtyEnabled = value;
                RaisePropertyChanged(() => IsQtyEnabled);
            }
        }

        private bool _isItemChecked;

        public bool IsItemChecked
        {
            get { return _isItemChecked; }
            set
            {
                // Acting only on a real change to true keeps repeated assignments from resetting
                // the grid and quantity state; unchecking changes nothing else.
                if (_isItemChecked != value)
                {
                    if (value)
                    {
                        IsLabelGridVisible = false;
                        IsQtyEnabled = true;
                    }
                }
                _isItemChecked = value;
                RaisePropertyChanged(() => IsItemChecked);
            }
        }

        private bool _isSerialLotChecked;

        public bool IsSerialLotChecked
        {
            get { return _isSerialLotChecked; }
            set
            {
                // Switching into serial/lot mode forces a quantity of one per label and rebuilds
                // LabelEntities from serialUserData; for example, three serial numbers give three
                // rows of quantity 1. Leaving the mode keeps the rows as they are.
                if (_isSerialLotChecked != value)
                {
                    if (value)
                    {
                        IsLabelGridVisible = true;
                        Qty = 1;
                        IsQtyEnabled = false;
                        LabelEntities = new ObservableCollection<SerialNumberEntity>();
                        foreach (SerialNumberEntity serialNumberEntity in serialUserData)
                        {
                            // Each row is a new entity with only the serial number and quantity
                            // copied, so edits to LabelEntities do not touch serialUserData;
                            // _serialNumber serves only as a scratch reference.
                            _serialNumber = new SerialNumberEntity();
                            _serialNumber.SerialNumber = serialNumberEntity.SerialNumber;
                            _serialNumber.Quantity = 1;
                            LabelEntities.Add(_serialNumber);
                        }

                    }
                }
                _isSerialLotChecked = value;
                RaisePropertyChanged(() => IsSerialLotChecked);
            }
        }

        private bool _isLabelGridVisible;

        public bool IsLabelGridVisible
        {
            get { return _isLabelGridVisible; }
            set
            {
                _isLabelGridVisible = value;
                RaisePropertyChanged(() => IsLabelGridVisible);
            }
        }
        private SerialNumberEntity _serialNumber;

        private SerialNumberEntity _selectedLabel;
        /// <summary>
        /// Source serial numbers for the label grid; it must be filled before IsSerialLotChecked
        /// turns true, because the rows are copied only at that moment.
        /// </summary>
        public List<SerialNumberEntity> serialUserData = new List<SerialNumberEntity>();
        public SerialNumberEntity SelectedLabel
        {
            get { return _selectedLabel; }
            set
            {
                _selectedLabel = value;
                RaisePropertyChanged(() => SelectedLabel);
            }
        }

        private ObservableCollection<SerialNumberEntity> _labelEntites;
        public ObservableCollection<SerialNumberEntity> LabelEntities
        {
            get { return _labelEntites; }
            set
            {
                _labelEntites = value;
                RaisePropertyChanged(() => LabelEntities);
            }
        }

        /// <summary>
        /// Starts at 533 in the constructor and drops to 227 when LoadInitialData runs without
        /// inventory printing.
        /// </summary>
        private int _height;
        public int Height
        {
            get { return _height; }
            set
            {
                _height = value;
                RaisePropertyChanged(() => Height);
            }
        }

        /// <summary>
        /// LoadInitialData sets this false when IsSerialLotExists is false; this class never sets
        /// it back to true.
        /// </summary>
        private bool _isSerialLotEnabled = true;


        public bool IsSerialLotEnabled
        {
            get { return _isSerialLotEnabled; }
            set
            {
                _isSerialLotEnabled = value;
                RaisePropertyChanged(() => IsSerialLotEnabled);
            }
        }

        private ObservableCollection<FormDocsEntity> _invDocListCombo;

        public ObservableCollection<FormDocsEntity> InvDocListCombo
        {
            get { return _invDocListCombo; }
            set
            {
                _invDocListCombo = value;
                RaisePropertyChanged(() => InvDocListCombo);
            }
        }

        private FormDocsEntity _selectedInvDoc;

        public FormDocsEntity SelectedInvDocListCombo
        {
            get { return _selectedInvDoc; }
            set
            {
                _selectedInvDoc = value;
                RaisePropertyChanged(() => SelectedInvDocListCombo);
            }
        }
        /// <summary>
        /// Loaded label document sets, which LoadInitialData copies into InvDocListCombo.
        /// </summary>
        FormsSets _CurrentLabelFormsSets;
        FormDocSets _CurrentLabelFormDocSets;
        public FormsSets CurrentLabelFormsSets
        {
            get { return _CurrentLabelFormsSets; }
        }

        public RelayCommand<bool> WHQtyOkCancelClickCommand { get; set; }

        public event dlgtWHQtyOkCancelClick eventWHQtyOkCancelClick;
        public delegate void dlgtWHQtyOkCancelClick(bool isOk);

        #endregion

        #region "Constructor"

        /// <summary>
        /// docNumber is passed on to the location query. The label list, command and default height
        /// are set before LoadInitialData so that its height change can override the default.
        /// </summary>
        public WHLabelQtyViewModel(string docNumber = "")
        {
            _commonAccessDB = new CommonAccessDB();
            _sMSMarketingDB = new SMSMarketingDB();

            LabelEntities = new ObservableCollection<SerialNumberEntity>();
            WHQtyOkCancelClickCommand = new RelayCommand<bool>(WHQtyOkCancelClick);

            Height = 533;
            LoadInitialData(docNumber);
        }

        #endregion

        #region "Business Logic"

        /// <summary>
        /// Switches the dialog to inventory printing with item Inv23 and quantity 1. It does not
        /// reload locations or change the height; that happens only inside LoadInitialData.
        /// </summary>
        public void SetFromParent()
        {
            IsInvPrint = true;
            Item = "Inv23";
            Qty = 1;
        }
        /// <summary>
        /// Because this is async void, the caller regains control at the first await, so the combos
        /// fill later and failures are caught and shown here rather than returned.
        /// </summary>
        public async void LoadInitialData(string docNumber)
        {
            // When called from the constructor, IsLabelSerialLot, IsSerialLotExists and IsInvPrint
            // all still hold false, so item mode is chosen, serial/lot is disabled and the price
            // and location controls are hidden.
            if (IsLabelSerialLot)
            {
                IsSerialLotChecked = true;
            }
            else
            {
                IsItemChecked = true;
            }

            if (!IsSerialLotExists)
            {
                IsSerialLotEnabled = false;
            }
            // Chained assignment runs right to left, so setting IsPrintPriceChecked to false first
            // triggers FillPriceListCombo, which clears the price lists; the final null selection
            // then starts another date lookup through its setter.
            if (!IsInvPrint)
            {
                Height = 227;
                IsPrintPriceVisible = IsPriceListVisible = IsPriceListDateVisible = IsLocationVisible = IsPrintPriceChecked = false;
                SelectedPrintPriceCombo = null;
            }
            else
            {
                try
                {
                    // Locations are queried by document number and the current user's name.
                    ObservableCollection<DefaultLocationEntity> invloc = new ObservableCollection<DefaultLocationEntity>(await _commonAccessDB.GetLocations(docNumber, CommonProperties.PL_oCurrentUser.UserName));
                    if (invloc != null && invloc.Count > 0)
                    {
                        LocationCombo = new ObservableCollection<string>();
                        foreach (DefaultLocationEntity Item in invloc)
                        {
                            // A location is offered when its count is zero or, with a positive
                            // count, it carries a user name; for example, count 0 is kept and
                            // count 2 with an empty user name is dropped. If the query returns
                            // nothing, LocationCombo keeps its previous value.
                            if (Item.InvLocCount == 0 || (Item.InvLocCount > 0 && !string.IsNullOrEmpty(Item.UserName)))
                            {
                                LocationCombo.Add(Item.LocName);
                            }
                        }
                    }

                    // The preset LocName is selected only if it is offered; an empty LocName
                    // clears the selection, and a name that is not offered leaves the selection
                    // unchanged.
                    if (!string.IsNullOrEmpty(LocName))
                    {
                        if (LocationCombo != null && LocationCombo.Contains(LocName))
                            SelectedLocationCombo = LocName;
                    }
                    else
                        SelectedLocationCombo = null;
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }


            // Fill Inv23 Document
            InvDocListCombo = new ObservableCollection<FormDocsEntity>();
            // If loading fails, the error is shown and the method returns, leaving the document
            // combo empty.
            _CurrentLabelFormDocSets = new FormDocSets();
            try
            {
                await _CurrentLabelFormDocSets.LoadData(false, PL_INV_SO_DocType.Label, true, false);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }
            InvDocListCombo = new ObservableCollection<FormDocsEntity>();
            // hasGlobalDoc is set by the first non-global document, and global documents after
            // that point are skipped; for the order G1, N1, G2, N2 the combo gets G1, N1 and N2.
            bool hasGlobalDoc = false;
            for (int i = 0; i < _CurrentLabelFormDocSets.Count; i++)
            {
                FormDocsEntity currentInvDoc = _CurrentLabelFormDocSets[i];
                // Each entry copies five fields into a new object, so the combo items are separate
                // from the loaded set.
                FormDocsEntity InvDoc = new FormDocsEntity();
                {
                    InvDoc.Name = currentInvDoc.Name;
                    InvDoc.DocDefault = currentInvDoc.DocDefault;
                    InvDoc.Form = currentInvDoc.Form;
                    InvDoc.Printer = currentInvDoc.Printer;
                    InvDoc.GlobalDoc = currentInvDoc.GlobalDoc;
                }

                // Non-global documents are always added.
                if (!currentInvDoc.GlobalDoc)
                {
                    InvDocListCombo.Add(InvDoc);
                    if (InvDoc.DocDefault)
                    {
                        // When several added documents are marked default, the last one becomes
                        // the selection.
                        SelectedInvDocListCombo = InvDoc;
                    }

                    if (!hasGlobalDoc)
                        hasGlobalDoc = true;
                }
                else if (currentInvDoc.GlobalDoc && !hasGlobalDoc)
                {
                    // Global documents are added only while no non-global one has appeared yet.
                    InvDocListCombo.Add(InvDoc);
                    if (InvDoc.DocDefault)
                    {
                        SelectedInvDocListCombo = InvDoc;
                    }
                }
            }
        }

        /// <summary>
        /// Validation runs only for OK. A failure shows the message and returns without raising the
        /// event; cancel skips validation and goes straight to the event.
        /// </summary>
        public void WHQtyOkCancelClick(bool IsOk)
        {
            try
            {
                if (IsOk)
                {
                    // With print price on, both a price list and a date range must be chosen.
                    if (IsPrintPriceChecked)
                    {
                        if (string.IsNullOrEmpty(SelectedPrintPriceCombo))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.BlankPriceList);
                        }

                        if (SelectedPrintPriceDateCombo == null)
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.BlankPriceListDate);
                        }
                    }

                    // Inventory printing also requires a location.
                    if (IsInvPrint)
                    {
                        if (string.IsNullOrEmpty(SelectedLocationCombo))
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.BlankLocation);
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
                return;
            }

            // Reached on cancel or a valid OK; with no subscriber, nothing happens.
            if (eventWHQtyOkCancelClick != null)
                eventWHQtyOkCancelClick(IsOk);
        }
        /// <summary>
        /// The outer catch covers the clearing branch, where setting the selection to empty
        /// triggers BindPriceListByDate through the setter.
        /// </summary>
        public async void FillPriceListCombo()
        {
            try
            {
                if (IsPrintPriceChecked)
                {

                    try
                    {
                        IEnumerable<string> priceLists = await _sMSMarketingDB.GetPriceLists();
                        PrintPriceCombo = new ObservableCollection<string>(priceLists);
                        // Preselecting REGULAR, when it is offered, immediately loads its date
                        // ranges through the SelectedPrintPriceCombo setter.
                        if (PrintPriceCombo.Contains("REGULAR"))
                        {
                            SelectedPrintPriceCombo = "REGULAR";
                        }

                        // The combo is enabled only after a successful load; a failed load leaves
                        // it in its prior state.
                        IsPriceListComboEnable = true;
                    }
                    catch (Exception ex)
                    {
                        ErrorDialog.ShowDialog(ex);
                    }
                }
                else
                {
                    // Clearing in place keeps the same bound collection instance; a null or empty
                    // list needs no clearing.
                    if (PrintPriceCombo != null && PrintPriceCombo.Count > 0)
                    {
                        PrintPriceCombo.Clear();
                    }
                    SelectedPrintPriceCombo = string.Empty;
                    IsPriceListComboEnable = false;
                    // Date choices are replaced with a new empty collection rather than cleared in
                    // place.
                    PrintPriceDateCombo = new ObservableCollection<PriceListByStartEndDateEntity>();
                    SelectedPrintPriceDateCombo = null;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public async void BindPriceListByDate()
        {
            // The old date selection is cleared first, so a failed or empty lookup leaves nothing
            // selected.
            SelectedPrintPriceDateCombo = null;
            try
            {
                // The query runs even when the selection is null or empty, as happens when print
                // price is turned off.
                IEnumerable<PriceListByStartEndDateEntity> priceListDate = await _commonAccessDB.GetPriceListDatewise(SelectedPrintPriceCombo);
                PrintPriceDateCombo = new ObservableCollection<PriceListByStartEndDateEntity>(priceListDate);
                if (PrintPriceDateCombo != null && PrintPriceDateCombo.Count > 0)
                {
                    foreach (PriceListByStartEndDateEntity priceListByStartEndDateEntity in PrintPriceDateCombo)
                    {
                        // Each range's display text is overwritten with its start and end dates,
                        // each formatted as two-digit day, abbreviated month and two-digit year,
                        // joined by " - "; month names follow the current culture.
                        priceListByStartEndDateEntity.PriceList = priceListByStartEndDateEntity.StartDate.ToString("dd-MMM-yy") + " - " +
                                                                  priceListByStartEndDateEntity.EndDate.ToString("dd-MMM-yy");
                    }

                    // The first range becomes the preselected one.
                    SelectedPrintPriceDateCombo = PrintPriceDateCombo[0];
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion
    }
}
