/*
 * Keeps the company-options editors for three kinds of data: the WA and project document line
 * fields, the item description labels, and the user-tracking key. The line-field editors work on a
 * copy of the selected grid row in a side panel, so cancelling leaves the grid untouched. Save
 * checks the copy and then puts it in the grid collection. Every drop-down item of every module
 * and field sits in the one shared AllOptLineFieldListEntities list, and per-view collections are
 * rebuilt from it by filtering on module and field. The async void handlers catch their own
 * exceptions and show them in the error dialog, so no failure reaches the caller.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Net.Http;
using System.Windows;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// The members the other parts of the company options call: the WA and
    /// project document line fields (the same flow as the AP and AR ones), the item description labels
    /// and the user-tracking key check.
    /// </summary>
    public partial class CompanyOptionsViewModel
    {
        /// <summary>
        /// tblOptLineFields.intModule of the document line fields as this screen files them (projects are
        /// module 3); WA takes a number neither this screen nor 001's project checklist (module 2) uses.
        /// </summary>
        public enum ModuleType
        {
            AP = 0,
            AR = 1,
            WA = 4
        }

        #region WA document line fields

        /// <summary>
        /// Reads every line field from the repository and keeps only those whose Module equals the
        /// WA value, 4. The grid collection is replaced rather than changed in place.
        /// </summary>
        public async void GetAllWAOptLineFields()
        {
            try
            {
                var result = await _companyOptionsdb.GetAllOptLineFields();
                WAOptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>(result.Where(a => a.Module == (int)ModuleType.WA).ToList());
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Builds a new collection of the shared items that match both module and field. Clearing
        /// or editing this collection later changes only the copy, never
        /// AllOptLineFieldListEntities.
        /// </summary>
        public void GetWAOptLineFieldsByModuleField(int module, string field)
        {
            WAOptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>(AllOptLineFieldListEntities.Where(a => a.Module == module && a.Field == field).ToList());
        }

        /// <summary>
        /// Filters the same way as the method above but fills the separate duplicate collection, so
        /// the two views can hold different fields at the same time.
        /// </summary>
        public void GetWAOptLineFieldsByModuleFieldDuplicate(int module, string field)
        {
            WADuplicateOptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>(AllOptLineFieldListEntities.Where(a => a.Module == module && a.Field == field).ToList());
        }

        /// <summary>
        /// Shows the drop-down add grid only when a row is selected and its type is List, then
        /// loads that row's items. A null selection takes the else branch and hides the grid.
        /// </summary>
        public void ShowOptionWADropDownList()
        {
            if (SelectedWAOptLineFieldEntity != null && SelectedWAOptLineFieldEntity.Type == Convert.ToInt16(SystemVariables.OptType.List))
            {
                WADropDownListGridAddVisibility = true;
                GetWAOptLineFieldsByModuleFieldDuplicate((int)ModuleType.WA, SelectedWAOptLineFieldEntity.Field);
            }
            else
            {
                WADropDownListGridAddVisibility = false;
            }
        }

        /// <summary>The fields 1-12 not yet in the WA grid; in edit mode all twelve.</summary>
        public void GetWADocOptFieldsList()
        {
            // Example: a grid holding Field 1 and Field 3 gives Field 2 and Field 4 to Field 12,
            // ten entries. In edit mode the filter passes all twelve, so the row being edited
            // keeps its own field name.
            WADocOptFieldsList = new ObservableCollection<string>(Enumerable.Range(1, 12).Select(i => "Field " + i)
                .Where(f => IsWAOptLineFieldEdit || !WAOptLineFieldEntities.Any(a => a.Field == f)));
        }

        private void WAAddDocumentsLineField(bool isEdit)
        {
            try
            {
                // Edit needs a selected row with a field; otherwise nothing opens and no flag
                // changes.
                if (isEdit && (SelectedWAOptLineFieldEntity == null || SelectedWAOptLineFieldEntity.Field == null))
                    return;
                WAAddFieldGBVisibility = true;
                WADropDownListGridAddVisibility = false;
                IsWAAddFieldClosed = false;
                IsWAAddFieldOpen = true;
                IsWAOptLineFieldEdit = isEdit;
                // The field list depends on IsWAOptLineFieldEdit, so it must be rebuilt after that
                // flag is set on the line above.
                GetWADocOptFieldsList();
                IsOKButtonEnabled = false;
                if (!isEdit)
                {
                    // A new row starts with only the WA module set; Save then requires the user to
                    // supply the field and caption.
                    WAOptLineFieldEntity = new OptLineFieldEntity { Module = (int)ModuleType.WA };
                    return;
                }
                // Edit works on a copy of the selected row, so changes made in the panel reach the
                // grid only through Save.
                WAOptLineFieldEntity = new OptLineFieldEntity
                {
                    Module = SelectedWAOptLineFieldEntity.Module,
                    Field = SelectedWAOptLineFieldEntity.Field,
                    Caption = SelectedWAOptLineFieldEntity.Caption,
                    Mandatory = SelectedWAOptLineFieldEntity.Mandatory,
                    Type = SelectedWAOptLineFieldEntity.Type
                };
                if (SelectedWAOptLineFieldEntity.Type == Convert.ToInt16(SystemVariables.OptType.List))
                {
                    GetWAOptLineFieldsByModuleField((int)ModuleType.WA, SelectedWAOptLineFieldEntity.Field);
                    WADropDownFieldVisibility = true;
                }
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        private void WASaveDocumentsLineField()
        {
            try
            {
                // The checks run in this order and the first failure stops the save. Trim makes an
                // all-space field or caption count as blank.
                if (WAOptLineFieldEntity.Field == null || WAOptLineFieldEntity.Field.Trim().Length == 0)
                    throw new InvalidUserOperationException("Field cannot be Blank.");
                if (WAOptLineFieldEntity.Caption == null || WAOptLineFieldEntity.Caption.Trim().Length == 0)
                    throw new InvalidUserOperationException("Heading cannot be Blank.");
                // The duplicate check is skipped in edit mode, where the copy keeps the selected
                // row's own field name.
                if (WAOptLineFieldEntities.Any(a => a.Field == WAOptLineFieldEntity.Field) && !IsWAOptLineFieldEdit)
                    throw new InvalidUserOperationException("Field already exists.");
                // A List type must have at least one drop-down item in the panel's collection; a
                // null collection counts the same as an empty one.
                if (WAOptLineFieldEntity.Type == Convert.ToInt16(SystemVariables.OptType.List) && (WAOptFieldListEntities == null || WAOptFieldListEntities.Count == 0))
                    throw new InvalidUserOperationException("Drop-down List Items Need to be Specified.");

                // Edit removes the original row and adds the copy, so an edited row moves to the
                // end of the grid.
                if (IsWAOptLineFieldEdit)
                    WAOptLineFieldEntities.Remove(SelectedWAOptLineFieldEntity);
                WAOptLineFieldEntities.Add(WAOptLineFieldEntity);
                RaisePropertyChanged(() => WAOptLineFieldEntities);
                // Closing the panel also resets the edit flag and turns the OK button back on.
                WACancelDocumentsLineField();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc);
            }
        }

        private void WACancelDocumentsLineField()
        {
            // Puts every panel and drop-down flag back to closed. Save and Cancel share this
            // reset, so the next open starts from a known state.
            WAAddFieldGBVisibility = false;
            WADropDownFieldAddVisibility = false;
            IsWAAddFieldClosed = true;
            IsWAAddFieldOpen = false;
            IsWAOptLineFieldEdit = false;
            IsOKButtonEnabled = true;
            IsWAAddDropDownFieldOpen = false;
            IsWAAddDropDownFieldClosed = true;
        }

        private void WAOptLineFieldDropDown()
        {
            // Runs when the type changes. For List it shows the item area with the add sub-panel
            // closed, and in edit mode it reloads the items stored for the selected row's field.
            if (WAOptLineFieldEntity.Type == Convert.ToInt16(SystemVariables.OptType.List))
            {
                WADropDownFieldVisibility = true;
                IsWAAddDropDownFieldOpen = false;
                IsWAAddDropDownFieldClosed = true;
                if (IsWAOptLineFieldEdit)
                    GetWAOptLineFieldsByModuleField((int)ModuleType.WA, SelectedWAOptLineFieldEntity.Field);
            }
            else
            {
                WADropDownFieldVisibility = false;
                WADropDownFieldAddVisibility = false;
                // Leaving the List type empties the panel's copy of the items. The shared list
                // keeps them, because the collection is a filtered copy.
                WAOptFieldListEntities?.Clear();
            }
        }

        private void WAAddDocumentsLineListField(bool isEdit)
        {
            // Edit needs a selected item with a field; otherwise the item panel stays closed.
            if (isEdit && (WASelectedOptLineFieldListEntity == null || WASelectedOptLineFieldListEntity.Field == null))
                return;
            WADropDownFieldAddVisibility = true;
            IsWAAddDropDownFieldOpen = true;
            IsWAAddDropDownFieldClosed = false;
            IsWAOptLineFieldListEdit = isEdit;
            // Editing keeps the item's ID on the copy. A new item takes its field from the panel's
            // line field, so that field should be chosen before items are added.
            WAOptLineFieldListEntity = isEdit
                ? new OptLineFieldListEntity { ID = WASelectedOptLineFieldListEntity.ID, Module = WASelectedOptLineFieldListEntity.Module, Field = WASelectedOptLineFieldListEntity.Field, Value = WASelectedOptLineFieldListEntity.Value }
                : new OptLineFieldListEntity { Module = (int)ModuleType.WA, Field = WAOptLineFieldEntity.Field };
        }

        private void WACancelDocumentsLineListField()
        {
            // Closes only the item sub-panel; the line-field panel stays open.
            WADropDownFieldAddVisibility = false;
            IsWAAddDropDownFieldOpen = false;
            IsWAAddDropDownFieldClosed = true;
        }

        private void WADeleteDocumentsLineField()
        {
            // Both a selected row with a field and a Yes answer are needed. Removal changes only
            // the grid collection.
            if (SelectedWAOptLineFieldEntity != null && SelectedWAOptLineFieldEntity.Field != null
                && MessageBox.Show("Are you sure you want to remove this item?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
            {
                WAOptLineFieldEntities.Remove(SelectedWAOptLineFieldEntity);
            }
        }

        #endregion

        #region Project document line fields (module 3)

        public async void GetAllProjOptLineFields()
        {
            try
            {
                var result = await _companyOptionsdb.GetAllOptLineFields();
                // Same load as the WA one, but filtered to module 3.
                ProjOptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>(result.Where(a => a.Module == 3).ToList());
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        public void GetProjOptLineFieldsByModuleFieldDuplicate(int module, string field)
        {
            // Fills the project duplicate collection from the shared list, matching both module
            // and field.
            DuplicateProjOptFieldListEntities = new ObservableCollection<OptLineFieldListEntity>(AllOptLineFieldListEntities.Where(a => a.Module == module && a.Field == field).ToList());
        }

        private void ProjCancelDocumentsLineField()
        {
            // Same reset as the WA cancel, applied to the project flags.
            ProjAddFieldGBVisibility = false;
            ProjDropDownFieldAddVisibility = false;
            IsProjAddFieldClosed = true;
            IsProjAddFieldOpen = false;
            IsProjOptLineFieldEdit = false;
            IsOKButtonEnabled = true;
            IsProjAddDropDownFieldOpen = false;
            IsProjAddDropDownFieldClosed = true;
        }

        private void ProjOptLineFieldDropDown()
        {
            // Here the list type is tested as Type 2. A null panel entity takes the else branch,
            // which hides the item area and clears the panel's copy of the items.
            if (ProjOptLineFieldEntity != null && ProjOptLineFieldEntity.Type == 2)
            {
                ProjDropDownFieldVisibility = true;
                IsProjAddDropDownFieldOpen = false;
                IsProjAddDropDownFieldClosed = true;
                // In edit mode the items of the selected project row's field are reloaded for the
                // panel.
                if (IsProjOptLineFieldEdit)
                    GetProjOptLineFieldsByModuleField(3, SelectedProjOptLineFieldEntity.Field);
            }
            else
            {
                ProjDropDownFieldVisibility = false;
                ProjDropDownFieldAddVisibility = false;
                ProjOptFieldListEntities?.Clear();
            }
        }

        private void ProjAddDocumentsLineListField(bool isEdit)
        {
            // Edit needs a selected item with a field; otherwise nothing opens.
            if (isEdit && (ProjSelectedOptLineFieldListEntity == null || ProjSelectedOptLineFieldListEntity.Field == null))
                return;
            ProjDropDownFieldAddVisibility = true;
            IsProjAddDropDownFieldOpen = true;
            IsProjAddDropDownFieldClosed = false;
            IsProjOptLineFieldListEdit = isEdit;
            // Same copy rule as the WA item panel, with module 3 fixed for new items.
            ProjOptLineFieldListEntity = isEdit
                ? new OptLineFieldListEntity { ID = ProjSelectedOptLineFieldListEntity.ID, Module = ProjSelectedOptLineFieldListEntity.Module, Field = ProjSelectedOptLineFieldListEntity.Field, Value = ProjSelectedOptLineFieldListEntity.Value }
                : new OptLineFieldListEntity { Module = 3, Field = ProjOptLineFieldEntity.Field };
        }

        private void ProjSaveDocumentsLineListField()
        {
            try
            {
                // A blank or all-space description is rejected before the duplicate check runs.
                if (ProjOptLineFieldListEntity.Value == null || ProjOptLineFieldListEntity.Value.Trim().Length == 0)
                    throw new InvalidUserOperationException("Description cannot be Blank.");
                // A duplicate has the same value, module and field. Example: "Red" already under
                // module 3 "Field 2" is rejected when adding, but passes in edit mode.
                if (AllOptLineFieldListEntities.Any(a => a.Value == ProjOptLineFieldListEntity.Value && a.Module == ProjOptLineFieldListEntity.Module && a.Field == ProjOptLineFieldListEntity.Field) && !IsProjOptLineFieldListEdit)
                    throw new InvalidUserOperationException("The Item Specified Already Exists in the List.");
                // Edit swaps the original item in the shared list for the copy, so the copy's ID
                // is the one kept.
                if (IsProjOptLineFieldListEdit)
                    AllOptLineFieldListEntities.Remove(ProjSelectedOptLineFieldListEntity);
                AllOptLineFieldListEntities.Add(ProjOptLineFieldListEntity);
                // Both per-view collections are rebuilt from the shared list so they show the
                // change.
                GetProjOptLineFieldsByModuleField(ProjOptLineFieldListEntity.Module, ProjOptLineFieldListEntity.Field);
                GetProjOptLineFieldsByModuleFieldDuplicate(ProjOptLineFieldListEntity.Module, ProjOptLineFieldListEntity.Field);
                ProjCancelDocumentsLineListField();
            }
            catch (Exception exc)
            {
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        private void ProjCancelDocumentsLineListField()
        {
            ProjDropDownFieldAddVisibility = false;
            IsProjAddDropDownFieldOpen = false;
            IsProjAddDropDownFieldClosed = true;
        }

        private void ProjDeleteDocumentsLineListField()
        {
            // Needs a selected item with a non-blank value, then a Yes answer.
            if (ProjSelectedOptLineFieldListEntity != null && ProjSelectedOptLineFieldListEntity.Value.Trim().Length > 0
                && MessageBox.Show("Are you sure you want to remove this item?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
            {
                // When CheckOptFieldIsInUse returns true, the delete stops and the item stays in
                // the shared list.
                if (CheckOptFieldIsInUse(ProjSelectedOptLineFieldListEntity.Field, ProjSelectedOptLineFieldListEntity.Module, ProjSelectedOptLineFieldListEntity.Value))
                    return;
                AllOptLineFieldListEntities.Remove(ProjSelectedOptLineFieldListEntity);
                // The values are read from the selected item after its removal to rebuild both
                // views for its module and field.
                GetProjOptLineFieldsByModuleFieldDuplicate(ProjSelectedOptLineFieldListEntity.Module, ProjSelectedOptLineFieldListEntity.Field);
                GetProjOptLineFieldsByModuleField(ProjSelectedOptLineFieldListEntity.Module, ProjSelectedOptLineFieldListEntity.Field);
            }
        }

        #endregion

        #region Item description labels

        /// <summary>The values of every label (Description = value, LabelValue = its label), as the save groups them.</summary>
        public async void LoadItemDescriptionDropdownList()
        {
            try
            {
                // Each label value pair is swapped on the way in, as the summary above describes;
                // later lookups match values to a label through LabelValue.
                var values = await new InvItemDescriptionDB().GetItemDescriptionAutoCompleteList();
                ItemDescriptionDropdownEntities = new ObservableCollection<InvItemDescriptionEntity>(values.Select(v => new InvItemDescriptionEntity { Description = v.LabelValue, LabelValue = v.Description }));
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>Keeps one blank row at the end of the labels grid for the next label.</summary>
        public void BlankRowForFieldTypeDetails()
        {
            // Nothing is done until the grid collection exists.
            if (ItemDescriptionEntities == null)
                return;
            // Example: with rows "Colour" and "Size" a blank row is added; with "Colour" and a
            // blank row nothing is added. An empty grid also gets one blank row.
            if (ItemDescriptionEntities.Count == 0 || CheckIsHasData(ItemDescriptionEntities.Last()))
                ItemDescriptionEntities.Add(new InvItemDescriptionEntity { Description = string.Empty, DescriptionOLD = string.Empty, IsNew = true });
        }

        /// <summary>
        /// A null entity, or one whose description is null, empty or only white space, counts as
        /// having no data.
        /// </summary>
        public bool CheckIsHasData(InvItemDescriptionEntity invItemDescriptionEntity)
        {
            return invItemDescriptionEntity != null && !string.IsNullOrWhiteSpace(invItemDescriptionEntity.Description);
        }

        /// <summary>Opens the values of the selected label for editing.</summary>
        private void ItemDescriptionClick()
        {
            // The event fires only for a row with data and only when a handler is attached.
            if (CheckIsHasData(SelectedItemDescriptionEntity) && EventOpenItemDescriptionForm != null)
                EventOpenItemDescriptionForm();
        }

        /// <summary>Removes the selected label and its values unless items carry a value for it.</summary>
        private async void DeleteItemDescriptionClick()
        {
            try
            {
                // With nothing selected the method returns before any prompt.
                if (SelectedItemDescriptionEntity == null)
                    return;
                // A blank row skips the prompt and the database and is only removed from the grid.
                if (CheckIsHasData(SelectedItemDescriptionEntity))
                {
                    if (MessageBox.Show("Are you sure you want to remove this item?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) != MessageBoxResult.Yes)
                        return;
                    // When DescriptionOLD is set it is used, so a label renamed in the grid is
                    // checked and deleted under its earlier name. Example: DescriptionOLD "Colour"
                    // with Description "Color" uses "Colour".
                    string label = string.IsNullOrEmpty(SelectedItemDescriptionEntity.DescriptionOLD) ? SelectedItemDescriptionEntity.Description : SelectedItemDescriptionEntity.DescriptionOLD;
                    // A count above zero shows the warning dialog and stops. In that case the
                    // label stays both in the database and in the grid.
                    if (await _companyOptionsdb.CheckItemDescriptionIsInUser(label) > 0)
                    {
                        ErrorDialog.ShowDialog(new Exception(), ExceptionTitle._547SQLTitle, ExceptionMessage._547SQLMessage, "", MessageType.Warning, false);
                        return;
                    }
                    await _companyOptionsdb.DeleteItemDescription(label);
                    // ToList takes a snapshot first, so the dropdown collection is not changed
                    // while it is being enumerated.
                    foreach (var value in ItemDescriptionDropdownEntities.Where(x => x.LabelValue == SelectedItemDescriptionEntity.Description).ToList())
                        ItemDescriptionDropdownEntities.Remove(value);
                }
                ItemDescriptionEntities.Remove(SelectedItemDescriptionEntity);
                // After a removal the trailing blank row is restored, so the grid always ends with
                // a row for a new label.
                BlankRowForFieldTypeDetails();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        #endregion

        /// <summary>
        /// Asks the user-tracking service (the dashboard and tracking address of the options) whether the
        /// Mobisales key is valid; the tracking is active only when the service accepts it.
        /// </summary>
        private async void ValidateMobisalesKeyForUserTrackingClick()
        {
            try
            {
                // The key and the address must both be filled in before any request is sent.
                if (string.IsNullOrWhiteSpace(CoOptEntity.UserTrackingMobisalesKey) || string.IsNullOrWhiteSpace(CoOptEntity.MobileUserDashandTrackingURL))
                    throw new InvalidUserOperationException("Please enter the tracking address and the Mobisales key.");
                // A trailing slash is trimmed and the key is escaped before being added as the
                // query. Example: an address ending "/track/" with key "a b" becomes
                // "/track?key=a%20b".
                using (var client = new HttpClient())
                using (var response = await client.GetAsync(CoOptEntity.MobileUserDashandTrackingURL.TrimEnd('/') + "?key=" + Uri.EscapeDataString(CoOptEntity.UserTrackingMobisalesKey)))
                {
                    // The active flag is true only for a success status (2xx). A network failure
                    // jumps to the catch and leaves the flag as it was.
                    CoOptEntity.IsMobileUserDashandTrackingActive = response.IsSuccessStatusCode;
                }
                // The message and its icon both follow the flag that was just set.
                MessageBox.Show(CoOptEntity.IsMobileUserDashandTrackingActive ? "Mobisales key validated." : "The Mobisales key is not valid.",
                    SystemVariables.ApplicationProductName, MessageBoxButton.OK, CoOptEntity.IsMobileUserDashandTrackingActive ? MessageBoxImage.Information : MessageBoxImage.Warning);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }
    }
}
