/*
 * Saves a CRM activity built from the form's current selections, sends HTML notification mails,
 * keeps the activity, group and sales fields consistent, and fills the form's lists.
 * SaveCRMActivityClick copies the view model's properties into a new CRMActivityEntity, inserts it
 * through _cRMActivityDB and stores the returned ID on it. It then calls SendMail once for each
 * group member and once for each changed action. SendMail fills its templates from
 * CRMNotificationEnt, which GetCRMNotificationDetials loads as part of LoadSQLDataAsync, so
 * notifications depend on that load having finished. The async void methods here start work that
 * callers cannot await, and all of them except GetDashboardFilterData catch their own exceptions
 * and show them through ErrorDialog.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;

using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Common.Enums;

using GalaSoft.MvvmLight.Command;
using System.Windows;
using Palladium.Common;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.CRM
{
    using System;
    using System.Threading.Tasks;
    using System.Windows;

    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository.CRM;
    using Palladium.Common.Enums;
    using Palladium.Common.Shared;

    /// <summary>
    /// View Model for CRM Activity
    /// </summary>
    public partial class CRMActivityViewModel : BaseViewModel
    {
        /// <summary>
        /// Save CRM Activity
        /// </summary>
        private async void SaveCRMActivityClick()
        {
			// An exception from the prompt, the entity building, the insert or the group user
			// lookup ends here in an error dialog. The mails are separate async void calls, so
			// SendMail reports its own failures.
			try
			{
				// An activity can be saved without actions, but only after the user confirms. A
				// null list counts the same as an empty one.
				if (this.CRMActivityActionEntities == null || this.CRMActivityActionEntities.Count == 0)
				{
					var messageResult = MessageBox.Show(
                        "You have not Created an Action for this Activity. Do you want to Continue?", 
						SystemVariables.ApplicationProductName,
						MessageBoxButton.YesNo, 
						MessageBoxImage.Question);
					// The dialog offers only Yes and No, and only an explicit No stops the save.
					if (MessageBoxResult.No == messageResult)
					{
						return;
					}
				}

                // When no saved activity is selected (null, or an ActivityID of 0), the unassigned
                // selection takes its place.
                if (this.SelectedCRMActivityEntity == null || this.SelectedCRMActivityEntity.ActivityID == 0)
                {
                    this.SelectedCRMActivityEntity = this.SelectedCRMUnAssignedActivityEntity;
                }

                // A fresh entity is built on every save. ActivityName, ActivityGroupName and
                // StatusType are read from selections that must be non-null at this point, which
                // are the same three selections ValidateData checks.
                CRMActivityEntity crMActivityEntity = new CRMActivityEntity();
                crMActivityEntity.ActivityName = this.SelectedActivityEntity.ActivityName;
                crMActivityEntity.ActivityGroupName = this.SelectedActivityGroupEntity.ActivityGroupName;
                crMActivityEntity.ActivityDescription = this.Description;
                crMActivityEntity.IsSalesGroup = this.SelectedActivityGroupEntity.IsSalesGroup;
                crMActivityEntity.SalesPipelinePercentage = this.SalesPipelinePercentage;
                crMActivityEntity.SalesPipelineText = this.SalesPipelineText;
                crMActivityEntity.ActivityStatus = this.SelectedStatusTypeEntity.StatusType;
                // Priority is optional. With no selection the entity gets an empty string rather
                // than null.
                crMActivityEntity.ActivityPriority = this.SelectedPriorityTypeEntity == null ? string.Empty : this.SelectedPriorityTypeEntity.PriorityType;
                crMActivityEntity.ActivityDueDate = this.DueDate;
                crMActivityEntity.IsNotifyOwnerofActions = this.IsNotifyOwnerofActions;
                crMActivityEntity.IsNotifyGroupofActivity = this.IsNotifyGroupofActivity;
                crMActivityEntity.ActivityCreatedUser = this.CreatedBy;
                crMActivityEntity.ActivityCreatedDate = this.CreatedDate;

                crMActivityEntity.CustomerNumber = this.CustomerNo;
                crMActivityEntity.VendorNumber = this.VendorNo;
                crMActivityEntity.InventoryItemNumber = this.ItemNo;
                crMActivityEntity.ProjectNumber = this.ProjectNumber;

                // A contact is stored as its ID text, so ID 57 gives "57". No selection and an ID
                // of 0 both give an empty string.
                crMActivityEntity.CustomerContactNo = this.SelectedCustomerContactNumber != null ? this.SelectedCustomerContactNumber.ID != 0 ? this.SelectedCustomerContactNumber.ID.ToString() : "" : "";
                crMActivityEntity.VendorContactNo = this.SelectedVendorContactNumber != null ? this.SelectedVendorContactNumber.ID != 0 ? this.SelectedVendorContactNumber.ID.ToString() : "" : "";

                crMActivityEntity.TransactionNumber = this.TransactionNumber;
                // A null, blank or whitespace-only transaction type is stored as an empty string.
                crMActivityEntity.TransactionType = string.IsNullOrWhiteSpace(this.SelectedTransactionType) ? "" : this.SelectedTransactionType;

                crMActivityEntity.IsInactive = this.IsInactive;
                // ActivityCreatedDate keeps the form's CreatedDate, while CreatedDate records the
                // moment of this save. Both record CreatedBy as the user.
                crMActivityEntity.CreatedUser = this.CreatedBy;
                crMActivityEntity.CreatedDate = DateTime.Now;
                crMActivityEntity.FileList = this.FileList;

                // The action notification loop further down iterates
                // this.CRMActivityActionEntities, the same list that is assigned to the entity
                // here.
                crMActivityEntity.CRMActivityActionEntities = this.CRMActivityActionEntities;

                crMActivityEntity.CRMItemTypeOptFieldsEntities = this.UserItemTypeFieldEntities;
                crMActivityEntity.ValueText = this.ValueText;

                crMActivityEntity.CustomerProspect = this.CustomerProspect;
                crMActivityEntity.ProsName = this.ProsName;
                crMActivityEntity.ProsCompanyName = this.ProsCompanyName;
                crMActivityEntity.CustPhoneNo = this.CustPhoneNo;
                crMActivityEntity.CustMobileNo = this.CustMobileNo;
                crMActivityEntity.CustEmailId = this.CustEmailId;
                crMActivityEntity.CustAddress = this.CustAddress;

                // Coordinates are looked up only for a prospect (CustomerProspect 1) whose address
                // is non-blank and differs from _originalCustAddress, ignoring case. For example,
                // "abc" against an original "ABC" compares equal, so no lookup runs. That case and
                // every other case store 0.0 and 0.0.
                if (this.CustomerProspect == 1)
                {
                    if (!string.IsNullOrWhiteSpace(this.CustAddress) && string.Compare(this.CustAddress, this._originalCustAddress, StringComparison.OrdinalIgnoreCase) != 0)
                    {
                        // The pair returned by GetProspectLatLng is read as latitude in Item1 and
                        // longitude in Item2.
                        var coords = this.GetProspectLatLng(this.CustAddress);

                        crMActivityEntity.Latitude = coords.Item1;
                        crMActivityEntity.Longitude = coords.Item2;
                    }
                    else
                    {
                        crMActivityEntity.Latitude = 0.0;
                        crMActivityEntity.Longitude = 0.0;
                    }
                }
                else
                {
                    crMActivityEntity.Latitude = 0.0;
                    crMActivityEntity.Longitude = 0.0;
                }

                // The insert's result is converted to Int64 and stored as ActivityID, so the mails
                // can put it in *AID*. A null result converts to 0.
                var result = await this._cRMActivityDB.InsertCRMActivityData(crMActivityEntity);

                crMActivityEntity.ActivityID = Convert.ToInt64(result);
                // The add form is closed right after the insert, before any notification work
                // starts. Nothing happens here if no handler is attached.
                if(this.eventCloseAddFormCRMActivity != null)
                {
                    this.eventCloseAddFormCRMActivity();
                }

                #region Send MAil Notification on Groups

                // Each user of the activity's group gets the ActivityCreated mail. The one entity
                // is reused, and its ActivityCreatedUser is overwritten with the member's name,
                // which SendMail uses both as the *OWN* text and as the recipient. After the loop
                // it holds the last member's name.
                if(crMActivityEntity.IsNotifyGroupofActivity == true)
                {
                    List<string> lstUsers = new List<string>(await _cRMActivityDB.GetActivityGroupUsers(crMActivityEntity.ActivityGroupName));
                    if (lstUsers.Count > 0)
                    {
                        foreach (var user in lstUsers)
                        {
                            crMActivityEntity.ActivityCreatedUser = user;
                            // SendMail is async void and is not awaited, so these sends overlap
                            // with each other and with the loop that keeps changing
                            // ActivityCreatedUser. Each send reads the member's name before its
                            // await, so a later member's name does not reach it.
                            this.SendMail(CRMNotificationEnums.ActivityCreated, crMActivityEntity);
                        }
                    }
                }

                #endregion

                #region Send Mail Notification on Actions

                // Action owners are mailed only when this option is set. Each action's
                // CRMActionUpdateFlag then decides whether that action produces a mail.
                if (crMActivityEntity.IsNotifyOwnerofActions == true)
                {
                    foreach (CRMActivityActionEntity crmactAct in this.CRMActivityActionEntities)
                    {
                        // None and UpdateAssignee send nothing. InsertAction, UpdateAction and any
                        // other flag value all fall into the same mailing branch.
                        switch ((CRMActionUpdateFlag)crmactAct.CRMActionUpdateFlag)
                        {
                            case CRMActionUpdateFlag.UpdateAction:
                            case CRMActionUpdateFlag.InsertAction:
                            default:
                                // An unchanged assignee (AssignTo equal to AssignToold) gets the
                                // updated-action template, and a changed assignee gets the
                                // assigned-action template.
                                if (crmactAct.AssignTo == crmactAct.AssignToold)
                                {
                                    this.SendMail(CRMNotificationEnums.ActionUpdated, crMActivityEntity, crmactAct);
                                }
                                else
                                {
                                    this.SendMail(CRMNotificationEnums.ActionAssigned, crMActivityEntity, crmactAct);
                                }
                                break;
                            case CRMActionUpdateFlag.None:
                                break;
                            case CRMActionUpdateFlag.UpdateAssignee:
                                break;
                        }
                    }
                }

                #endregion
            }
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex);
			}

        }

        /// <summary>
        /// Send mail for CRM
        /// </summary>
        /// <param name="crmActivity"></param>
        private async void SendMail(CRMNotificationEnums cRMNotificationenm, CRMActivityEntity crmActivity = null, CRMActivityActionEntity crmactivityAction = null)
        {
            try
            {
                // Nothing is sent unless notifications are switched on in CRMNotificationEnt, the
                // settings row loaded by GetCRMNotificationDetials.
                if (this.CRMNotificationEnt.IsActivateCRMNotification == false)
                {
                    return;
                }

                HelperClasses.Email email = new HelperClasses.Email();

                // Every template is wrapped in this fixed HTML shell, so the template text is
                // placed inside a body styled with Calibri at size 14.
                string htmlPrefix = "<html>" +
                                          " <head>" +
                                          " <title></title>" +
                                          " </head>" +
                                          " <body style='font-family:Calibri; font-size:14'>";
                string htmlSuffix = "</body></html>";

                string EmailMessage = string.Empty;

                switch (cRMNotificationenm)
                {
                    case CRMNotificationEnums.ActivityCreated:

                        // ActivityCreated needs the activity. Without it the method returns and
                        // sends nothing.
                        if (crmActivity == null)
                        {
                            return;
                        }

                        EmailMessage = htmlPrefix + this.CRMNotificationEnt.ActivityNotification + htmlSuffix;
                        if (!string.IsNullOrWhiteSpace(EmailMessage))
                        {
                            // Each *...* token is replaced with one value from the activity. A
                            // token that is missing from the template leaves the text unchanged.
                            // Under String.Replace, a null value removes the token.
                            EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmActivity.ActivityID));

                            EmailMessage = EmailMessage.Replace("*ANA*", crmActivity.ActivityName);
                            EmailMessage = EmailMessage.Replace("*AGP*", crmActivity.ActivityGroupName);
                            EmailMessage = EmailMessage.Replace("*ADS*", crmActivity.ActivityDescription);
                            EmailMessage = EmailMessage.Replace("*CDT*", crmActivity.ActivityCreatedDate.ToLongDateString());
                            EmailMessage = EmailMessage.Replace("*OWN*", crmActivity.ActivityCreatedUser);
                            EmailMessage = EmailMessage.Replace("*AVS*", crmActivity.ActivityStatus);

                            EmailMessage = EmailMessage.Replace("*MBY*", CommonProperties.PL_oCurrentUser.UserName);
                            EmailMessage = EmailMessage.Replace("*MDT*", DateTime.Now.ToLongDateString());
                            // *TAN* becomes the number of actions on the activity, so three
                            // actions give "3".
                            EmailMessage = EmailMessage.Replace("*TAN*", crmActivity.CRMActivityActionEntities.Count().ToString());

                            // Line breaks are turned into HTML breaks after all substitutions, so
                            // breaks inside substituted values also show in the mail. A lone "\n"
                            // is not converted.
                            EmailMessage = EmailMessage.Replace("\r\n", "<br/>");

                            string recipientUser = crmActivity.ActivityCreatedUser;
                            string userEmail = await _cRMActivityDB.GetUserEmailID(recipientUser);
                            // No mail goes out when the user has no email address on record or is
                            // the current user, so nobody is mailed about their own change.
                            if (!string.IsNullOrWhiteSpace(userEmail) && CommonProperties.PL_oCurrentUser.UserName != recipientUser)
                            {
                                // The subject carries the activity name in brackets. Attachments
                                // come from the activity's FileList, or an empty list when it is
                                // null.
                                email.SendMailHTML(
                                                    userEmail,
                                                    "CRM Activity: (" + crmActivity.ActivityName + ")",
                                                    EmailMessage,
                                                    null,
                                                    crmActivity.FileList == null ? new List<string>() : crmActivity.FileList.ToList(),
                                                        "True");
                            }
                        }
                        break;
                    // ActionUpdated and ActionAssigned fill the same tokens and mail the same
                    // assignee. They differ only in which CRMNotificationEnt template they use.
                    case CRMNotificationEnums.ActionUpdated:
                        if (crmactivityAction == null)
                        {
                            return;
                        }

                        EmailMessage = htmlPrefix + this.CRMNotificationEnt.ActionNotification + htmlSuffix;
                        if (!string.IsNullOrWhiteSpace(EmailMessage))
                        {
                            EmailMessage = EmailMessage.Replace("*AND*", crmactivityAction.ActionDescription);
                            EmailMessage = EmailMessage.Replace("*ATY*", crmactivityAction.ActionType);
                            EmailMessage = EmailMessage.Replace("*ANS*", crmactivityAction.ActionStatus);
                            EmailMessage = EmailMessage.Replace("*AGT*", crmactivityAction.AssignTo);

                            // *ANA* and *AID* come from the activity when it has a non-blank name,
                            // and otherwise from the action's own ActivityName and ActivityID, so
                            // a call without an activity still fills them.
                            if (crmActivity != null && !string.IsNullOrWhiteSpace(crmActivity.ActivityName))
                            {
                                EmailMessage = EmailMessage.Replace("*ANA*", crmActivity.ActivityName);
                                EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmActivity.ActivityID));
                            }
                            else
                            {
                                EmailMessage = EmailMessage.Replace("*ANA*", crmactivityAction.ActivityName);
                                EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmactivityAction.ActivityID));
                            }

                            EmailMessage = EmailMessage.Replace("*DDT*", crmactivityAction.DueDate.ToShortDateString());
                            // CreatedDate is nullable. Calling .Value throws when it has no value,
                            // and that exception ends in the catch at the bottom of this method.
                            EmailMessage = EmailMessage.Replace("*NCD*", crmactivityAction.CreatedDate.Value.ToLongDateString());
                            EmailMessage = EmailMessage.Replace("*NCB*", crmactivityAction.CreatedUser);
                            EmailMessage = EmailMessage.Replace("*NBY*", CommonProperties.PL_oCurrentUser.UserName);
                            EmailMessage = EmailMessage.Replace("*NDT*", DateTime.Now.ToLongDateString());
                            EmailMessage = EmailMessage.Replace("\r\n", "<br/>");

                            // The assignee's user name is looked up for an address. The same rule
                            // as for activities applies: nothing is sent for a blank address or
                            // for the current user.
                            string userEmail = await _cRMActivityDB.GetUserEmailID(crmactivityAction.AssignTo);
                            if (!string.IsNullOrWhiteSpace(userEmail) && CommonProperties.PL_oCurrentUser.UserName != crmactivityAction.AssignTo)
                            {
                                email.SendMailHTML(
                                                    userEmail,
                                                    "CRM Action: (" + crmactivityAction.ActionType + ")",
                                                    EmailMessage,
                                                    null,
                                                    crmactivityAction.FileList == null ? new List<string>() : crmactivityAction.FileList.ToList(),
                                                        "True");
                            }

                            // An action with its own EmailId also starts a second, separate mail
                            // to that address through ActionEmailNotification. That call is not
                            // awaited.
                            if (!string.IsNullOrWhiteSpace(crmactivityAction.EmailId))
                            {
                                this.SendMail(CRMNotificationEnums.ActionEmailNotification, crmActivity, crmactivityAction);
                            }
                        }
                        break;
                    case CRMNotificationEnums.ActionAssigned:

                        if (crmactivityAction == null)
                        {
                            return;
                        }

                        // Same steps as ActionUpdated, but with the assigned-action template.
                        EmailMessage = htmlPrefix + this.CRMNotificationEnt.ActionAssignedNotification + htmlSuffix;
                        if (!string.IsNullOrWhiteSpace(EmailMessage))
                        {
                            EmailMessage = EmailMessage.Replace("*AND*", crmactivityAction.ActionDescription);
                            EmailMessage = EmailMessage.Replace("*ATY*", crmactivityAction.ActionType);
                            EmailMessage = EmailMessage.Replace("*ANS*", crmactivityAction.ActionStatus);
                            EmailMessage = EmailMessage.Replace("*AGT*", crmactivityAction.AssignTo);

                            if (crmActivity != null && !string.IsNullOrWhiteSpace(crmActivity.ActivityName))
                            {
                                EmailMessage = EmailMessage.Replace("*ANA*", crmActivity.ActivityName);
                                EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmActivity.ActivityID));
                            }
                            else
                            {
                                EmailMessage = EmailMessage.Replace("*ANA*", crmactivityAction.ActivityName);
                                EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmactivityAction.ActivityID));
                            }

                            EmailMessage = EmailMessage.Replace("*DDT*", crmactivityAction.DueDate.ToShortDateString());
                            EmailMessage = EmailMessage.Replace("*NCD*", crmactivityAction.CreatedDate.Value.ToLongDateString());
                            EmailMessage = EmailMessage.Replace("*NCB*", crmactivityAction.CreatedUser);
                            EmailMessage = EmailMessage.Replace("*NBY*", CommonProperties.PL_oCurrentUser.UserName);
                            EmailMessage = EmailMessage.Replace("*NDT*", DateTime.Now.ToLongDateString());
                            EmailMessage = EmailMessage.Replace("\r\n", "<br/>");

                            string userEmail = await _cRMActivityDB.GetUserEmailID(crmactivityAction.AssignTo);
                            if (!string.IsNullOrWhiteSpace(userEmail) && CommonProperties.PL_oCurrentUser.UserName != crmactivityAction.AssignTo)
                            {
                                email.SendMailHTML(
                                                    userEmail,
                                                    "CRM Action: (" + crmactivityAction.ActionType + ")",
                                                    EmailMessage,
                                                    null,
                                                    crmactivityAction.FileList == null ? new List<string>() : crmactivityAction.FileList.ToList(),
                                                        "True");
                            }

                            if (!string.IsNullOrWhiteSpace(crmactivityAction.EmailId))
                            {
                                this.SendMail(CRMNotificationEnums.ActionEmailNotification, crmActivity, crmactivityAction);
                            }
                        }

                        break;

                    // This branch mails the action's EmailId directly, with no user lookup and no
                    // comparison with the current user.
                    case CRMNotificationEnums.ActionEmailNotification:

                        if (crmactivityAction == null)
                        {
                            return;
                        }
                        if (!string.IsNullOrWhiteSpace(crmactivityAction.EmailId))
                        {
                            EmailMessage = htmlPrefix + this.CRMNotificationEnt.EmailActionNotification + htmlSuffix;
                            if (!string.IsNullOrWhiteSpace(EmailMessage))
                            {
                                EmailMessage = EmailMessage.Replace("*AND*", crmactivityAction.ActionDescription);
                                EmailMessage = EmailMessage.Replace("*ATY*", crmactivityAction.ActionType);
                                EmailMessage = EmailMessage.Replace("*ANS*", crmactivityAction.ActionStatus);
                                EmailMessage = EmailMessage.Replace("*AGT*", crmactivityAction.AssignTo);

                                if (crmActivity != null && !string.IsNullOrWhiteSpace(crmActivity.ActivityName))
                                {
                                    EmailMessage = EmailMessage.Replace("*ANA*", crmActivity.ActivityName);
                                    EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmActivity.ActivityID));
                                }
                                else
                                {
                                    EmailMessage = EmailMessage.Replace("*ANA*", crmactivityAction.ActivityName);
                                    EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmactivityAction.ActivityID));
                                }

                                EmailMessage = EmailMessage.Replace("*DDT*", crmactivityAction.DueDate.ToShortDateString());
                                EmailMessage = EmailMessage.Replace("*NCD*", crmactivityAction.CreatedDate.Value.ToLongDateString());
                                EmailMessage = EmailMessage.Replace("*NCB*", crmactivityAction.CreatedUser);
                                EmailMessage = EmailMessage.Replace("*NBY*", CommonProperties.PL_oCurrentUser.UserName);
                                EmailMessage = EmailMessage.Replace("*NDT*", DateTime.Now.ToLongDateString());
                                EmailMessage = EmailMessage.Replace("\r\n", "<br/>");
                                // The signature is appended after the closing HTML tags and after
                                // the line break conversion, so its text is not converted to
                                // <br/>.
                                EmailMessage = EmailMessage + Environment.NewLine + crmactivityAction.SignText;

                                string userEmail = crmactivityAction.EmailId;
                                if (!string.IsNullOrWhiteSpace(userEmail))
                                {
                                    email.SendMailHTML(
                                                        userEmail,
                                                        "CRM Action: (" + crmactivityAction.ActionType + ")",
                                                        EmailMessage,
                                                        null,
                                                        crmactivityAction.FileList == null ? new List<string>() : crmactivityAction.FileList.ToList(),
                                                            "True");
                                }
                            }
                        }

                        break;
                }
            }
            catch (Exception ex)
            {
                // SendMail is async void, so this catch is the only place its failures surface,
                // including failures after any of its awaits.
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Open Activity Group Add Form
        /// </summary>
        private void OpenActivityGroupAddFrom()
        {
            try
            {
                // The group list is reloaded only when a handler is attached, so groups added
                // through that form appear in ActivityGroupEntities.
                if (this.eventOpenActivityGroupAddForm != null)
                {
                    this.eventOpenActivityGroupAddForm();
                    this.GetActivityGroupList();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Activity Selected Index
        /// </summary>
        private void ActivitySelectedIndexChanged()
        {
            try
            {
                // A named activity fills the description and selects the first group with a
                // matching name. If no group matches, the current group selection stays. A null or
                // nameless activity clears the description.
                if (this.SelectedActivityEntity != null && this.SelectedActivityEntity.ActivityName != null)
                {
                    this.Description = this.SelectedActivityEntity.ActivityDescription;
                    if (this.ActivityGroupEntities != null && this.ActivityGroupEntities.Where(x => x.ActivityGroupName == this.SelectedActivityEntity.ActivityGroupName).Count() > 0)
                    {
                        this.SelectedActivityGroupEntity = this.ActivityGroupEntities.Where(x => x.ActivityGroupName == this.SelectedActivityEntity.ActivityGroupName).First();
                    }
                }
                else
                {
                    this.Description = string.Empty;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Activity Group Selected Index
        /// </summary>
        private void ActivityGroupSelectedIndexChanged()
        {
            try
            {
                // The sales pipeline inputs follow the group's IsSalesGroup flag. A null or
                // nameless group clears GroupColumnfilter and turns those inputs off.
                if (this.SelectedActivityGroupEntity != null && this.SelectedActivityGroupEntity.ActivityGroupName != null)
                {
                    this.IsSalesGroupEnabled = this.SelectedActivityGroupEntity.IsSalesGroup;
                    this.GroupColumnfilter = this.SelectedActivityGroupEntity.ActivityGroupName;
                }
                else
                {
                    this.GroupColumnfilter = string.Empty;
                    this.IsSalesGroupEnabled = false;
                }

                // Moving to a non-sales group resets the percentage to 0 and the text to empty, so
                // stale pipeline values are not saved with that group.
                if (this.IsSalesGroupEnabled == false)
                {
                    this.SalesPipelinePercentage = 0;
                    this.SalesPipelineText = string.Empty;
                }
                
                // An activity that belongs to a different group is replaced by a blank
                // ActivityEntity. When ActivitySelectedIndexChanged has just set the group from
                // the activity, the names match and the activity is kept.
                if (this.SelectedActivityEntity != null && this.SelectedActivityGroupEntity != null && this.SelectedActivityGroupEntity.ActivityGroupName != this.SelectedActivityEntity.ActivityGroupName)
                {
                    this.SelectedActivityEntity = new ActivityEntity();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Get Customer Details bu Number
        /// </summary>
        /// <param name="customerName"></param>
        /// <returns></returns>
        public async Task<CustomerEntity> GetCustomerDetailsbyNumber(string customerName)
        {
            // Returns the first matching customer, or null when nothing matches. This method has
            // no catch, so exceptions from the lookup reach the caller.
            var result = await this._cRMActivityDB.GetCustomerDetailsbyNumber(customerName);

            if (result != null && result.Count() > 0)
            {
                return result.First();                
            }
            return null;
        }

        /// <summary>
        /// Validate Data
        /// </summary>
        private void ValidateData()
        {
            // IsValidSave is true only when the activity name, group name and status type are all
            // non-blank. The checks run in order, and the first failing one sets false.
            if (this.SelectedActivityEntity == null || string.IsNullOrWhiteSpace(this.SelectedActivityEntity.ActivityName))
            {
                this.IsValidSave = false;
            }
            else if (this.SelectedActivityGroupEntity == null || string.IsNullOrWhiteSpace(this.SelectedActivityGroupEntity.ActivityGroupName))
            {
                this.IsValidSave = false;
            }
            else if (this.SelectedStatusTypeEntity == null || string.IsNullOrWhiteSpace(this.SelectedStatusTypeEntity.StatusType))
            {
                this.IsValidSave = false;
            }
            else
            {
                this.IsValidSave = true;
            }
        }

        /// <summary>
        /// Load SQL DATA
        /// </summary>
        public void LoadSQLDataAsync()
        {
            try
            {
                // GetActivityList, GetActivityGroupList and GetCRMNotificationDetials are async
                // void, so each returns at its first await and they finish in any order. This
                // catch sees only what is thrown before those awaits.
                this.GetActionTaskStatus();
                this.GetActivityList();
                this.GetActivityGroupList();
                this.GetActivityStatusTypeList();
                this.GetActivityPriorityTypeList();
                this.GetTransactionType();
                this.GetCustomerContactDetails();
                this.GetVendorContactDetails();
                this.GetActivityListCRM();
                this.GetActivityActionsListCRM();
                this.GetActivitySalesGroupList();
                this.GetSalesGroupFunnelChartListCRM();
                this.GetCRMNotificationDetials();
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex);
			}
        }

        private async void GetCRMNotificationDetials()
        {
            try
            {
                // Only the first settings row is used. When there are no rows, an empty
                // CRMNotificationEntiry is stored, so CRMNotificationEnt is not null once this
                // completes without error.
                ObservableCollection<CRMNotificationEntiry> NotificationList = new ObservableCollection<CRMNotificationEntiry>(await this._cRMActivityDB.GetAllCRMNotificationFieldLists());
                if (NotificationList != null && NotificationList.Count > 0)
                {
                    this.CRMNotificationEnt = NotificationList.First();
                }
                else
                {
                    this.CRMNotificationEnt = new CRMNotificationEntiry();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Get Dashboard Filter Data
        /// </summary>
        private async void GetDashboardFilterData()
        {
            // Each dashboard filter list is loaded in turn, one awaited query after another. Each
            // list gets an "<<ALL>>" entry at index 0, and its selected value is set to that same
            // string.
            Palladium.DataAccess.Repository.CRM.CRMReportDB objCRMReportDB = new Palladium.DataAccess.Repository.CRM.CRMReportDB();

            var vendorEntities = await objCRMReportDB.CRMLoadVendor();
            this.VendorDashEntities = new ObservableCollection<VendorEntity>(vendorEntities);
            if (this.VendorDashEntities == null)
            {
                this.VendorDashEntities = new ObservableCollection<VendorEntity>();
            }

            this.VendorDashEntities.Insert(0, new VendorEntity() { VendDesc = "<<ALL>>", VendorName = "<<ALL>>" });
            this.SelectedVendorDash = "<<ALL>>";

            var customerEntities = await objCRMReportDB.CRMLoadCustomer();
            this.CustomerDashEntities = new ObservableCollection<CustomerEntity>(customerEntities);
            if (this.CustomerDashEntities == null)
            {
                this.CustomerDashEntities = new ObservableCollection<CustomerEntity>();
            }

            this.CustomerDashEntities.Insert(0, new CustomerEntity() { CustomerName = "<<ALL>>", CustomerDesc = "<<ALL>>" });
            this.SelectedCustomerDash = "<<ALL>>";

            var InventoryEntities = await objCRMReportDB.CRMLoadInventoryEntity();
            this.InventoryDashEntities = new ObservableCollection<InventoryEntity>(InventoryEntities);
            if (this.InventoryDashEntities == null)
            {
                this.InventoryDashEntities = new ObservableCollection<InventoryEntity>();
            }

            this.InventoryDashEntities.Insert(0, new InventoryEntity() { PartNumber = "<<ALL>>", Description = "<<ALL>>" });
            this.SelectedInventoryDash = "<<ALL>>";

            var ProjectsEntities = await objCRMReportDB.CRMLoadProject();
            this.ProjectsDashEntities = new ObservableCollection<ProjectsPickerEntity>(ProjectsEntities);
            if (this.ProjectsDashEntities == null)
            {
                this.ProjectsDashEntities = new ObservableCollection<ProjectsPickerEntity>();
            }

            this.ProjectsDashEntities.Insert(0, new ProjectsPickerEntity() { ProjectName = "<<ALL>>", ProjectNumber = "<<ALL>>" });
            this.SelectedProjectsDash = "<<ALL>>";

            var ActivityGroupEntities = await objCRMReportDB.CRMLoadActivityGroup(false, "", true);
            this.ActivityGroupDashEntities = new ObservableCollection<ActivityGroupEntity>(ActivityGroupEntities);
            if (this.ActivityGroupDashEntities == null)
            {
                this.ActivityGroupDashEntities = new ObservableCollection<ActivityGroupEntity>();
            }

            this.ActivityGroupDashEntities.Insert(0, new ActivityGroupEntity() { ActivityGroupDescription = "<<ALL>>", ActivityGroupName = "<<ALL>>" });
            this.SelectedActivityGroupDash = "<<ALL>>";

            var ActivityStatusEntities = await objCRMReportDB.CRMLoadActivityStatus();
            this.ActivityStatusDashEntities = new ObservableCollection<ActivityStatusEntity>(ActivityStatusEntities);
            if (this.ActivityStatusDashEntities == null)
            {
                this.ActivityStatusDashEntities = new ObservableCollection<ActivityStatusEntity>();
            }

            this.ActivityStatusDashEntities.Insert(0, new ActivityStatusEntity() { StatusType = "<<ALL>>", StatusDescription = "<<ALL>>" });
            this.SelectedActivityStatusDash = "<<ALL>>";

            var ActivityPriorityEntities = await objCRMReportDB.CRMLoadActivityPriority();
            this.ActivityPriorityDashEntities = new ObservableCollection<ActivityPriorityEntity>(ActivityPriorityEntities);
            if (this.ActivityPriorityDashEntities == null)
            {
                this.ActivityPriorityDashEntities = new ObservableCollection<ActivityPriorityEntity>();
            }

            this.ActivityPriorityDashEntities.Insert(0, new ActivityPriorityEntity() { PriorityType = "<<ALL>>", PriorityDescription = "<<ALL>>" });
            this.SelectedActivityPriorityDash = "<<ALL>>";

            var ActivityActionStatus = await objCRMReportDB.CRMLoadActivityActionStatus();
            this.ActionsStatusDashEntities = new ObservableCollection<ActivityActionsStatusEntity>(ActivityActionStatus);
            if (this.ActionsStatusDashEntities == null)
            {
                this.ActionsStatusDashEntities = new ObservableCollection<ActivityActionsStatusEntity>();
            }

            this.ActionsStatusDashEntities.Insert(0, new ActivityActionsStatusEntity() { StatusType = "<<ALL>>", StatusDescription = "<<ALL>>" });
            this.SelectedActionsStatusDash = "<<ALL>>";
        }

        #region CRM Activity ORM

        /// <summary>
        /// Get Activity List
        /// </summary>
        private async void GetActivityList()
        {
            try
            {
                // Activities are fetched for the current user's name, and inactive ones are
                // dropped before the list is replaced.
                var result = await new ActivityDB().GetActivityListbyUser(false, CommonProperties.PL_oCurrentUser.UserName);
                this.ActivityEntityList = new ObservableCollection<ActivityEntity>(result.Where(x => x.IsInactive == false));
            }
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex);
			}
        }

        /// <summary>
        /// Get Activity Group List
        /// </summary>
        private async void GetActivityGroupList()
        {
            try
            {
                // Groups are fetched for the current user's name, and inactive ones are dropped.
                // OpenActivityGroupAddFrom also calls this method to refresh the list after its
                // form.
                var result = await new ActivityGroupDB().GetActivityGroupbyUser(false, CommonProperties.PL_oCurrentUser.UserName);
                this.ActivityGroupEntities = new ObservableCollection<ActivityGroupEntity>(result.Where(x => x.IsInactive == false));
            }
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex);
			}
        }

        #endregion
    } //// End of Class CRMActivityViewModel
} //// End of NameSpace ViewModels.CRM
