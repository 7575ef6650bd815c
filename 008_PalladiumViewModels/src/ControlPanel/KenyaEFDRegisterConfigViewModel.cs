/*
 * Backs a settings form that configures a Kenyan tax-device connection in one of three modes held
 * in KenyaConfigurationType: a centralized API, Pergamon, or eTIMS. Every bindable connection
 * field reads and writes straight through to a single EFDRegisterConfigKenyaEntity, which the
 * constructor replaces asynchronously with the stored settings after decrypting the password. Each
 * field setter reruns DoValidation, which enables or disables Test and Save by mode, and the
 * setters for connection inputs wipe the serial number and CU PIN so that a fresh test must fill
 * them again. Button commands call KenyaTaxHelper for connection tests and eTIMS lookups, show
 * results in bound collections or message boxes, and route exceptions to ErrorDialog.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.BusinessService.HelperService;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;

namespace Palladium.ViewModels.ControlPanel
{
   /// <summary>
   /// The mode, the panel visibility flags and the two validity flags are all recomputed from the
   /// shared settings entity whenever a bound field changes. EventCloseForm is raised after either
   /// save or cancel.
   /// </summary>
   public class KenyaEFDRegisterConfigViewModel : BaseViewModel
    {
        #region PRIVATE ATTRIBUTES

        /// <summary>
        /// Repository used to load and save the settings and also to store eTIMS item
        /// classifications fetched during a test.
        /// </summary>
        private KenyaEFDRegisterConfigDB _efdRegisterConfigDB;
        /// <summary>
        /// Backing entity for every Kenya* wrapper property; the wrappers dereference it without
        /// null checks, so both the constructor and LoadTheForm substitute a new entity rather than
        /// leaving null.
        /// </summary>
        private EFDRegisterConfigKenyaEntity _eFDRegisterConfigKenyaEntity;
        private bool _isValidTestKenya;
        private bool _isValidSave;
        private ObservableCollection<KenyaStatusPropertyEntity> _statusResEntity;
        private int _kenyaEFDConnectionType;
        private List<DtlList> _codesEntities;
        private ObservableCollection<NoticeList> _noticesEntities;
        private ObservableCollection<CustList> _pinsEntities;
        /// <summary>
        /// Until KenyaEFDConnectionType is first read or set, the centralized API and eTIMS panels
        /// start shown and Pergamon starts hidden; the first read overwrites all three for the
        /// stored mode.
        /// </summary>
        private bool _isPergamonVisible, _isCentralizedAPIVisible = true, _iseTIMSVisible = true;

        #endregion
        #region DELEGATE
        /// <summary>
        /// Callback the view can attach to close its window; CloseForm invokes it only when
        /// assigned, so with no subscriber both save and cancel leave the form open.
        /// </summary>
        public delegate void dlgtCloseForm();
        public dlgtCloseForm EventCloseForm;
        #endregion

        #region PROPERTIES


        /// <summary>
        /// Mode stored on the entity as a KenyaEFDType integer. Reading it has a side effect: the
        /// getter resets the three panel flags to match the stored mode. Any read, including every
        /// DoValidation run, therefore keeps the panels in step, and a value outside the three
        /// cases leaves the flags as they were.
        /// </summary>
        public int KenyaEFDConnectionType
        {
            get
            {
                switch ((KenyaEFDType)EFDRegisterConfigKenyaSettings.KenyaConfigurationType)
                {
                    case KenyaEFDType.CentraliseAPI:
                        IsCentralizedAPIVisible = true;
                        IsPergamonVisible = false;
                        IseTIMSVisible = false;
                        break;
                    case KenyaEFDType.Pergamon:
                        IsCentralizedAPIVisible = false;
                        IsPergamonVisible = true;
                        IseTIMSVisible = false;
                        break;
                    case KenyaEFDType.ETIMS:
                        IseTIMSVisible = true;
                        IsCentralizedAPIVisible = false;
                        IsPergamonVisible = false;
                        break;
                }
                return EFDRegisterConfigKenyaSettings.KenyaConfigurationType;
            }
            set
            {
                EFDRegisterConfigKenyaSettings.KenyaConfigurationType = value;
                RaisePropertyChanged(() => KenyaEFDConnectionType);

                // Reading KenyaEFDConnectionType here runs the getter's switch first, then this
                // switch assigns again, so for eTIMS the assignments in this block are the final
                // flag values.
                switch ((KenyaEFDType)KenyaEFDConnectionType)
                {
                    case KenyaEFDType.CentraliseAPI:
                        IsCentralizedAPIVisible = true;
                        IsPergamonVisible = false;
                        IseTIMSVisible = false;
                        break;
                    case KenyaEFDType.Pergamon:
                        IsCentralizedAPIVisible = false;
                        IsPergamonVisible = true;
                        IseTIMSVisible = false;
                        break;
                    case KenyaEFDType.ETIMS:
                        IseTIMSVisible = true;
                        IsCentralizedAPIVisible = false;
                        IsPergamonVisible = true;
                        break;
                }
                // Switching mode empties every connection field, and each cleared setter
                // revalidates on its own. After this final pass, Test and Save end disabled in all
                // three modes, because an empty IP address or an empty URL fails every rule.
                clearData();
                DoValidation();
            }
        }

        /// <summary>
        /// Setting this raises a change only for the entity itself, not for the Kenya* wrapper
        /// properties that read through it.
        /// </summary>
        public EFDRegisterConfigKenyaEntity EFDRegisterConfigKenyaSettings
        {
            get { return _eFDRegisterConfigKenyaEntity; }
            set
            {
                _eFDRegisterConfigKenyaEntity = value;
                RaisePropertyChanged(() => EFDRegisterConfigKenyaSettings);
            }
        }

        public string KenyaIPAddress
        {
            get { return EFDRegisterConfigKenyaSettings.IPAddress; }
            set
            {
                EFDRegisterConfigKenyaSettings.IPAddress = value;
                RaisePropertyChanged(() => KenyaIPAddress);
                // In centralized mode the serial number and CU PIN come from the device via
                // GetKenyaStatusClick, so changing IP, port, password or auth key clears them.
                // Save then stays disabled until the test is run again.
                KenyaDeviceSerialNumber = string.Empty;
                KenyaCUPin = string.Empty;
                DoValidation();

            }
        }
        /// <summary>
        /// Zero counts as unset: in centralized mode DoValidation disables both Test and Save while
        /// the port is 0, and clearData resets it to 0.
        /// </summary>
        public int KenyaPORT
        {
            get { return EFDRegisterConfigKenyaSettings.Port; }
            set
            {
                EFDRegisterConfigKenyaSettings.Port = value;
                RaisePropertyChanged(() => KenyaPORT);
                KenyaDeviceSerialNumber = string.Empty;
                KenyaCUPin = string.Empty;
                DoValidation();
            }
        }
        public string KenyaDeviceSerialNumber
        {
            get { return EFDRegisterConfigKenyaSettings.SerialNumber; }
            set
            {
                EFDRegisterConfigKenyaSettings.SerialNumber = value;
                RaisePropertyChanged(() => KenyaDeviceSerialNumber);
                DoValidation();
            }
        }
        /// <summary>
        /// Sent as bhfId in every eTIMS request; required for both Test and Save in eTIMS mode.
        /// </summary>
        public string KenyaBranchId
        {
            get { return EFDRegisterConfigKenyaSettings.KenyaBranchId; }
            set
            {
                EFDRegisterConfigKenyaSettings.KenyaBranchId = value;
                RaisePropertyChanged(() => KenyaBranchId);
                DoValidation();
            }
        }
        /// <summary>
        /// Sent as tin in every eTIMS request; in centralized mode it is filled from the connection
        /// test response.
        /// </summary>
        public string KenyaCUPin
        {
            get { return EFDRegisterConfigKenyaSettings.CUPin; }
            set
            {
                EFDRegisterConfigKenyaSettings.CUPin = value;
                RaisePropertyChanged(() => KenyaCUPin);
                DoValidation();
            }
        }
        /// <summary>
        /// Holds the plain text produced by LoadTheForm's decryption; SaveEFDDetails passes the
        /// entity to the repository as it stands.
        /// </summary>
        public string KenyaPassword
        {
            get { return EFDRegisterConfigKenyaSettings.Password; }
            set
            {
                EFDRegisterConfigKenyaSettings.Password = value;
                RaisePropertyChanged(() => KenyaPassword);
                KenyaDeviceSerialNumber = string.Empty;
                KenyaCUPin = string.Empty;
                DoValidation();
            }
        }
        /// <summary>
        /// Passed as the authorization value to every Pergamon and eTIMS call on KenyaTaxHelper.
        /// </summary>
        public string KenyaBasicAuthKey
        {
            get { return EFDRegisterConfigKenyaSettings.KenyaBasicAuthKey; }
            set
            {
                EFDRegisterConfigKenyaSettings.KenyaBasicAuthKey = value;
                RaisePropertyChanged(() => KenyaBasicAuthKey);
                KenyaDeviceSerialNumber = string.Empty;
                KenyaCUPin = string.Empty;
                DoValidation();
            }
        }
        /// <summary>
        /// Sent as custmTin by GetAllPinsClick and required for Save in Pergamon mode.
        /// </summary>
        public string KenyaInvoicePIN
        {
            get { return EFDRegisterConfigKenyaSettings.KenyaInvoicePIN; }
            set
            {
                EFDRegisterConfigKenyaSettings.KenyaInvoicePIN = value;
                RaisePropertyChanged(() => KenyaInvoicePIN);
                // In eTIMS mode the serial number and CU PIN are typed by the user and sent with
                // the initialization request, so editing the invoice PIN leaves them intact. It
                // also skips DoValidation there, whose eTIMS rules do not read this field.
                if (!IseTIMSVisible)
                {
                    KenyaDeviceSerialNumber = string.Empty;
                    KenyaCUPin = string.Empty;
                    DoValidation();
                }
            }
        }

        /// <summary>
        /// Base address for Pergamon and eTIMS. Paths such as /initializer/selectInitInfo are
        /// appended by plain concatenation, so a base ending in a slash produces a double slash.
        /// </summary>
        public string KenyaConnectionURL
        {
            get { return EFDRegisterConfigKenyaSettings.KenyaConnectionURL; }
            set
            {
                EFDRegisterConfigKenyaSettings.KenyaConnectionURL = value;
                RaisePropertyChanged(() => KenyaConnectionURL);
                DoValidation();
            }
        }

        /// <summary>
        /// Enables the Save command; only DoValidation changes it.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                return _isValidSave;
            }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        /// <summary>
        /// Enables the Test command; only DoValidation changes it.
        /// </summary>
        public bool IsValidTestKenya
        {
            get
            {
                return _isValidTestKenya;
            }
            set
            {
                _isValidTestKenya = value;
                RaisePropertyChanged(() => IsValidTestKenya);
            }
        }

        /// <summary>
        /// One row per device status flag, filled by a centralized-mode test and replaced as a
        /// whole on every such test.
        /// </summary>
        public ObservableCollection<KenyaStatusPropertyEntity> StatusResData
        {
            get { return _statusResEntity; }
            set { _statusResEntity = value;
                RaisePropertyChanged(() => StatusResData);
            }
        }

        public bool IsCentralizedAPIVisible
        {
            get { return _isCentralizedAPIVisible; }
            set
            {
                _isCentralizedAPIVisible = value;
                RaisePropertyChanged(() => IsCentralizedAPIVisible);
            }
        }
        public bool IseTIMSVisible
        {
            get { return _iseTIMSVisible; }
            set
            {
                _iseTIMSVisible = value;
                RaisePropertyChanged(() => IseTIMSVisible);
            }
        }
        public bool IsPergamonVisible
        {
            get { return _isPergamonVisible; }
            set
            {
                _isPergamonVisible = value;
                RaisePropertyChanged(() => IsPergamonVisible);
            }
        }

        /// <summary>
        /// Codes flattened from the eTIMS code list. It is a plain list that GetCodeListsClick
        /// appends to in place.
        /// </summary>
        public List<DtlList> CodesEntities
        {
            get { return _codesEntities; }
            set
            {
                _codesEntities = value;
                RaisePropertyChanged(() => CodesEntities);
            }
        }

        /// <summary>
        /// Replaced as a whole by each successful notice fetch.
        /// </summary>
        public ObservableCollection<NoticeList> NoticesEntities
        {
            get { return _noticesEntities; }
            set
            {
                _noticesEntities = value;
                RaisePropertyChanged(() => NoticesEntities);
            }
        }

        /// <summary>
        /// Replaced as a whole by each successful customer PIN fetch.
        /// </summary>
        public ObservableCollection<CustList> PinsEntities
        {
            get { return _pinsEntities; }
            set
            {
                _pinsEntities = value;
                RaisePropertyChanged(() => PinsEntities);
            }
        }
        #endregion Properties

        #region COMMAND
        public RelayCommand GetKenyaStatusCommand { get; set; }
        public RelayCommand PushKenyaItemCommand { get; set; }
        /// <summary>
        /// Takes a bool from the view: true saves and then closes, false closes without saving.
        /// </summary>
        public RelayCommand<bool> SaveCommand { get; set; }
        public RelayCommand GetCodeListsCommand { get; set; }
        public RelayCommand GetAllPinsCommand { get; set; }
        public RelayCommand GetNoticeListsCommand { get; set; }
        #endregion Command

        #region CTOR
        /// <summary>
        /// Commands, the repository and empty collections are set up before anything loads, so
        /// bindings never see null. LoadTheForm is not awaited, so the DoValidation call below may
        /// run against the blank default entity before the stored settings arrive, and LoadTheForm
        /// does not revalidate afterwards.
        /// </summary>
        public KenyaEFDRegisterConfigViewModel()
        {
            GetKenyaStatusCommand = new RelayCommand(GetKenyaStatusClick);
            PushKenyaItemCommand = new RelayCommand(PushKenyaItem);
            SaveCommand = new RelayCommand<bool>(SaveClick);
            GetCodeListsCommand = new RelayCommand(GetCodeListsClick);
            GetAllPinsCommand = new RelayCommand(GetAllPinsClick);
            GetNoticeListsCommand = new RelayCommand(GetNoticeListsClick);

            _efdRegisterConfigDB = new KenyaEFDRegisterConfigDB();

            EFDRegisterConfigKenyaSettings = new EFDRegisterConfigKenyaEntity();
            StatusResData = new ObservableCollection<KenyaStatusPropertyEntity>();
            CodesEntities = new List<DtlList>();
            NoticesEntities = new ObservableCollection<NoticeList>();
            PinsEntities = new ObservableCollection<CustList>();
            LoadTheForm();
            DoValidation();
        }
        #endregion

        #region METHODS

        /// <summary>
        /// With the default true, empties every field through its property setter, so each one
        /// raises its own change notification and revalidation.
        /// </summary>
        private void clearData(bool isClear = true)
        {
            if (isClear)
            {
                KenyaConnectionURL = string.Empty;
                KenyaDeviceSerialNumber = string.Empty;
                KenyaBasicAuthKey = string.Empty;
                KenyaInvoicePIN = string.Empty;
                KenyaIPAddress = string.Empty;
                KenyaPORT = 0;
                KenyaCUPin = string.Empty;
                KenyaPassword = string.Empty;
                KenyaBranchId = string.Empty;
            }
        }
        /// <summary>
        /// A null result from the repository becomes a new entity so the wrappers stay usable. A
        /// non-empty stored password is decrypted with SystemVariables.PL_EncryptKeyOwnership
        /// before display. On error the dialog is shown and the previous entity stays in place.
        /// </summary>
        private async void LoadTheForm()
        {
            try
            {
                var efdConfigDetails = await _efdRegisterConfigDB.GetEFDRegisterKenyaSettings();
                EFDRegisterConfigKenyaSettings = efdConfigDetails ?? new EFDRegisterConfigKenyaEntity();
                if (EFDRegisterConfigKenyaSettings != null && !string.IsNullOrEmpty(EFDRegisterConfigKenyaSettings.Password))
                {
                    EFDRegisterConfigKenyaSettings.Password = EncryptionHelper.DecryptString(EFDRegisterConfigKenyaSettings.Password, SystemVariables.PL_EncryptKeyOwnership);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Sets Test and Save availability from the current mode. In centralized mode Test needs
        /// IP, password and a nonzero port, and Save also needs serial number and CU PIN. For
        /// example, with IP, password and port 9100 filled but no test run yet, Test is enabled and
        /// Save is not. In Pergamon mode Test needs URL and auth key, and Save adds serial number
        /// and invoice PIN. In eTIMS mode both need URL, branch id, serial number and CU PIN. Any
        /// other mode value leaves both flags unchanged.
        /// </summary>
        private void DoValidation()
        {
            if (KenyaEFDConnectionType == (int)KenyaEFDType.CentraliseAPI)
            {
                if (string.IsNullOrEmpty(KenyaIPAddress) ||
                    string.IsNullOrEmpty(KenyaPassword) ||
                    KenyaPORT == 0
                    )
                { IsValidTestKenya = false; }
                else
                { IsValidTestKenya = true; }

                if (string.IsNullOrEmpty(KenyaIPAddress) ||
                    string.IsNullOrEmpty(KenyaPassword) ||
                    string.IsNullOrEmpty(KenyaDeviceSerialNumber) ||
                    string.IsNullOrEmpty(KenyaCUPin) ||
                    KenyaPORT == 0
                    )
                { IsValidSave = false; }
                else
                { IsValidSave = true; }
            }
            else if (KenyaEFDConnectionType == (int)KenyaEFDType.Pergamon)
            {
                if (string.IsNullOrEmpty(KenyaConnectionURL) ||
                    string.IsNullOrEmpty(KenyaBasicAuthKey)
                    )
                { IsValidTestKenya = false; }
                else
                { IsValidTestKenya = true; }

                if (string.IsNullOrEmpty(KenyaConnectionURL) ||
                     string.IsNullOrEmpty(KenyaDeviceSerialNumber) ||
                    string.IsNullOrEmpty(KenyaBasicAuthKey) ||
                    string.IsNullOrEmpty(KenyaInvoicePIN)
                    )
                { IsValidSave = false; }
                else
                { IsValidSave = true; }
            }
            else if (KenyaEFDConnectionType == (int)KenyaEFDType.ETIMS)
            {
                if (string.IsNullOrEmpty(KenyaConnectionURL) ||
                    string.IsNullOrEmpty(KenyaBranchId) ||
                    string.IsNullOrEmpty(KenyaDeviceSerialNumber) ||
                    string.IsNullOrEmpty(KenyaCUPin)
                )
                { IsValidTestKenya = false; }
                else
                { IsValidTestKenya = true; }

                if (string.IsNullOrEmpty(KenyaConnectionURL) ||
                    string.IsNullOrEmpty(KenyaBranchId) ||
                    string.IsNullOrEmpty(KenyaDeviceSerialNumber) ||
                    string.IsNullOrEmpty(KenyaCUPin)
                )
                { IsValidSave = false; }
                else
                { IsValidSave = true; }
            }
        }

        /// <summary>
        /// SaveEFDDetails is async void and is not awaited, so the close event fires as soon as the
        /// save starts. Save errors are shown by SaveEFDDetails itself, not by this catch.
        /// </summary>
        private void SaveClick(bool isOK)
        {
            try
            {
                if (isOK)
                {
                    SaveEFDDetails();
                    CloseForm();
                }
                else
                {
                    CloseForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        private void CloseForm()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }

        /// <summary>
        /// Sends the whole entity, including the in-memory password, to the repository's
        /// add-or-update call; failures are reported here because callers cannot await it.
        /// </summary>
        private async void SaveEFDDetails()
        {
            try
            {
                await _efdRegisterConfigDB.AddUpdateEFDRegisterConfigKenya(EFDRegisterConfigKenyaSettings);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Test button, branching by mode: centralized queries the device directly, eTIMS
        /// initializes and then downloads item classes, and any other mode lists Pergamon devices.
        /// </summary>
        private async void GetKenyaStatusClick()
        {
            try
            {
                KenyaTaxHelper kenyaHelper = new KenyaTaxHelper();
                if (KenyaEFDConnectionType == (int)KenyaEFDType.CentraliseAPI)
                {
                    // Runs synchronously with the IP, port and password; a null result leaves the
                    // serial number and CU PIN untouched.
                    var data = kenyaHelper.TestConnection(KenyaIPAddress, KenyaPORT, KenyaPassword);
                    if (data != null)
                    {
                        // Assigning through the properties reruns DoValidation, so a response
                        // carrying both values makes Save available.
                        if (!string.IsNullOrEmpty(data.SerialNumber))
                        {
                            KenyaDeviceSerialNumber = data.SerialNumber;
                        }
                        else { KenyaDeviceSerialNumber = string.Empty; }
                        if (!string.IsNullOrEmpty(data.CUPin))
                        {
                            KenyaCUPin = data.CUPin;
                        }
                        else { KenyaCUPin = string.Empty; }
                    }
                    // The status list is reset on every centralized test, even when no data comes
                    // back, so rows from an earlier test do not linger.
                    StatusResData = new ObservableCollection<KenyaStatusPropertyEntity>();

                    if (data != null && data.Status != null)
                    {
                        // Iterates the properties of StatusResEntity, reads the property of the
                        // same name from data.Status and casts it to bool. Each listed property
                        // must exist on the status object as a bool, or the lookup or cast throws
                        // into the outer ErrorDialog. Underscores become spaces for display, so a
                        // property named A_B is listed as "A B".
                        foreach (PropertyInfo propertyInfo in new StatusResEntity().GetType().GetProperties())
                        {
                            KenyaStatusPropertyEntity kenyaStatusEntities = new KenyaStatusPropertyEntity();
                            kenyaStatusEntities.IsActive = (bool)data.Status.GetType().GetProperty(propertyInfo.Name).GetValue(data.Status, null);
                            kenyaStatusEntities.Name = propertyInfo.Name.Replace('_', ' ');
                            StatusResData.Add(kenyaStatusEntities);
                        }
                    }
                }
                else if (KenyaEFDConnectionType == (int)KenyaEFDType.ETIMS)
                {

                    // Builds the JSON body by concatenation, sending the CU PIN as tin, the branch
                    // id as bhfId and the serial number as dvcSrlNo; the values are inserted as
                    // they stand.
                    string parameters = "{\"tin\":\"" + KenyaCUPin + "\",\"bhfId\":\"" + KenyaBranchId + "\",\"dvcSrlNo\":\"" + KenyaDeviceSerialNumber + "\"}";
                    string URL = KenyaConnectionURL + "/initializer/selectInitInfo";
                    eTIMSConnectionResponse init = kenyaHelper.GetKenyanETIMS(URL, KenyaBasicAuthKey, parameters);
                    // The item classification download runs only when the initialization result
                    // code equals "902"; any other code shows the service's result message.
                    if (init.resultCd == "902")
                    {
                        try
                        {
                            // Reuses tin and bhfId with a fixed lastReqDt, and passes the base URL
                            // rather than the initialization URL to GetItemCollectionDetails.
                            string itemParameters = "{\"tin\":\"" + KenyaCUPin + "\",\"bhfId\":\"" + KenyaBranchId + "\",\"lastReqDt\":\"20010523000000\"}";
                            var itemCollection = kenyaHelper.GetItemCollectionDetails(KenyaConnectionURL, KenyaBasicAuthKey, itemParameters);
                            // Only result code "000" counts as success. Item classes are stored
                            // through the repository when data is present, and the success message
                            // shows even when data is absent.
                            if (itemCollection.resultCd == "000")
                            {

                                if (itemCollection != null && itemCollection.data != null)
                                {
                                    await _efdRegisterConfigDB.AddKenyaeTIMSItemCollectionDetails(itemCollection.data.itemClsList);

                                }

                                System.Windows.MessageBox.Show("Connection established successfully.");
                            }
                            else
                            {
                                System.Windows.MessageBox.Show("Connection failed!");
                            }
                        }
                        catch (Exception ex)
                        {
                            // Exceptions from the download or storage step reach the outer catch
                            // and are shown in ErrorDialog.
                            throw ex;
                        }

                    }
                    else
                    {
                        System.Windows.MessageBox.Show(init.resultMsg);
                    }
                }
                else
                {
                    // Takes the first serial from the device list; a null or empty list leaves the
                    // current serial number unchanged.
                    var deviceResponse = kenyaHelper.GetKenyaPergamonDevices(KenyaConnectionURL, KenyaBasicAuthKey);
                    if (deviceResponse != null && deviceResponse.devices != null && deviceResponse.devices.Count() > 0)
                    {
                        KenyaDeviceSerialNumber = deviceResponse.devices.FirstOrDefault();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Delegates entirely to KenyaPushedItems without passing any values from this form; any
        /// exception ends in ErrorDialog.
        /// </summary>
        private void PushKenyaItem()
        {
            try
            {

                KenyaTaxHelper kenyaHelper = new KenyaTaxHelper();
                try
                {
                    kenyaHelper.KenyaPushedItems();
                }
                catch (Exception ex) { throw ex; }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Calls the static GetCodeList with tin and bhfId. On result code "000" it copies the
        /// eight fields of each detail in every class's dtlList into new DtlList objects appended
        /// to CodesEntities, so repeated calls accumulate duplicates.
        /// </summary>
        private void GetCodeListsClick()
        {
            try
            {
                string parameters = "{\"tin\":\"" + KenyaCUPin + "\",\"bhfId\":\"" + KenyaBranchId + "\",\"lastReqDt\":\"20010523000000\"}";
                var codeList = KenyaTaxHelper.GetCodeList(KenyaConnectionURL, KenyaBasicAuthKey, parameters);
                if (codeList.resultCd == "000")
                {
                    foreach (var item in codeList.data.clsList)
                    {
                        foreach (var detail in item.dtlList)
                        {
                            DtlList list = new DtlList();
                            list.cd = detail.cd;
                            list.cdNm = detail.cdNm;
                            list.cdDesc = detail.cdDesc;
                            list.useYn = detail.useYn;
                            list.srtOrd = detail.srtOrd;
                            list.userDfnCd1 = detail.userDfnCd1;
                            list.userDfnCd2 = detail.userDfnCd2;
                            list.userDfnCd3 = detail.userDfnCd3;
                            CodesEntities.Add(list);
                        }
                    }
                    // The count covers the whole accumulated list, so the warning shows only when
                    // no codes have ever been added, not when just this fetch was empty.
                    if (CodesEntities.Count <= 0)
                    {
                        System.Windows.MessageBox.Show(codeList.resultMsg
                            , SystemVariables.ApplicationProductName
                            , System.Windows.MessageBoxButton.OK
                            , System.Windows.MessageBoxImage.Warning
                            );
                    }
                }
                else
                {
                    System.Windows.MessageBox.Show(codeList.resultMsg
                        , SystemVariables.ApplicationProductName
                        , System.Windows.MessageBoxButton.OK
                        , System.Windows.MessageBoxImage.Warning
                        );
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Sends the invoice PIN as custmTin alongside tin and bhfId; on result code "000" the
        /// returned list replaces PinsEntities, and any other code shows the service message as a
        /// warning.
        /// </summary>
        private void GetAllPinsClick()
        {
            try
            {
                string parameters = "{\"tin\":\"" + KenyaCUPin + "\",\"bhfId\":\"" + KenyaBranchId + "\",\"custmTin\":\"" + KenyaInvoicePIN + "\"}";
                var getCustomerPin = KenyaTaxHelper.GetCustomersAllPin(KenyaConnectionURL, KenyaBasicAuthKey, parameters);
                if (getCustomerPin.resultCd == "000")
                {
                    PinsEntities = new ObservableCollection<CustList>(getCustomerPin.data.custList);
                }
                else
                {
                    System.Windows.MessageBox.Show(getCustomerPin.resultMsg
                         , SystemVariables.ApplicationProductName
                         , System.Windows.MessageBoxButton.OK
                         , System.Windows.MessageBoxImage.Warning
                         );
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Same request shape as the code list. On result code "000" the returned notices replace
        /// NoticesEntities, and any other code shows the service message as a warning.
        /// </summary>
        private void GetNoticeListsClick()
        {
            try
            {
                string parameters = "{\"tin\":\"" + KenyaCUPin + "\",\"bhfId\":\"" + KenyaBranchId + "\",\"lastReqDt\":\"20010523000000\"}";
                var getNoticList = KenyaTaxHelper.GetNoticesList(KenyaConnectionURL, KenyaBasicAuthKey, parameters);
                if (getNoticList.resultCd == "000")
                {
                    NoticesEntities = new ObservableCollection<NoticeList>(getNoticList.data.noticeList);
                }
                else
                {
                    System.Windows.MessageBox.Show(getNoticList.resultMsg
                        , SystemVariables.ApplicationProductName
                        , System.Windows.MessageBoxButton.OK
                        , System.Windows.MessageBoxImage.Warning
                        );
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion
    }
}
