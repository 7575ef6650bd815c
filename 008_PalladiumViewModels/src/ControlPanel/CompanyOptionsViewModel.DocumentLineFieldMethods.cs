/*
 * Manages two editable lists on the company options screen: deposit slip denominations, and
 * optional document line fields for the AP and AR modules, including the drop-down value lists
 * attached to list-type fields. Each field or list value is edited through a draft entity. An Add
 * method sets the editor visibility flags and builds either a fresh draft or a copy of the
 * selected row, a Save method validates the draft and swaps it into its collection, and a Cancel
 * method only resets the flags. AP and AR use parallel method pairs that share
 * AllOptLineFieldListEntities for list values, and IsOKButtonEnabled, which is off while a field
 * editor is open. After list changes, the GetOptLineFieldsByModuleField helpers and their
 * Duplicate variants re-filter the per-field views, and RaisePropertyChanged then refreshes the
 * bound grids.
 */
using System;

using System.Linq;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight;
using System.Windows;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.CustomControls;
using Palladium.BusinessService;
using Palladium.Common.Helpers;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.ControlPanel
{
    public partial class CompanyOptionsViewModel : BaseViewModel
    {

        #region properties
        #endregion

        #region methods

        /// <summary>
        /// Adds a denomination built from the Denom and DenomName inputs. A blank or
        /// whitespace-only name makes the call do nothing, with no error shown.
        /// </summary>
        public void AddDepositSlipD()
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(DenomName))
                {
                    // Denominations must be unique by value: if the list already holds an entry
                    // whose Demon is 5 and Denom is 5, this throws, and the catch below shows the
                    // message instead of adding.
                    if (DepositSlipsDEntityEntities.ToList().Where(a => a.Demon == Denom).Count() > 0)
                    {
                        throw new InvalidUserOperationException("The Denomination Specified Already Exists in the List.");
                    }
                    DepositSlipsDEntity depositSlipsDEntity = new DepositSlipsDEntity();
                    depositSlipsDEntity.Demon = Denom;
                    depositSlipsDEntity.DenomName = DenomName;
                    // RaisePropertyChanged follows the add so that bindings on the collection
                    // property are notified as well as the collection itself.
                    DepositSlipsDEntityEntities.Add(depositSlipsDEntity);
                    RaisePropertyChanged(() => DepositSlipsDEntityEntities);
                    // Resets the inputs to a value of 1 and an empty name so the next entry starts
                    // clean.
                    Denom = 1;
                    DenomName = "";
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        /// <summary>
        /// Removes the selected denomination. With no selection it does nothing, and there is no
        /// confirmation prompt, unlike the line field deletes further down.
        /// </summary>
        public void RemoveDepositSlipD()
        {
            if (SelectedDepositSlipsDEntity != null)
            {
                DepositSlipsDEntityEntities.Remove(SelectedDepositSlipsDEntity);
                RaisePropertyChanged(() => DepositSlipsDEntityEntities);
            }
        }

        /// <summary>
        /// Opens the AR line field editor. When isEdit is false it starts a blank draft; when true
        /// it starts a copy of the selected field. The OK button stays disabled until
        /// ARSaveDocumentsLineField or ARCancelDocumentsLineField runs.
        /// </summary>
        public void ARAddDocumentsLineField(bool isEdit)
        {
            try
            {
                if (!isEdit)
                {
                    // Shows the add/edit group and hides the drop-down list grid, so only one AR
                    // panel is visible at a time.
                    ARAddFieldGBVisibility = true;
                    ARDropDownListGridAddVisibility = false;
                    IsARAddFieldClosed = false;
                    IsARAddFieldOpen = true;
                    IsAROptLineFieldEdit = isEdit;
                    GetARDocOptFieldsList();
                    IsOKButtonEnabled = false;
                    // A new blank draft is tagged with the AR module so that later duplicate
                    // checks and list lookups filter on AR.
                    AROptLineFieldEntity = new OptLineFieldEntity();
                    AROptLineFieldEntity.Module = Convert.ToInt16(ModuleType.AR);
                }
                else
                {
                    // Editing needs a selected row that has a Field name; otherwise the editor
                    // stays closed and nothing changes.
                    if (SelectedAROptLineFieldEntity != null && SelectedAROptLineFieldEntity.Field != null)
                    {
                        ARAddFieldGBVisibility = true;
                        ARDropDownListGridAddVisibility = false;
                        IsARAddFieldClosed = false;
                        IsARAddFieldOpen = true;
                        IsAROptLineFieldEdit = isEdit;
                        GetARDocOptFieldsList();

                        // The draft is a separate object copied from the selection. Edits
                        // therefore touch only the draft until save replaces the selected row, and
                        // a cancel leaves the original untouched.
                        AROptLineFieldEntity = new OptLineFieldEntity
                        {
                            Module = SelectedAROptLineFieldEntity.Module,
                            Field = SelectedAROptLineFieldEntity.Field,
                            Caption = SelectedAROptLineFieldEntity.Caption,
                            Mandatory = SelectedAROptLineFieldEntity.Mandatory,
                            Type = SelectedAROptLineFieldEntity.Type
                        };
                        IsOKButtonEnabled = false;

                        // For list-type fields, the field's existing drop-down values are loaded
                        // and their grid is shown so they can be edited alongside the field.
                        if (SelectedAROptLineFieldEntity.Type == Convert.ToInt16(SystemVariables.OptType.List))
                        {
                            GetAROptLineFieldsByModuleField(Convert.ToInt16(ModuleType.AR), SelectedAROptLineFieldEntity.Field);
                            ARDropDownFieldVisibility = true;
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        /// <summary>
        /// AP counterpart of ARAddDocumentsLineField. It uses the AP flags, OptLineFieldEntity as
        /// the draft and SelectedOptLineFieldEntity as the source row.
        /// </summary>
        public void AddDocumentsLineField(bool isEdit)
        {
            try
            {
                if (!isEdit)
                {
                    APAddFieldGBVisibility = true;
                    APDropDownListGridAddVisibility = false;
                    IsAPAddFieldClosed = false;
                    IsAPAddFieldOpen = true;
                    IsOptLineFieldEdit = isEdit;
                    GetAPDocOptFieldsList();
                    IsOKButtonEnabled = false;
                    OptLineFieldEntity = new OptLineFieldEntity();
                    // Tags a new draft with the AP module, which SaveDocumentsLineListField later
                    // uses in its duplicate check.
                    OptLineFieldEntity.Module = Convert.ToInt16(ModuleType.AP);
                }
                else
                {
                    if (SelectedOptLineFieldEntity != null && SelectedOptLineFieldEntity.Field != null)
                    {
                        APAddFieldGBVisibility = true;
                        APDropDownListGridAddVisibility = false;
                        IsAPAddFieldClosed = false;
                        IsAPAddFieldOpen = true;
                        IsOptLineFieldEdit = isEdit;
                        GetAPDocOptFieldsList();

                        // Copies the selected AP field into a separate draft, so changes stay off
                        // the listed row until save.
                        OptLineFieldEntity = new OptLineFieldEntity
                        {
                            Module = SelectedOptLineFieldEntity.Module,
                            Field = SelectedOptLineFieldEntity.Field,
                            Caption = SelectedOptLineFieldEntity.Caption,
                            Mandatory = SelectedOptLineFieldEntity.Mandatory,
                            Type = SelectedOptLineFieldEntity.Type
                        };
                        IsOKButtonEnabled = false;

                        // If the field is a list type, its stored drop-down values are loaded for
                        // the AP module and field name, and the value grid is made visible.
                        if (SelectedOptLineFieldEntity.Type == Convert.ToInt16(SystemVariables.OptType.List))
                        {
                            GetOptLineFieldsByModuleField(Convert.ToInt16(ModuleType.AP), SelectedOptLineFieldEntity.Field);
                            APDropDownFieldVisibility = true;
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        /// <summary>
        /// Opens the AR drop-down value editor, either blank (isEdit false) or as a copy of the
        /// selected value (isEdit true).
        /// </summary>
        public void ARAddDocumentsLineListField(bool isEdit)
        {
            try
            {
                if (!isEdit)
                {
                    ARDropDownFieldAddVisibility = true;
                    IsARAddDropDownFieldOpen = true;
                    IsARAddDropDownFieldClosed = false;
                    IsAROptLineFieldListEdit = isEdit;
                    AROptLineFieldListEntity = new OptLineFieldListEntity();
                    AROptLineFieldListEntity.Module = Convert.ToInt16(ModuleType.AR);
                    // A new value inherits its Field from the AR field draft currently being
                    // edited, so it joins that field's list. The field draft must therefore
                    // already exist, which ARAddDocumentsLineField sets up.
                    AROptLineFieldListEntity.Field = AROptLineFieldEntity.Field;
                }
                else
                {
                    // Editing needs a selected value with a non-null Field; otherwise the editor
                    // does not open.
                    if (ARSelectedOptLineFieldListEntity != null && ARSelectedOptLineFieldListEntity.Field != null)
                    {
                        ARDropDownFieldAddVisibility = true;
                        IsARAddDropDownFieldOpen = true;
                        IsARAddDropDownFieldClosed = false;
                        IsAROptLineFieldListEdit = isEdit;
                        // The ID is copied with the other properties, so the draft still carries
                        // the identity of the stored value it replaces.
                        AROptLineFieldListEntity = new OptLineFieldListEntity
                        {
                            ID = ARSelectedOptLineFieldListEntity.ID,
                            Module = ARSelectedOptLineFieldListEntity.Module,
                            Field = ARSelectedOptLineFieldListEntity.Field,
                            Value = ARSelectedOptLineFieldListEntity.Value
                        };
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        /// <summary>
        /// AP counterpart of ARAddDocumentsLineListField. It drafts into OptLineFieldListEntity and
        /// takes the field name from OptLineFieldEntity.
        /// </summary>
        public void AddDocumentsLineListField(bool isEdit)
        {
            try
            {
                if (!isEdit)
                {
                    APDropDownFieldAddVisibility = true;
                    IsAPAddDropDownFieldOpen = true;
                    IsAPAddDropDownFieldClosed = false;
                    IsOptLineFieldListEdit = isEdit;
                    OptLineFieldListEntity = new OptLineFieldListEntity();
                    OptLineFieldListEntity.Module = Convert.ToInt16(ModuleType.AP);
                    OptLineFieldListEntity.Field = OptLineFieldEntity.Field;
                }
                else
                {
                    // Unlike the AR version, this guard trims Field and requires it to be
                    // non-empty before opening the editor.
                    if (SelectedOptLineFieldListEntity != null && SelectedOptLineFieldListEntity.Field.Trim() != "")
                    {
                        APDropDownFieldAddVisibility = true;
                        IsAPAddDropDownFieldOpen = true;
                        IsAPAddDropDownFieldClosed = false;
                        IsOptLineFieldListEdit = isEdit;
                        // Separate copy of the selected value, including its ID, so the listed
                        // value changes only on save.
                        OptLineFieldListEntity = new OptLineFieldListEntity
                        {
                            ID = SelectedOptLineFieldListEntity.ID,
                            Module = SelectedOptLineFieldListEntity.Module,
                            Field = SelectedOptLineFieldListEntity.Field,
                            Value = SelectedOptLineFieldListEntity.Value
                        };
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }


        /// <summary>
        /// Reacts to the AP field draft's Type. A list type shows the value grid with the value
        /// editor closed. Any other type hides both grids and empties OptFieldListEntities, so a
        /// field switched away from list type carries no values into the list check at save.
        /// </summary>
        public void APOptLineFieldDropDown()
        {
            if (OptLineFieldEntity.Type == Convert.ToInt16(SystemVariables.OptType.List))
            {
                APDropDownFieldVisibility = true;
                IsAPAddDropDownFieldOpen = false;
                IsAPAddDropDownFieldClosed = true;
                // Only in edit mode are stored values reloaded, keyed on the selected field's
                // name; a new field has none to load.
                if (IsOptLineFieldEdit)
                {
                    GetOptLineFieldsByModuleField(Convert.ToInt16(ModuleType.AP), SelectedOptLineFieldEntity.Field);
                }
            }
            else
            {
                APDropDownFieldVisibility = false;
                APDropDownFieldAddVisibility = false;
                OptFieldListEntities.Clear();
            }
        }

        /// <summary>
        /// AR counterpart of APOptLineFieldDropDown. It reads AROptLineFieldEntity.Type and clears
        /// AROptFieldListEntities for non-list types.
        /// </summary>
        public void AROptLineFieldDropDown()
        {
            if (AROptLineFieldEntity.Type == Convert.ToInt16(SystemVariables.OptType.List))
            {
                ARDropDownFieldVisibility = true;
                IsARAddDropDownFieldOpen = false;
                IsARAddDropDownFieldClosed = true;
                // Reloads values only when editing an existing AR field, using the selected
                // field's name.
                if (IsAROptLineFieldEdit)
                {
                    GetAROptLineFieldsByModuleField(Convert.ToInt16(ModuleType.AR), SelectedAROptLineFieldEntity.Field);
                }
            }
            else
            {
                ARDropDownFieldVisibility = false;
                ARDropDownFieldAddVisibility = false;
                AROptFieldListEntities.Clear();
            }
        }

        /// <summary>
        /// Validates and stores the AR drop-down value draft, then refreshes both filtered views
        /// and closes the value editor. Every check runs before AllOptLineFieldListEntities is
        /// touched, so a rejected value leaves the list unchanged.
        /// </summary>
        public void ARSaveDocumentsLineListField()
        {
            try
            {
                // A null or whitespace-only value is rejected. For example, a value of three
                // spaces trims to length 0 and throws.
                if (AROptLineFieldListEntity.Value == null || AROptLineFieldListEntity.Value.Trim().Length == 0)
                {
                    throw new InvalidUserOperationException("Description cannot be Blank.");
                }

                // A value counts as a duplicate when Value, Module and Field all match, so the
                // same text may appear under different fields. The check runs only when adding,
                // because an edited item stays in the list until it is replaced and would
                // otherwise match itself.
                if (AllOptLineFieldListEntities.ToList().Where(a => a.Value == AROptLineFieldListEntity.Value && a.Module == AROptLineFieldListEntity.Module && a.Field == AROptLineFieldListEntity.Field).Count() > 0 && !IsAROptLineFieldListEdit)
                {
                    throw new InvalidUserOperationException("The Item Specified Already Exists in the List.");
                }

                // Editing swaps the old entry for the draft: the selected entry is removed, then
                // the draft is added below.
                if (IsAROptLineFieldListEdit)
                {
                    AllOptLineFieldListEntities.Remove(ARSelectedOptLineFieldListEntity);
                }
                AllOptLineFieldListEntities.Add(AROptLineFieldListEntity);

                // Re-filters the AR value list for this module and field, then notifies the
                // binding so the editor's grid shows the change.
                GetAROptLineFieldsByModuleField(AROptLineFieldListEntity.Module, AROptLineFieldListEntity.Field);
                RaisePropertyChanged(() => AROptFieldListEntities);

                // The Duplicate view backs the second drop-down grid and is rebuilt as well, so
                // both displays agree.
                GetAROptLineFieldsByModuleFieldDuplicate(AROptLineFieldListEntity.Module, AROptLineFieldListEntity.Field);
                RaisePropertyChanged(() => DuplicateAROptFieldListEntities);

                ARDropDownFieldAddVisibility = false;
                IsARAddDropDownFieldOpen = false;
                IsARAddDropDownFieldClosed = true;
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        /// <summary>
        /// AP counterpart of ARSaveDocumentsLineListField. Its duplicate check and view refreshes
        /// are keyed on the field draft OptLineFieldEntity rather than on the value draft's own
        /// Module and Field.
        /// </summary>
        public void SaveDocumentsLineListField()
        {
            try
            {
                // Blank or whitespace-only values are rejected before any duplicate check or
                // collection change.
                if (OptLineFieldListEntity.Value == null || OptLineFieldListEntity.Value.Trim().Length == 0)
                {
                    throw new InvalidUserOperationException("Description cannot be Blank.");
                }

                // The duplicate check applies only when adding. When editing, the selected value
                // is still present in the list and would match itself.
                if (AllOptLineFieldListEntities.ToList().Where(a => a.Value == OptLineFieldListEntity.Value && a.Module == OptLineFieldEntity.Module && a.Field == OptLineFieldEntity.Field).Count() > 0 && !IsOptLineFieldListEdit)
                {
                    throw new InvalidUserOperationException("The Item Specified Already Exists in the List.");
                }

                // An edit is applied as remove-then-add, so the edited value ends up at the end of
                // the shared collection.
                if (IsOptLineFieldListEdit)
                {
                    AllOptLineFieldListEntities.Remove(SelectedOptLineFieldListEntity);
                }
                AllOptLineFieldListEntities.Add(OptLineFieldListEntity);

                // Rebuilds both filtered AP views from the shared collection and raises change
                // notifications so both grids refresh.
                GetOptLineFieldsByModuleField(OptLineFieldEntity.Module, OptLineFieldEntity.Field);
                RaisePropertyChanged(() => OptFieldListEntities);

                GetOptLineFieldsByModuleFieldDuplicate(OptLineFieldEntity.Module, OptLineFieldEntity.Field);
                RaisePropertyChanged(() => DuplicateOptFieldListEntities);

                APDropDownFieldAddVisibility = false;
                IsAPAddDropDownFieldOpen = false;
                IsAPAddDropDownFieldClosed = true;
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        /// <summary>
        /// Shows the AP drop-down grid when the selected field is a list type and hides it for any
        /// other selection, including none.
        /// </summary>
        public void ShowOptionAPDropDownList()
        {
            if (SelectedOptLineFieldEntity != null && 
                SelectedOptLineFieldEntity.Type == Convert.ToInt16(SystemVariables.OptType.List))
            {
                APDropDownListGridAddVisibility = true;
                // The Duplicate view is loaded only when it is empty, so a view that already has
                // items is kept as it is and not reloaded.
                if (DuplicateOptFieldListEntities.Count <= 0)
                {
                    GetOptLineFieldsByModuleFieldDuplicate(Convert.ToInt16(ModuleType.AP), SelectedOptLineFieldEntity.Field);
                }
            }
            else
            {
                APDropDownListGridAddVisibility = false;
            }
        }

        /// <summary>
        /// AR counterpart of ShowOptionAPDropDownList, driven by SelectedAROptLineFieldEntity and
        /// DuplicateAROptFieldListEntities.
        /// </summary>
        public void ShowOptionARDropDownList()
        {
            if (SelectedAROptLineFieldEntity != null && 
                SelectedAROptLineFieldEntity.Type == Convert.ToInt16(SystemVariables.OptType.List))
            {
                ARDropDownListGridAddVisibility = true;
                if (DuplicateAROptFieldListEntities.Count <= 0)
                {
                    GetAROptLineFieldsByModuleFieldDuplicate(Convert.ToInt16(ModuleType.AR), SelectedAROptLineFieldEntity.Field);
                }
            }
            else
            {
                ARDropDownListGridAddVisibility = false;
            }
        }

        /// <summary>
        /// Validates the AR field draft and stores it in AROptLineFieldEntities, then closes both
        /// the field editor and the value editor and re-enables the OK button. Every check runs
        /// before the collection changes.
        /// </summary>
        public void ARSaveDocumentsLineField()
        {
            try
            {
                // Both Field and Heading (Caption) must contain non-whitespace text, and the
                // checks run in that order, so a draft with both blank reports the Field message.
                if (AROptLineFieldEntity.Field == null || AROptLineFieldEntity.Field.Trim().Length == 0)
                {
                    throw new InvalidUserOperationException("Field cannot be Blank.");
                }

                if (AROptLineFieldEntity.Caption == null || AROptLineFieldEntity.Caption.Trim().Length == 0)
                {
                    throw new InvalidUserOperationException("Heading cannot be Blank.");
                }

                // Field names must be unique within the AR list when adding. When editing, the
                // check is skipped because the selected field is still in the list.
                if (AROptLineFieldEntities.ToList().Where(a => a.Field == AROptLineFieldEntity.Field).Count() > 0 && !IsAROptLineFieldEdit)
                {
                    throw new InvalidUserOperationException("Field already exists.");
                }

                // A list-type field needs at least one drop-down value in the filtered AR view, or
                // the save is refused.
                if (AROptLineFieldEntity.Type == Convert.ToInt16(SystemVariables.OptType.List))
                {
                    if (AROptFieldListEntities == null
                        || AROptFieldListEntities.Count() == 0)
                    {
                        throw new InvalidUserOperationException("Drop-down List Items Need to be Specified.");
                    }
                }

                // On edit, the selected field is replaced by the draft, which is appended to the
                // end of the collection.
                if (IsAROptLineFieldEdit)
                {
                    AROptLineFieldEntities.Remove(SelectedAROptLineFieldEntity);
                }
                AROptLineFieldEntities.Add(AROptLineFieldEntity);
                ARAddFieldGBVisibility = false;
                ARDropDownFieldAddVisibility = false;
                IsARAddFieldClosed = true;
                IsARAddFieldOpen = false;
                AROptLineFieldEntities.OrderBy(a => a.Field);
                RaisePropertyChanged(() => AROptLineFieldEntities);
                IsAROptLineFieldEdit = false;
                IsOKButtonEnabled = true;

                IsARAddDropDownFieldOpen = false;
                IsARAddDropDownFieldClosed = true;
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        /// <summary>
        /// AP counterpart of ARSaveDocumentsLineField, working on OptLineFieldEntity,
        /// APOptLineFieldEntities and OptFieldListEntities.
        /// </summary>
        public void SaveDocumentsLineField()
        {
            try
            {
                // Field, then Heading (Caption), must both be non-blank after trimming, checked in
                // that order.
                if (OptLineFieldEntity.Field == null || OptLineFieldEntity.Field.Trim().Length == 0)
                {
                    throw new InvalidUserOperationException("Field cannot be Blank.");
                }

                if (OptLineFieldEntity.Caption == null || OptLineFieldEntity.Caption.Trim().Length == 0)
                {
                    throw new InvalidUserOperationException("Heading cannot be Blank.");
                }

                // Duplicate field names are rejected only when adding a new AP field.
                if (APOptLineFieldEntities.ToList().Where(a => a.Field == OptLineFieldEntity.Field).Count() > 0 && !IsOptLineFieldEdit)
                {
                    throw new InvalidUserOperationException("Field already exists.");
                }

                // In edit mode the selected field is removed here, before the drop-down list check
                // below runs.
                if (IsOptLineFieldEdit)
                {
                    APOptLineFieldEntities.Remove(SelectedOptLineFieldEntity);
                }

                // A list-type field must have at least one drop-down value in
                // OptFieldListEntities.
                if (OptLineFieldEntity.Type == Convert.ToInt16(SystemVariables.OptType.List))
                {
                    if (OptFieldListEntities == null
                        || OptFieldListEntities.Count() == 0)
                    {
                        throw new InvalidUserOperationException("Drop-down List Items Need to be Specified.");
                    }
                }

                // Adds the draft, hides the field and value editors, clears the edit flag and
                // re-enables OK, leaving the form ready for another add or edit.
                APOptLineFieldEntities.Add(OptLineFieldEntity);
                APAddFieldGBVisibility = false;
                APDropDownFieldAddVisibility = false;
                IsAPAddFieldClosed = true;
                IsAPAddFieldOpen = false;
                APOptLineFieldEntities.OrderBy(a => a.Field);
                RaisePropertyChanged(() => APOptLineFieldEntities);
                IsOptLineFieldEdit = false;
                IsOKButtonEnabled = true;

                IsAPAddDropDownFieldOpen = false;
                IsAPAddDropDownFieldClosed = true;
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        /// <summary>
        /// Closes the AP field editor and its value editor without saving. The draft is discarded
        /// implicitly, and the selected row is unchanged because editing worked on a copy.
        /// </summary>
        public void CancelDocumentsLineField()
        {            
            APAddFieldGBVisibility = false;
            APDropDownFieldAddVisibility = false;
            IsAPAddFieldClosed = true;
            IsAPAddFieldOpen = false;
            IsOptLineFieldEdit = false;
            IsOKButtonEnabled = true;

            IsAPAddDropDownFieldOpen = false;
            IsAPAddDropDownFieldClosed = true;

        }

        /// <summary>
        /// Closes the AR field and value editors without saving, clears the edit flag and
        /// re-enables the OK button.
        /// </summary>
        public void ARCancelDocumentsLineField()
        {
            ARAddFieldGBVisibility = false;
            ARDropDownFieldAddVisibility = false;
            IsARAddFieldClosed = true;
            IsARAddFieldOpen = false;
            IsAROptLineFieldEdit = false;
            IsOKButtonEnabled = true;

            IsARAddDropDownFieldOpen = false;
            IsARAddDropDownFieldClosed = true;
        }

        /// <summary>
        /// Closes only the AP value editor. The field editor and its draft stay open.
        /// </summary>
        public void CancelDocumentsLineListField()
        {
            APDropDownFieldAddVisibility = false;
            IsAPAddDropDownFieldOpen = false;
            IsAPAddDropDownFieldClosed = true;
        }

        /// <summary>
        /// Closes only the AR value editor, leaving the AR field editor open.
        /// </summary>
        public void ARCancelDocumentsLineListField()
        {
            ARDropDownFieldAddVisibility = false;
            IsARAddDropDownFieldOpen = false;
            IsARAddDropDownFieldClosed = true;
        }

        /// <summary>
        /// Sends a test email with the current settings. Because the method is async void, callers
        /// cannot await it, and any exception is handled here by the catch.
        /// </summary>
        public async void TestEmailSettings()
        {
            try
            {
                // Runs only when SendOutlook is false; otherwise the method does nothing.
                if (!CoOptEntity.SendOutlook)
                {
                    // Settings are saved first, and the email is sent only if the save reports
                    // success, so the test uses what was just stored.
                    Boolean blnAllowProceed = await SaveSettings();
                    if (blnAllowProceed)
                    {
                        Email email = new Email();
                        // The Email object loads company options before sending, which is why the
                        // save above must come first.
                        await
                            email.GetCompanyOptions();
                        email.SendMail(CoOptEntity.EmailFrom, "Test Email", "This is a test email to test your Palladium settings.");
                    }
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        /// <summary>
        /// Deletes the selected AP field after a Yes/No confirmation. It needs a selection with a
        /// non-null Field, and choosing No leaves the list unchanged.
        /// </summary>
        public void DeleteDocumentsLineField()
        {
            if (SelectedOptLineFieldEntity != null && SelectedOptLineFieldEntity.Field != null)
            {
                // Only the field row is removed. Its drop-down values remain in
                // AllOptLineFieldListEntities.
                if (MessageBox.Show("Are you sure you want to remove this item?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    APOptLineFieldEntities.Remove(SelectedOptLineFieldEntity);
                }
            }
        }

        /// <summary>
        /// AR counterpart of DeleteDocumentsLineField, removing from AROptLineFieldEntities after
        /// confirmation.
        /// </summary>
        public void ARDeleteDocumentsLineField()
        {
            if (SelectedAROptLineFieldEntity != null && SelectedAROptLineFieldEntity.Field != null)
            {
                if (MessageBox.Show("Are you sure you want to remove this item?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    AROptLineFieldEntities.Remove(SelectedAROptLineFieldEntity);
                }
            }
        }

        /// <summary>
        /// Deletes the selected AP drop-down value after confirmation. The selected value must be
        /// non-null and have non-blank text.
        /// </summary>
        public void DeleteDocumentsLineListField()
        {
            if (SelectedOptLineFieldListEntity != null && 
                SelectedOptLineFieldListEntity.Value.Trim().Length > 0)
            {
                if (MessageBox.Show("Are you sure you want to remove this item?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    // Removes the value from the shared collection. The removed object is still
                    // read afterwards to supply the Module and Field for rebuilding the filtered
                    // views.
                    AllOptLineFieldListEntities.Remove(SelectedOptLineFieldListEntity);
                    RaisePropertyChanged(() => OptFieldListEntities);

                    // Raise property changed to refresh both drop-down controls datagrids.
                    GetOptLineFieldsByModuleFieldDuplicate(SelectedOptLineFieldListEntity.Module,SelectedOptLineFieldListEntity.Field);
                    GetOptLineFieldsByModuleField(SelectedOptLineFieldListEntity.Module, SelectedOptLineFieldListEntity.Field);
                    RaisePropertyChanged(() => OptFieldListEntities);
                    RaisePropertyChanged(() => DuplicateOptFieldListEntities);
                }
            }
        }

        /// <summary>
        /// AR counterpart of DeleteDocumentsLineListField, using ARSelectedOptLineFieldListEntity
        /// and the AR filtered views.
        /// </summary>
        public void ARDeleteDocumentsLineListField()
        {
            if (ARSelectedOptLineFieldListEntity != null && 
                ARSelectedOptLineFieldListEntity.Value.Trim().Length > 0)
            {
                if (MessageBox.Show("Are you sure you want to remove this item?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    AllOptLineFieldListEntities.Remove(ARSelectedOptLineFieldListEntity);
                    RaisePropertyChanged(() => AROptFieldListEntities);

                    // Raise property changed to refresh both drop-down controls datagrids.
                    GetAROptLineFieldsByModuleFieldDuplicate(ARSelectedOptLineFieldListEntity.Module, ARSelectedOptLineFieldListEntity.Field);
                    // The AR views are rebuilt from the removed item's Module and Field, then both
                    // are notified.
                    GetAROptLineFieldsByModuleField(ARSelectedOptLineFieldListEntity.Module, ARSelectedOptLineFieldListEntity.Field);
                    RaisePropertyChanged(() => AROptFieldListEntities);
                    RaisePropertyChanged(() => DuplicateAROptFieldListEntities);
                }
            }
        }

        /// <summary>
        /// Closes the options screen by raising eventCloseCompanyOption, if a handler is attached.
        /// </summary>
        public void CloseCompanyOptions(bool isFromSave)
        {
            // A close that does not come from a save turns LaunchLinkedAccount off. A close after
            // saving keeps its current value.
            if (!isFromSave){
                LaunchLinkedAccount = false;
            }
            
            // With no subscriber attached, the event is skipped and the method only adjusts
            // LaunchLinkedAccount.
            if (eventCloseCompanyOption != null)
            {
                eventCloseCompanyOption();
            }
        }
        #endregion methods

    }
}
