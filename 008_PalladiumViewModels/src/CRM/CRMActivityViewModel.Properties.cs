/*
 * Holds the bindable state of the CRM activity screen: selected rows, text and flag fields,
 * dashboard lists and the related-link values. Each property keeps a private backing field and
 * raises change notification. Several setters also trigger further work. Assigning CustomerName
 * derives CustomerNo by cutting at "-(", refreshes contact details, calls loadData, starts an
 * asynchronous customer lookup and clears TransactionNumber. Vendor, inventory and project names
 * derive their numbers the same way. The related-link text setters derive their enabled flags from
 * tag fields that are set elsewhere, so each tag has to be assigned before its text.
 */
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.ObjectModel;
using Palladium.CustomControls;

namespace Palladium.ViewModels.CRM
{
    public partial class CRMActivityViewModel : BaseViewModel
    {
        #region Properties

        #region Selected Row
        /// <summary>
        /// Every setter in this file assigns its backing field without comparing it to the old
        /// value. So assigning the same value again still notifies bindings and still runs any
        /// follow-up calls in that setter.
        /// </summary>
        public CRMActivityActionEntity SelectedCRMActivityActionEntity
        {
            get { return _selectedCRMActivityActionEntity; }
            set
            {
                _selectedCRMActivityActionEntity = value;
                // Passes the property as an expression rather than a string, so the compiler
                // checks the name. LinkCount, IsProspect, IsVisibleProspect, Latitude and
                // Longitude pass string literals instead.
                RaisePropertyChanged(() => SelectedCRMActivityActionEntity);
            }
        }
        /// <summary>
        /// Kept in its own field, apart from SelectedCRMActivityActionEntity and the "My" dashboard
        /// selection, so changing one of these selections leaves the others as they were.
        /// </summary>
        public CRMActivityActionEntity SelectedCRMActivityActionEntityDashboard
        {
            get { return _selectedCRMActivityActionEntityDashboard; }
            set
            {
                _selectedCRMActivityActionEntityDashboard = value;
                RaisePropertyChanged(() => SelectedCRMActivityActionEntityDashboard);
            }
        }
        public CRMActivityActionEntity SelectedMyCRMActivityActionEntityDashboard
        {
            get { return _selectedMyCRMActivityActionEntityDashboard; }
            set
            {
                _selectedMyCRMActivityActionEntityDashboard = value;
                RaisePropertyChanged(() => SelectedMyCRMActivityActionEntityDashboard);
            }
        }
        public CustomerContactsEntity SelectedCustomerContactNumber
        {
            get { return _selectedCustomerContactNumber; }
            set
            {
                _selectedCustomerContactNumber = value;
                RaisePropertyChanged(() => SelectedCustomerContactNumber);
            }
        }
        /// <summary>
        /// GetCustomerDetailsAsync also reads this selection. For a saved activity (ActivityID
        /// above 0 and a non-blank ActivityName), its stored customer contact fields can be reused
        /// instead of fetching the customer again.
        /// </summary>
        public CRMActivityEntity SelectedCRMActivityEntity
        {
            get { return _selectedCRMActivityEntity; }
            set
            {
                _selectedCRMActivityEntity = value;
                RaisePropertyChanged(() => SelectedCRMActivityEntity);
            }
        }
        public CRMActivityEntity SelectedCRMUnAssignedActivityEntity
        {
            get { return _selectedCRMUnAssignedActivityEntity; }
            set
            {
                _selectedCRMUnAssignedActivityEntity = value;
                RaisePropertyChanged(() => SelectedCRMUnAssignedActivityEntity);
            }
        }
        public CRMActivityEntity SelectedCRMActivityNotificationEntity
        {
            get { return _selectedCRMActivityNotificationEntity; }
            set
            {
                _selectedCRMActivityNotificationEntity = value;
                RaisePropertyChanged(() => SelectedCRMActivityNotificationEntity);
            }
        }
        public CRMActivityEntity SelectedMyCRMActivityEntity
        {
            get { return _selectedMyCRMActivityEntity; }
            set
            {
                _selectedMyCRMActivityEntity = value;
                RaisePropertyChanged(() => SelectedMyCRMActivityEntity);
            }
        }
        public VendorContactsEntity SelectedVendorContactNumber
        {
            get { return _selectedVendorContactNumber; }
            set
            {
                _selectedVendorContactNumber = value;
                RaisePropertyChanged(() => SelectedVendorContactNumber);
            }
        }
        /// <summary>
        /// Choosing a sales activity group reloads the funnel chart data straight away. This also
        /// happens when the value is set to null or to the group already selected.
        /// </summary>
        public ActivityGroupEntity SelectedSalesActivityGroupDashEntiry
        {
            get { return _selectedSalesActivityGroupDashEntiry; }
            set
            {
                _selectedSalesActivityGroupDashEntiry = value;
                RaisePropertyChanged(() => SelectedSalesActivityGroupDashEntiry);
                // Runs after the field is assigned, so the reload can read the new selection.
                GetSalesGroupFunnelChartListCRM();
            }
        }
        #endregion

