/*
 * Drives the activity add/edit form and the pickers and sub-forms opened from it, all through view
 * events stored as fields. OpenAddFormUnAssignedActivityClick fills the form-bound properties from
 * the selected unassigned activity or resets them for a new one, then raises the event that opens
 * the form. UpdateCRMActivityClick later reads those same properties back into a new
 * CRMActivityEntity, saves it, closes the form and sends notification mails. The edit load keeps
 * the address and stored coordinates in _originalCustAddress, _originalLatitude and
 * _originalLongitude, and the save compares against them when it sets coordinates. Each handler
 * catches its own exceptions and shows them through ErrorDialog.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using GalaSoft.MvvmLight;
using Palladium.Entities;
using Palladium.DataAccess.Repository.CRM;
using Palladium.ViewModels.HelperClasses;
using Palladium.CustomControls;
using System.ComponentModel;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.Reports;
using Palladium.BusinessService;
using GalaSoft.MvvmLight.CommandWpf;

namespace Palladium.ViewModels.CRM
{
    public partial class CRMActivityViewModel : BaseViewModel
    {
        /// <summary>
        /// Functions to Add/Edit CRM action using pick list
        /// </summary>
        /// <param name="isEdit"></param>
        public async void OpenAddFormUnAssignedActivityClick(bool isEdit)
        {
            // Because this is async void, this catch is the only place where errors from the
            // awaited ID fetch, or from any lookup below, are handled.
            try
            {
                // Edit copies the selected unassigned activity into the form properties. Add
                // clears them and gets a fresh ID.
                if (isEdit)
                {
                    // In edit mode with no selection, nothing is loaded and no form is opened.
                    if (SelectedCRMUnAssignedActivityEntity != null)
                    {
                        // Lookups by name fall back to a new empty entity when nothing matches, so
                        // later reads such as SelectedActivityGroupEntity.ActivityGroupName do not
                        // hit null. The same pattern is used for activity, status and priority.
                        SelectedActivityGroupEntity = ActivityGroupEntities.Where(x => x.ActivityGroupName == SelectedCRMUnAssignedActivityEntity.ActivityGroupName).Count() > 0 ? ActivityGroupEntities.Where(x => x.ActivityGroupName == SelectedCRMUnAssignedActivityEntity.ActivityGroupName).First() : new ActivityGroupEntity();
                        SelectedActivityEntity = ActivityEntityList.Where(x => x.ActivityName == SelectedCRMUnAssignedActivityEntity.ActivityName).Count() > 0 ? ActivityEntityList.Where(x => x.ActivityName == SelectedCRMUnAssignedActivityEntity.ActivityName).First() : new ActivityEntity();
                        Description = SelectedCRMUnAssignedActivityEntity.ActivityDescription;
                        SalesPipelinePercentage = SelectedCRMUnAssignedActivityEntity.SalesPipelinePercentage;
                        SalesPipelineText = SelectedCRMUnAssignedActivityEntity.SalesPipelineText;
                        // Status and priority are matched on their display text, ActivityStatus
                        // and ActivityPriority, not on an ID.
                        SelectedStatusTypeEntity = StatusTypeEntities.Where(x => x.StatusType == SelectedCRMUnAssignedActivityEntity.ActivityStatus).Count() > 0 ? StatusTypeEntities.Where(x => x.StatusType == SelectedCRMUnAssignedActivityEntity.ActivityStatus).First() : new ActivityStatusEntity();
                        SelectedPriorityTypeEntity = PriorityTypeEntities.Where(x => x.PriorityType == SelectedCRMUnAssignedActivityEntity.ActivityPriority).Count() > 0 ? PriorityTypeEntities.Where(x => x.PriorityType == SelectedCRMUnAssignedActivityEntity.ActivityPriority).First() : new ActivityPriorityEntity();

                        // Creator and created date are copied as stored, so editing keeps the
                        // original creator and only the update fields change on save.
                        CreatedBy = SelectedCRMUnAssignedActivityEntity.ActivityCreatedUser;
                        CreatedDate = SelectedCRMUnAssignedActivityEntity.ActivityCreatedDate;
                        DueDate = SelectedCRMUnAssignedActivityEntity.ActivityDueDate;
                        IsNotifyOwnerofActions = SelectedCRMUnAssignedActivityEntity.IsNotifyOwnerofActions;
                        IsNotifyGroupofActivity = SelectedCRMUnAssignedActivityEntity.IsNotifyGroupofActivity;
                        // ActivityID must be set here, because the coordinate lookup below reads
                        // it.
                        ActivityID = SelectedCRMUnAssignedActivityEntity.ActivityID;

                        // The display text is built from the number and the trimmed description.
                        // For example, "C100" with " North Store " gives "C100-(North Store)", and
                        // a blank description leaves just "C100". The bare number goes to
                        // CustomerNo, which is what the save writes back.
                        CustomerName = string.IsNullOrWhiteSpace(SelectedCRMUnAssignedActivityEntity.CustomerDescription) ? SelectedCRMUnAssignedActivityEntity.CustomerNumber : SelectedCRMUnAssignedActivityEntity.CustomerNumber + "-(" + SelectedCRMUnAssignedActivityEntity.CustomerDescription.Trim() + ")";
                        CustomerNo = SelectedCRMUnAssignedActivityEntity.CustomerNumber;
                        VendorName = string.IsNullOrWhiteSpace(SelectedCRMUnAssignedActivityEntity.VendorDescription) ? SelectedCRMUnAssignedActivityEntity.VendorNumber : SelectedCRMUnAssignedActivityEntity.VendorNumber + "-(" + SelectedCRMUnAssignedActivityEntity.VendorDescription.Trim() + ")";
                        VendorNo = SelectedCRMUnAssignedActivityEntity.VendorNumber;
                        InventoryItemName = string.IsNullOrWhiteSpace(SelectedCRMUnAssignedActivityEntity.InventoryItemDescription) ? SelectedCRMUnAssignedActivityEntity.InventoryItemNumber : SelectedCRMUnAssignedActivityEntity.InventoryItemNumber + "-(" + SelectedCRMUnAssignedActivityEntity.InventoryItemDescription.Trim() + ")";
                        ItemNo = SelectedCRMUnAssignedActivityEntity.InventoryItemNumber;
                        ProjectNumber = SelectedCRMUnAssignedActivityEntity.ProjectNumber;

                        ValueText = SelectedCRMUnAssignedActivityEntity.ValueText;
                        CustomerProspect = SelectedCRMUnAssignedActivityEntity.CustomerProspect;
                        ProsName = SelectedCRMUnAssignedActivityEntity.ProsName;
                        ProsCompanyName = SelectedCRMUnAssignedActivityEntity.ProsCompanyName;
                        CustPhoneNo = SelectedCRMUnAssignedActivityEntity.CustPhoneNo;
                        CustMobileNo = SelectedCRMUnAssignedActivityEntity.CustMobileNo;
                        CustEmailId = SelectedCRMUnAssignedActivityEntity.CustEmailId;
                        CustAddress = SelectedCRMUnAssignedActivityEntity.CustAddress;
                        // This snapshot is what UpdateCRMActivityClick compares against, ignoring
                        // case, to decide whether it can reuse the stored coordinates.
                        _originalCustAddress = CustAddress;
                        // These are the coordinates already stored for this activity. They are
                        // kept apart from the displayed Latitude/Longitude so the save can reuse
                        // them when the address has not changed.
                        var result = _cRMActivityDB.GetGeoCoordByCRMActivityId(ActivityID);
                        _originalLatitude = result.Latitude;
                        _originalLongitude = result.Longitude;

                        // Only CustomerProspect == 1 gets coordinates. The current address is
                        // geocoded for display (Item1 latitude, Item2 longitude), and any other
                        // value shows 0,0.
                        if (CustomerProspect == 1)
                        {
                            var latlng = GetProspectLatLng(CustAddress);
                            Latitude = latlng.Item1;
                            Longitude = latlng.Item2;
                        }
                        else
                        {
                            Latitude = 0;
                            Longitude = 0;
                        }



                        // The stored contact number is a string, and long.Parse runs for each
                        // compared list item. A value that is not a whole number throws, so the
                        // method ends in the catch before the form opens.
                        if (!string.IsNullOrWhiteSpace(SelectedCRMUnAssignedActivityEntity.CustomerContactNo) && CustomerContactList != null && CustomerContactList.Where(x => x.ID == long.Parse(SelectedCRMUnAssignedActivityEntity.CustomerContactNo)).Count() > 0)
                        {
                            SelectedCustomerContactNumber = CustomerContactList.Where(x => x.ID == long.Parse(SelectedCRMUnAssignedActivityEntity.CustomerContactNo)).FirstOrDefault();
                        }
                        else
                        {
                            // With no match, an empty contact is selected and the list is made
                            // non-null so the form's binding has a collection to show.
                            SelectedCustomerContactNumber = new CustomerContactsEntity();
                            if (CustomerContactList == null)
                            {
                                CustomerContactList = new ObservableCollection<CustomerContactsEntity>();
                            }
                        }

                        if (!string.IsNullOrWhiteSpace(SelectedCRMUnAssignedActivityEntity.VendorContactNo) && VendorContactList != null && VendorContactList.Where(x => x.ID == long.Parse(SelectedCRMUnAssignedActivityEntity.VendorContactNo)).Count() > 0)
                        {
                            SelectedVendorContactNumber = VendorContactList.Where(x => x.ID == long.Parse(SelectedCRMUnAssignedActivityEntity.VendorContactNo)).FirstOrDefault();
                        }
                        else
                        {
                            SelectedVendorContactNumber = new VendorContactsEntity();
                            if (VendorContactList == null)
                            {
                                VendorContactList = new ObservableCollection<VendorContactsEntity>();
                            }
                        }

                        // A null or blank transaction type is normalised to "", which is the same
                        // form the save writes.
                        SelectedTransactionType = string.IsNullOrWhiteSpace(SelectedCRMUnAssignedActivityEntity.TransactionType) ? "" : SelectedCRMUnAssignedActivityEntity.TransactionType;
                        TransactionNumber = SelectedCRMUnAssignedActivityEntity.TransactionNumber;
                        IsInactive = SelectedCRMUnAssignedActivityEntity.IsInactive;

                        // Documents, actions and user fields for this activity are requested
                        // before the form-open event is raised.
                        GetActivityDocuments();
                        GetActivityActionsListByID();
                        // Edit passes the real group name and ActivityID. The add path below
                        // passes 0.
                        GetActivityUserFieldListByID(SelectedCRMUnAssignedActivityEntity.ActivityGroupName, isEdit, SelectedCRMUnAssignedActivityEntity.ActivityID);
                        // With no subscriber, the properties are still loaded but no form is
                        // shown.
                        if (eventOpenAddFormActivityCRM != null)
                        {
                            eventOpenAddFormActivityCRM(isEdit);
                        }

                        // Both paths call this with true after the form-open event.
                        LoadServiceableItemFields(true);
                    }
                }
                else
                {
                    // The next ID comes from the data layer and is converted with Convert.ToInt64.
                    // The rest of the reset runs only after this await completes.
                    ActivityID = Convert.ToInt64(await _cRMActivityDB.GetNextCRMActivityID());
                    SelectedActivityEntity = new ActivityEntity();
                    SelectedActivityGroupEntity = new ActivityGroupEntity();                    
                    Description = string.Empty;
                    SalesPipelinePercentage = 0.00M;
                    SalesPipelineText = string.Empty;
                    // The default status is the first predefined status of the Customer group, or
                    // an empty entity if there is none. Priority follows the same rule.
                    SelectedStatusTypeEntity = StatusTypeEntities.Where(x => x.StatusGroup == (int)StatusGroupEnum.Customer && x.IsPredefined).Count() > 0 ? StatusTypeEntities.Where(x => x.StatusGroup == (int)StatusGroupEnum.Customer && x.IsPredefined).First() : new ActivityStatusEntity();
                    SelectedPriorityTypeEntity = PriorityTypeEntities.Where(x => x.PriorityGroup == (int)StatusGroupEnum.Customer && x.IsPredefined).Count() > 0 ? PriorityTypeEntities.Where(x => x.PriorityGroup == (int)StatusGroupEnum.Customer && x.IsPredefined).First() : new ActivityPriorityEntity();
                    CreatedBy = CommonProperties.PL_oCurrentUser.UserName;
                    CreatedDate = DateTime.Now;
                    DueDate = DateTime.Now;
                    IsNotifyOwnerofActions = false;
                    IsNotifyGroupofActivity = false;

                    // When opened from a sales document, the customer and transaction values set
                    // by the caller are kept rather than cleared.
                    if (!IsFromSalesDoc)
                    {
                        CustomerName = string.Empty;
                        CustomerNo = string.Empty;
                        TransactionNumber = string.Empty;
                        SelectedTransactionType = "";
                    }                                   

                    // This runs after the customer fields are either cleared or left from the
                    // sales document, so it works from whichever values are in place.
                    GetCustomerDetailsAsync();

                    VendorName = string.Empty;
                    VendorNo = string.Empty;
                    InventoryItemName = string.Empty;
                    ItemNo = string.Empty;
                    ProjectNumber = string.Empty;
                    ProjectName = string.Empty;
                    SelectedCustomerContactNumber = new CustomerContactsEntity();
                    SelectedVendorContactNumber = new VendorContactsEntity();
                    IsInactive = false;
                    // Fresh collections replace any left from a previously edited activity, so
                    // files, actions, contacts and user fields do not carry over into the new one.
                    FileList = new ObservableCollection<string>();
                    ValueText = 0.00M;
                    // Zero marks a non-prospect, which makes the save write 0,0 coordinates unless
                    // the user changes it.
                    CustomerProspect = 0;
                    ProsName = string.Empty;
                    ProsCompanyName = string.Empty;                    
                    CRMActivityActionEntities = new ObservableCollection<CRMActivityActionEntity>();
                    CRMUnassignedActivityEntities = new ObservableCollection<CRMActivityEntity>();
                    CustomerContactList = new ObservableCollection<CustomerContactsEntity>();
                    VendorContactList = new ObservableCollection<VendorContactsEntity>();
                    UserItemTypeFieldEntities = new ObservableCollection<CRMItemTypeOptFieldsEntity>();
                    // SelectedActivityGroupEntity was just replaced with an empty entity, so this
                    // passes that entity's group name with ID 0.
                    GetActivityUserFieldListByID(SelectedActivityGroupEntity.ActivityGroupName, isEdit, 0);

                    if (eventOpenAddFormActivityCRM != null)
                    {
                        eventOpenAddFormActivityCRM(isEdit);
                    }
                    // Only the add path refreshes the activity list, and it does so after the form
                    // event returns.
                    GetActivityListCRM();
                    LoadServiceableItemFields(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Function to open CRM Action Form
        /// </summary>
        private void OpenAddFormActivityActionsClick(bool isEditForm)
        {
            // An edit opens only when the selected action exists and has a description. An add
            // raises the event whenever it has a subscriber.
            try
            {
                if (isEditForm)
                {
                    if ((this.SelectedCRMActivityActionEntity != null)
                         && (this.SelectedCRMActivityActionEntity.ActionDescription != null))
                    {
                        if (eventOpenAddForm != null)
                        {
                            eventOpenAddForm(isEditForm);
                        }
                    }
                }
                else
                {
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Runs in finally, so validation is refreshed even when nothing opened or an error
                // was shown.
                ValidateData();
            }
        }

        /// <summary>
        /// Function to Add/Edit Notifications using pick list
        /// </summary>
        private void OpenAddActivityNotificationClick()
        {
            try
            {

                // A fresh notification view model is filled from the selected notification. If no
                // notification is selected, the property reads throw and end in the catch.
                CRMActivityNotificationViewModel notification = new CRMActivityNotificationViewModel();
                notification.BulletinId = SelectedCRMActivityNotificationEntity.ActivityID;     // Pass Activity Id to Bulletin Id for edit option
                notification.BulletinDate = SelectedCRMActivityNotificationEntity.ActivityCreatedDate;
                notification.BulletinNote = SelectedCRMActivityNotificationEntity.ActivityDescription;
                notification.CRMGroup = SelectedCRMActivityNotificationEntity.ActivityGroupName;
                notification.CreatedBy = SelectedCRMActivityNotificationEntity.CreatedUser;
                notification.NotificationsType = SelectedCRMActivityNotificationEntity.NotificationsType;
                // Exactly one of the two actions is enabled, whichever flips the current state: a
                // read notification can only be marked unread, and an unread one only read.
                if (SelectedCRMActivityNotificationEntity.IsNotificationRead)
                {
                    notification.IsReadEnabled = false;
                    notification.IsUnReadEnabled = true;
                }
                else
                {
                    notification.IsReadEnabled = true;
                    notification.IsUnReadEnabled = false;
                }

                if (eventOpenAddNotificationForm != null)
                {
                    eventOpenAddNotificationForm(notification);
                }
                // The activity list is refreshed whether or not a view handled the event.
                GetActivityListCRM();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Function to open Activity Add Form
        /// </summary>
        private void OpenActivityAddFromClick()
        {
            try
            {
                if (eventOpenActivityAddForm != null)
                {
                    // The activity list is refreshed only when a view subscribed and the event was
                    // raised.
                    eventOpenActivityAddForm();
                    GetActivityList();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Function to open Customer Pick From
        /// </summary>
        private void OpenCustomerListFormClick()
        {
            try
            {
                if (eventOpenCustomerPickerForm != null)
                {
                    // The customer picker event returns nothing here, so the chosen customer is
                    // not applied in this method.
                    eventOpenCustomerPickerForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void OpenOpenVendorPickerFormClick()
        {
            try
            {
                if (eventOpenVendorPickerForm != null)
                {
                    // The picker view model goes to the view, and the event's bool result decides
                    // whether its picked values are read. For example, "V200" and "Supply Co "
                    // give "V200-(Supply Co)". Unlike the edit load, there is no blank-name check,
                    // so the parentheses always appear.
                    VendorPickViewModel vendorPick = new VendorPickViewModel(false);
                    if (eventOpenVendorPickerForm(vendorPick))
                    {
                        this.VendorName = vendorPick.VendNumberPicked + "-(" + vendorPick.VendNamePicked.Trim() + ")";
                        this.VendorNo = vendorPick.VendNumberPicked;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void OpenInventoryItemPickerFormClick()
        {
            try
            {
                if (eventOpenInventoryItemPickerFrom != null)
                {
                    // As with the customer picker, the chosen item is not applied in this method.
                    eventOpenInventoryItemPickerFrom();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void OpenProjectPickerFormClick()
        {
            try
            {
                if (eventOpenProjectPickerFrom != null)
                {
                    // As with the customer picker, the chosen project is not applied in this
                    // method.
                    eventOpenProjectPickerFrom();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void DeleteLineClick()
        {
            try
            {
                if (SelectedCRMActivityActionEntity != null)
                {
                    // Choosing No leaves the action list untouched, and finally still runs
                    // ValidateData.
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }

                    // Only actions already saved (ActivityActionID > 0) are deleted in the
                    // database. Unsaved rows are just dropped from the collection.
                    if (SelectedCRMActivityActionEntity != null && SelectedCRMActivityActionEntity.ActivityActionID > 0)
                    {
                        await _cRMActivityDB.DeleteCRMActivityAction(SelectedCRMActivityActionEntity);
                    }

                    // Removal comes after the awaited delete, so if the delete throws, the row
                    // stays in the list.
                    this.CRMActivityActionEntities.Remove(SelectedCRMActivityActionEntity);
                    // An empty entity replaces the selection instead of null, so later reads of
                    // the selection still have an object.
                    SelectedCRMActivityActionEntity = new CRMActivityActionEntity();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                ValidateData();
            }

        }

        /// <summary>
        /// Functions to open reports CRM Form
        /// </summary>
        /// <param name="formName"></param>
        private void OpenReportClick(object formName)
        {
            try
            {
                if (eventOpenReportForm != null)
                {
                    // formName is passed through an as cast, so a non-string argument reaches the
                    // handler as null.
                    eventOpenReportForm(formName as string);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void UpdateCRMActivityClick()
        {
            try
            {
                // Saving without any action asks for confirmation, and choosing No cancels before
                // anything is written.
                if (CRMActivityActionEntities == null || CRMActivityActionEntities.Count == 0)
                {
                    if (MessageBox.Show("You have not Created an Action for this Activity. Do you want to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }
                }

                // When no assigned activity is selected, or its ID is 0, the save targets the
                // unassigned activity loaded for editing. If both are null, the property read
                // below throws into the catch.
                if (SelectedCRMActivityEntity == null || SelectedCRMActivityEntity.ActivityID == 0)
                {
                    SelectedCRMActivityEntity = SelectedCRMUnAssignedActivityEntity;
                }

                // The entity sent to the data layer is built fresh from the form-bound properties
                // rather than by changing the selected entity.
                CRMActivityEntity assignActivityEntity = new CRMActivityEntity();
                assignActivityEntity.ActivityID = SelectedCRMActivityEntity.ActivityID;
                assignActivityEntity.ActivityName = SelectedActivityEntity.ActivityName;
                assignActivityEntity.ActivityGroupName = SelectedActivityGroupEntity.ActivityGroupName;
                assignActivityEntity.ActivityDescription = Description;
                assignActivityEntity.IsSalesGroup = SelectedActivityGroupEntity.IsSalesGroup;
                assignActivityEntity.SalesPipelinePercentage = SalesPipelinePercentage;
                assignActivityEntity.SalesPipelineText = SalesPipelineText;
                assignActivityEntity.ActivityStatus = SelectedStatusTypeEntity.StatusType;
                // A null priority is saved as "".
                assignActivityEntity.ActivityPriority = SelectedPriorityTypeEntity == null ? "" : SelectedPriorityTypeEntity.PriorityType;
                assignActivityEntity.ActivityCreatedUser = CreatedBy;
                assignActivityEntity.ActivityCreatedDate = CreatedDate;
                assignActivityEntity.ActivityDueDate = DueDate;
                assignActivityEntity.IsNotifyOwnerofActions = IsNotifyOwnerofActions;
                assignActivityEntity.IsNotifyGroupofActivity = IsNotifyGroupofActivity;
                assignActivityEntity.CustomerNumber = CustomerNo;
                assignActivityEntity.VendorNumber = VendorNo;
                assignActivityEntity.InventoryItemNumber = ItemNo;
                assignActivityEntity.ProjectNumber = ProjectNumber;
                // An ID of 0, which is what the empty fallback contact has, or a null contact is
                // saved as "". Otherwise the ID is saved as text, for example 42 becomes "42",
                // which the edit load reads back with long.Parse.
                assignActivityEntity.CustomerContactNo = SelectedCustomerContactNumber != null ? SelectedCustomerContactNumber.ID != 0 ? SelectedCustomerContactNumber.ID.ToString() : "" : "";
                assignActivityEntity.VendorContactNo = SelectedVendorContactNumber != null ? SelectedVendorContactNumber.ID != 0 ? SelectedVendorContactNumber.ID.ToString() : "" : "";
                assignActivityEntity.TransactionNumber = TransactionNumber;
                assignActivityEntity.TransactionType = string.IsNullOrWhiteSpace(SelectedTransactionType) ? "" : SelectedTransactionType;
                assignActivityEntity.IsInactive = IsInactive;
                // Only the update user and date are set to the current user and now. The created
                // values come from the form.
                assignActivityEntity.UpdatedUser = CommonProperties.PL_oCurrentUser.UserName;
                assignActivityEntity.UpdatedDate = DateTime.Now;
                assignActivityEntity.FileList = FileList;
                assignActivityEntity.CRMActivityActionEntities = CRMActivityActionEntities;
                assignActivityEntity.CRMItemTypeOptFieldsEntities = UserItemTypeFieldEntities;
                assignActivityEntity.ValueText = ValueText;
                assignActivityEntity.CustomerProspect = CustomerProspect;
                assignActivityEntity.ProsName = ProsName;
                assignActivityEntity.ProsCompanyName = ProsCompanyName;
                assignActivityEntity.CustPhoneNo = CustPhoneNo;
                assignActivityEntity.CustMobileNo = CustMobileNo;
                assignActivityEntity.CustEmailId = CustEmailId;
                assignActivityEntity.CustAddress = CustAddress;             

                // For prospects, a blank address saves 0,0. An address equal to the loaded one,
                // ignoring case (for example "12 main st" vs "12 Main St"), reuses the stored
                // coordinates without geocoding. Any other address is geocoded again.
                // Non-prospects always save 0,0.
                if (CustomerProspect == 1)
                {
                    if (string.IsNullOrWhiteSpace(CustAddress))
                    {
                        assignActivityEntity.Latitude = 0;
                        assignActivityEntity.Longitude = 0;
                    }
                    else if (string.Compare(CustAddress,_originalCustAddress,StringComparison.OrdinalIgnoreCase) == 0)
                    {
                        assignActivityEntity.Latitude = _originalLatitude;
                        assignActivityEntity.Longitude = _originalLongitude;
                    }
                    else
                    {
                        var result = GetProspectLatLng(CustAddress);
                        assignActivityEntity.Latitude = result.Item1;
                        assignActivityEntity.Longitude = result.Item2;
                    }
                }
                else
                {
                    assignActivityEntity.Latitude = 0;
                    assignActivityEntity.Longitude = 0;
                }

                // The save is awaited before the form closes and mails go out, so a failed save
                // shows the error, keeps the form open and sends nothing.
                await _cRMActivityDB.UpdateCRMActivityData(assignActivityEntity);

                if (eventCloseAddFormCRMActivity != null)
                {
                    eventCloseAddFormCRMActivity();
                }
                // The assignment mail goes out on every successful save. Per-action mails are sent
                // only when owners are to be notified.
                SendMail(CRMNotificationEnums.Assignment,assignActivityEntity);
                if (assignActivityEntity.IsNotifyOwnerofActions)
                {
                    foreach (var item in CRMActivityActionEntities)
                    {
                        // Inserted or updated actions, including those from notifications, get a
                        // mail. If AssignTo equals AssignToold, it is a description mail;
                        // otherwise it is an ownership mail. None, Delete and any unlisted flag
                        // send no mail.
                        switch (item.CRMActionUpdateFlag)
                        {
                            case (int)CRMActionUpdateFlag.UpdatedOrInsert:
                            case (int)CRMActionUpdateFlag.UpdatedOrInsertFromNotification:
                            case (int)CRMActionUpdateFlag.NewActivityFromNotification:
                            case (int)CRMActionUpdateFlag.NewPartActivityFromNotification:
                                if (item.AssignTo == item.AssignToold)
                                {
                                    SendMail(CRMNotificationEnums.ActionOwnerDescription, assignActivityEntity,item);
                                }
                                else
                                {
                                    SendMail(CRMNotificationEnums.ActionOwnerShip, assignActivityEntity, item);
                                }
                                break;
                            case (int)CRMActionUpdateFlag.None:
                                break;
                            case (int)CRMActionUpdateFlag.Delete:
                                break;
                        }                        
                    }
                }
                
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
