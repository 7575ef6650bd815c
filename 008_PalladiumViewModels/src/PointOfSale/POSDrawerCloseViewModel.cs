/*
 * Backs the point-of-sale close-drawer screen. On construction it loads the named drawer, builds a
 * tender-type grid of expected against counted amounts and a cash denomination grid, and splits
 * the drawer cash into petty and bank portions. After a cell edit the view calls CashGridAfterEdit
 * or TenderTypesGridAfterEdit. A denomination edit recomputes that row, sums every denomination
 * into NudCashTotal and writes the sum into the Actual of the selected cash tender row. OkCommand
 * bundles both grids, the notes, the opening balance and the petty cash into one helper object,
 * closes the drawer through POSDrawersDB and, on a terminal machine, also stores a JSON copy as
 * offline data.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using System.IO;


namespace Palladium.ViewModels.PointOfSale
{
    /// <summary>
    /// Loaded values are kept in private fields that OkButtonClick reads later, so LoadForm has to
    /// finish before OK can send the loaded balances.
    /// </summary>
    public class POSDrawerCloseViewModel : BaseViewModel
    {
        #region Variables
        private string _reasonNotesText = string.Empty;
        private string _drawerName = string.Empty;
        private string _CashTenderName = string.Empty;
        /// <summary>
        /// Running sum of every denomination row's Amount, rebuilt from zero on each cash grid edit
        /// and copied into NudCashTotal.
        /// </summary>
        public decimal DenominationCash;
        /// <summary>
        /// Set by LoadForm to the bank portion of the drawer cash, which is the part above the
        /// opening balance.
        /// </summary>
        public decimal TotalDrawerCash;
        public string FieldName;
        #endregion

        #region Properties
        public string ReasonNotesText
        {
            get { return _reasonNotesText; }
            set
            {
                _reasonNotesText = value;
                RaisePropertyChanged(() => ReasonNotesText);
            }
        }

        private string _lblDrawerName;
        public string LblDrawerName
        {
            get { return _lblDrawerName; }
            set
            {
                _lblDrawerName = value;
                RaisePropertyChanged(() => LblDrawerName);
            }
        }

        private string _lblStatus;
        public string LblStatus
        {
            get { return _lblStatus; }
            set
            {
                _lblStatus = value;
                RaisePropertyChanged(() => LblStatus);
            }
        }

        private string _lblAssignedUser;
        public string LblAssignedUser
        {
            get { return _lblAssignedUser; }
            set
            {
                _lblAssignedUser = value;
                RaisePropertyChanged(() => LblAssignedUser);
            }
        }

        private string _lblSessionDate;
        public string LblSessionDate
        {
            get { return _lblSessionDate; }
            set
            {
                _lblSessionDate = value;
                RaisePropertyChanged(() => LblSessionDate);
            }
        }

        private string _lblTerminal;
        public string LblTerminal
        {
            get { return _lblTerminal; }
            set
            {
                _lblTerminal = value;
                RaisePropertyChanged(() => LblTerminal);
            }
        }

        /// <summary>
        /// Holds the tender rows flagged as cash, plus any opening-cash line LoadForm creates.
        /// These are the same row objects as in TenderTypesEntities, so a change made through
        /// either collection shows in both.
        /// </summary>
        private ObservableCollection<POSDrsSplitPmtEntity> _cashTenderTypesEntities;
        public ObservableCollection<POSDrsSplitPmtEntity> CashTenderTypesEntities
        {
            get { return _cashTenderTypesEntities; }
            set
            {
                _cashTenderTypesEntities = value;
                RaisePropertyChanged(() => CashTenderTypesEntities);
            }
        }

        private POSDrsSplitPmtEntity _selectedCashTenderType;
        public POSDrsSplitPmtEntity SelectedCashTenderType
        {
            get { return _selectedCashTenderType; }
            set {
                _selectedCashTenderType = value;
                RaisePropertyChanged(() => SelectedCashTenderType);
            }
        }

        /// <summary>
        /// Shows the denomination total; only CashGridAfterEdit sets it.
        /// </summary>
        private decimal _nudCashTotal;
        public decimal NudCashTotal
        {
            get { return _nudCashTotal; }
            set
            {
                _nudCashTotal = value;
                RaisePropertyChanged(() => NudCashTotal);
            }
        }
        public string DrawerName
        {
            get { return _drawerName; }
            set
            {
                _drawerName = value;
                RaisePropertyChanged(() => DrawerName);
            }
        }

        private decimal _totalDrops;
        /// <summary>
        /// _totalCash is the cash total minus drops plus the opening balance, and _pettyCash and
        /// _bankCash split it at the opening balance.
        /// </summary>
        private decimal _totalCash;
        private decimal _openBal;
        private decimal _pettyCash;
        private decimal _bankCash;
        private decimal _CashBalance;
        private POSDrawersDB _pOSDrawersDB;

        private ObservableCollection<POSDrsSplitPmtEntity> _tenderTypesEntities;
        public ObservableCollection<POSDrsSplitPmtEntity> TenderTypesEntities
        {
            get { return _tenderTypesEntities; }
            set
            {
                _tenderTypesEntities = value;
                RaisePropertyChanged(() => TenderTypesEntities);
            }
        }

        private POSDrsSplitPmtEntity _selectedTenderTypesEntity;
        public POSDrsSplitPmtEntity SelectedTenderTypesEntity
        {
            get { return _selectedTenderTypesEntity; }
            set
            {
                _selectedTenderTypesEntity = value;
                RaisePropertyChanged(() => SelectedTenderTypesEntity);
            }
        }

        private ObservableCollection<DepositSlipsDEntity> _cashTabData;
        public ObservableCollection<DepositSlipsDEntity> CashTabData
        {
            get { return _cashTabData; }
            set
            {
                _cashTabData = value;
                RaisePropertyChanged(() => CashTabData);
            }
        }

        private DepositSlipsDEntity _selectedCashTabData;
        public DepositSlipsDEntity SelectedCashTabData
        {
            get { return _selectedCashTabData; }
            set
            {
                _selectedCashTabData = value;
                RaisePropertyChanged(() => SelectedCashTabData);
            }
        }

        /// <summary>
        /// Also guards against a second OK press while a close is still running.
        /// </summary>
        private bool _isOkEnabled = true;
        public bool IsOkEnabled
        {
            get { return _isOkEnabled; }
            set {
                _isOkEnabled = value;
                RaisePropertyChanged(() => IsOkEnabled);
            }
        }

        /// <summary>
        /// Raised after a successful close so the hosting window can shut itself.
        /// </summary>
        public delegate void DlgtCloseForm();
        public event DlgtCloseForm EventCloseForm;
        public RelayCommand OkCommand { get; set; }
        #endregion End Property
        /// <summary>
        /// The collections are created before LoadForm so bindings start on empty grids. LoadForm
        /// is async void and is not awaited, so the constructor returns before drawer data arrives,
        /// and later values reach the view through property change notifications.
        /// </summary>
        public POSDrawerCloseViewModel(string drawerName)
        {
            #region initialization
            CashTenderTypesEntities = new ObservableCollection<POSDrsSplitPmtEntity>();
            TenderTypesEntities = new ObservableCollection<POSDrsSplitPmtEntity>();
            CashTabData = new ObservableCollection<DepositSlipsDEntity>();
            _pOSDrawersDB = new POSDrawersDB();

            OkCommand = new RelayCommand(OkButtonClick);
            #endregion End Initialization

            DrawerName = drawerName;

            LoadForm();
        }
        #region Functions

        public async void LoadForm()
        {
            try
            {
                ObservableCollection<POSDrawersEntity> arrPOSDrawersEntities = new ObservableCollection<POSDrawersEntity>(await _pOSDrawersDB.GetPOSDrawers());
                // Only a drawer with this name in the CashedOut state is taken. If none matches,
                // the labels and balance fields keep their defaults and _openBal stays 0.
                POSDrawersEntity pOSDrawersEntity = arrPOSDrawersEntities.Where(x => x.DrawerName == DrawerName && x.Status == (int)PoSEnums.PosStates.CashedOut).FirstOrDefault();
                if (pOSDrawersEntity != null)
                {
                    LblDrawerName = pOSDrawersEntity.DrawerName;
                    // Because the lookup already requires CashedOut, a drawer that was found goes
                    // down the Cashed Out branch.
                    if (pOSDrawersEntity.Status == (int)PoSEnums.PosStates.Assigned)
                        LblStatus = "Assigned";
                    else if (pOSDrawersEntity.Status == (int)PoSEnums.PosStates.InUse)
                        LblStatus = "In Use";
                    else if (pOSDrawersEntity.Status == (int)PoSEnums.PosStates.CashedOut)
                        LblStatus = "Cashed Out";
                    else
                        throw new InvalidUserOperationException("Invalid POS Drawer Status was passed");

                    LblAssignedUser = pOSDrawersEntity.AssignedUser;
                    LblSessionDate = pOSDrawersEntity.SessionDate.ToShortDateString();
                    LblTerminal = pOSDrawersEntity.Terminal;
                    _totalDrops = pOSDrawersEntity.TotalDrops;
                    _openBal = pOSDrawersEntity.OpenVal;
                    _CashBalance = pOSDrawersEntity.CashBal;
                    _CashTenderName = pOSDrawersEntity.CashTender;
                }
                // cash ends up holding the decTotal of the last cash row in the loop, not a sum
                // across all cash rows.
                decimal cash = 0;
                CashTenderTypesEntities = new ObservableCollection<POSDrsSplitPmtEntity>();
                // Load TenderTYpesGrid
                IEnumerable<POSDrsSplitPmtEntity> results = await _pOSDrawersDB.GetPOSDrsSplitPmtData(DrawerName);
                TenderTypesEntities = new ObservableCollection<POSDrsSplitPmtEntity>(results);
                foreach (POSDrsSplitPmtEntity item in TenderTypesEntities)
                {
                    if (item.IsCash)
                    {
                        cash = item.decTotal;
                        CashTenderTypesEntities.Add(item);
                    }
                    // Cash rows start with nothing counted, so their Variance is minus the
                    // expected amount until denominations are entered; a cash row with
                    // DrawerAmount 200 gets Actual 0 and Variance -200. Other tenders are taken as
                    // counted at exactly the expected amount.
                    if (item.IsCash)
                    {
                        item.Actual = 0;
                        item.Variance = item.Actual - item.DrawerAmount;
                    }
                    else
                    {
                        item.Actual = item.DrawerAmount;
                        item.Variance = 0;
                    }
                    // A zero decExchange becomes 1, and any other value is kept.
                    item.decExchange = (item.decExchange == 0) ? 1 : item.decExchange;
                }
                if (TenderTypesEntities == null)
                {
                    TenderTypesEntities = new ObservableCollection<POSDrsSplitPmtEntity>();
                }
                // This block only runs when a drawer was found, since _openBal is set from it
                // alone, and that is what keeps the pOSDrawersEntity read below from seeing null.
                if (_openBal != 0)
                {
                    // With no row for the drawer's cash tender, a new cash line is made holding
                    // the opening balance less the cash drops for that tender. For example,
                    // opening 100 and drops 30 give DrawerAmount 70 and Variance -70. The line
                    // goes into both collections.
                    if (TenderTypesEntities.Where(x => x.strPaymentTypeName == _CashTenderName).Count() == 0)
                    {
                        POSDrsSplitPmtEntity OpenCashDataLine = new POSDrsSplitPmtEntity();
                        OpenCashDataLine.strPaymentTypeName = pOSDrawersEntity.CashTender;
                        OpenCashDataLine.DrawerAmount = _openBal;
                        OpenCashDataLine.Actual = 0;
                        OpenCashDataLine.Variance = OpenCashDataLine.Actual - OpenCashDataLine.DrawerAmount;
                        OpenCashDataLine.IsCash = true;
                        decimal cashDropTotal = await _pOSDrawersDB.GetCashDropForTenderType(_CashTenderName, DrawerName);
                        if (cashDropTotal != 0)
                        {
                            OpenCashDataLine.DrawerAmount = _openBal - cashDropTotal;
                            OpenCashDataLine.Variance = OpenCashDataLine.Actual - OpenCashDataLine.DrawerAmount;
                        }
                        TenderTypesEntities.Add(OpenCashDataLine);
                        CashTenderTypesEntities.Add(OpenCashDataLine);
                    }
                    else
                    {
                        // Otherwise the opening balance is added to the first existing row for
                        // that tender, and its Variance is recomputed from the new expected
                        // amount.
                        TenderTypesEntities.Where(x => x.strPaymentTypeName == _CashTenderName).FirstOrDefault().DrawerAmount += _openBal;
                        TenderTypesEntities.Where(x => x.strPaymentTypeName == _CashTenderName).FirstOrDefault().Variance = TenderTypesEntities.Where(x => x.strPaymentTypeName == _CashTenderName).FirstOrDefault().Actual - TenderTypesEntities.Where(x => x.strPaymentTypeName == _CashTenderName).FirstOrDefault().DrawerAmount;
                    }
                }
                // The first cash row becomes the target that denomination totals are written into.
                if (CashTenderTypesEntities != null && CashTenderTypesEntities.Count > 0)
                    SelectedCashTenderType = CashTenderTypesEntities.FirstOrDefault();

                //Add the Cash Drops/Vendor Payouts line
                POSDrsSplitPmtEntity dropsdataline = new POSDrsSplitPmtEntity();
                // The drops line reports the drops as both expected and actual, so it starts with
                // zero variance.
                dropsdataline.strPaymentTypeName = "Cash Drops/Vendor Payouts";
                dropsdataline.DrawerAmount = _totalDrops;
                dropsdataline.Actual = _totalDrops;
                dropsdataline.Variance = 0m;
                TenderTypesEntities.Add(dropsdataline);

                // Example: cash 500, drops 150 and opening 100 give 450. Since 450 exceeds 100,
                // petty cash is 100 and bank cash 350. A total of 80 would all be petty cash with
                // nothing to bank.
                _totalCash = cash - _totalDrops + _openBal;

                if (_totalCash <= _openBal)
                {
                    _pettyCash = _totalCash;
                    _bankCash = 0;
                }
                else
                {
                    _pettyCash = _openBal;
                    _bankCash = _totalCash - _openBal;
                }

                TotalDrawerCash = _bankCash;

                //Load CashTabData
                IEnumerable<DepositSlipsDEntity> arrDepositSlipsD = await _pOSDrawersDB.GetAllDepositSlipsD();
                CashTabData = new ObservableCollection<DepositSlipsDEntity>(arrDepositSlipsD);
                if (CashTabData == null)
                {
                    CashTabData = new ObservableCollection<DepositSlipsDEntity>();
                }
                //load Misc. Coins
                DepositSlipsDEntity MiscCoinsDataLine = new DepositSlipsDEntity();
                // The Misc. Coins row has denomination 0, so CashGridAfterEdit never converts
                // between its count and amount, and its typed Amount goes straight into the total.
                MiscCoinsDataLine.DenomName = "Misc. Coins";
                MiscCoinsDataLine.Demon = 0m;
                CashTabData.Add(MiscCoinsDataLine);

                ValidateCashDenomination();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void ValidateCashDenomination()
        {
            foreach (var currentRow in TenderTypesEntities)
            {
                if (SelectedCashTenderType != null && !string.IsNullOrEmpty(SelectedCashTenderType.strPaymentTypeName) && currentRow.strPaymentTypeName == SelectedCashTenderType.strPaymentTypeName)
                {
                }
            }
        }

        /// <summary>
        /// The view calls this with the name of the edited column. It works on SelectedCashTabData,
        /// so the edited row must be selected before the call.
        /// </summary>
        public void CashGridAfterEdit(string fieldName)
        {
            try
            {
                if (String.Compare(fieldName, "Count") == 0)
                {
                    // Negative counts are flipped to positive.
                    if (SelectedCashTabData.Count < 0)
                        SelectedCashTabData.Count = SelectedCashTabData.Count * -1;
                    decimal repVal = SelectedCashTabData.Demon;
                    // Example: a count of 3 on a 0.25 denomination gives an amount of 0.75.
                    if (repVal > 0)
                        SelectedCashTabData.Amount = Math.Round(SelectedCashTabData.Count * repVal, 2);
                }
                else if (String.Compare(fieldName, "Amount") == 0)
                {
                    // Negative amounts are flipped to positive.
                    if (SelectedCashTabData.Amount < 0)
                        SelectedCashTabData.Amount = SelectedCashTabData.Amount * -1;
                    decimal repVal = SelectedCashTabData.Demon;
                    if (repVal > 0)
                    {
                        // An amount that is not a whole multiple of the denomination clears the
                        // row: 1.10 on 0.25 resets count and amount to 0, while 1.00 gives a count
                        // of 4.
                        if (SelectedCashTabData.Amount % repVal != 0)
                        {
                            SelectedCashTabData.Count = 0;
                            SelectedCashTabData.Amount = 0;
                        }
                        else
                        {
                            decimal denominam = (SelectedCashTabData.Amount / repVal);
                            SelectedCashTabData.Count = denominam;
                        }
                    }
                }

                // The total is rebuilt from every row rather than adjusted by the change in the
                // edited row.
                DenominationCash = 0;
                foreach (DepositSlipsDEntity item in CashTabData)
                {
                    DenominationCash = DenominationCash + item.Amount;
                }
                NudCashTotal = DenominationCash;

                // Rows whose name matches the selected cash tender, including any opening-cash
                // line, take the denomination total as their counted amount and get a fresh
                // Variance.
                foreach (var currentRow in TenderTypesEntities)
                {
                    if (SelectedCashTenderType != null && !string.IsNullOrEmpty(SelectedCashTenderType.strPaymentTypeName) && currentRow.strPaymentTypeName == SelectedCashTenderType.strPaymentTypeName)
                    {
                        currentRow.Actual = DenominationCash;
                        currentRow.Variance = (currentRow.Actual - currentRow.DrawerAmount);
                    }
                }

                ValidateCashDenomination();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                // On failure the edited row is zeroed so the rejected entry does not stay in the
                // grid.
                SelectedCashTabData.Amount = 0;
                SelectedCashTabData.Count = 0;
                return;
            }
        }

        /// <summary>
        /// Only an edit to the Actual column recomputes Variance; DrawerAmount stays as loaded.
        /// </summary>
        public void TenderTypesGridAfterEdit(string fieldName)
        {
            try
            {
                if (String.Compare(fieldName, "Actual") == 0)
                {
                    SelectedTenderTypesEntity.Variance = SelectedTenderTypesEntity.Actual - SelectedTenderTypesEntity.DrawerAmount;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public async void OkButtonClick()
        {
            // Returns at once if a close is already running. The flag is restored in finally
            // whatever the outcome.
            if (!IsOkEnabled)
                return;
            IsOkEnabled = false;
            try
            {
                POSCloseDrawerHelperEntity helperEntity = new POSCloseDrawerHelperEntity();
                helperEntity.CashTabData = CashTabData;
                helperEntity.TenderTypesEntities = TenderTypesEntities;
                helperEntity.ReasonNotesText = ReasonNotesText;
                helperEntity.DrawerName = DrawerName;
                helperEntity.OpenBal = _openBal;
                helperEntity.SelectedCashTenderType = SelectedCashTenderType;
                helperEntity.PettyCash = _pettyCash;
                helperEntity.ClosedUser = SystemVariables.UserName;

                // The payload is serialized before the close call, so the offline copy captures
                // the helper as it was sent.
                string offlineData = Extensions.JSONSerilaize<POSCloseDrawerHelperEntity>(helperEntity);
                await _pOSDrawersDB.CloseDrawer(helperEntity);

                // The offline copy is saved only after CloseDrawer completes without throwing, and
                // only on a terminal machine.
                if (IsTerminal())
                { _pOSDrawersDB.SaveOfflineDrawerData(offlineData, (int)PoSEnums.OfflineDocumentsType.CloseDrawer); }

                // The event is raised only on success, and the return still passes through
                // finally, which re-enables OK.
                if (EventCloseForm != null)
                {
                    EventCloseForm();
                    return;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }
            finally
            {
                IsOkEnabled = true;
            }
        }

        /// <summary>
        /// A machine counts as a terminal when TerminalSetup.xml exists in a Palladium subfolder of
        /// the user's roaming application data folder; the file's contents are not read.
        /// </summary>
        public bool IsTerminal()
        {
            bool status = false;
            string filePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\TerminalSetup.xml";
            if (File.Exists(filePath))
            {
                status = true;
            }
            return status;
        }
         #endregion End Functions
    }
}