        #region String Properties

        #region CRM
        public string Description
        {
            get { return _description; }
            set
            {
                _description = value;
                RaisePropertyChanged(() => Description);
            }
        }
        public string CreatedBy
        {
            get { return _createdBy; }
            set
            {
                _createdBy = value;
                RaisePropertyChanged(() => CreatedBy);
            }
        }
        public string SalesPipelineText
        {
            get { return _salesPipelineText; }
            set
            {
                _salesPipelineText = value;
                RaisePropertyChanged(() => SalesPipelineText);
            }
        }

        /// <summary>
        /// Assigning a customer name starts a chain of calls whose order matters: the number is
        /// split out first, so the contact, data and detail lookups below all see the new
        /// CustomerNo.
        /// </summary>
        public string CustomerName
        {
            get { return _customerName; }
            set
            {
                _customerName = value;
                RaisePropertyChanged(() => CustomerName);
                // Sets CustomerNo, and that setter already calls GetCustomerContactDetails.
                // Together with the next line, that method runs twice each time CustomerName is
                // assigned.
                SplitCustomerNumber();
                GetCustomerContactDetails();
                loadData();
                // GetCustomerDetailsAsync is async void. It runs synchronously up to its first
                // await, and the rest finishes later, so the next line can run before the contact
                // fields are filled. Exceptions after the await are not returned to this setter.
                GetCustomerDetailsAsync();
                // Every customer assignment clears TransactionNumber. This includes the second
                // assignment made when GetCustomerDetailsAsync adds the description to the name.
                TransactionNumber = "";
            }
        }
        public bool IsFromSalesDoc
        {
            get { return _isFromSalesDoc; }
            set
            {
                _isFromSalesDoc = value;
                RaisePropertyChanged(() => IsFromSalesDoc);
            }
        }
        /// <summary>
        /// Value holding the Interaction Count on the Selected Activity
        /// </summary>
        public int LinkCount
        {
            get { return _linkCount; }
            set
            {
                _linkCount = value;
                RaisePropertyChanged("LinkCount");
            }
        }

