/*
 * Loads the lookup lists, dashboard lists, activity documents and user-defined fields that the CRM
 * activity view binds to, and declares the delegate signatures the view uses to open forms and
 * user controls. Nearly every loader is an async void method that catches its own exceptions and
 * shows them through ErrorDialog, so callers cannot await it and only see results when an
 * observable property is reassigned. The dashboard loaders run the same filter once with "<<ALL>>"
 * and once with the current user name, flag entries whose due date has passed, and can narrow
 * every list to overdue entries only. User-field loading chooses edit or new mode from the current
 * selections, then raises view events so the user-field control is rebuilt from
 * UserItemTypeFieldEntities.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Palladium.DataAccess.Repository.CRM;
using Palladium.DataAccess.Repository.AccountsReceivable;
using NorreLio.Palladium.Common.Settings;
using System.IO;
using Palladium.Entities;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Common.Helpers;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using System.Text.RegularExpressions;
using System.ComponentModel;

namespace Palladium.ViewModels.CRM
{
    public partial class CRMActivityViewModel : BaseViewModel
    {
        #region Delegates

        /// <summary>
        /// Signature for the view handler that opens the add/edit activity form; isEdit tells the
        /// handler whether to open it for an existing activity.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);

        public delegate void dlgtOpenAddFormDashboardAction(bool isEdit);

        public delegate List<string> dlgtGetSelectedItemsFiles();
        public delegate void DlgtAddServiceableItemTypeUserControl(bool isEditMode);
        public delegate void DlgtEnabledFieldTypesUserControl(bool isAdjust);

        public delegate void dlgtOpenAddNotificationForm(CRMActivityNotificationViewModel cRMActivityNotificationViewModel);

        public delegate void dlgtOpenReportForm(string formName);

        public delegate bool dlgtOpenVendorPickerForm(VendorPickViewModel vendorPickViewModel);

        /// <summary>
        /// All three parameters are optional, so a handler can be invoked with only a sales picker,
        /// only a workshop picker, or neither; the sales type defaults to ARSalesTypeCRM.NONE.
        /// </summary>
        public delegate bool dlgtOpenTransactionNoPickerForm(SalesDocPickerViewModel salesDocPickerViewModel = null, Workshop.WorkshopDocPickerViewModel workshopDocPickerViewModel = null, ARSalesTypeCRM aRSalesTypeCRM = ARSalesTypeCRM.NONE);
        public delegate void DlgtOpenOrdersCommand(string customerName);
        public delegate void DlgtOpenQuotesCommand(string customerName);
        public delegate void DlgtOpenAccountBalance(string customerName);

        #endregion

        #region Private Methods
       
        /// <summary>
        /// Private method to Get Activity Status Type List.
        /// </summary>
        private async void GetActivityStatusTypeList()
        {
            try
            {

                // Inactive statuses are dropped before binding. The default selection is the first
                // status with StatusGroup 1 and IsPredefined set; if none exists, an empty entity
                // is assigned so SelectedStatusTypeEntity is never left null by this method.
                var returnResult = await new ActivityStatusDB().GetActivityStatusList();
                StatusTypeEntities = new ObservableCollection<ActivityStatusEntity>(returnResult.Where(x => !x.IsInactive).ToList());
                SelectedStatusTypeEntity = StatusTypeEntities.Where(x => x.StatusGroup == 1 && x.IsPredefined == true).Count() > 0 ? StatusTypeEntities.Where(x => x.StatusGroup == 1 && x.IsPredefined == true).First() : new ActivityStatusEntity();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Private method to Get Activity Priority Type List.
        /// </summary>
        private async void GetActivityPriorityTypeList()
        {
            try
            {
                // Same pattern as the status list: inactive priorities are removed and the default
                // is the first predefined priority in PriorityGroup 1, falling back to a new empty
                // entity.
                var returnResult = await new CRMPriorityListsDB().GetActivityProrityList();
                PriorityTypeEntities = new ObservableCollection<ActivityPriorityEntity>(returnResult.Where(x => !x.IsInactive).ToList());
                SelectedPriorityTypeEntity = PriorityTypeEntities.Where(x => x.PriorityGroup == 1 && x.IsPredefined == true).Count() > 0 ? PriorityTypeEntities.Where(x => x.PriorityGroup == 1 && x.IsPredefined == true).First() : new ActivityPriorityEntity();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Private method to Get Customer Contact List.
        /// </summary>
        private async void GetCustomerContactDetails()
        {
            try
            {
                // A null or blank CustomerNo skips the query entirely, so CustomerContactList
                // keeps whatever it held before rather than being cleared.
                if (!string.IsNullOrWhiteSpace(CustomerNo))
                {
                    var returnResult = await new BrowserARDB().GetCustomerContacts(CustomerNo);
                    CustomerContactList = new ObservableCollection<CustomerContactsEntity>(returnResult);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Private method to Get Vendor Contact List.
        /// </summary>
        private async void GetVendorContactDetails()
        {
            try
            {
                // As with customer contacts, a blank VendorNo leaves the existing
                // VendorContactList untouched.
                if (!string.IsNullOrWhiteSpace(VendorNo))
                {
                    var returnResult = await _cRMActivityDB.GetActivityVendorContactList(VendorNo);
                    VendorContactList = new ObservableCollection<VendorContactsEntity>(returnResult);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Private method to Get Transaction Type list.
        /// </summary>
        private void GetTransactionType()
        {
            try
            {
                // Fills the transaction type choices with the strings
                // CommonFunctions.GetListOfDescription produces for ARSalesTypeCRM, one per enum
                // value.
                TransactionTypeList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<ARSalesTypeCRM>());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Private method to Action Task Status List.
        /// </summary>
        private void GetActionTaskStatus()
        {
            try
            {
                // Enum.GetValues returns every ActionStatusEnums member, ordered by underlying
                // value, and that order becomes the dashboard task status list order.
                TaskStatusDashEntities = new ObservableCollection<ActionStatusEnums>((Enum.GetValues(typeof(ActionStatusEnums)).Cast<ActionStatusEnums>()).ToList());

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Private method to Gets Activity List.
        /// </summary>
        private async void GetActivityListCRM()
        {
            try
            {
                // All seven filter strings must be non-blank before anything is queried; document
                // number and priority are passed through unchecked. If any checked filter is
                // blank, every dashboard collection keeps its previous contents.
                if (!string.IsNullOrWhiteSpace(SelectedCustomerDash) && !string.IsNullOrWhiteSpace(SelectedVendorDash) && !string.IsNullOrWhiteSpace(SelectedInventoryDash) && !string.IsNullOrWhiteSpace(SelectedProjectsDash) && !string.IsNullOrWhiteSpace(SelectedActivityGroupDash) && !string.IsNullOrWhiteSpace(SelectedActivityStatusDash) && !string.IsNullOrWhiteSpace(SelectedTaskStatus))
                {
                    // Passing "<<ALL>>" as the user argument returns activities for all users; the
                    // second query repeats the same filters for the logged-in user only.
                    var crmActivityDashAllResult = await _cRMActivityDB.GetCRMActivityFilter("<<ALL>>", SelectedCustomerDash, SelectedVendorDash,SelectedInventoryDash, SelectedProjectsDash, SelectedActivityGroupDash, SelectedActivityStatusDash, SelectedTaskStatus, SelectedDocumentNumberDash, SelectedActivityPriorityDash);

                    CRMActivityEntities = new ObservableCollection<CRMActivityEntity>(crmActivityDashAllResult);

                    var crmMyActivityDashResult = await _cRMActivityDB.GetCRMActivityFilter(CommonProperties.PL_oCurrentUser.UserName, SelectedCustomerDash, SelectedVendorDash, SelectedInventoryDash, SelectedProjectsDash, SelectedActivityGroupDash, SelectedActivityStatusDash, SelectedTaskStatus, SelectedDocumentNumberDash, SelectedActivityPriorityDash);

                    MyCRMActivityEntities = new ObservableCollection<CRMActivityEntity>(crmMyActivityDashResult);

                    // The notification query receives both "<<ALL>>" and the current user name,
                    // unlike the two activity queries above, which each take only one of them.
                    var activityNotificationList = await _cRMActivityDB.GetCRMActivityNotificationFilter("<<ALL>>", SelectedCustomerDash, SelectedVendorDash, SelectedInventoryDash, SelectedProjectsDash, SelectedActivityGroupDash, SelectedActivityStatusDash, SelectedTaskStatus, SelectedDocumentNumberDash, SelectedActivityPriorityDash, CommonProperties.PL_oCurrentUser.UserName);

                    CRMActivityNotificationEntities = new ObservableCollection<CRMActivityEntity>(activityNotificationList);

                    // The unassigned list is built from the all-users list before the overdue
                    // filter runs, keeping entries whose UnAssignedUserCount is zero. It holds the
                    // same entity objects as CRMActivityEntities, so IsOverDue values set on one
                    // list are visible through the other.
                    CRMUnassignedActivityEntities = new ObservableCollection<CRMActivityEntity>(CRMActivityEntities.Where(x => x.UnAssignedUserCount == 0).ToList());

                    foreach (CRMActivityEntity detail in MyCRMActivityEntities)
                    {
                        // An entry is overdue when its due date is strictly earlier than the
                        // current local time; for example, due at 09:00 today and checked at 10:00
                        // gives true, while due at 11:00 gives false.
                        detail.IsOverDue = detail.ActivityDueDate < DateTime.Now;
                    }

                    foreach (CRMActivityEntity detail in CRMUnassignedActivityEntities)
                    {
                        detail.IsOverDue = detail.ActivityDueDate < DateTime.Now;
                    }

                    foreach (CRMActivityEntity detail in CRMActivityNotificationEntities)
                    {
                        // Converts the IsNotificationRead flag into the "Read" or "UnRead" text
                        // shown in the notification grid.
                        if (detail.IsNotificationRead)
                        {
                            detail.NotiificationRead = "Read";
                        }
                        else
                        {
                            detail.NotiificationRead = "UnRead";
                        }
                        detail.IsOverDue = detail.ActivityDueDate < DateTime.Now;

                    }

                    foreach (CRMActivityEntity detail in CRMActivityEntities)
                    {
                        detail.IsOverDue = detail.ActivityDueDate < DateTime.Now;
                    }

                    //Show over due activities
                    if (IsShowOverDueActivities)
                    {
                        // Filtering runs only after every IsOverDue flag is set. Each list is
                        // replaced by a new collection, so bindings see a property change rather
                        // than item removals, and the unassigned list is filtered on its own
                        // because it was derived earlier.
                        CRMActivityEntities = new ObservableCollection<CRMActivityEntity>(CRMActivityEntities.Where(x => x.IsOverDue).ToList());
                        MyCRMActivityEntities = new ObservableCollection<CRMActivityEntity>(MyCRMActivityEntities.Where(x => x.IsOverDue).ToList());
                        CRMUnassignedActivityEntities = new ObservableCollection<CRMActivityEntity>(CRMUnassignedActivityEntities.Where(x => x.IsOverDue).ToList());
                        CRMActivityNotificationEntities = new ObservableCollection<CRMActivityEntity>(CRMActivityNotificationEntities.Where(x => x.IsOverDue).ToList());
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Private method to Gets Activity Documents List.
        /// </summary>
        private async void GetActivityDocuments()
        {
            try
            {
            // FileList is reset first, so paths from a previously selected activity are cleared
            // even when the query returns null.
            FileList = new ObservableCollection<string>();
            // The activity ID comes from SelectedCRMActivityEntity when one is selected, otherwise
            // from SelectedCRMUnAssignedActivityEntity; if both are null, the resulting
            // NullReferenceException is caught and shown by ErrorDialog.
            var filesList = await _cRMActivityDB.GetActivityDocuments(SelectedCRMActivityEntity!=null? SelectedCRMActivityEntity.ActivityID: SelectedCRMUnAssignedActivityEntity.ActivityID);


            if (filesList != null)
            {
                foreach (DocumentsEntity x in filesList)
                {
                    // Path.GetFileName drops any directory part of the stored name, and
                    // FileBasePath is joined by plain concatenation, so it needs a trailing
                    // separator. For example, stored "C:\docs\quote.pdf" with a base of "D:\tmp\"
                    // is written to "D:\tmp\quote.pdf".
                    var fileName = Path.GetFileName(x.FileName);
                    var strFile = FileBasePath + fileName;
                    // File.WriteAllBytes replaces any existing file at that path, so two documents
                    // with the same file name end up as one file on disk, while both paths are
                    // still added to FileList.
                    File.WriteAllBytes(strFile, x.File);
                    FileList.Add(strFile);
                    // FileCount is refreshed after each write and ends equal to the number of
                    // documents returned.
                    FileCount = FileList.Count;

                }
            }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }     
      
        /// <summary>
        /// Private method to Gets Activity Action List for selected Activity.
        /// </summary>
        private async void GetActivityActionsListByID()
        {
            try
            {
                // Uses the same selection fallback as GetActivityDocuments: the main-grid
                // selection first, then the unassigned-grid selection.
                var returnResult = await _cRMActivityDB.GetActivityActionsListByID(SelectedCRMActivityEntity != null ? SelectedCRMActivityEntity.ActivityID : SelectedCRMUnAssignedActivityEntity.ActivityID);
                CRMActivityActionEntities = new ObservableCollection<CRMActivityActionEntity>(returnResult);


            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Private method to Gets Activity User Field List by ID.
        /// </summary>
        private async void GetActivityUserFieldListByID(string activityGroupName, bool isEdit, long activityid)
        {
            try
            {
                // A blank group name produces an empty field list instead of a query, so the
                // user-field control shows no fields.
                if (!string.IsNullOrWhiteSpace(activityGroupName))
                {
                    var returnResult = await _cRMActivityDB.GetActivityUserFieldListByID(activityGroupName, isEdit, activityid);
                    UserItemTypeFieldEntities = new ObservableCollection<CRMItemTypeOptFieldsEntity>(returnResult);
                }
                else
                    UserItemTypeFieldEntities = new ObservableCollection<CRMItemTypeOptFieldsEntity>();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Private method to Load ActivityUser FieldList by Id.
        /// </summary>
        private async void LoadActivityUserFieldList()
        {
            try
            {
                // Edit mode requires a selected activity with both a group name and an activity
                // name, plus a selected group; the query then uses the selected group's name with
                // isEdit true and the activity's ID. With only a group selected, new mode is used
                // with isEdit false and ID 0.
                if (SelectedCRMActivityEntity != null && !string.IsNullOrWhiteSpace(SelectedCRMActivityEntity.ActivityGroupName) && !string.IsNullOrWhiteSpace(SelectedCRMActivityEntity.ActivityName) && SelectedActivityGroupEntity != null && !string.IsNullOrWhiteSpace(SelectedActivityGroupEntity.ActivityGroupName))
                {
                    UserItemTypeFieldEntities = new ObservableCollection<CRMItemTypeOptFieldsEntity>(await _cRMActivityDB.GetActivityUserFieldListByID(SelectedActivityGroupEntity.ActivityGroupName, true, SelectedCRMActivityEntity.ActivityID));
                }
                else if (SelectedActivityGroupEntity != null && !string.IsNullOrWhiteSpace(SelectedActivityGroupEntity.ActivityGroupName))
                {
                    UserItemTypeFieldEntities = new ObservableCollection<CRMItemTypeOptFieldsEntity>(await _cRMActivityDB.GetActivityUserFieldListByID(SelectedActivityGroupEntity.ActivityGroupName, false, 0));
                }
                else
                {
                    UserItemTypeFieldEntities = new ObservableCollection<CRMItemTypeOptFieldsEntity>();
                }

                // The field lookups above are awaited, so the user control is rebuilt after
                // UserItemTypeFieldEntities has been replaced.
                LoadServiceableItemFields(true);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Gets Activity Actions List CRM.
        /// </summary>
        public async void GetActivityActionsListCRM()
        {
            try
            {
                // Mirrors the activity dashboard filter, except it checks and passes
                // SelectedActionsStatusDash instead of the activity status and sends no priority
                // filter.
                if (!string.IsNullOrWhiteSpace(SelectedCustomerDash) && !string.IsNullOrWhiteSpace(SelectedVendorDash) && !string.IsNullOrWhiteSpace(SelectedInventoryDash) && !string.IsNullOrWhiteSpace(SelectedProjectsDash) && !string.IsNullOrWhiteSpace(SelectedActivityGroupDash) && !string.IsNullOrWhiteSpace(SelectedActionsStatusDash) && !string.IsNullOrWhiteSpace(SelectedTaskStatus))
                {
                    var actionListAsAdmin = await _cRMActivityDB.GetActivityActionsListFilter("<<ALL>>", SelectedCustomerDash,SelectedVendorDash, SelectedInventoryDash, SelectedProjectsDash, SelectedActivityGroupDash, SelectedActionsStatusDash, SelectedTaskStatus, SelectedDocumentNumberDash);

                    CRMActivityActionEntitiesDashboard = new ObservableCollection<CRMActivityActionEntity>(actionListAsAdmin);

                    var actionListLoggedInUser = await _cRMActivityDB.GetActivityActionsListFilter(CommonProperties.PL_oCurrentUser.UserName, SelectedCustomerDash, SelectedVendorDash, SelectedInventoryDash, SelectedProjectsDash, SelectedActivityGroupDash, SelectedActionsStatusDash, SelectedTaskStatus, SelectedDocumentNumberDash);

                    MyCRMActivityActionEntitiesDashboard = new ObservableCollection<CRMActivityActionEntity>(actionListLoggedInUser);

                    foreach (CRMActivityActionEntity detail in CRMActivityActionEntitiesDashboard)
                    {
                        // Actions use DueDate with the same strict before-now comparison as
                        // activities, so an action due one minute ago is flagged.
                        detail.IsOverDue = detail.DueDate < DateTime.Now;
                    }                 

                    foreach (CRMActivityActionEntity detail in MyCRMActivityActionEntitiesDashboard)
                    {
                        detail.IsOverDue = detail.DueDate < DateTime.Now;
                    }                

                    //Show over due actions
                    if (IsShowOverDueActions)
                    {
                        // When overdue-only is enabled, both action lists are rebuilt from their
                        // flagged entries after the flags have been set.
                        CRMActivityActionEntitiesDashboard = new ObservableCollection<CRMActivityActionEntity>(CRMActivityActionEntitiesDashboard.Where(x => x.IsOverDue).ToList());
                        MyCRMActivityActionEntitiesDashboard = new ObservableCollection<CRMActivityActionEntity>(MyCRMActivityActionEntitiesDashboard.Where(x => x.IsOverDue).ToList());
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
       
        /// <summary>
        /// Gets Sales Group Funnel Chart List CRM.
        /// </summary>
        public async void GetSalesGroupFunnelChartListCRM()
        {
            try
            {
                // The funnel chart reloads only when a sales activity group with a non-blank name
                // is selected; otherwise the previous chart data remains.
                if (SelectedSalesActivityGroupDashEntiry != null && !string.IsNullOrWhiteSpace(SelectedSalesActivityGroupDashEntiry.ActivityGroupName))
                {
                    var salesFunnelResult = await _cRMActivityDB.GetSalesGroupFunnelChartListCRM(SelectedSalesActivityGroupDashEntiry.ActivityGroupName);

                    SalesGroupFunnelDataEntities = new ObservableCollection<CRMFunnelChartEntity>(salesFunnelResult);

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
       
        /// <summary>
        /// Private method to GetActivitySalesGroupList.
        /// </summary>
        private async void GetActivitySalesGroupList()
        {
            try
            {
                // The groups offered depend on IsAdmin and the current user name. Inactive groups
                // are removed, and the first remaining group becomes the selection, which leaves
                // the selection unchanged when none remain.
                var returnResult = await new ActivityGroupDB().GetActivitySalesGroupbyUser(IsAdmin, CommonProperties.PL_oCurrentUser.UserName);
                SalesActivityGroupDashEntites = new ObservableCollection<ActivityGroupEntity>(returnResult.Where(x => !x.IsInactive));
                if (SalesActivityGroupDashEntites != null && SalesActivityGroupDashEntites.Count>0)
                {
                    SelectedSalesActivityGroupDashEntiry = SalesActivityGroupDashEntites.First();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Private method to Set Filter Selected Row.
        /// </summary>
        private void SetSearchRowSelected()
        {
            // Matching is a case-insensitive prefix test on group name, action type or
            // description; for example, SearchText "cal" matches an ActionType of "Call back". The
            // first match becomes the selected action, and no match leaves the current selection
            // as it is.
            if (!string.IsNullOrEmpty(SearchText))
            {
                var lstCompany = CRMActivityActionEntities.Where(a => a.ActivityGroupName.ToLower().StartsWith(SearchText.ToLower()) || a.ActionType.ToLower().StartsWith(SearchText.ToLower())
                                      || a.ActionDescription.ToLower().StartsWith(SearchText.ToLower())).Count();
                if ((lstCompany > 0))
                {
                    SelectedCRMActivityActionEntity = CRMActivityActionEntities.Where(a => a.ActivityGroupName.ToLower().StartsWith(SearchText.ToLower()) || a.ActionType.ToLower().StartsWith(SearchText.ToLower())
                    || a.ActionDescription.ToLower().StartsWith(SearchText.ToLower())).FirstOrDefault();
                }
            }
        }

        #endregion

        #region private method

        /// <summary>
        /// Check for Mandatory Fields Entered Values
        /// </summary>
        /// <returns>bool</returns>
        private bool CheckForMandatoryFieldValues()
        {
            try
            {
                // Each mandatory name is compared with a field Description after its spaces are
                // removed, so the name "ContractValue" matches the description "Contract Value".
                // The first empty or whitespace-only value sets the message and returns false, so
                // only one missing field is reported per check.
                foreach (var item in MandatoryfieldsNameList)
                {
                    var fieldEntity = UserItemTypeFieldEntities.Where(x => (x.Description.Replace(" ",string.Empty)) == item).FirstOrDefault();
                   
                    // If no field matches a mandatory name, fieldEntity is null and the resulting
                    // exception is shown and then rethrown, so the caller must still handle it.
                    if (string.IsNullOrEmpty(fieldEntity.Value) || string.IsNullOrWhiteSpace(fieldEntity.Value))
                    {
                        MandatoryFieldMessageDisplay = string.Format(SystemVariables.MandatoryFieldMessage, fieldEntity.Description);
                        return false;
                    }
                }
            }
            catch (Exception ex )
            {
                ErrorDialog.ShowDialog(ex);
                throw;
            }

            return true;
        }

        /// <summary>
        /// Private method to load User Fields.
        /// </summary>
        private void LoadUserField()
        {
            // Appends one fixed custom entry described as "Free Text", marked mandatory with
            // display order 0 and no item list; UserItemTypeFieldEntities must already exist
            // because the entry is added rather than assigned.
            var obj = new CRMItemTypeOptFieldsEntity();
            obj.FieldId = 1;
            obj.ItemTypeId = 1;
            obj.FieldType = 1;
            obj.FieldName = "";
            obj.Description = "Free Text";
            obj.IsMandatory = true;
            obj.DisplayOrder = 0;
            obj.ItemList = string.Empty;
            obj.IsEnabledItemList = false;
            obj.isCustomField = true;
            UserItemTypeFieldEntities.Add(obj);
        }

        /// <summary>
        /// Load Serviceable Item Fields
        /// </summary>
        public void LoadServiceableItemFields(bool isEditMode = false)
        {
            try
            {
                // The enabling event fires, always with true, only when a handler for the
                // user-control event exists, and only after that handler has run.
                if (EventAddServiceableItemTypeUserControl != null)
                {
                    EventAddServiceableItemTypeUserControl(isEditMode);

                    if (EventEnabledFieldTypesUserControl != null)
                    {
                        EventEnabledFieldTypesUserControl(true);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Private method to Open Add Form UserField.
        /// </summary>
        /// <param name="isEditMode"></param>
        private void OpenAddFormUserFieldClick(bool isEditMode)
        {
            // Raises EventAddOpenUserControlForm when the view has subscribed; otherwise nothing
            // happens.
            if (EventAddOpenUserControlForm != null)
            {
                EventAddOpenUserControlForm();
            }
        }

        /// <summary>
        /// Delete CRMActivitiesUserFields
        /// </summary>
        /// <param name="fieldId">long</param>
        public async void DeleteCRMActivitiesUserFields(long fieldId)
        {
            // Deletes the field for the activity in SelectedCRMActivityEntity, so an activity must
            // be selected. Because the method is async void, callers cannot wait for the delete to
            // finish before reloading the field list.
            await _cRMActivityDB.DeleteCRMActivitiesUserFields(fieldId, SelectedCRMActivityEntity.ActivityID);
        }

        /// <summary>
        /// Get Prospect Cutomer LatLng.
        /// </summary>
        /// <param name="address">string</param>
        public Tuple<double, double> GetProspectLatLng(string address)
        {
            Tuple<double, double> locationCordinate;
            // The address is geocoded only when the user-tracking setting equals YesMandatory;
            // otherwise the stored _originalLatitude and _originalLongitude are returned. In both
            // cases Item1 is the latitude and Item2 the longitude.
            if (_cRMActivityDB.IsUserTrackingActivate() == Convert.ToInt32(mEnums.PL_UserTrackingActivation.YesMandatory))
            {
                LatitudeLongitudeEntity latitudeLongitude = CommonFunctions.GetLaitudeLongitude(address);
                locationCordinate = new Tuple<double, double>(latitudeLongitude.Latitude, latitudeLongitude.Longitude);
            }
            else
            {
                locationCordinate = new Tuple<double, double>(_originalLatitude, _originalLongitude);
            }
            return locationCordinate;
        }

        #endregion
    }
}
