/*
 * Fills the CRM activity screen's state. loadData fetches default options and the current
 * customer's credit figures into the balance, open-order, quote and available-credit display
 * properties. The click handlers open the transaction-number picker, delete an activity, close the
 * add form, and open the activity or dashboard-action add forms. The handlers share the view
 * model's selection properties (SelectedCRMActivityEntity, SelectedTransactionType, CustomerNo)
 * and reach the view only through events such as EventOpenTransactionNoPickerForm and
 * eventOpenAddFormActivityCRM, raising each only when a subscriber exists. In
 * OpenAddFormActivityClick, the edit path copies the selected activity into the form properties
 * and the add path resets them, and both fetch user fields before raising the open event. Every
 * method catches its own exceptions and shows them through ErrorDialog.
 */
using System;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Model;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using Microsoft.Practices.ServiceLocation;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.CRM
{
  public partial class CRMActivityViewModel : BaseViewModel
  {
    #region Methods

    /// <summary>
    /// Recomputes the four customer statistics shown beside the activity. It is async void, so
    /// callers can neither await it nor catch its errors, and the catch at the end is the only
    /// place failures surface. When ARShowStatsOnDocs is off for the current user, no statistic
    /// property is written and each keeps its earlier value.
    /// </summary>
    public async void loadData()
    {
      try
      {
        CommonAccessDB _commonAccessDB = new CommonAccessDB();
        // The default options are fetched even when CustomerNo is empty, but they are only read in
        // the customer branch. There, a null result sends the screen to the zeroed state below.
        CoOptEntity _defaultOptions =await _commonAccessDB.GetDefaultNotes();
       
        // An empty or null CustomerNo means no customer is linked, so every statistic is disabled
        // and shown as "0" with no colour.
        if (string.IsNullOrEmpty(CustomerNo))
        {
          IsAvailableCreditEnabled = false;
          IsOpenOrdersEnabled = false;
          IsOpenQuotesEnabled = false;
          IsAccountBalEnabled = false;
          AccountBalanceText = "0";
          OpenOrdersText = "0";
          OpenQuotesText = "0";
          CreditAvailableText = "0";
          CreditAvailableColor = "";
        }
        else
        {
          CustomerEntity CarCustomer = await _commonAccessDB.GetCustomerSettings(CustomerNo);

          // Both lookups must return a value; if either is null, the fields fall back to the same
          // zeroed state as having no customer.
          if (_defaultOptions != null && CarCustomer != null)
          {
            // Without multicurrency, every customer is treated as billed in the home currency.
            // This makes the foreign branch below unreachable, since that branch also requires
            // multicurrency.
            CustomerCurrencyCode = SystemVariables.PL_MulticurrencyEnabled ? CarCustomer.Currency : SystemVariables.PL_HomeCurrencyCode;

            // Start from the permanent limit with no temporary override. The expiry date defaults
            // to the session date and keeps that value when the customer has no expiry date.
            _creditLimitAmount = CarCustomer.CreditLimit;
            _isTemporaryLimitSet = false;
            _creditLimitExpiryDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;

            if (CarCustomer.CreditLimitExpiryDate != null)
            {
              _creditLimitExpiryDate = Convert.ToDateTime(CarCustomer.CreditLimitExpiryDate);

              // An override applies only while its expiry date is on or after the session date and
              // its amount is positive. Example: CreditLimit 10,000 with an override of 15,000
              // expiring on the session date gives a 15,000 limit and _isTemporaryLimitSet true;
              // the same override expired the day before keeps 10,000.
              if (_creditLimitExpiryDate >= NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate && CarCustomer.CreditLimitOverride > 0)
              {
                _creditLimitAmount = CarCustomer.CreditLimitOverride;
                _isTemporaryLimitSet = true;
              }
              else
              {
                _isTemporaryLimitSet = false;
              }
            }

            // Statistics are filled only when the current user has ARShowStatsOnDocs set.
            if (CommonProperties.PL_oCurrentUser.ARShowStatsOnDocs)
            {
              // The foreign branch needs both a customer currency different from the home code and
              // multicurrency enabled. String.Compare without options is case-sensitive, so codes
              // that differ only in case count as different.
              if (String.Compare(CustomerCurrencyCode, SystemVariables.PL_HomeCurrencyCode) != 0 && SystemVariables.PL_MulticurrencyEnabled)
              {
                // Foreign-currency branch: balance and open orders use the F amounts so every
                // figure is in the customer's currency. The limit is _creditLimitAmount, which
                // holds an active temporary override. Example: limit 10,000,
                // BalDueF 7,500, OpenOrdersF 3,000 with open orders included gives -500, shown in
                // red; without them it gives 2,500.
                var availCredit = (_creditLimitAmount - (CarCustomer.BalDueF + (_defaultOptions.ARIncludeOpenOrdersInCreditLimit ? CarCustomer.OpenOrdersF : 0)));

                // With credit control on, available credit is shown and turns red when negative.
                // Without it, the figure is replaced by "N/A" and its tag is zeroed.
                if (CarCustomer.IsCreditCtrl)
                {
                  IsAvailableCreditEnabled = true;

                  _accountBalanceTag = CarCustomer.BalDueF;
                  AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(CarCustomer.BalDueF, CustomerCurrencyCode);

                  _openTextOrdersTag = CarCustomer.OpenOrdersF;
                  OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(CarCustomer.OpenOrdersF, CustomerCurrencyCode);

                  _openQuotesTag = CarCustomer.OpenQuotes;
                  OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(CarCustomer.OpenQuotes, CustomerCurrencyCode);

                  _creditAvailableTag = availCredit;
                  CreditAvailableText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(availCredit, CustomerCurrencyCode);
                  // Zero available credit is not negative, so it keeps the default colour.
                  if (availCredit < 0)
                  {
                    CreditAvailableColor = "Red";
                  }
                  else
                  {
                    CreditAvailableColor = "";
                  }
                }
                else
                {
                  IsAvailableCreditEnabled = false;
                  _accountBalanceTag = CarCustomer.BalDueF;
                  AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(CarCustomer.BalDueF, CustomerCurrencyCode);

                  _openTextOrdersTag = CarCustomer.OpenOrdersF;
                  OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(CarCustomer.OpenOrdersF, CustomerCurrencyCode);

                  _openQuotesTag = CarCustomer.OpenQuotes;
                  OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(CarCustomer.OpenQuotes, CustomerCurrencyCode);

                  // The tag holds 0 rather than the computed availCredit whenever credit control
                  // is off.
                  _creditAvailableTag = 0;
                  CreditAvailableText = "N/A";
                }
                // Returning here keeps the home-currency calculation below from overwriting the
                // foreign figures.
                return;
              }
              // Home-currency branch: same formula on BalDue and OpenOrders, formatted with the
              // home code. Example: active override 8,000, BalDue 6,000 and OpenOrders 1,000 with
              // open orders included gives 1,000; with them excluded it gives 2,000.
              var availCredit1 = (_creditLimitAmount - (CarCustomer.BalDue + (_defaultOptions.ARIncludeOpenOrdersInCreditLimit ? CarCustomer.OpenOrders : 0)));

              if (CarCustomer.IsCreditCtrl)
              {
                IsAvailableCreditEnabled = true;

                _accountBalanceTag = CarCustomer.BalDue;
                AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(CarCustomer.BalDue, SystemVariables.PL_HomeCurrencyCode);

                _openTextOrdersTag = CarCustomer.OpenOrders;
                OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(CarCustomer.OpenOrders, SystemVariables.PL_HomeCurrencyCode);

                _openQuotesTag = CarCustomer.OpenQuotes;
                OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(CarCustomer.OpenQuotes, SystemVariables.PL_HomeCurrencyCode);

                _creditAvailableTag = availCredit1;
                CreditAvailableText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(availCredit1, SystemVariables.PL_HomeCurrencyCode);
                if (availCredit1 < 0)
                {
                  CreditAvailableColor = "Red";
                }
                else
                {
                  CreditAvailableColor = "";
                }
              }
              else
              {
                // Unlike the empty-customer path, the balance, order and quote texts are still
                // filled here; only available credit becomes "N/A".
                IsAvailableCreditEnabled = false;
                _accountBalanceTag = CarCustomer.BalDue;
                AccountBalanceText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(CarCustomer.BalDue, SystemVariables.PL_HomeCurrencyCode);

                _openTextOrdersTag = CarCustomer.OpenOrders;
                OpenOrdersText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(CarCustomer.OpenOrders, SystemVariables.PL_HomeCurrencyCode);

                _openQuotesTag = CarCustomer.OpenQuotes;
                OpenQuotesText = CommonProperties.oCurrencyFormat.FormatNumberToCurrency(CarCustomer.OpenQuotes, SystemVariables.PL_HomeCurrencyCode);

                _creditAvailableTag = 0;
                CreditAvailableText = "N/A";
              }                                                    
            }
          }
          else
          {
            IsAvailableCreditEnabled = false;
            IsOpenOrdersEnabled = false;
            IsOpenQuotesEnabled = false;
            IsAccountBalEnabled = false;
            AccountBalanceText = "0";
            OpenOrdersText = "0";
            OpenQuotesText = "0";
            CreditAvailableText = "0";
            CreditAvailableColor = "";
          }
        }
      }
      catch (Exception ex)
      {
        ErrorDialog.ShowDialog(ex);
      }
    }

    /// <summary>
    /// Opens a document picker for the selected transaction type so a transaction number can be
    /// chosen. Nothing happens when no type is selected or when nothing has subscribed to
    /// EventOpenTransactionNoPickerForm.
    /// </summary>
    private void OpenTransactionNumberFormClick()
    {
      try
      {
        if (string.IsNullOrWhiteSpace(SelectedTransactionType)) return;

        if (EventOpenTransactionNoPickerForm != null)
        {
          // The search range runs from one month before the session date to the end of the current
          // year.
          DateTime minDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddMonths(-1);
          DateTime maxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds;
          SalesDocPickerViewModel salesDocPicker = null;
          Palladium.ViewModels.Workshop.WorkshopDocPickerViewModel workshopDocPicker = null;
          // SelectedTransactionType holds the enum's description text, so it is mapped back to
          // ARSalesTypeCRM before the switch.
          ARSalesTypeCRM salesType = CommonFunctions.GetEnumValueFromDescription<ARSalesTypeCRM>(SelectedTransactionType);
          switch (salesType)
          {
              // Sales document types build a SalesDocPickerViewModel filtered to the current
              // customer, and these cases show the prospect option. The conditional turns a null
              // or blank CustomerNo into an empty string.
              case ARSalesTypeCRM.ARInvoice:
              salesDocPicker = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.Invoice, minDate, maxDate, false, false, false, CustomerNo, false, "", string.IsNullOrWhiteSpace(CustomerNo) ? "" : CustomerNo);
              IsVisibleProspect = true;
              break;
              case ARSalesTypeCRM.ARQuote:
              salesDocPicker = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.Quote, minDate, maxDate, false, false, false, CustomerNo, false, "", string.IsNullOrWhiteSpace(CustomerNo) ? "" : CustomerNo);
              IsVisibleProspect = true;
              break;
              case ARSalesTypeCRM.AROrder:
              salesDocPicker = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.Order, minDate, maxDate, false, false, false, CustomerNo, false, "", string.IsNullOrWhiteSpace(CustomerNo) ? "" : CustomerNo);
              IsVisibleProspect = true;
              break;
              case ARSalesTypeCRM.ARProForma:
              salesDocPicker = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.ProForma, minDate, maxDate, false, false, false, CustomerNo, false, "", string.IsNullOrWhiteSpace(CustomerNo) ? "" : CustomerNo);
              IsVisibleProspect = true;
              break;
              case ARSalesTypeCRM.ARCustomerPO:
              salesDocPicker = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.CustomerPO, minDate, maxDate, false, false, false, CustomerNo, false, "", string.IsNullOrWhiteSpace(CustomerNo) ? "" : CustomerNo);
              IsVisibleProspect = true;
              break;
							case ARSalesTypeCRM.ARShipping:
							salesDocPicker = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.Shipping, minDate, maxDate, false, false, false, CustomerNo, false, "", string.IsNullOrWhiteSpace(CustomerNo) ? "" : CustomerNo);
              IsVisibleProspect = true;
              break;
              // Workshop invoices and job cards use the workshop picker with the owner fixed to
              // "Customer". They also reset CustomerProspect to 0 and hide the prospect option.
              case ARSalesTypeCRM.WSInvoice:
              workshopDocPicker = new Palladium.ViewModels.Workshop.WorkshopDocPickerViewModel(Common.Enums.WSTransactionType.WSInvoice, minDate, maxDate, false, false, false, "");
              workshopDocPicker.SelectedCustomerOwner = "Customer";
              workshopDocPicker.PickedCustomerOwner = string.IsNullOrWhiteSpace(CustomerNo) ? "" : CustomerNo;
              CustomerProspect = 0;
              IsVisibleProspect = false;
              break;
              case ARSalesTypeCRM.WSJobCard:
              workshopDocPicker = new Palladium.ViewModels.Workshop.WorkshopDocPickerViewModel(Common.Enums.WSTransactionType.WSJobCard, minDate, maxDate, false, false, false, "");
              workshopDocPicker.SelectedCustomerOwner = "Customer";
              workshopDocPicker.PickedCustomerOwner = string.IsNullOrWhiteSpace(CustomerNo) ? "" : CustomerNo;
              CustomerProspect = 0;
              IsVisibleProspect = false;
              break;
              // WSQuote builds the same workshop picker but leaves CustomerProspect and
              // IsVisibleProspect as they were.
              case ARSalesTypeCRM.WSQuote:
              workshopDocPicker = new Palladium.ViewModels.Workshop.WorkshopDocPickerViewModel(Common.Enums.WSTransactionType.WSQuote, minDate, maxDate, false, false, false, "");
              workshopDocPicker.SelectedCustomerOwner = "Customer";
              workshopDocPicker.PickedCustomerOwner = string.IsNullOrWhiteSpace(CustomerNo) ? "" : CustomerNo;
              break;
			      // The two POS types reuse the CustomerPO and Shipping picker kinds with an extra
			      // true argument, and neither touches IsVisibleProspect.
			      case ARSalesTypeCRM.ARPOSTransAccounting:
          salesDocPicker = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.CustomerPO, minDate, maxDate, false, false, false, CustomerNo, false, "", string.IsNullOrWhiteSpace(CustomerNo) ? "" : CustomerNo,true);
          break;
		      case ARSalesTypeCRM.ARPOSTransNonAccounting:
        salesDocPicker = new SalesDocPickerViewModel(SalesDocPickerTypeToFind.Shipping, minDate, maxDate, false, false, false, CustomerNo, false, "", string.IsNullOrWhiteSpace(CustomerNo) ? "" : CustomerNo, true);
        break;
          // Types not listed return without raising the event.
          default:
            return;
          }

        
        // Exactly one of the two pickers is non-null here, matching the case taken; salesType is
        // passed so the handler can tell which.
        EventOpenTransactionNoPickerForm(salesDocPicker, workshopDocPicker, salesType);

      }
      }
      catch (Exception ex)
      {
        ErrorDialog.ShowDialog(ex);
      }
    }

    /// <summary>
    /// Deletes the selected activity after a Yes/No confirmation, then reloads the data. If nothing
    /// is selected, or the activity's ActivityID is 0 or less, nothing happens.
    /// </summary>
    private async void OpenAddFormDeleteActivityClick()
    {

      try
      {
        if (SelectedCRMActivityEntity != null && SelectedCRMActivityEntity.ActivityID > 0)
        {
          if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo,
                      MessageBoxImage.Question) == MessageBoxResult.Yes)
          {
           // The deletion is awaited, so the reload starts only after it has finished.
           await _cRMActivityDB.DeleteCRMActivtiy(SelectedCRMActivityEntity);
            LoadSQLDataAsync();
          }
        }                
      }
      catch (Exception ex)
      {
        ErrorDialog.ShowDialog((Exception)ex);
      }           
    }


    private void CloseAddFormClick()
    {
      try
      {
        // Copying the delegate to a local before the null check means the reference that is tested
        // is the same one that is invoked.
        var handler = eventCloseAddFormCRMActivity;
        if (handler != null)
        {
          handler();
        }
      }
      catch (Exception ex)
      {
        ErrorDialog.ShowDialog((Exception)ex);
      }
    }

    /// <summary>
    /// For edit, the event is raised only when a dashboard action with a description is selected,
    /// and the action list is refreshed afterwards. For add, the event is raised whenever a
    /// subscriber exists. LoadSQLDataAsync runs in every case, including an edit with nothing
    /// selected.
    /// </summary>
    private void OpenAddFormDashboardActionClick(bool isEdit)
    {
      try
      {
        if (isEdit)
        {
          if (SelectedCRMActivityActionEntityDashboard != null && SelectedCRMActivityActionEntityDashboard.ActionDescription != null)
          {
            var handler = eventOpenAddFormDashboardAction;
            if (handler != null)
            {
              handler(isEdit);
            }
            GetActivityActionsListCRM();
          }
        }
        else
        {
          var handler = eventOpenAddFormDashboardAction;
          if (handler != null)
          {
            handler(isEdit);
          }
        }

        LoadSQLDataAsync();
      }
      catch (Exception ex)
      {
        ErrorDialog.ShowDialog((Exception)ex);
      }
    }

    /// <summary>
    /// Prepares the activity form and raises eventOpenAddFormActivityCRM. For edit it copies
    /// SelectedCRMActivityEntity into the form properties; for add it fetches the next activity ID
    /// and resets the form. An edit with no selection does nothing.
    /// </summary>
    public async void OpenAddFormActivityClick(bool isEdit)
    {
      try
      {
        if (isEdit)
        {
          if (SelectedCRMActivityEntity != null)
          {
            // Each lookup takes the first list entry whose name or type matches the activity and
            // otherwise falls back to a new empty entity, so none of these four selections is left
            // null.
            SelectedActivityGroupEntity =
              ActivityGroupEntities.Where(x => x.ActivityGroupName == SelectedCRMActivityEntity.ActivityGroupName).Count() > 0
              ? ActivityGroupEntities.Where(x => x.ActivityGroupName == SelectedCRMActivityEntity.ActivityGroupName).First()
                  : new ActivityGroupEntity();
            SelectedActivityEntity =
              ActivityEntityList.Where(x => x.ActivityName == SelectedCRMActivityEntity.ActivityName).Count() > 0
              ? ActivityEntityList.Where(x => x.ActivityName == SelectedCRMActivityEntity.ActivityName).First()
                  : new ActivityEntity();

            Description = SelectedCRMActivityEntity.ActivityDescription;
            SalesPipelinePercentage = SelectedCRMActivityEntity.SalesPipelinePercentage;
            SalesPipelineText = SelectedCRMActivityEntity.SalesPipelineText;
            SelectedStatusTypeEntity =
              StatusTypeEntities.Where(x => x.StatusType == SelectedCRMActivityEntity.ActivityStatus).Count() > 0
                  ? StatusTypeEntities.Where(x => x.StatusType == SelectedCRMActivityEntity.ActivityStatus).First()
                  : new ActivityStatusEntity();

            SelectedPriorityTypeEntity =
              PriorityTypeEntities.Where(x => x.PriorityType == SelectedCRMActivityEntity.ActivityPriority).Count() > 0
                  ? PriorityTypeEntities.Where(x => x.PriorityType == SelectedCRMActivityEntity.ActivityPriority).First()
                  : new ActivityPriorityEntity();

            CreatedBy = SelectedCRMActivityEntity.ActivityCreatedUser;
            CreatedDate = SelectedCRMActivityEntity.ActivityCreatedDate;
            DueDate = SelectedCRMActivityEntity.ActivityDueDate;
            IsNotifyOwnerofActions = SelectedCRMActivityEntity.IsNotifyOwnerofActions;
            IsNotifyGroupofActivity = SelectedCRMActivityEntity.IsNotifyGroupofActivity;
            ActivityID = SelectedCRMActivityEntity.ActivityID;
            // Display names join the number and the trimmed description: number "100" with
            // description " Widget " gives "100-(Widget)", while a blank description gives just
            // "100". Vendor and item names follow the same rule.
            CustomerName = string.IsNullOrWhiteSpace(SelectedCRMActivityEntity.CustomerDescription) ? SelectedCRMActivityEntity.CustomerNumber : SelectedCRMActivityEntity.CustomerNumber + "-(" + SelectedCRMActivityEntity.CustomerDescription.Trim() + ")";
            CustomerNo = SelectedCRMActivityEntity.CustomerNumber;
            VendorName = string.IsNullOrWhiteSpace(SelectedCRMActivityEntity.VendorDescription) ? SelectedCRMActivityEntity.VendorNumber : SelectedCRMActivityEntity.VendorNumber + "-(" + SelectedCRMActivityEntity.VendorDescription.Trim() + ")";
            VendorNo = SelectedCRMActivityEntity.VendorNumber;
            InventoryItemName = string.IsNullOrWhiteSpace(SelectedCRMActivityEntity.InventoryItemDescription) ? SelectedCRMActivityEntity.InventoryItemNumber : SelectedCRMActivityEntity.InventoryItemNumber + "-(" + SelectedCRMActivityEntity.InventoryItemDescription.Trim() + ")";
            ItemNo = SelectedCRMActivityEntity.InventoryItemNumber;
            ProjectNumber = SelectedCRMActivityEntity.ProjectNumber;
            ValueText = SelectedCRMActivityEntity.ValueText;
            CustomerProspect = SelectedCRMActivityEntity.CustomerProspect;
            ProsName = SelectedCRMActivityEntity.ProsName;
            ProsCompanyName = SelectedCRMActivityEntity.ProsCompanyName;
            CustPhoneNo = SelectedCRMActivityEntity.CustPhoneNo;
            CustMobileNo = SelectedCRMActivityEntity.CustMobileNo;
            CustEmailId = SelectedCRMActivityEntity.CustEmailId;
            CustAddress = SelectedCRMActivityEntity.CustAddress;
            // The loaded address and stored coordinates are kept in the _original fields, apart
            // from the editable Latitude and Longitude set below.
            _originalCustAddress = CustAddress;
            var geoEntity = _cRMActivityDB.GetGeoCoordByCRMActivityId(ActivityID);
            _originalLatitude = geoEntity.Latitude;
            _originalLongitude = geoEntity.Longitude;

            // Only prospect-based activities (CustomerProspect 1) get coordinates from their
            // address; all others are set to 0, 0.
            if (CustomerProspect == 1)//if added through prospect list need to geo loc
            {
              var coord = GetProspectLatLng(CustAddress);
              Latitude = coord.Item1;
              Longitude = coord.Item2;
            }
            else
            {
              Latitude = 0;
              Longitude = 0;
            }

            // The stored contact number is matched against contact IDs through Int64.Parse. A
            // non-numeric value throws, which lands in the catch below before the form event is
            // raised. With no match, an empty contact is selected and a null list is replaced by
            // an empty one.
            if (!string.IsNullOrWhiteSpace(SelectedCRMActivityEntity.CustomerContactNo) && CustomerContactList != null && CustomerContactList.Where(x => x.ID == Int64.Parse(SelectedCRMActivityEntity.CustomerContactNo)).Count() > 0)
            {
              SelectedCustomerContactNumber = CustomerContactList.Where(x => x.ID == Int64.Parse(SelectedCRMActivityEntity.CustomerContactNo)).FirstOrDefault();
            }
            else
            {
              SelectedCustomerContactNumber = new CustomerContactsEntity();
              if (CustomerContactList == null)
              {
                CustomerContactList = new ObservableCollection<CustomerContactsEntity>();
              }
            }
           
            if (!string.IsNullOrWhiteSpace(SelectedCRMActivityEntity.VendorContactNo) && VendorContactList != null && VendorContactList.Where(x => x.ID == Int64.Parse(SelectedCRMActivityEntity.VendorContactNo)).Count() > 0)
            {
              SelectedVendorContactNumber = VendorContactList.Where(x => x.ID == Int64.Parse(SelectedCRMActivityEntity.VendorContactNo)).FirstOrDefault();
            }
            else
            {
              SelectedVendorContactNumber = new VendorContactsEntity();
              if (VendorContactList == null)
              {
                VendorContactList = new ObservableCollection<VendorContactsEntity>();
              }
            }

            // A null or blank transaction type becomes an empty string.
            SelectedTransactionType = string.IsNullOrWhiteSpace(SelectedCRMActivityEntity.TransactionType) ? "" : SelectedCRMActivityEntity.TransactionType;
            TransactionNumber = SelectedCRMActivityEntity.TransactionNumber;
            IsInactive = SelectedCRMActivityEntity.IsInactive;
            // Documents, actions and user fields are loaded before the open event is raised;
            // serviceable item fields load after it.
            GetActivityDocuments();
            
            GetActivityActionsListByID();
            GetActivityUserFieldListByID(SelectedCRMActivityEntity.ActivityGroupName, isEdit, SelectedCRMActivityEntity.ActivityID);

            var handler = eventOpenAddFormActivityCRM;
            if (handler != null)
            {
              handler(isEdit);
            }
            LoadServiceableItemFields(true);
          }
        }
        else
        {
          //get next id
          ActivityID = Convert.ToInt64(await _cRMActivityDB.GetNextCRMActivityID());

          // Add mode: once the next ID is fetched, the activity and group selections start as new
          // empty entities.
          SelectedActivityEntity = new ActivityEntity();
          SelectedActivityGroupEntity = new ActivityGroupEntity();
          Description = string.Empty;
          SalesPipelinePercentage = 0;
          SalesPipelineText = string.Empty;
          // New activities default to the first predefined status and priority in group 1, or to
          // empty entities when none exists.
          SelectedStatusTypeEntity = StatusTypeEntities.Where(x => x.StatusGroup == 1 && x.IsPredefined == true).Count() > 0
                                      ? StatusTypeEntities.Where(x => x.StatusGroup == 1 && x.IsPredefined == true).First()
                                      : new ActivityStatusEntity();

          SelectedPriorityTypeEntity = PriorityTypeEntities.Where(x => x.PriorityGroup == 1 && x.IsPredefined == true).Count() > 0
                                      ? PriorityTypeEntities.Where(x => x.PriorityGroup == 1 && x.IsPredefined == true).First()
                                      : new ActivityPriorityEntity();

          CreatedBy = CommonProperties.PL_oCurrentUser.UserName;
          // Created and due dates both start at the current local time.
          CreatedDate = DateTime.Now;
          DueDate = DateTime.Now;
          IsNotifyOwnerofActions = false;
          IsNotifyGroupofActivity = false;
          // When the form comes from a sales document, the customer and transaction already set
          // are kept; otherwise they are cleared before GetCustomerDetailsAsync is called.
          if (!IsFromSalesDoc)
          {
            CustomerName = string.Empty;
            CustomerNo = string.Empty; ;
            TransactionNumber = string.Empty;
            SelectedTransactionType = "";
          }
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
          FileList = new ObservableCollection<string>();
          ValueText = 0;
          CustomerProspect = 0;
          ProsName = string.Empty;
          ProsCompanyName = string.Empty;
          // Each related collection is replaced with a new empty one, so nothing from a previously
          // edited activity carries over.
          CRMActivityActionEntities = new ObservableCollection<CRMActivityActionEntity>();
          CustomerContactList = new ObservableCollection<CustomerContactsEntity>();
          VendorContactList = new ObservableCollection<VendorContactsEntity>();
          UserItemTypeFieldEntities = new ObservableCollection<CRMItemTypeOptFieldsEntity>();

          // User fields are fetched with the empty group's name and activity ID 0, since no group
          // is chosen and no saved activity exists yet.
          GetActivityUserFieldListByID(SelectedActivityGroupEntity.ActivityGroupName, isEdit, 0);

          var handler = eventOpenAddFormActivityCRM;
          if (handler != null)
          {
            handler(isEdit);
          }
          // After the event, the activity list is reloaded and serviceable item fields are loaded,
          // as in edit mode.
          GetActivityListCRM();
          LoadServiceableItemFields(true);
        }
      }
      catch (Exception ex)
      {
        ErrorDialog.ShowDialog((Exception)ex);
      }
    }
    #endregion
  }
}