        /// <summary>
        /// Fills CustPhoneNo, CustMobileNo, CustEmailId and CustAddress for the current CustomerNo.
        /// It copies them from the selected saved activity when that activity belongs to the same
        /// customer, and otherwise looks the customer up by number.
        /// </summary>
        private async void GetCustomerDetailsAsync()
        {
            if (!string.IsNullOrWhiteSpace(CustomerNo))
            {
                // A selection counts as a saved activity only when all three conditions hold. A
                // new, unsaved activity falls to the lookup branch below.
                if (SelectedCRMActivityEntity != null && SelectedCRMActivityEntity.ActivityID > 0 && !string.IsNullOrWhiteSpace(SelectedCRMActivityEntity.ActivityName))
                {
                    // For example, if the activity stores customer "C100" and CustomerNo is
                    // "C100", the four fields come from the activity without a lookup. If
                    // CustomerNo is "C200", the else branch fetches C200.
                    if (CustomerNo == SelectedCRMActivityEntity.CustomerNumber)
                    {
                        CustPhoneNo = SelectedCRMActivityEntity.CustPhoneNo;
                        CustMobileNo = SelectedCRMActivityEntity.CustMobileNo;
                        CustEmailId = SelectedCRMActivityEntity.CustEmailId;
                        CustAddress = SelectedCRMActivityEntity.CustAddress;
                    }
                    else
                    {
                        // A null result leaves the four contact fields with their earlier values.
                        var customer = await GetCustomerDetailsbyNumber(CustomerNo);
                        if (customer != null)
                        {
                            CustPhoneNo = customer.Phone;
                            CustMobileNo = customer.CellPhone;
                            CustEmailId = customer.Email;
                            CustAddress = customer.Street1;

                        }
                    }
                }
                else
                {
                    // With no saved activity selected, the customer is always fetched. This is the
                    // only branch that may rewrite CustomerName.
                    var customer = await GetCustomerDetailsbyNumber(CustomerNo);
                    if (customer != null)
                    {
                        CustPhoneNo = customer.Phone;
                        CustMobileNo = customer.CellPhone;
                        CustEmailId = customer.Email;
                        CustAddress = customer.Street1;
                        if (!string.IsNullOrWhiteSpace(customer.Description))
                        {
                            // Example: CustomerName "C100" gives CustomerNo "C100". If the fetched
                            // customer has CustomerName "C100" and Description " North ",
                            // CustomerName becomes "C100-(North)". That assignment re-enters the
                            // CustomerName setter, which splits it back to "C100" and runs this
                            // method again.
                            if (customer.CustomerName == CustomerNo)
                            {
                                // On that second run the composed name already matches, so no
                                // further assignment is made. This comparison is what stops the
                                // setter and this method from calling each other repeatedly.
                                if (CustomerName != customer.CustomerName + "-(" + customer.Description.Trim() + ")")
                                {
                                   CustomerName = customer.CustomerName + "-(" + customer.Description.Trim() + ")";
                                }
                            }
                        }



                    }
                }


            }
            else
            {
                // A blank CustomerNo skips any lookup and clears all four contact fields.
                CustPhoneNo = string.Empty;
                CustMobileNo = string.Empty;
                CustEmailId = string.Empty;
                CustAddress = string.Empty;
            }
        }
        /// <summary>
        /// Cuts the customer number from a display name at the first "-(". For example,
        /// "C100-(North)" gives "C100" and "A-(B)-(C)" gives "A". A name without "-(" is copied
        /// whole, including null.
        /// </summary>
        private void SplitCustomerNumber()
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(CustomerName) && CustomerName.Contains("-("))
                    CustomerNo = CustomerName.Substring(0, CustomerName.IndexOf("-("));
                else
                    CustomerNo = CustomerName;
                // Uses IsNullOrEmpty, unlike the whitespace test above. A whitespace-only name is
                // copied as it is and still sets IsEnquiriesEnabled to true. Null or "" sets it to
                // false.
                if (!string.IsNullOrEmpty(CustomerNo))
                {
                    IsEnquiriesEnabled = true;
                }
                else
                {
                    IsEnquiriesEnabled = false;
                }
            }
            catch (Exception ex)
            {
                // Any exception, including one thrown inside GetCustomerContactDetails through the
                // CustomerNo setter, is shown in an error dialog and not passed back to the
                // CustomerName setter.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Applies the same "-(" rule to vendors. Assigning VendorNo here runs
        /// GetVendorContactDetails, and the VendorName setter then calls it a second time.
        /// </summary>
        private void SplitVendorNumber()
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(VendorName) && VendorName.Contains("-("))
                    VendorNo = VendorName.Substring(0, VendorName.IndexOf("-("));
                else
                    VendorNo = VendorName;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Assigning CustomerNo directly refreshes only the contact details. It does not update
        /// IsEnquiriesEnabled or run loadData or GetCustomerDetailsAsync; those run only when the
        /// number comes from CustomerName.
        /// </summary>
        public string CustomerNo
        {
            get { return this._customerNo; }
            set
            {
                this._customerNo = value;
                this.RaisePropertyChanged(() => this.CustomerNo);
                GetCustomerContactDetails();
            }
        }

        public string ItemNo
        {
            get { return this._itemNo; }
            set
            {
                this._itemNo = value;
                this.RaisePropertyChanged(() => this.ItemNo);
            }
        }
        /// <summary>
        /// Assigning the vendor display name splits out VendorNo first, so the contact lookup sees
        /// the new number.
        /// </summary>
        public string VendorName
        {
            get { return this._vendorName; }
            set
            {
                this._vendorName = value;
                this.RaisePropertyChanged(() => this.VendorName);
                SplitVendorNumber();
                GetVendorContactDetails();
            }
        }

        /// <summary>
        /// Assigning VendorNo directly refreshes vendor contacts but leaves VendorName unchanged.
        /// </summary>
        public string VendorNo
        {
            get { return this._vendorNo; }
            set
            {
                this._vendorNo = value;
                this.RaisePropertyChanged(() => this.VendorNo);
                GetVendorContactDetails();
            }
        }

        /// <summary>
        /// Assigning the item display name only derives ItemNo. No lookup follows.
        /// </summary>
        public string InventoryItemName
        {
            get { return _inventoryItemName; }
            set
            {
                _inventoryItemName = value;
                RaisePropertyChanged(() => InventoryItemName);
                SplitInventoryItem();
            }
        }

        /// <summary>
        /// For example, "A-1-(Blue)" gives ItemNo "A-1": a plain hyphen does not split, only the
        /// "-(" pair does.
        /// </summary>
        private void SplitInventoryItem()
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(InventoryItemName) && InventoryItemName.Contains("-("))
                    ItemNo = InventoryItemName.Substring(0, InventoryItemName.IndexOf("-("));
                else
                    ItemNo = InventoryItemName;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Derives ProjectNumber from ProjectName with the same first-"-(" rule. Assigning
        /// ProjectNumber directly does not change ProjectName.
        /// </summary>
        private void SplitProjectNo()
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(ProjectName) && ProjectName.Contains("-("))
                    ProjectNumber = ProjectName.Substring(0, ProjectName.IndexOf("-("));
                else
                    ProjectNumber = ProjectName;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        public string ProjectName
        {
            get { return _projectName; }
            set
            {
                _projectName = value;
                RaisePropertyChanged(() => ProjectName);
                SplitProjectNo();
            }
        }
        public string ProjectNumber
        {
            get { return _projectNumber; }
            set
            {
                _projectNumber = value;
                RaisePropertyChanged(() => ProjectNumber);
            }
        }
        /// <summary>
        /// Cleared by every CustomerName assignment, so it has to be set after the customer if both
        /// are being filled.
        /// </summary>
        public string TransactionNumber
        {
            get { return this._transactionNumber; }
            set
            {
                this._transactionNumber = value;
                this.RaisePropertyChanged(() => this.TransactionNumber);
            }
        }
        /// <summary>
        /// Each assignment reloads the action list first and then the activity list, even when the
        /// status has not changed.
        /// </summary>
        public string SelectedTaskStatus
        {
            get { return this._selectedTaskStatus; }
            set
            {
                this._selectedTaskStatus = value;
                this.RaisePropertyChanged(() => this.SelectedTaskStatus);
                GetActivityActionsListCRM();
                GetActivityListCRM();
            }
        }
        #endregion

        #endregion

        #region Boolean Properties
        public bool IsSalesGroupEnabled
        {
            get { return _isSalesGroupEnabled; }
            set
            {
                _isSalesGroupEnabled = value;
                RaisePropertyChanged(() => IsSalesGroupEnabled);
            }
        }
        public bool IsCreateDateEnabled
        {
            get { return _isCreateDateEnabled; }
            set
            {
                _isCreateDateEnabled = value;
                RaisePropertyChanged(() => IsCreateDateEnabled);
            }
        }
        public bool IsInactive
        {
            get { return _isInactive; }
            set
            {
                _isInactive = value;
                RaisePropertyChanged(() => IsInactive);
            }
        }
        public bool IsValidSave
        {
            get { return _isValidSave; }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }
        /// <summary>
        /// Stored as given, with no clamping to a percentage range.
        /// </summary>
        public decimal SalesPipelinePercentage
        {
            get { return _salesPipelinePercentage; }
            set
            {
                _salesPipelinePercentage = value;
                RaisePropertyChanged(() => SalesPipelinePercentage);
            }
        }

        public DateTime CreatedDate
        {
            get { return _createdDate; }
            set
            {
                _createdDate = value;
                RaisePropertyChanged(() => CreatedDate);
            }
        }
        /// <summary>
        /// Nullable, so an activity can have no due date.
        /// </summary>
        public DateTime? DueDate
        {
            get { return _dueDate; }
            set
            {
                _dueDate = value;
                RaisePropertyChanged(() => DueDate);
            }
        }
        public bool IsNotifyOwnerofActions
        {
            get { return _isNotifyOwnerofActions; }
            set
            {
                _isNotifyOwnerofActions = value;
                RaisePropertyChanged(() => IsNotifyOwnerofActions);
            }
        }
        public bool IsNotifyGroupofActivity
        {
            get { return _isNotifyGroupofActivity; }
            set
            {
                _isNotifyGroupofActivity = value;
                RaisePropertyChanged(() => IsNotifyGroupofActivity);
            }
        }
        /// <summary>
        /// Read-only pass-through to the current user. Nothing here raises change notification for
        /// it, so bindings see a new value only when they read the property again.
        /// </summary>
        public bool IsAdmin
        {
            get { return CommonProperties.PL_oCurrentUser.IsAdmin; }
        }
        public bool IsDashCRMVisible
        {
            get { return _isDashCRMVisible; }
            set
            {
                _isDashCRMVisible = value;
                RaisePropertyChanged(() => IsDashCRMVisible);
            }
        }

        /// <summary>
        /// Task Listing
        /// </summary>
        public bool IsTaskListingVisible
        {
            // Like the other three dashboard flags below, this reads the current user's setting on
            // every get and has no setter or notification in this class.
            get { return CommonProperties.PL_oCurrentUser.CRMTaskListing; }
        }

        /// <summary>
        /// Overdue Task Listing
        /// </summary>
        public bool IsOverdueTaskListingVisible
        {
            get { return CommonProperties.PL_oCurrentUser.CRMOverdueTask; }
        }

        /// <summary>
        /// Status Groups
        /// </summary>
        public bool IsStatusGroupsVisible
        {
            get { return CommonProperties.PL_oCurrentUser.CRMStatusGroups; }
        }

        /// <summary>
        /// Productivity
        /// </summary>
        public bool IsProductivityVisible
        {
            get { return CommonProperties.PL_oCurrentUser.CRMProductivity; }
        }
        /// <summary>
        /// Unlike the user-based flags above, these section flags can be set and raise
        /// notification, so the view model can show or hide each dashboard section itself.
        /// </summary>
        public bool IsCRMReportVisible
        {
            get { return _isCRMReportVisible; }
            set
            {
                _isCRMReportVisible = value;
                RaisePropertyChanged(() => IsCRMReportVisible);
            }
        }
        public bool IsCRMMyActivitiesVisible
        {
            get { return _isCRMMyActivitiesVisible; }
            set
            {
                _isCRMMyActivitiesVisible = value;
                RaisePropertyChanged(() => IsCRMMyActivitiesVisible);
            }
        }
        public bool IsCRMMyActionsVisible
        {
            get { return _isCRMMyActionsVisible; }
            set
            {
                _isCRMMyActionsVisible = value;
                RaisePropertyChanged(() => IsCRMMyActionsVisible);
            }
        }
        public bool IsCRMUnassignedActivitiesVisible
        {
            get { return _isCRMUnassignedActivitiesVisible; }
            set
            {
                _isCRMUnassignedActivitiesVisible = value;
                RaisePropertyChanged(() => IsCRMUnassignedActivitiesVisible);
            }
        }
        public bool IsCRMNotificationsVisible
        {
            get { return _isCRMNotificationsVisible; }
            set
            {
                _isCRMNotificationsVisible = value;
                RaisePropertyChanged(() => IsCRMNotificationsVisible);
            }
        }
        public bool IsCRMAllActivitiesVisible
        {
            get { return _isCRMAllActivitiesVisible; }
            set
            {
                _isCRMAllActivitiesVisible = value;
                RaisePropertyChanged(() => IsCRMAllActivitiesVisible);
            }
        }
        public bool IsCRMAllActionsVisible
        {
            get { return _isCRMAllActionsVisible; }
            set
            {
                _isCRMAllActionsVisible = value;
                RaisePropertyChanged(() => IsCRMAllActionsVisible);
            }
        }
        /// <summary>
        /// Property for Enquiries Enable
        /// </summary>
        public bool IsEnquiriesEnabled
        {
            // Normally driven by SplitCustomerNumber: true when a non-empty customer number is
            // present, false otherwise.
            get { return _isEnquiriesEnabled; }
            set
            {
                _isEnquiriesEnabled = value;
                RaisePropertyChanged(() => IsEnquiriesEnabled);
            }
        }

        public bool IsLocationEnabled
        {
            get { return _isLocationEnabled; }
            set
            {
                _isLocationEnabled = value;
                RaisePropertyChanged(() => IsLocationEnabled);
            }
        }
        public bool IsProspect
        {
            get { return _isProspect; }
            set
            {
                _isProspect = value;
                RaisePropertyChanged("IsProspect");
            }
        }
        public bool IsVisibleProspect
        {
            get { return _IsVisibleProspect; }
            set
            {
                _IsVisibleProspect = value;
                RaisePropertyChanged("IsVisibleProspect");
            }
        }
        /// <summary>
        /// Latitude and Longitude accept any double, with no range check.
        /// </summary>
        public double Latitude
        {
            get { return _latitude; }
            set
            {
                _latitude = value;
                RaisePropertyChanged("Latitude");
            }
        }
        public double Longitude
        {
            get { return _longitude; }
            set
            {
                _longitude = value;
                RaisePropertyChanged("Longitude");
            }
        }

        #endregion

        #region Boolean Properties- Related Links
        /// <summary>
        /// These link flags are normally derived by the related-link text setters below. A value
        /// assigned directly is replaced the next time the matching text is set.
        /// </summary>
        public bool IsAccountBalEnabled
        {
            get { return _isAccountBalEnabled; }
            set
            {
                _isAccountBalEnabled = value;
                RaisePropertyChanged(() => IsAccountBalEnabled);
            }
        }
        public bool IsOpenOrdersEnabled
        {
            get { return _isOpenOrdersEnabled; }
            set
            {
                _isOpenOrdersEnabled = value;
                RaisePropertyChanged(() => IsOpenOrdersEnabled);
            }
        }
        public bool IsOpenQuotesEnabled
        {
            get { return _isOpenQuotesEnabled; }
            set
            {
                _isOpenQuotesEnabled = value;
                RaisePropertyChanged(() => IsOpenQuotesEnabled);
            }
        }
        public bool IsAvailableCreditEnabled
        {
            get { return _isAvailableCreditEnabled; }
            set
            {
                _isAvailableCreditEnabled = value;
                RaisePropertyChanged(() => IsAvailableCreditEnabled);
            }
        }

        #endregion

        #region Integers
        public int SelectedTab
        {
            get { return _selectedTab; }
            set
            {
                _selectedTab = value;
                RaisePropertyChanged(() => SelectedTab);
            }
        }
        #endregion

        #region Related Links
        /// <summary>
        /// Enables the account-balance link only when the text is non-empty and _accountBalanceTag
        /// is non-zero. The tag is read at the moment the text is set, so it must be assigned
        /// first.
        /// </summary>
        public string AccountBalanceText
        {
            get { return _accountBalanceText; }
            set
            {
                _accountBalanceText = value;
                RaisePropertyChanged(() => AccountBalanceText);
                if (string.IsNullOrEmpty(_accountBalanceText))
                {
                    // Empty text also zeroes the tag. For example, after tag 5 and text "", a
                    // later non-empty text leaves the link disabled until the tag is set again.
                    _accountBalanceTag = 0;
                    IsAccountBalEnabled = false;
                }
                else
                    IsAccountBalEnabled = (_accountBalanceTag != 0);
            }
        }
        /// <summary>
        /// Empty text disables the orders link but leaves _openTextOrdersTag unchanged in this
        /// setter. A later non-empty text re-enables the link if that tag is still non-zero.
        /// </summary>
        public string OpenOrdersText
        {
            get { return _openOrdersText; }
            set
            {
                _openOrdersText = value;
                RaisePropertyChanged(() => OpenOrdersText);
                if (string.IsNullOrEmpty(_openOrdersText))
                    IsOpenOrdersEnabled = false;
                else
                    IsOpenOrdersEnabled = (_openTextOrdersTag != 0);
            }
        }
        /// <summary>
        /// Empty text disables the quotes link. Otherwise the link is enabled when _openQuotesTag
        /// is non-zero.
        /// </summary>
        public string OpenQuotesText
        {
            get { return _openQuotesText; }
            set
            {
                _openQuotesText = value;
                RaisePropertyChanged(() => OpenQuotesText);
                if (string.IsNullOrEmpty(_openQuotesText))
                {
                    _openTextOrdersTag = 0;
                    IsOpenQuotesEnabled = false;
                }
                else
                    IsOpenQuotesEnabled = (_openQuotesTag != 0);

            }
        }

        /// <summary>
        /// The literal "N/A" is treated like empty text and disables the credit link. Any other
        /// non-empty text enables it only when _creditAvailableTag is non-zero.
        /// </summary>
        public string CreditAvailableText
        {
            get { return _creditAvailableText; }
            set
            {
                _creditAvailableText = value;
                RaisePropertyChanged(() => CreditAvailableText);
                if (string.IsNullOrEmpty(_creditAvailableText) || _creditAvailableText == "N/A")
                    IsAvailableCreditEnabled = false;
                else
                    IsAvailableCreditEnabled = (_creditAvailableTag != 0);


            }
        }


        /// <summary>
        /// Stored as a string with no validation. Whatever is assigned goes to the binding
        /// unchanged.
        /// </summary>
        public string CreditAvailableColor
        {
            get { return _creditAvailableColor; }
            set
            {
                _creditAvailableColor = value;
                RaisePropertyChanged(() => CreditAvailableColor);
            }
        }

        /// <summary>
        /// Keeps the attachment label and glyph in step with the count, so callers set only
        /// FileCount.
        /// </summary>
        public int FileCount
        {
            get { return _fileCount; }

            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);

                // For example, 3 fills the count into SystemVariables.AttachFilesHot and picks the
                // hot paperclip glyph. Zero or a negative count falls back to the plain label and
                // glyph.
                AttachFileLabel = value > 0 ? string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles;
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        /// <summary>
        /// Usually written by the FileCount setter. A value assigned directly stays until FileCount
        /// is set again.
        /// </summary>
        public string AttachFileLabel
        {
            get { return _attachFileLabel; }

            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }

        public string AttachFileGlyph
        {
            get { return _attachFileGlyph; }

            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
        }

        #endregion

        #region ObservableCollection
        /// <summary>
        /// The setter notifies only when the whole collection is replaced. Adding or removing items
        /// is reported by the ObservableCollection itself.
        /// </summary>
        public ObservableCollection<VendorEntity> VendorDashEntities
        {
            get { return _vendorDashEntities; }
            set
            {
                _vendorDashEntities = value;
                RaisePropertyChanged(() => VendorDashEntities);
            }
        }

        public ObservableCollection<CustomerEntity> CustomerDashEntities
        {
            get { return _customerDashEntities; }
            set
            {
                _customerDashEntities = value;
                RaisePropertyChanged(() => CustomerDashEntities);
            }
        }
        public ObservableCollection<InventoryEntity> InventoryDashEntities
        {
            get { return _inventoryDashEntities; }
            set
            {
                _inventoryDashEntities = value;
                RaisePropertyChanged(() => InventoryDashEntities);
            }
        }
        public ObservableCollection<ProjectsPickerEntity> ProjectsDashEntities
        {
            get { return _projectsDashEntities; }
            set
            {
                _projectsDashEntities = value;
                RaisePropertyChanged(() => ProjectsDashEntities);
            }

        }
        /// <summary>
        /// Replacing this list does not change SelectedSalesActivityGroupDashEntiry, so the
        /// selection can still point to a group from the earlier list.
        /// </summary>
        public ObservableCollection<ActivityGroupEntity> ActivityGroupDashEntities
        {
            get { return _activityGroupDashEntities; }
            set
            {
                _activityGroupDashEntities = value;
                RaisePropertyChanged(() => ActivityGroupDashEntities);
            }

        }
        public ObservableCollection<ActivityStatusEntity> ActivityStatusDashEntities
        {
            get { return _activityStatusDashEntities; }
            set
            {
                _activityStatusDashEntities = value;
                RaisePropertyChanged(() => ActivityStatusDashEntities);

            }

        }
        #endregion
        #endregion
    }
}
