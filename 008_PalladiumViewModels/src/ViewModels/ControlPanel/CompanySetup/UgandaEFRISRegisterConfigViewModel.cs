/*
 * A view model for a settings form whose field properties read and write straight into one
 * UgandaEFRISTransactionHelperEntity, so that entity holds the form's state. Each field setter
 * writes the entity, raises its notification and reruns DoValidation. IsValidSave turns on only
 * when all eleven checked text fields are non-empty. The constructor starts from a blank entity,
 * and LoadTheForm later swaps in the stored settings without being awaited. SaveCommand with true
 * passes the entity to the repository and closes; with false it blanks the text fields and closes.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.Entities.CommonEntity;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Controls.Primitives;

namespace Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup
{
    public class UgandaEFRISRegisterConfigViewModel : BaseViewModel
    {
        UgandaEFRISRegisterConfigDB _ugandaEFRISRegisterConfigDB;
        UgandaEFRISTransactionHelperEntity _ugandaEFRISConfigSettings;
        /// <summary>
        /// Display texts offered for the invoice kind. The entity stores the chosen text together
        /// with a number derived from it.
        /// </summary>
        ObservableCollection<string> _invoiceKind;
        bool _isValidSave;

        public string InterfaceCode {
            get {
                return UgandaEFRISConfigSettings.interfaceCode;
            }
            set {
                UgandaEFRISConfigSettings.interfaceCode = value;
                RaisePropertyChanged(() => InterfaceCode);
                DoValidation();
            }
        }

        public ObservableCollection<string> InvoiceKind {
            get {
                return _invoiceKind;
            }
            set {
                _invoiceKind = value;
                RaisePropertyChanged(() => InvoiceKind);
                DoValidation();
            }
        }

        public string SelectedInvoiceKind {
            get {
                return UgandaEFRISConfigSettings.selectedInvoiceKind;
            }
            set {
                UgandaEFRISConfigSettings.selectedInvoiceKind = value;
                // The number is derived from the text: 1 when it equals the RegularInvoice
                // description, and 2 for anything else, including the LocalPurchaseOrder text,
                // null or an empty string.
                UgandaEFRISConfigSettings.invoiceKind = SelectedInvoiceKind == 
                    EnumHelper.GetDescriptionAttribute(UgandaEFRISInvoiceKind.RegularInvoice, true) ? 1 : 2;
                RaisePropertyChanged(() => SelectedInvoiceKind);
                DoValidation();
            }
        }

        /// <summary>
        /// Not part of DoValidation, and ClearForm leaves it unchanged, just like InterfaceCode.
        /// </summary>
        public long InvoiceRowAllowed {
            get {
                return UgandaEFRISConfigSettings.invoiceRowAllowed;
            }
            
            set {
                UgandaEFRISConfigSettings.invoiceRowAllowed = value;
                RaisePropertyChanged(() => InvoiceRowAllowed);
                DoValidation();
            }

        }

        public string UgandaIPAddress {
            get {
                return UgandaEFRISConfigSettings.ipAddress;
            }
            set {
                UgandaEFRISConfigSettings.ipAddress = value;
                RaisePropertyChanged(() => UgandaIPAddress);
                DoValidation();
            }
        }

        public string UgandaTIN {
            get {
                return UgandaEFRISConfigSettings.tin;
            }
            set {
                UgandaEFRISConfigSettings.tin = value;
                RaisePropertyChanged(() => UgandaTIN);
                DoValidation();
            }
        }

        public string UgandaLegalName {
            get {
                return UgandaEFRISConfigSettings.legalName;
            }
            set {
                UgandaEFRISConfigSettings.legalName = value;
                RaisePropertyChanged(() => UgandaLegalName);
                DoValidation();
            }
        }

        public string UgandaEmail {
            get {
                return UgandaEFRISConfigSettings.emailAddress;
            }
            set {
                UgandaEFRISConfigSettings.emailAddress = value;
                RaisePropertyChanged(() => UgandaEmail);
                DoValidation();
            }
        }

        public string UgandaMobilePhone {
            get {
                return UgandaEFRISConfigSettings.mobilePhone;
            }
            set {
                UgandaEFRISConfigSettings.mobilePhone = value;
                RaisePropertyChanged(() => UgandaMobilePhone);
                DoValidation();
            }
        }

        public string UgandaLinePhone {
            get {
                return UgandaEFRISConfigSettings.linePhone;
            }
            set {
                UgandaEFRISConfigSettings.linePhone = value;
                RaisePropertyChanged(() => UgandaLinePhone);
                DoValidation();
            }
        }

        public string UgandaBranchID {
            get {
                return UgandaEFRISConfigSettings.branchId;
            }
            set {
                UgandaEFRISConfigSettings.branchId = value;
                RaisePropertyChanged(() => UgandaBranchID);
                DoValidation();
            }
        }

        public string UgandaBusinessName {
            get {
                return UgandaEFRISConfigSettings.businessName;
            }
            set {
                UgandaEFRISConfigSettings.businessName = value;
                RaisePropertyChanged(() => UgandaBusinessName);
                DoValidation();
            }
        }

        public string UgandaAddress {
            get {
                return UgandaEFRISConfigSettings.address;
            }
            set {
                UgandaEFRISConfigSettings.address = value;
                RaisePropertyChanged(() => UgandaAddress);
                DoValidation();
            }
        }

        public string UgandaDeviceNo {
            get {
                return UgandaEFRISConfigSettings.deviceNo;
            }
            set {
                UgandaEFRISConfigSettings.deviceNo = value;
                RaisePropertyChanged(() => UgandaDeviceNo);
                DoValidation();
            }
        }

        public string UgandaPlaceOfBusiness {
            get {
                return UgandaEFRISConfigSettings.placeOfBusiness;
            }
            set {
                UgandaEFRISConfigSettings.placeOfBusiness = value;
                RaisePropertyChanged(() => UgandaPlaceOfBusiness);
                DoValidation();
            }
        }

        public bool IsValidSave {
            get {
                return _isValidSave;
            }
            set {
                _isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        /// <summary>
        /// The setter replaces the whole entity but announces only this property. Bindings to the
        /// individual fields therefore need their own notifications, which LoadTheForm raises after
        /// a load.
        /// </summary>
        public UgandaEFRISTransactionHelperEntity UgandaEFRISConfigSettings {
            get {
                return _ugandaEFRISConfigSettings;
            }
            set {
                _ugandaEFRISConfigSettings = value;
                RaisePropertyChanged(() => UgandaEFRISConfigSettings);
            }
        }

        public RelayCommand<bool> SaveCommand { get; set; }
        public delegate void dlgtCloseForm();
        /// <summary>
        /// A public delegate field rather than an event, so any holder can assign or replace it.
        /// CloseForm checks it for null before calling it.
        /// </summary>
        public dlgtCloseForm EventCloseForm;

        #region Constructor
        /// <summary>
        /// The entity is created before anything else because every field getter dereferences it.
        /// LoadInvoiceKind and DoValidation run against the placeholder first. LoadTheForm is
        /// async and not awaited; it refreshes the fields, the invoice kind and the validation for
        /// the loaded entity whenever that arrives.
        /// </summary>
        public UgandaEFRISRegisterConfigViewModel()
        {
            UgandaEFRISConfigSettings = new UgandaEFRISTransactionHelperEntity();
            _ugandaEFRISRegisterConfigDB = new UgandaEFRISRegisterConfigDB();
            SaveCommand = new RelayCommand<bool>(SaveClick);
            LoadInvoiceKind();
            DoValidation();
            LoadTheForm();
        }
        #endregion Constructor

        #region Methods
        /// <summary>
        /// Method to populate Invoice Kind ComboBox
        /// </summary>
        private void LoadInvoiceKind()
        {
            try
            {
                // Two entries in a fixed order. Selecting the regular invoice text afterwards goes
                // through the SelectedInvoiceKind setter, which also sets the entity's number to
                // 1.
                InvoiceKind = new ObservableCollection<string>()
                {
                    EnumHelper.GetDescriptionAttribute(UgandaEFRISInvoiceKind.RegularInvoice, true),
                    EnumHelper.GetDescriptionAttribute(UgandaEFRISInvoiceKind.LocalPurchaseOrder, true),
                };

                SelectedInvoiceKind = InvoiceKind.Where(x => x == EnumHelper.GetDescriptionAttribute(
                    UgandaEFRISInvoiceKind.RegularInvoice, true)).FirstOrDefault();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Method to load BackOffice details
        /// </summary>
        private async void LoadTheForm()
        {
            try
            {
                var response = await _ugandaEFRISRegisterConfigDB.GetEFRISRegisterUgandaSettings();
                // A null result becomes a fresh entity. Every field getter dereferences
                // UgandaEFRISConfigSettings, so it must never be null.
                UgandaEFRISConfigSettings = response ?? new UgandaEFRISTransactionHelperEntity();
                // These raises are needed because swapping the entity does not notify the field
                // properties and no field setter runs here.
                RaisePropertyChanged(() => InterfaceCode);
                RaisePropertyChanged(() => InvoiceRowAllowed);
                RaisePropertyChanged(() => UgandaIPAddress);
                RaisePropertyChanged(() => UgandaTIN);
                RaisePropertyChanged(() => UgandaLegalName);
                RaisePropertyChanged(() => UgandaEmail);
                RaisePropertyChanged(() => UgandaMobilePhone);
                RaisePropertyChanged(() => UgandaLinePhone);
                RaisePropertyChanged(() => UgandaBranchID);
                RaisePropertyChanged(() => UgandaBusinessName);
                RaisePropertyChanged(() => UgandaAddress);
                RaisePropertyChanged(() => UgandaDeviceNo);
                RaisePropertyChanged(() => UgandaPlaceOfBusiness);
                // Apply the default invoice kind to the loaded entity when it has none.
                if (string.IsNullOrEmpty(SelectedInvoiceKind))
                {
                    LoadInvoiceKind();
                }
                else
                {
                    // A stored text is kept and only announced. The entity's numeric invoiceKind
                    // stays as it was loaded, because the setter that derives it is not called.
                    RaisePropertyChanged(() => SelectedInvoiceKind);
                }
                // Validation has to run again here because the loaded values arrived without
                // passing through any setter.
                DoValidation();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Method to clear form 
        /// </summary>
        private void ClearForm()
        {
            // Each assignment goes through its setter, so DoValidation runs every time and leaves
            // IsValidSave false. Only the entity in memory changes; nothing is saved.
            UgandaIPAddress = string.Empty;
            UgandaTIN = string.Empty;
            UgandaLegalName = string.Empty;
            UgandaEmail = string.Empty;
            UgandaMobilePhone = string.Empty;
            UgandaLinePhone = string.Empty;
            UgandaBranchID = string.Empty;
            UgandaBusinessName = string.Empty;
            UgandaAddress = string.Empty;
            UgandaDeviceNo = string.Empty;
            UgandaPlaceOfBusiness = string.Empty;
        }

        /// <summary>
        /// Method to validate data
        /// </summary>
        private void DoValidation()
        {
            try
            {
                // IsNullOrEmpty treats a string of only spaces as filled in. InterfaceCode,
                // InvoiceRowAllowed and the invoice kind are not checked.
                if (string.IsNullOrEmpty(UgandaIPAddress) || string.IsNullOrEmpty(UgandaTIN) || string.IsNullOrEmpty(UgandaLegalName)
                    || string.IsNullOrEmpty(UgandaEmail) || string.IsNullOrEmpty(UgandaMobilePhone)
                    || string.IsNullOrEmpty(UgandaLinePhone) || string.IsNullOrEmpty(UgandaBranchID)
                    || string.IsNullOrEmpty(UgandaBusinessName) || string.IsNullOrEmpty(UgandaAddress)
                    || string.IsNullOrEmpty(UgandaDeviceNo) || string.IsNullOrEmpty(UgandaPlaceOfBusiness))
                {
                    IsValidSave = false;
                }
                else
                {
                    IsValidSave = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Method to handle Save
        /// </summary>
        /// <param name="isOK"></param>
        private void SaveClick(bool isOK)
        {
            try
            {
                // isOK is the command parameter supplied by the view: true saves and false
                // discards.
                if (isOK)
                {
                    // SaveEFRISDetails is async void and is not awaited. CloseForm runs once the
                    // save yields at its first await, and save errors are reported by the save's
                    // own catch, not by this one.
                    SaveEFRISDetails();
                    CloseForm();
                }
                else
                {
                    // This clears the text fields on the shared entity instance before the form
                    // closes.
                    ClearForm();
                    CloseForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Method to close the form
        /// </summary>
        private void CloseForm()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }

        /// <summary>
        /// Method to save EFRIS register configurations
        /// </summary>
        private async void SaveEFRISDetails()
        {
            try
            {
                // The whole entity is sent, including interfaceCode, invoiceRowAllowed and both
                // invoice kind values.
                await _ugandaEFRISRegisterConfigDB.AddUpdateEFRISRegisterConfigUganda(UgandaEFRISConfigSettings);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion Methods
    }
}
