/*
 * Point-of-sale dashboard actions for the cash drawer, optional fields, customer images, ship-to
 * and delivery locations, bin quantity checks and CashGuard setup. Opening the drawer may first
 * require another user's authorization, which is logged in the shared authorization tracking list
 * before a control string goes to the default printer. RetrieveCustomerLocation fills the delivery
 * location list with a default entry at index 0, and DeliveryLocationSelectedChanged depends on
 * that order to choose between the customer's account address and a named location.
 * InitializeCashGuardFunction creates the shared cashGuardHelper only when a tender type for the
 * drawer uses CashGuard, and its status callback copies the reported amount, mode and status into
 * view-model properties.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration;
using CashGuardAPI = Palladium.ViewModels.HelperClasses.CashGuardIntegration.CashGuardAPI;
using System.Windows;
using System.Drawing.Printing;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        /// <summary>
        /// Users whose POSOpenCashDrawers flag is set open the drawer straight away. Anyone else
        /// must get an authorizing user's password accepted first, and that approval is logged.
        /// </summary>
        public void OpenCashDrawerClick()
        {
            var _lgtColumn = true;
            if (CommonProperties.PL_oCurrentUser.POSOpenCashDrawers)
            {
                _lgtColumn = false;
            }
            if (_lgtColumn)
            {
                // The authorizer list is loaded synchronously through .Result and keeps only users
                // who are admins or have POSOpenCashDrawer set.
                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.Cash_Drawer_Open, true);
                _authorizationViewModel.WindowTitle = "Open Cash Drawer " + _authorizationViewModel.WindowTitle;
                _authorizationViewModel.UserList = new ObservableCollection<UserEntity>
                    (new List<UserEntity>(_commonAccessDB.GetARUsers().Result).Where(a => a.IsAdmin || a.POSOpenCashDrawer));
                bool recheck;
                // The loop shows the authorization dialog again after each wrong password, with
                // the password cleared. It ends only when a password matches or the dialog returns
                // false.
                do
                {
                    recheck = false;
                    var canceldialog = false;
                    // If nothing handles EventOpenAuthorization, canceldialog stays false, so the
                    // method returns without opening the drawer.
                    if (EventOpenAuthorization != null)
                    {
                        canceldialog = EventOpenAuthorization(_authorizationViewModel);
                    }
                    if (canceldialog == false)
                    {
                        FocusAutoSerch();
                        return;
                    }
                    if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                    {
                        CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName,
                            System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        _authorizationViewModel.Password = null;
                        recheck = true;
                    }
                } while (recheck);

                // The tracking entry stores both the authorizing user and the current user.
                // ReasonCode is set only when a reason was chosen, and the entry is added to
                // _authorizeTrackingList for later use.
                AuthorizeTrackingEntity _authorizeTrosckingEntity = new AuthorizeTrackingEntity();
                _authorizeTrosckingEntity.DocType = 2;
                _authorizeTrosckingEntity.IsAdjust = false;
                _authorizeTrosckingEntity.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                _authorizeTrosckingEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                    _authorizeTrosckingEntity.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                _authorizeTrackingList.Add(_authorizeTrosckingEntity);
            }

            OpenCashDrawer();
        }

        /// <summary>
        /// Sends a fixed raw control string to whichever printer PrinterSettings reports as the
        /// default. No drawer or printer is chosen per station.
        /// </summary>
        private void OpenCashDrawer()
        {
            PrinterSettings _printerSettings = new PrinterSettings();
            RawPrinterHelper.SendStringToPrinter(_printerSettings.PrinterName, Char.ConvertFromUtf32(27) + Char.ConvertFromUtf32(112) + Char.ConvertFromUtf32(0) + Char.ConvertFromUtf32(37) + Char.ConvertFromUtf32(592));
        }


        /// <summary>
        /// Only positive quantities are counted, so return lines do not reduce the total. For
        /// example, quantities 2, -1 and 3 give 5.
        /// </summary>
        public void UpdateTotalItems()
        {
            if (SalesEntities.Count > 0)
            {
                TotalItems = SalesEntities.Where(s => s.Qty > 0).Select(s => s.Qty).Sum();
                TotalItemsVisible = true;
                TotalItemsText = TotalItems.ToString();
            }
            else
            {
                // With no lines the count is hidden, but TotalItems and TotalItemsText keep their
                // old values.
                TotalItemsVisible = false;
            }

        }

        /// <summary>
        /// Maps a property name to the optional field value at the same index, from OptionalField0
        /// to OptionalField14. "OptionalField0Text" and the empty name also map to index 0. An
        /// empty stored value returns null, and any other name returns an empty string.
        /// </summary>
        public override string this[string propertyName]
        {
            get
            {
                string _errorMessage = string.Empty;
                // CheckForOptionalFields runs on every read, before SelectedFieldDataList is
                // indexed.
                this.CheckForOptionalFields();
                // An empty name always stops at this first branch, so the empty-name tests in the
                // later branches are never reached.
                if (propertyName == string.Empty || propertyName == "OptionalField0" || propertyName == "OptionalField0Text")
                {
                    // For example, if index 0 holds "ABC", asking for "OptionalField0" returns
                    // "ABC". If it holds "", the result is null.
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[0]))
                    {
                        return this.SelectedFieldDataList[0];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField1")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[1]))
                    {
                        return SelectedFieldDataList[1];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField2")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[2]))
                    {
                        return SelectedFieldDataList[2];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField3")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[3]))
                    {
                        return SelectedFieldDataList[3];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField4")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[4]))
                    {
                        return SelectedFieldDataList[4];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField5")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[5]))
                    {
                        return SelectedFieldDataList[5];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField6")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[6]))
                    {
                        return SelectedFieldDataList[6];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField7")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[7]))
                    {
                        return SelectedFieldDataList[7];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField8")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[8]))
                    {
                        return SelectedFieldDataList[8];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField9")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[9]))
                    {
                        return SelectedFieldDataList[9];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField10")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[10]))
                    {
                        return SelectedFieldDataList[10];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField11")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[11]))
                    {
                        return SelectedFieldDataList[11];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField12")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[12]))
                    {
                        return SelectedFieldDataList[12];
                    }
                    else
                    {
                        return null;
                    }
                }

                else if (propertyName == string.Empty || propertyName == "OptionalField13")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[13]))
                    {
                        return SelectedFieldDataList[13];
                    }
                    else
                    {
                        return null;
                    }
                }
                else if (propertyName == string.Empty || propertyName == "OptionalField14")
                {
                    if (!string.IsNullOrEmpty(this.SelectedFieldDataList[14]))
                    {
                        return SelectedFieldDataList[14];
                    }
                    else
                    {
                        return null;
                    }
                }

                return _errorMessage;
            }
        }
        /// <summary>
        /// The optional fields dialog opens only when IsMandatoryFields is true. The fields are
        /// checked again only if the dialog handler returns true.
        /// </summary>
        public void OpenOptionalFieldsClick()
        {
            if (IsMandatoryFields)
            {
                bool _OpenOptionalFields = false;
                if (EventOpenoptionalFields != null)
                {
                    _OpenOptionalFields = EventOpenoptionalFields();
                }
                if (_OpenOptionalFields == true)
                {
                    this.CheckForOptionalFields();
                }
            }
        }

        /// <summary>
        /// Nothing happens when no handler is attached or when the default customer image is
        /// showing. Otherwise the current customer image goes to a new image viewer model.
        /// </summary>
        public void openImageViewer()
        {
            if (EventOpenImageViewer != null)
            {
                if (IsVisiblePOSDefaultCustomerImg)
                {
                    return;
                }

                var commonImageViewerViewModel = new CommonImageViewerViewModel();
                commonImageViewerViewModel.PageTitle = "Customer Image";
                commonImageViewerViewModel.ImageSource = CustomerImgToBind;

                EventOpenImageViewer(commonImageViewerViewModel);
            }
        }
        /// <summary>
        /// Forwards to the view through the event, and does nothing when no handler is attached.
        /// </summary>
        public void ChangeShipToDetailsClick()
        {
            if (EventOpenChangeShipTo != null)
            {
                EventOpenChangeShipTo();
            }
        }
        public void CashguardSettingsClick()
        {
            if (EventOpenCashguardSettings != null)
            {
                EventOpenCashguardSettings();
            }
        }
        /// <summary>
        /// Builds ShipDescription from the selected delivery location. Index 0 of
        /// DeliveryLocationList is the default entry and uses the customer's account address. Any
        /// other entry is looked up by customer and LocationName. It returns early when no location
        /// is selected or no customer is set.
        /// </summary>
        public async void DeliveryLocationSelectedChanged()
        {
            string strlocation = string.Empty;
            if (DeliveryLocationSelected == null || string.IsNullOrEmpty(Customer))
            {
                return;
            }
            try
            {
                // Matches by reference against the placeholder created in
                // RetrieveCustomerLocation, so that method must have filled the list first.
                if (DeliveryLocationSelected == DeliveryLocationList.ElementAt(0))// default
                {
                    _customerAccountInfo = await _commonAccessDB.GetCustomerAccountInfo(Customer);
                    if (!string.IsNullOrEmpty(_customerAccountInfo.Description))
                    {
                        // Each part is added only if it is non-empty. Description and streets each
                        // end in a new line, city and province are followed by two spaces, and
                        // postal and country start on new lines. For example, "Shop", "1 Main St",
                        // "Town", "ON" and "A1A" give "Shop⏎1 Main St⏎Town  ON  ⏎A1A".
                        strlocation = _customerAccountInfo.Description + System.Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(_customerAccountInfo.Street1))
                    {
                        strlocation = strlocation + _customerAccountInfo.Street1 + System.Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(_customerAccountInfo.Street2))
                    {
                        strlocation = strlocation + _customerAccountInfo.Street2 + System.Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(_customerAccountInfo.City))
                    {
                        strlocation = strlocation + _customerAccountInfo.City + "  ";
                    }
                    if (!string.IsNullOrEmpty(_customerAccountInfo.Province))
                    {
                        strlocation = strlocation + _customerAccountInfo.Province + "  ";
                    }
                    if (!string.IsNullOrEmpty(_customerAccountInfo.Postal))
                    {
                        strlocation = strlocation + System.Environment.NewLine + _customerAccountInfo.Postal;
                    }
                    if (!string.IsNullOrEmpty(_customerAccountInfo.Country))
                    {
                        strlocation = strlocation + System.Environment.NewLine + _customerAccountInfo.Country;
                    }
                    if (!string.IsNullOrEmpty(_customerAccountInfo.DelMethodCode))
                    {
                        // A delivery method code that is not in DeliveryMethodList clears the
                        // selection to null instead of keeping the old value. An empty code leaves
                        // the current selection alone.
                        SelectedDeliveryMethod = DeliveryMethodList.Contains(_customerAccountInfo.DelMethodCode) ? _customerAccountInfo.DelMethodCode : null;
                    }
                }
                else
                {
                    // Same layout as the default branch, but the first line comes from
                    // LocationName instead of the account description.
                    _customerDeliveryLocation = await _posDashboardDB.GetCustomerDeliveryLocation(Customer, DeliveryLocationSelected.LocationName);
                    if (!string.IsNullOrEmpty(_customerDeliveryLocation.LocationName))
                    {
                        strlocation = strlocation + _customerDeliveryLocation.LocationName + System.Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(_customerDeliveryLocation.Street1))
                    {
                        strlocation = strlocation + _customerDeliveryLocation.Street1 + System.Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(_customerDeliveryLocation.Street2))
                    {
                        strlocation = strlocation + _customerDeliveryLocation.Street2 + System.Environment.NewLine;
                    }
                    if (!string.IsNullOrEmpty(_customerDeliveryLocation.City))
                    {
                        strlocation = strlocation + _customerDeliveryLocation.City + "  ";
                    }
                    if (!string.IsNullOrEmpty(_customerDeliveryLocation.Province))
                    {
                        strlocation = strlocation + _customerDeliveryLocation.Province + "  ";
                    }
                    if (!string.IsNullOrEmpty(_customerDeliveryLocation.Postal))
                    {
                        strlocation = strlocation + System.Environment.NewLine + _customerDeliveryLocation.Postal;
                    }
                    if (!string.IsNullOrEmpty(_customerDeliveryLocation.Country))
                    {
                        strlocation = strlocation + System.Environment.NewLine + _customerDeliveryLocation.Country;
                    }
                    if (!string.IsNullOrEmpty(_customerDeliveryLocation.DelMethodCode))
                    {
                        SelectedDeliveryMethod = DeliveryMethodList.Contains(_customerDeliveryLocation.DelMethodCode) ? _customerDeliveryLocation.DelMethodCode : null;
                    }
                }
                // While a document is loading or converting, the existing ShipDescription is kept,
                // but CalcTotals still runs.
                if (!IsLoadingOrConverting)
                {
                    ShipDescription = strlocation;
                }
                CalcTotals();
            }
            catch (Exception ex)
            {
                // A lookup failure shows an error dialog and leaves ShipDescription and the totals
                // unchanged.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Rebuilds the delivery location list from scratch with the default entry at index 0,
        /// which DeliveryLocationSelectedChanged relies on. The default entry is selected before
        /// the customer's own locations are added after it.
        /// </summary>
        public async void RetrieveCustomerLocation()
        {
            DeliveryLocationList = new ObservableCollection<CustomerLocEntity>();
            DeliveryLocationList.Add(new CustomerLocEntity { LocationName = " << Default >> " });
            // This is an async void method, so an exception thrown by this lookup is not caught
            // here.
            var _customerLocations = new ObservableCollection<CustomerLocEntity>(await _commonAccessDB.GetLocationName(Customer));
            DeliveryLocationSelected = DeliveryLocationList[0];
            if (_customerLocations != null && _customerLocations.Count > 0)
            {
                foreach (CustomerLocEntity _customerLocation in _customerLocations)
                {
                    DeliveryLocationList.Add(_customerLocation);
                }
            }
        }

        /// <summary>
        /// Returns false at the first stock line whose total issued bin quantity differs from its
        /// sales quantity, or when any exception occurs. Returns true when invoice mode is off or
        /// every line matches.
        /// </summary>
        public bool CheckBinQtyandRowIds()
        {
            try
            {
                if (IsInvoiceChecked)
                {
                    foreach (SalesEntity salesEntity in SalesEntities)
                    {
                        // Only lines of Type 1 are checked. Other lines never block the result.
                        if (salesEntity.Type == 1)
                        {
                            // Bin entries are keyed to RowId - 1, and all IssueQty values for that
                            // row are added up.
                            var _rowIssueQty = _listInvBinExtRowId.Where(s => s.RowId == (salesEntity.RowId - 1)).Sum(s => s.IssueQty);
                            // When an invoice has a negative grand total, the issued sign is
                            // flipped to match the sign of the sales quantity. For example, Qty 3
                            // with issued -3 becomes 3 and matches.
                            if (IsInvoiceChecked && GrandTotal < 0)
                            {
                                if (salesEntity.Qty > 0 && _rowIssueQty < 0)
                                    _rowIssueQty = -1 * _rowIssueQty;
                                else if (salesEntity.Qty < 0 && _rowIssueQty > 0)
                                    _rowIssueQty = -1 * _rowIssueQty;
                            }
                            if (_rowIssueQty != salesEntity.Qty)
                            {
                                // The line number shown is Count - (RowId - 1). With 5 lines and
                                // RowId 1, the message names line item 5.
                                CustomMessageBoxPOS.Show("Issued Qty (" + _rowIssueQty + ") is not equal to Sales Qty (" + salesEntity.Qty + ")" +
                                    " on line item " + (this.SalesEntities.Count - (salesEntity.RowId - 1)) + ".", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK,
                                    System.Windows.Forms.MessageBoxIcon.Warning);
                                return false;
                            }
                        }
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// Loads the split-payment tender types for the drawer and turns on CashGuard only if any
        /// of them has IsCashGuardIntegration set. An empty pOSDrawer makes the helper use "CR_"
        /// plus the current user name as the drawer id, with "CS_" plus the user name as the second
        /// id.
        /// </summary>
        public async void InitializeCashGuardFunction(string pOSDrawer = "")
        {
            var _splitPaymentDB = new Palladium.DataAccess.Repository.SplitPaymentsDB();
            var _tenderList = new ObservableCollection<TenderTypesEntity>(await _splitPaymentDB.GetTenderTypeForSplitPayments(pOSDrawer, false));
            IsCashGuardIntegration = _tenderList.Any(x => x.IsCashGuardIntegration);
            if (_tenderList.Any(x => x.IsCashGuardIntegration))
            {
                cashGuardHelper = new CashGuardHelper(string.IsNullOrWhiteSpace(pOSDrawer) ? "CR_" + CommonProperties.PL_oCurrentUser.UserName : pOSDrawer, "CS_" + CommonProperties.PL_oCurrentUser.UserName);
                // The handlers are attached before InitializeAPI so that callbacks raised during
                // initialization are received. Each call that finds CashGuard tenders creates a
                // new helper.
                cashGuardHelper.EventIntegrationStatusCall += new CashGuardHelper.CgIntegrationStatusCallDelegate(CashGuard_EventIntegrationStatusCall);
                cashGuardHelper.EventIntegrationErrorCall += new CashGuardHelper.CgIntegrationErrorCallDelegate(CashGuardHelper_EventIntegrationErrorCall);
                cashGuardHelper.EventIntegrationLevelWarningCall += new CashGuardHelper.CgIntegrationLevelWarningCallDelegate(CashGuardHelper_EventIntegrationLevelWarningCall);
                cashGuardHelper.InitializeAPI();
            }
        }
        private void CashGuardHelper_EventIntegrationLevelWarningCall(CashGuardAPI.LevelWarning warningType, int denomination, short numberOf, string typeString, string denominationString, string warningMessage, string extInfo)
        {
        }
        private void CashGuardHelper_EventIntegrationErrorCall(int errorCode, string errorText, string extInfo)
        {
        }
        /// <summary>
        /// Stores the inserted amount, has the helper translate the raw status and mode, then
        /// copies its CGMode and CGStatus into the view-model. Any exception is shown through
        /// ErrorDialog with true as its second argument.
        /// </summary>
        private void CashGuard_EventIntegrationStatusCall(decimal amount, CashGuardAPI.Status status, CashGuardAPI.StatusMode mode)
        {
            try
            {
                this.CashGuardInsertedAmount = amount;
                cashGuardHelper.GetCashGuardStatusAndMode(status, mode);
                CGMode = cashGuardHelper.CGMode;
                CGStatus = cashGuardHelper.CGStatus;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, true);
            }
        }
    }
}
