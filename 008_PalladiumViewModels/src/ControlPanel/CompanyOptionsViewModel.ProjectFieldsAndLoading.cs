/*
 * Runs the optional line-field editor for the project module (module 3), and loads company option
 * records from the repository into bindable collections. The add/edit method builds a working
 * entity and a list of free "Field N" slots. The save method checks that entity and swaps it into
 * ProjOptLineFieldEntities, resetting the paired open/closed panel flags. Drop-down list items
 * come from the AllOptLineFieldListEntities cache, filtered by module and field, so
 * GetAllOptLineFieldLists must have finished before those lookups find anything. Each async loader
 * awaits one repository call, wraps the rows in a new ObservableCollection, usually takes the
 * first row as the current entity, and shows any exception through ErrorDialog.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Microsoft.VisualBasic;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Web.Script.Serialization;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class CompanyOptionsViewModel : BaseViewModel
    {
        /// <summary>
        /// Commits the working entity ProjOptLineFieldEntity into ProjOptLineFieldEntities. Any
        /// check that fails throws InvalidUserOperationException, which the catch shows as a
        /// dialog. In that case the collection and the panel flags are left as they were, so the
        /// user can correct the entry and save again.
        /// </summary>
        private void ProjSaveDocumentsLineField()
        {
            try
            {
                // Trim makes a whitespace-only name such as "  " count as blank, the same as null.
                if (ProjOptLineFieldEntity.Field == null || ProjOptLineFieldEntity.Field.Trim().Length == 0)
                    throw new Common.Helpers.InvalidUserOperationException("Field cannot be Blank.");
                if (ProjOptLineFieldEntity.Caption == null || ProjOptLineFieldEntity.Caption.Trim().Length == 0)
                    throw new Common.Helpers.InvalidUserOperationException("Heading cannot be Blank.");
                
                // The duplicate check runs only when adding. When editing, the entry being
                // replaced has the same Field, so it would always match. Example: with "Field 3"
                // already stored, adding "Field 3" throws, while editing "Field 3" passes.
                if(ProjOptLineFieldEntities.ToList().Where(a => a.Field == ProjOptLineFieldEntity.Field).Count() > 0 && !IsProjOptLineFieldEdit)
                    throw new Common.Helpers.InvalidUserOperationException("Field already exists.");

                // A type 2 entry cannot be saved until ProjOptFieldListEntities holds at least one
                // item. A null collection is treated the same as an empty one.
                if(ProjOptLineFieldEntity.Type == 2)
                {
                    if(ProjOptFieldListEntities == null || ProjOptFieldListEntities.Count() == 0)
                        throw new Common.Helpers.InvalidUserOperationException("Drop-down List Items Need to be Specified.");
                }

                if (IsProjOptLineFieldEdit)
                {
                    // In edit mode the selected entry is removed first, so the Add below replaces
                    // it instead of leaving two rows with the same Field. The replacement is
                    // appended at the end of the collection.
                    ProjOptLineFieldEntities.Remove(SelectedProjOptLineFieldEntity);
                }
                // A clone is stored so the row in the collection is separate from the working
                // entity, which is set to null at the end of this method.
                ProjOptLineFieldEntities.Add((OptLineFieldEntity)ProjOptLineFieldEntity.Clone());
                // Hides the add panel and the drop-down add area. The open/closed flags are kept
                // as opposite pairs.
                ProjAddFieldGBVisibility = false;
                ProjDropDownFieldAddVisibility = false;
                IsProjAddFieldClosed = true;
                IsProjAddFieldOpen = false;
                ProjOptLineFieldEntities.OrderBy(x => x.Field);
                // Raises change notification for the collection property itself, not only for its
                // items.
                RaisePropertyChanged(() => ProjOptLineFieldEntities);
                IsProjOptLineFieldEdit = false;
                IsOKButtonEnabled = true;
                IsProjAddDropDownFieldOpen = false;
                IsProjAddDropDownFieldClosed = true;
                // Clearing the working entity means the next add or edit starts from a freshly
                // built entity.
                ProjOptLineFieldEntity = null;
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Removes the selected project field only after the user answers Yes. If there is no
        /// selection, or the selection has a null Field, nothing happens and no prompt is shown.
        /// </summary>
        private void ProjDeleteDocumentsLineField()
        {
            if (SelectedProjOptLineFieldEntity != null && SelectedProjOptLineFieldEntity.Field != null && MessageBox.Show("Are you sure you want to remove this item?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
            {
                ProjOptLineFieldEntities.Remove(SelectedProjOptLineFieldEntity);
            }
        }

        /// <summary>
        /// Prepares the add/edit panel. With isEdit false it starts a new entity with Module 3.
        /// With isEdit true it copies the selected entry into a new working entity, so the selected
        /// row stays unchanged until the save method replaces it.
        /// </summary>
        private void ProjAddDocumentsLineField(bool isEdit)
        {
            try
            {
                // The field selector is enabled only for adds, so an edited entry keeps its Field
                // name.
                IsEnableProjDocOptField = !isEdit;
                if (!isEdit)
                {
                    ProjAddFieldGBVisibility = true;
                    ProjDropDownListGridAddVisibility = false;
                    IsProjAddFieldClosed = false;
                    IsProjAddFieldOpen = true;
                    // IsProjOptLineFieldEdit must be set before GetProjDocOptFieldsList, which
                    // reads it to decide which slots to offer.
                    IsProjOptLineFieldEdit = isEdit;
                    GetProjDocOptFieldsList();
                    // OK stays disabled while the panel is open. The save method enables it again.
                    IsOKButtonEnabled = false;
                    ProjOptLineFieldEntity = new OptLineFieldEntity();
                    ProjOptLineFieldEntity.Module = 3; //Project
                }
                else
                {
                    // Editing with no selection, or with a selection whose Field is null, does
                    // nothing, and the panel stays closed.
                    if (SelectedProjOptLineFieldEntity != null && SelectedProjOptLineFieldEntity.Field != null)
                    {
                        ProjAddFieldGBVisibility = true;
                        ProjDropDownListGridAddVisibility = false;
                        IsProjAddFieldClosed = false;
                        IsProjAddFieldOpen = true;
                        IsProjOptLineFieldEdit = isEdit;
                        GetProjDocOptFieldsList();

                        // Only Module, Field, Caption, Mandatory and Type are copied into the
                        // working entity. Any other properties keep the defaults of a new
                        // OptLineFieldEntity.
                        ProjOptLineFieldEntity = new OptLineFieldEntity();
                        ProjOptLineFieldEntity.Module = SelectedProjOptLineFieldEntity.Module;
                        ProjOptLineFieldEntity.Field = SelectedProjOptLineFieldEntity.Field;
                        ProjOptLineFieldEntity.Caption = SelectedProjOptLineFieldEntity.Caption;
                        ProjOptLineFieldEntity.Mandatory = SelectedProjOptLineFieldEntity.Mandatory;
                        ProjOptLineFieldEntity.Type = SelectedProjOptLineFieldEntity.Type;
                        IsOKButtonEnabled = false;

                        // For a drop-down (type 2) field, the stored items are loaded into
                        // ProjOptFieldListEntities. This lets the save method's non-empty check
                        // pass without the user re-entering the items.
                        if(SelectedProjOptLineFieldEntity.Type == 2)
                        {
                            GetProjOptLineFieldsByModuleField(3, SelectedProjOptLineFieldEntity.Field);
                            ProjDropDownFieldVisibility = true;
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Shows the drop-down item grid only when the selected entry is type 2, and hides it in
        /// every other case. The duplicate list is filled from the cache only while it is empty, so
        /// items already in it survive repeated calls.
        /// </summary>
        public void ShowOptionProjDropDownList()
        {
            if (SelectedProjOptLineFieldEntity != null && SelectedProjOptLineFieldEntity.Type == 2)
            {
                ProjDropDownListGridAddVisibility = true;
                if (DuplicateProjOptFieldListEntities.Count <= 0)
                {
                    GetProjOptLineFieldsByModuleFieldDuplicate(3, SelectedProjOptLineFieldEntity.Field);
                }
            }
            else
            {
                ProjDropDownListGridAddVisibility = false;
            }
        }
        /// <summary>
        /// Builds the field selector's choices from the fixed slots "Field 1" to "Field 12". When
        /// adding, slots already used in ProjOptLineFieldEntities are left out. For example, with
        /// Field 1 and Field 4 in use, ten names remain. When editing, all twelve are listed so the
        /// entry's current name is among them.
        /// </summary>
        public void GetProjDocOptFieldsList()
        {
            // The selected entry's Field is captured before the list is rebuilt and written back
            // to the selection in the edit branch.
            String StoreField = "";
            if (IsProjOptLineFieldEdit)
            {
                StoreField = SelectedProjOptLineFieldEntity.Field;
            }
            // A new collection instance is assigned on every call, so the binding receives a fresh
            // list rather than a modified one.
            ProjDocOptFieldsList = new ObservableCollection<string>();
            ProjDocOptFieldsList.Clear();
            if (IsProjOptLineFieldEdit == false)
            {
                // Names are compared exactly, so only values written in the "Field N" form count
                // as used.
                for (int i = 1; i <= 12; i++)
                {
                    string fieldName = string.Format("Field {0}", i);
                    if (ProjOptLineFieldEntities.Where(a => a.Field == fieldName).ToList().Count <= 0)
                    {
                        ProjDocOptFieldsList.Add(fieldName);
                    }
                }
            }
            else
            {
                // Restores the selected entry's Field to the value read at the start of this
                // method.
                SelectedProjOptLineFieldEntity.Field = StoreField;
                for (int i = 1; i <= 12; i++)
                {
                    string fieldName = string.Format("Field {0}", i);
                    ProjDocOptFieldsList.Add(fieldName);
                }
            }
        }

        /// <summary>
        /// Replaces ProjOptFieldListEntities with the cached list items whose Module and Field both
        /// match. For example, module 3 with "Field 2" returns only that project field's items. The
        /// previous collection instance is emptied before the new one is assigned.
        /// </summary>
        public void GetProjOptLineFieldsByModuleField(int module, string field)
        {
            try
            {
                ProjOptFieldListEntities.Clear();
                ProjOptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>(AllOptLineFieldListEntities.Where(a => a.Module == module && a.Field == field).ToList());
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        #region Customer & Prospect Options
        /// <summary>
        /// Raises EventOpenCustomerPickerForm only when something has subscribed to it. Whatever
        /// handles the event shows the picker.
        /// </summary>
        private void OpenCustomerPicker()
        {
            if (EventOpenCustomerPickerForm != null)
                EventOpenCustomerPickerForm();
        }
        #endregion

        /// <summary>
        /// Loads the CRM notification settings and uses only the first record. An empty result
        /// gives a new default entity, so the bound properties always have an object to read.
        /// </summary>
        public async void GetAllCRMNotificationFieldLists()
        {
            try
            {
                var result = new ObservableCollection<CRMNotificationEntiry>(await _companyOptionsdb.GetAllCRMNotificationFieldLists());
                
                if(result != null && result.Count > 0)
                {
                    CRMNotificationEnt = result.First();
                }
                else
                {
                    CRMNotificationEnt = new CRMNotificationEntiry();
                }
            }
            catch(Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Builds a new InvItemDescriptionDB for each call. BlankRowForFieldTypeDetails runs only
        /// after ItemDescriptionEntities has been replaced, and is skipped if the load throws.
        /// </summary>
        public async void GetItemDescriptionList()
        {
            try
            {
                var db = new InvItemDescriptionDB();
                var result = await db.GetItemDescriptionList();
                ItemDescriptionEntities = new ObservableCollection<InvItemDescriptionEntity>(result);
                BlankRowForFieldTypeDetails();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Loads company options and takes the first row as CoOptEntity. The stored credential,
        /// path and key fields are decrypted in place with the ownership key. PageLoad runs after
        /// this block even when no rows come back.
        /// </summary>
        public async void GetCompanyOptions()
        {
            try
            {
                var result = await _companyOptionsdb.GetCompanyOptions();
                CoOptEntities = new ObservableCollection<CoOptEntity>(result);
                if (CoOptEntities.Count > 0)
                {
                    CoOptEntity = CoOptEntities[0];
                    CoOptEntity.ERPassword = EncryptionHelper.DecryptString(CoOptEntity.ERPassword, SystemVariables.PL_EncryptKeyOwnership);
                    CoOptEntity.ERServerName = EncryptionHelper.DecryptString(CoOptEntity.ERServerName, SystemVariables.PL_EncryptKeyOwnership);
                    CoOptEntity.ERUsername = EncryptionHelper.DecryptString(CoOptEntity.ERUsername, SystemVariables.PL_EncryptKeyOwnership);
                    CoOptEntity.PalladiumFTPUserID = EncryptionHelper.DecryptString(CoOptEntity.PalladiumFTPUserID, SystemVariables.PL_EncryptKeyOwnership);
                    CoOptEntity.PromtekFTPPath = EncryptionHelper.DecryptString(CoOptEntity.PromtekFTPPath, SystemVariables.PL_EncryptKeyOwnership);
                    CoOptEntity.PromtekFTPUserID = EncryptionHelper.DecryptString(CoOptEntity.PromtekFTPUserID, SystemVariables.PL_EncryptKeyOwnership);
                    CoOptEntity.PalladiumFTPPath = EncryptionHelper.DecryptString(CoOptEntity.PalladiumFTPPath, SystemVariables.PL_EncryptKeyOwnership);
                    CoOptEntity.PalladiumFTPPassword = EncryptionHelper.DecryptString(CoOptEntity.PalladiumFTPPassword, SystemVariables.PL_EncryptKeyOwnership);
                    CoOptEntity.PromtekFTPPassword = EncryptionHelper.DecryptString(CoOptEntity.PromtekFTPPassword, SystemVariables.PL_EncryptKeyOwnership);

                    CoOptEntity.MobileAPIActivationKey = EncryptionHelper.DecryptString(CoOptEntity.MobileAPIActivationKey, SystemVariables.PL_EncryptKeyOwnership);

                    CoOptEntity.VectaFTPPath = EncryptionHelper.DecryptString(CoOptEntity.VectaFTPPath, SystemVariables.PL_EncryptKeyOwnership);
                    CoOptEntity.VectaFTPUserID = EncryptionHelper.DecryptString(CoOptEntity.VectaFTPUserID, SystemVariables.PL_EncryptKeyOwnership);
                    CoOptEntity.VectaFTPPassword = EncryptionHelper.DecryptString(CoOptEntity.VectaFTPPassword, SystemVariables.PL_EncryptKeyOwnership);
                    // The three fields in this group are first decrypted with the airtime key. If
                    // any of them throws, all three are retried with the ownership key. If the
                    // retry also throws, the failure is ignored and loading continues with
                    // whatever values the fields hold.
                    try
                    {
                        CoOptEntity.AirURL = EncryptionHelper.DecryptString(CoOptEntity.AirURL, SystemVariables.PL_EncryptKeyAirtime);
                        CoOptEntity.AirAccNo = EncryptionHelper.DecryptString(CoOptEntity.AirAccNo, SystemVariables.PL_EncryptKeyAirtime);
                        CoOptEntity.AirUsername = EncryptionHelper.DecryptString(CoOptEntity.AirUsername, SystemVariables.PL_EncryptKeyAirtime);
                    }
                    catch (Exception)
                    {
                        try
                        {
                            CoOptEntity.AirURL = EncryptionHelper.DecryptString(CoOptEntity.AirURL, SystemVariables.PL_EncryptKeyOwnership);
                            CoOptEntity.AirAccNo = EncryptionHelper.DecryptString(CoOptEntity.AirAccNo, SystemVariables.PL_EncryptKeyOwnership);
                            CoOptEntity.AirUsername = EncryptionHelper.DecryptString(CoOptEntity.AirUsername, SystemVariables.PL_EncryptKeyOwnership);
                        }
                        catch (Exception) { }
                    }
                    // These fields use the airtime key with no retry. A failure here goes to the
                    // outer catch, and PageLoad is then skipped.
                    CoOptEntity.AirPassword = EncryptionHelper.DecryptString(CoOptEntity.AirPassword, SystemVariables.PL_EncryptKeyAirtime);
                    CoOptEntity.AirKey = EncryptionHelper.DecryptString(CoOptEntity.AirKey, SystemVariables.PL_EncryptKeyAirtime);
                    CoOptEntity.SMTPUser = EncryptionHelper.DecryptString(CoOptEntity.SMTPUser, SystemVariables.PL_EncryptKeyOwnership);
                    CoOptEntity.SMTPPwd = EncryptionHelper.DecryptString(CoOptEntity.SMTPPwd, SystemVariables.PL_EncryptKeyOwnership);
                    CoOptEntity.MobisalesActivationPassword = EncryptionHelper.DecryptString(CoOptEntity.MobisalesActivationPassword, SystemVariables.PL_EncryptKeyOwnership);
                }
                // Reached only when every decryption outside the guarded group succeeded, or when
                // there were no rows.
                PageLoad();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Replaces DepositSlipsDEntityEntities with the repository rows. No current item is
        /// selected here.
        /// </summary>
        public async void GetAllDepositSlipsD()
        {
            try
            {
                var result = await _companyOptionsdb.GetAllDepositSlipsD();
                DepositSlipsDEntityEntities = new ObservableCollection<DepositSlipsDEntity>(result);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Reloads every line field and keeps the Module 0 entries in APOptLineFieldEntities. This
        /// method and the AR loader both reassign the shared OptLineFieldEntities, so the one that
        /// finishes last decides its contents.
        /// </summary>
        public async void GetAllOptLineFields()
        {
            try
            {
                OptLineFieldEntities.Clear();
                var result = await _companyOptionsdb.GetAllOptLineFields();
                OptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>(result);
                APOptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>(OptLineFieldEntities.Where(a => a.Module == 0).ToList());
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Same load as the method above, but filters Module 1 entries into AROptLineFieldEntities.
        /// </summary>
        public async void GetAllAROptLineFields()
        {
            try
            {
                OptLineFieldEntities.Clear();
                var result = await _companyOptionsdb.GetAllOptLineFields();
                OptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>(result);
                AROptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>(OptLineFieldEntities.Where(a => a.Module == 1).ToList());
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Takes the first option-field row as OptFieldsEntity. SetOptionEnabledFields runs only
        /// when a row exists, so with no rows the enabled state is left as it was.
        /// </summary>
        public async void GetOptionFields()
        {
            try
            {
                var result = await _companyOptionsdb.GetAllOptionFields();
                OptFieldsEntities = new ObservableCollection<OptFieldsEntity>(result);
                if (OptFieldsEntities.Count > 0)
                {
                    OptFieldsEntity = OptFieldsEntities[0];

                    SetOptionEnabledFields();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Fills the cache that every module-and-field lookup in this class filters. It must be
        /// loaded before those lookups can return items.
        /// </summary>
        public async void GetAllOptLineFieldLists()
        {
            try
            {
                var result = await _companyOptionsdb.GetAllOptLineFieldLists();
                AllOptLineFieldListEntities = new ObservableCollection<OptLineFieldListEntity>(result);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Filters the cache into OptFieldListEntities for the given module and field, emptying the
        /// previous instance first.
        /// </summary>
        public void GetOptLineFieldsByModuleField(int module, string field)
        {
            try
            {
                OptFieldListEntities.Clear();
                OptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>(AllOptLineFieldListEntities.Where(a => a.Module == module && a.Field == field).ToList());
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Same filter as the method above, but the result goes to AROptFieldListEntities, so the
        /// AR list and the general list stay separate.
        /// </summary>
        public void GetAROptLineFieldsByModuleField(int module, string field)
        {
            try
            {
                AROptFieldListEntities.Clear();
                AROptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>(AllOptLineFieldListEntities.Where(a => a.Module == module && a.Field == field).ToList());
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Fills DuplicateOptFieldListEntities, a separate copy of the matching items that is kept
        /// apart from OptFieldListEntities.
        /// </summary>
        public void GetOptLineFieldsByModuleFieldDuplicate(int module, string field)
        {
            try
            {
                DuplicateOptFieldListEntities.Clear();
                DuplicateOptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>(AllOptLineFieldListEntities.Where(a => a.Module == module && a.Field == field).ToList());
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// AR version of the method above, writing to DuplicateAROptFieldListEntities.
        /// </summary>
        public void GetAROptLineFieldsByModuleFieldDuplicate(int module, string field)
        {
            try
            {
                DuplicateAROptFieldListEntities.Clear();
                DuplicateAROptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>(AllOptLineFieldListEntities.Where(a => a.Module == module && a.Field == field).ToList());
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Loads POS options, decrypts ERPPassword on each row, takes the first row as
        /// POSOptEntity, and derives the bound display values from it.
        /// </summary>
        public async void GetPOSOptions()
        {
            try
            {
                var result = await _companyOptionsdb.GetAllPOSOptions();
                POSOptsEntities = new ObservableCollection<POSOptEntity>(result);
                if (POSOptsEntities.Count > 0)
                {
                    // ToList copies the row references, so ForEach updates the same objects held
                    // in POSOptsEntities.
                    POSOptsEntities.ToList().ForEach(x => x.ERPPassword = EncryptionHelper.DecryptString(x.ERPPassword, SystemVariables.PL_EncryptKeyOwnership));
                    
                    POSOptEntity = POSOptsEntities[0];
                    POSOptEntity.InverseDisablePOS = !POSOptEntity.DisablePOS;
                    // Maps the stored rounding value to selector indexes 0 through 5. Decimal
                    // equality ignores scale, so a stored 0.10 matches 0.1 and gives index 1. A
                    // value outside the six, such as 0.01, leaves DCRoundingSelectedIndex
                    // unchanged.
                    if (POSOptEntity.DCRounding == (decimal)0.05)
                        DCRoundingSelectedIndex = 0;
                    else if (POSOptEntity.DCRounding == (decimal)0.1)
                        DCRoundingSelectedIndex = 1;
                    else if (POSOptEntity.DCRounding == (decimal)0.2)
                        DCRoundingSelectedIndex = 2;
                    else if (POSOptEntity.DCRounding == (decimal)0.25)
                        DCRoundingSelectedIndex = 3;
                    else if (POSOptEntity.DCRounding == (decimal)0.5)
                        DCRoundingSelectedIndex = 4;
                    else if (POSOptEntity.DCRounding == (decimal)1.0)
                        DCRoundingSelectedIndex = 5;
                    // Shows the flag's length in the title. For example, an EmbFlag of "ABC" gives
                    // "(3 Characters)".
                    POSEFlagTitle = "(" + POSOptEntity.EmbFlag.Length + " Characters)";
                    // When POS is enabled and the repository reports a positive active count, the
                    // POS tab is disabled. A count of zero leaves the tab's state untouched.
                    if (POSOptEntity.InverseDisablePOS)
                    {
                        var DrCount = await _companyOptionsdb.GetPOSActiveDrCount();
                        if (DrCount > 0)
                            IsPOSTabEnabled = false;
                    }
                    // A year of 1900 is treated as "never synchronized" and shows as blank. Any
                    // other time is shown as year-month-day with 12-hour time and AM/PM.
                    if (POSOptEntity.LastUpdatedSynchTime.Year != 1900)
                        LastUpdatedDate = POSOptEntity.LastUpdatedSynchTime.ToString("yyyy-MM-dd hh:mm:ss tt");
                    else
                        LastUpdatedDate = "";
                    // ERPSystemChanged runs after ERPPassword has been decrypted and POSOptEntity
                    // has been set.
                    ERPSystemChanged();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Loads the naming options and takes the first row as CoOptsNEntity. When no row comes
        /// back, the entity already held in CoOptsNEntity is filled with the defaults from
        /// SystemVariables instead.
        /// </summary>
        public async void GetCompanyOptionsN()
        {
            try
            {
                var result = await _companyOptionsdb.GetAllCompanyOptionsN();
                CoOptsNEntities = new ObservableCollection<CoOptsNEntity>(result);
                if (CoOptsNEntities.Count > 0)
                {
                    CoOptsNEntity = CoOptsNEntities[0];
                }
                else
                {
                    // The defaults are written into the existing CoOptsNEntity object. No new
                    // instance is created here.
                    CoOptsNEntity.StateProv = SystemVariables.PL_NameStateProv;
                    CoOptsNEntity.CityProv = SystemVariables.PL_NameCityProv;
                    CoOptsNEntity.StateProvMandatory = SystemVariables.PL_StateProvMandatory;
                    CoOptsNEntity.CityProvMandatory = SystemVariables.PL_CityProvMandatory;
                    CoOptsNEntity.Postal = SystemVariables.PL_NamePostal;
                    CoOptsNEntity.PostalMandatory = SystemVariables.PL_PostalMandatory;
                    CoOptsNEntity.BusinessNo = SystemVariables.PL_NameBusinessNo;
                    CoOptsNEntity.BusinessNoMandatory = SystemVariables.PL_BusinessNoMandatory;
                    CoOptsNEntity.Cheque = SystemVariables.PL_NameCheque;
                    CoOptsNEntity.Record = SystemVariables.PL_NameRecord;               
                        //Names
                    CoOptsNEntity.Customers = SystemVariables.PL_NameCustomer;
                    CoOptsNEntity.Vendors = SystemVariables.PL_NameVendors;
                    CoOptsNEntity.Open = SystemVariables.PL_NameOpen;
                    CoOptsNEntity.Contact = SystemVariables.PL_NameContact;
                    CoOptsNEntity.Contact2 = SystemVariables.PL_NameContact2;
                    CoOptsNEntity.BuyoutCostEdit = SystemVariables.PL_NameBuyoutCostEdit;
                    CoOptsNEntity.UnitCost = SystemVariables.PL_NameUnitCost;
                    CoOptsNEntity.VendInv = SystemVariables.PL_NameVendInv;
                    CoOptsNEntity.Voucher = SystemVariables.PL_NameVoucher;
                    CoOptsNEntity.DepreciationMethod1 = SystemVariables.PL_NameDepMethod1;
                    CoOptsNEntity.DepreciationMethod2 = SystemVariables.PL_NameDepMethod2;
                    CoOptsNEntity.DepreciationMethod3 = SystemVariables.PL_NameDepMethod3;
                    CoOptsNEntity.DepreciationMethod4 = SystemVariables.PL_NameDepMethod4;
                    CoOptsNEntity.DepreciationMethod5 = SystemVariables.PL_NameDepMethod5;
                    CoOptsNEntity.AssetLocationLabel1 = SystemVariables.PL_AssetLocationLabel1;
                    CoOptsNEntity.AssetLocationLabel2 = SystemVariables.PL_AssetLocationLabel2;
                    CoOptsNEntity.AssetLocationLabel3 = SystemVariables.PL_AssetLocationLabel3;
                    CoOptsNEntity.ProfitLossAfterTaxLabel = SystemVariables.PL_RptProfitLossAfterTaxLabel;
                    CoOptsNEntity.ProfitLossBeforeTaxLabel = SystemVariables.PL_RptProfitLossBeforeTaxLabel;
                    CoOptsNEntity.GrossProfitLabel = SystemVariables.PL_RptGrossProfitLabel;
                    CoOptsNEntity.OperatingProfitLabel = SystemVariables.PL_RptOperatingProfitLabel;
                    CoOptsNEntity.Buyer = SystemVariables.PL_NameBuyer;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }
    }
}
