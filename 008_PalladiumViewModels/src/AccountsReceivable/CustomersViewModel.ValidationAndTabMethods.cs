/*
 * Holds the customer form's behaviour beyond field storage: budget totals, required-field checks,
 * contact, shipping-location and customer-item grids, tax exemption pickers, category loading and
 * phone formatting. Most actions either change collections bound to the form or build a child view
 * model, fill it from the current selection and raise an Event… delegate so the view can open the
 * matching dialog. ValidationProcess is the central check that the other methods call again after
 * they change state; it sets per-field warning flags, one summary label and whether the OK button
 * is enabled. Data calls go through the injected access objects and are awaited inside async void
 * methods, so callers do not wait for them; any exception is caught and shown with ErrorDialog
 * rather than passed up.
 */
using Palladium.BusinessService;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.ViewModels.ControlPanel;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using static Palladium.Common.Shared.SystemVariables;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class CustomersViewModel : BaseViewModel
    {
        # region Methods Totals

        /// <summary>
        /// Recomputes TotalBudget as the plain sum of the twelve monthly budget properties; for
        /// example twelve months of 100 give 1200. Callers must run it again after any month
        /// changes, because nothing here keeps the total in sync on its own.
        /// </summary>
        public void TotalBudgets()
        {
            TotalBudget = Budget1 + Budget2 + Budget3 + Budget4 + Budget5 + Budget6 + Budget7 + Budget8 +
                          Budget9 + Budget10 + Budget11 + Budget12;
        }

        #endregion

        #region Methods Calls
        /// <summary>
        /// Enables the budget panel exactly when the target checkbox is ticked, then revalidates so
        /// the OK button and warnings reflect the new panel state.
        /// </summary>
        public void ManageTargetTabPanel()
        {
            IsPanelBudgetEnable = IsChkForTargetPanel;
            ValidationProcess();
        }

        #endregion

        #region Methods Contacts

        /// <summary>
        /// Reloads the contact grid from the database. A customer not yet saved (IsEdit false) is
        /// queried by GuidTempNumber, while a saved one is queried by CustNameInDB. The collection
        /// is replaced wholesale, so any existing selection is lost. Because the method is async
        /// void, callers such as DeleteCustomerContact continue before the reload finishes.
        /// </summary>
        public async void RefreshContacts()
        {
            try
            {
                var bSource = await _browserARDB.GetCustomerContacts(!IsEdit ? GuidTempNumber : CustNameInDB);
                AllCustomerContacts = new ObservableCollection<CustomerContactsEntity>(bSource);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Prepares an empty contact dialog for adding. The customer's key values are copied so the
        /// new contact attaches to the same temporary or saved customer that RefreshContacts will
        /// query afterwards.
        /// </summary>
        public void NewCustomerContact()
        {
            IsEditCustomerContact = false;
            CustomerContactViewModelObj = new CustomerContactViewModel();
            CustomerContactViewModelObj.GuidTempNumber = GuidTempNumber;
            CustomerContactViewModelObj.IsEdit = IsEdit;
            CustomerContactViewModelObj.IsEditCustomerContacts = IsEditCustomerContact;
            CustomerContactViewModelObj.CustNameInDB = CustNameInDB;
            EventOpenCustomerContactForm?.Invoke();
        }

        /// <summary>
        /// Opens the contact dialog pre-filled from the first selected row only; any further
        /// selected rows are ignored, and with no selection nothing happens.
        /// </summary>
        public void EditCustomerContact()
        {
            if (SelectedCustomerContacts != null && SelectedCustomerContacts.Count > 0)
            {
                IsEditCustomerContact = true;
                CustomerContactViewModelObj = new CustomerContactViewModel();
                CustomerContactViewModelObj.GuidTempNumber = GuidTempNumber;
                // CustNameInDB is taken from the contact row itself rather than from this form.
                CustomerContactViewModelObj.CustNameInDB = SelectedCustomerContacts[0].CustomerName;
                CustomerContactViewModelObj.IsEdit = IsEdit;
                CustomerContactViewModelObj.IsEditCustomerContacts = IsEditCustomerContact;

                CustomerContactViewModelObj.ID = SelectedCustomerContacts[0].ID;
                CustomerContactViewModelObj.NameText = SelectedCustomerContacts[0].Name;
                // Job title and province are resolved by lookup in the child view model's own
                // lists; when no entry matches, FirstOrDefault leaves the selection null and the
                // dialog shows it empty.
                CustomerContactViewModelObj.SelectedJobTitles = CustomerContactViewModelObj.AllJobTitles.Where(x => x.ID == SelectedCustomerContacts[0].JobTitle).FirstOrDefault();
                CustomerContactViewModelObj.EmailText = SelectedCustomerContacts[0].Email;
                CustomerContactViewModelObj.PhoneText = SelectedCustomerContacts[0].Telephone;
                CustomerContactViewModelObj.FaxText = SelectedCustomerContacts[0].Fax;
                CustomerContactViewModelObj.MobileText = SelectedCustomerContacts[0].CellPhone;
                CustomerContactViewModelObj.Street1Text = SelectedCustomerContacts[0].Street1;
                CustomerContactViewModelObj.Street2Text = SelectedCustomerContacts[0].Street2;
                CustomerContactViewModelObj.CityText = SelectedCustomerContacts[0].City;
                CustomerContactViewModelObj.SelectedProvince =
                    CustomerContactViewModelObj.AllProvinces.Where(x => x.Province == SelectedCustomerContacts[0].Province).FirstOrDefault();
                CustomerContactViewModelObj.PostalText = SelectedCustomerContacts[0].Postal;
                CustomerContactViewModelObj.Notes = SelectedCustomerContacts[0].Notes;
                CustomerContactViewModelObj.FacebookText = SelectedCustomerContacts[0].Facebook;
                CustomerContactViewModelObj.LinkedinText = SelectedCustomerContacts[0].LinkedIn;
                CustomerContactViewModelObj.SkypeText = SelectedCustomerContacts[0].Skype;
                CustomerContactViewModelObj.CustomerContactImage = SelectedCustomerContacts[0].Picture;

                EventOpenCustomerContactForm?.Invoke();
            }
        }

        /// <summary>
        /// Deletes every selected contact one at a time, in selection order. A failure stops the
        /// remaining deletes and is shown.
        /// </summary>
        public async void DeleteCustomerContact()
        {
            try
            {
                if (SelectedCustomerContacts != null && SelectedCustomerContacts.Count > 0)
                {
                    foreach (var customerContact in SelectedCustomerContacts)
                    {
                        // Deletes run sequentially and each one is awaited, so an exception
                        // part-way leaves the earlier contacts deleted and the later ones
                        // untouched.
                        await _commonAccessDB.DeleteCustomerContacts(customerContact.ID);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            finally
            {
                // The reload runs in finally, so the grid is refreshed after a partial failure as
                // well as after success, and also when nothing was selected.
                RefreshContacts();
            }
        }

        #endregion

        #region Withhold

        /// <summary>
        /// Keeps the withholding panel enabled only while withholding is ticked. Unticking it also
        /// discards the selected withholding tax code and every withholding exemption, so
        /// re-ticking starts from an empty state.
        /// </summary>
        public void ManageTaxPanelAndControls()
        {
            IsWithholdPanelEnable = IsChkWithhold;
            if (!IsChkWithhold)
            {
                SelectedWTTaxCodesCombo = null;
                // if not with hold remove the taxcodes 
                if (WTExempt != null && WTExempt.Count > 0)
                {
                    WTExempt.Clear();
                }
            }
        }

        #endregion

        #region TaxDefPicker

        /// <summary>
        /// Builds the list of tax definitions offered for exemption: everything returned for
        /// customers, minus the codes already in Exempt. For example, fetched [A, B, C] with Exempt
        /// [B] gives the picker [A, C]. The picker view model is created before the open event is
        /// raised, so the view can read it.
        /// </summary>
        public async void AddTaxCodeInList()
        {
            try
            {
                List<string> filTaxDefandClass = new List<string>();
                List<string> totalTaxDefandClass = null;
                if (filTaxDefandClass != null)
                {
                    // totalTaxDefandClass keeps an untouched copy of the fetched list; the
                    // filtering below always starts from that copy.
                    filTaxDefandClass = new List<string>(await _taxesDB.GetTaxDefForCustomer());
                    totalTaxDefandClass = new List<string>(filTaxDefandClass);
                }

                if (Exempt != null && Exempt.Count > 0)
                {
                    filTaxDefandClass = new List<string>(totalTaxDefandClass);
                    foreach (string p in Exempt)
                    {
                        // Remove drops only the first matching entry, so a code that appears twice
                        // in the fetched list would still be offered once.
                        if (filTaxDefandClass.Contains(p))
                            filTaxDefandClass.Remove(p);
                    }
                }
                else
                {
                    filTaxDefandClass = new List<string>(totalTaxDefandClass);
                }

                TaxDefPickerViewModelObj = new TaxDefPickerViewModel(filTaxDefandClass);
                EventOpenTaxDefPickerForExemptForm?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Removes the exemption currently selected in the list; with no selection or an empty
        /// string, nothing changes.
        /// </summary>
        public void RemoveTaxCodeFromList()
        {
            // using focus
            if (!String.IsNullOrEmpty(SelectedExempt))
            {
                Exempt.Remove(SelectedExempt);
            }
        }

        /// <summary>
        /// Withholding counterpart of AddTaxCodeInList. It uses the same customer tax definitions,
        /// subtracts WTExempt instead of Exempt, and raises the withholding picker event. Both
        /// methods assign the shared TaxDefPickerViewModelObj, so the view must read it before
        /// another picker is opened.
        /// </summary>
        public async void AddWTTaxCodeInList()
        {
            try
            {
                List<string> filTaxDefandClass = new List<string>();
                List<string> totalTaxDefandClass = null;
                if (filTaxDefandClass != null)
                {
                    filTaxDefandClass = new List<string>(await _taxesDB.GetTaxDefForCustomer());
                    totalTaxDefandClass = new List<string>(filTaxDefandClass);
                }

                if (WTExempt != null && WTExempt.Count > 0)
                {
                    filTaxDefandClass = new List<string>(totalTaxDefandClass);
                    foreach (string p in WTExempt)
                    {
                        if (filTaxDefandClass.Contains(p))
                            filTaxDefandClass.Remove(p);
                    }
                }
                else
                {
                    filTaxDefandClass = new List<string>(totalTaxDefandClass);
                }

                TaxDefPickerViewModelObj = new TaxDefPickerViewModel(filTaxDefandClass);
                EventOpenTaxDefPickerForWTExemptForm?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Removes the selected withholding exemption; with nothing selected, nothing changes.
        /// </summary>
        public void RemoveWTTaxCodeFromList()
        {
            // using focus
            if (!String.IsNullOrEmpty(SelectedWTExempt))
            {
                WTExempt.Remove(SelectedWTExempt);
            }
        }

        #endregion

        #region Validation Fields

        /// <summary>
        /// Checks every required field in a fixed order. Each missing field turns on its own
        /// warning flag and blocks saving, but only the first failure writes RequiredLabel, because
        /// the Required flag stops later checks from overwriting it. Reordering the blocks
        /// therefore changes which message the user sees. The method is async void, and the final
        /// OK-button update runs only after the optional price-list lookup has been awaited.
        /// </summary>
        public async void ValidationProcess()
        {
            bool ProceedForSave = true;
            bool Required = false;

            // The location button needs street, city, province and country together; this is
            // worked out independently of whether saving is allowed.
            IsLocationbtnEnable = !string.IsNullOrEmpty(Street1Text) && !string.IsNullOrEmpty(CityText) && SelectedProvince != null && SelectedCountryCombo != null;

            if (IsCustomerNumberVisible)
            {
                // The customer number is trimmed in place, so a value made only of spaces becomes
                // empty and fails the check below.
                CustomerNumber = CustomerNumber != null ? CustomerNumber.Trim() : CustomerNumber;
                if (String.IsNullOrEmpty(CustomerNumber))
                {
                    RequiredLabel = "* " + PL_NameCustomer + " Number Required";
                    Required = true;
                    IsRequiredCustomerNumberVisible = true;
                    ProceedForSave = false;
                }
                else
                {
                    IsRequiredCustomerNumberVisible = false;
                }
            }
            else
            {
                IsRequiredCustomerNumberVisible = false;
            }

            if (String.IsNullOrEmpty(CustomerName))
            {
                if (!Required)
                {
                    RequiredLabel = "* " + PL_NameCustomer + " Name Required";
                    Required = true;
                }

                IsRequiredCustomerNameVisible = true;
                ProceedForSave = false;
            }
            else
            {
                IsRequiredCustomerNameVisible = false;
            }

            // The PL_ settings decide which address fields are mandatory; when a setting is off,
            // that field's warning flag is left as it was, not cleared.
            if (PL_CityProvMandatory == true)
            {
                if (String.IsNullOrEmpty(CityText))
                {
                    if (!Required)
                    {
                        RequiredLabel = "* " + PL_NameCityProv + " Required (" + PL_NameCustomer + " Information)";
                        Required = true;
                    }

                    IsRequiredCityVisible = true;
                    ProceedForSave = false;
                }
                else
                {
                    IsRequiredCityVisible = false;
                }
            }

            if (PL_StateProvMandatory == true)
            {
                if (SelectedProvince == null)
                {
                    if (!Required)
                    {
                        RequiredLabel = "* " + PL_NameStateProv + " Required (" + PL_NameCustomer + " Information)";
                        Required = true;
                    }

                    IsRequiredProvinceVisible = true;
                    ProceedForSave = false;
                }
                else
                {
                    IsRequiredProvinceVisible = false;
                }
            }

            if (PL_PostalMandatory == true)
            {
                if (String.IsNullOrEmpty(PostalText))
                {

                    if (!Required)
                    {
                        RequiredLabel = "* " + PL_NamePostal + " Required (" + PL_NameCustomer + " Information)";
                        Required = true;
                    }

                    IsRequiredPostalVisible = true;
                    ProceedForSave = false;
                }
                else
                {
                    IsRequiredPostalVisible = false;
                }
            }

            if (PL_BusinessNoMandatory == true)
            {
                if (String.IsNullOrEmpty(CoRegText))
                {

                    if (!Required)
                    {
                        RequiredLabel = "* " + PL_NameBusinessNo + " Required (" + PL_NameCustomer + " Information)";
                        Required = true;
                    }

                    IsRequiredCoRegVisible = true;
                    ProceedForSave = false;
                }
                else
                {
                    IsRequiredCoRegVisible = false;
                }
            }

            if (SelectedTermsCombo == null)
            {
                if (!Required)
                {
                    RequiredLabel = "* Payment Terms Required (Settings)";
                    Required = true;
                }

                IsRequiredTermsComboVisible = true;
                ProceedForSave = false;
            }
            else
            {
                IsRequiredTermsComboVisible = false;
            }

            if (SelectedSalesPersonsCombo == null)
            {
                if (!Required)
                {
                    RequiredLabel = "* Sales Person Required (Settings)";
                    Required = true;
                }

                IsRequiredSalesPersonComboVisible = true;
                ProceedForSave = false;
            }
            else
            {
                IsRequiredSalesPersonComboVisible = false;
            }

            if (String.IsNullOrEmpty(SelectedDeliveryMethodsCombo))
            {
                if (!Required)
                {
                    RequiredLabel = "* Delivery Method Required (Settings)";
                    Required = true;
                }

                IsRequiredDeliveryMethodComboVisible = true;
                ProceedForSave = false;
            }
            else
            {
                IsRequiredDeliveryMethodComboVisible = false;
            }

            if (SelectedCustCategoriesCombo == null)
            {
                if (!Required)
                {
                    RequiredLabel = "* Category Required (Settings)";
                    Required = true;
                }

                IsRequiredCategoryComboVisible = true;
                ProceedForSave = false;
            }
            else
            {
                IsRequiredCategoryComboVisible = false;
            }

            if (SelectedCurrencyCombo == null)
            {
                if (!Required)
                {
                    RequiredLabel = "* Currency Required (Settings)";
                    Required = true;
                }

                IsRequiredCurrencyComboVisible = true;
                ProceedForSave = false;
            }
            else
            {
                IsRequiredCurrencyComboVisible = false;
            }

            if (SelectedPriceListCombo == null)
            {
                if (!Required)
                {
                    RequiredLabel = "* Pricelist Required (Settings)";
                    Required = true;
                }

                IsRequiredPricelistComboVisible = true;
                ProceedForSave = false;
            }
            else
            {
                IsRequiredPricelistComboVisible = false;
            }

            // The price-list database check runs only after every earlier rule has passed. That
            // guarantees SelectedCurrencyCombo and SelectedPriceListCombo are non-null when they
            // are dereferenced below. It is skipped for home-currency customers and while the form
            // is still loading.
            if (PL_MulticurrencyEnabled == true && ProceedForSave == true && !IsRequiredPricelistComboVisible)
            {

                if (SelectedCurrencyCombo.CurrencyCode != PL_HomeCurrencyName)
                {
                    if (!LoadingForm)
                    {
                        try
                        {
                            var priceListResult = await _commonAccessDB.GetPriceList(SelectedPriceListCombo.Pricelist);
                            // A result of 1 rejects the chosen price list: the selection is
                            // cleared and saving is blocked. Any other result accepts it. If the
                            // lookup throws, the error is shown and ProceedForSave keeps its
                            // previous value.
                            if (1 == priceListResult)
                            {
                                SelectedPriceListCombo = null;
                                if (!Required)
                                {
                                    RequiredLabel = "* Pricelist Required (Settings)";
                                    Required = true;
                                }

                                IsRequiredPricelistComboVisible = true;
                                ProceedForSave = false;
                            }
                            else
                                IsRequiredPricelistComboVisible = false;
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex);
                        }
                    }
                    else
                        IsRequiredPricelistComboVisible = false;
                }
                else
                {
                    IsRequiredPricelistComboVisible = false;
                }

            }

            // A department is required only when departments are enabled; otherwise the warning is
            // always cleared.
            if (SelectedDepartmentsCombo == null && PL_DepartmentsEnabled == true)
            {
                if (!Required)
                {
                    RequiredLabel = "* Department Required (Settings)";
                    Required = true;
                }

                IsRequiredDepartmentComboVisible = true;
                ProceedForSave = false;
            }
            else
            {
                IsRequiredDepartmentComboVisible = false;
            }

            if (SelectedContractPricingCombo == null)
            {
                if (!Required)
                {
                    RequiredLabel = "* Contract Pricing Required (Settings)";
                    Required = true;
                }

                IsRequiredContractPricingComboVisible = true;
                ProceedForSave = false;
            }
            else
            {
                IsRequiredContractPricingComboVisible = false;

            }

            if (SelectedInvDocFormCombo == null)
            {
                if (!Required)
                {
                    RequiredLabel = "* Invoice Document Form Required (Settings)";
                    Required = true;
                }

                IsRequiredInvDocFormComboVisible = true;
                ProceedForSave = false;
            }
            else
            {
                IsRequiredInvDocFormComboVisible = false;
            }

            if (SelectedOrdDocFormCombo == null)
            {
                if (!Required)
                {
                    RequiredLabel = "* Order Document Form Required (Settings)";
                    Required = true;
                }

                IsRequiredOrderDocFormComboVisible = true;
                ProceedForSave = false;
            }
            else
            {
                IsRequiredOrderDocFormComboVisible = false;
            }

            // The matrix type is checked only while the matrix checkbox is ticked, and its flag is
            // not reset when the box is unticked.
            if (IsMatrixTypeChk)
            {
                if (SelectedTradeDiscountMatrixCombo == null)
                {
                    if (!Required)
                    {
                        RequiredLabel = "* Matrix Type Required (Settings)";
                        Required = true;
                    }

                    IsRequiredMatrixTypeComboVisible = true;
                    ProceedForSave = false;

                }
                else
                {
                    IsRequiredMatrixTypeComboVisible = false;

                }
            }

            if (SelectedTaxCodesCombo == null)
            {
                if (!Required)
                {
                    RequiredLabel = "* Default Tax Code Required (Taxes)";
                    Required = true;
                }

                IsRequiredTaxCodeComboVisible = true;
                ProceedForSave = false;
            }
            else
            {
                IsRequiredTaxCodeComboVisible = false;
            }

            if (IsChkWithhold)
            {
                // A withholding tax code is required only when there are tax codes to choose from,
                // so an empty AllTaxCodes list never blocks saving on this rule.
                if (SelectedWTTaxCodesCombo == null && AllTaxCodes.Count > 0)
                {
                    if (!Required)
                    {
                        RequiredLabel = "* Withhold Tax Code Required (Taxes)";
                        Required = true;
                    }

                    IsRequiredWTTaxCodeComboVisible = true;
                    ProceedForSave = false;
                }
                else
                {
                    IsRequiredWTTaxCodeComboVisible = false;
                }
            }
            else
            {
                IsRequiredWTTaxCodeComboVisible = false;

            }

            // With the integration enabled, street, city, postal code and phone become mandatory,
            // and these checks overwrite the city and postal flags set earlier. Street and city
            // longer than 30 characters are cut down to their first 30, so a 35-character street
            // keeps characters 0 to 29 and still passes.
            if (EnvironIntegrationEnabled == true)
            {
                if (String.IsNullOrEmpty(Street1Text))
                {
                    if (!Required)
                    {
                        RequiredLabel = "* Street1 Required";
                        Required = true;
                    }

                    IsRequiredStreet1Visible = true;
                    ProceedForSave = false;
                }
                else if (Street1Text.Length > 30)
                {
                    Street1Text = Street1Text.Substring(0, 30);
                    IsRequiredStreet1Visible = false;
                }
                else
                {
                    IsRequiredStreet1Visible = false;
                }

                if (String.IsNullOrEmpty(CityText))
                {
                    if (!Required)
                    {
                        RequiredLabel = "* City Required";
                        Required = true;
                    }

                    IsRequiredCityVisible = true;
                    ProceedForSave = false;
                }
                else if (CityText.Length > 30)
                {
                    CityText = CityText.Substring(0, 30);
                    IsRequiredCityVisible = false;
                }
                else
                {
                    IsRequiredCityVisible = false;
                }

                if (String.IsNullOrEmpty(PostalText))
                {
                    if (!Required)
                    {
                        RequiredLabel = "* Postal Required";
                        Required = true;
                    }

                    IsRequiredPostalVisible = true;
                    ProceedForSave = false;
                }
                else
                {
                    IsRequiredPostalVisible = false;
                }

                if (String.IsNullOrEmpty(PhoneText))
                {
                    if (!Required)
                    {
                        RequiredLabel = "* Phone Required";
                        Required = true;
                    }

                    // The phone flag is written through the backing field _isRequiredPhoneVisible,
                    // not through the IsRequiredPhoneVisible property used elsewhere in this file.
                    _isRequiredPhoneVisible = true;
                    ProceedForSave = false;
                }
                else
                {
                    _isRequiredPhoneVisible = false;
                }
            }

            // The label is cleared only when everything passed. On failure it keeps the message
            // from the first failing rule, or whatever text an earlier run left there if none of
            // the rules that fired wrote one.
            if (ProceedForSave == true)
            {
                RequiredLabel = "";
                IsRequiredFieldsLabelVisible = false;
                IsOKButtonEnabled = true;
            }
            else
            {
                IsRequiredFieldsLabelVisible = true;
                IsOKButtonEnabled = false;
            }
        }

        #endregion

        #region Locations

        /// <summary>
        /// Opens a blank shipping-location dialog in add mode; the caller must handle the dialog's
        /// result and add the location to AllShippingLocations.
        /// </summary>
        public void NewShippingLocation()
        {
            IsEditShippingLocation = false;
            ShippingLocationViewModelObj = new ShippingLocationViewModel();
            EventOpenShippingLocationForm?.Invoke();

        }

        /// <summary>
        /// Fills the location dialog from the selected row. Country, province, delivery route and
        /// sales person are matched by name or code in the child view model's lists, and a missing
        /// match leaves that selection null. The delivery method is a plain string, so it is copied
        /// over directly.
        /// </summary>
        public void EditShippingLocation()
        {
            if (SelectedShippingLocation != null)
            {
                IsEditShippingLocation = true;
                ShippingLocationViewModelObj = new ShippingLocationViewModel();
                ShippingLocationViewModelObj.NameText = SelectedShippingLocation.LocationName;
                ShippingLocationViewModelObj.Street1Text = SelectedShippingLocation.Street1;
                ShippingLocationViewModelObj.Street2Text = SelectedShippingLocation.Street2;
                ShippingLocationViewModelObj.NumberText = SelectedShippingLocation.Number;
                ShippingLocationViewModelObj.CityText = SelectedShippingLocation.City;
                ShippingLocationViewModelObj.PostalText = SelectedShippingLocation.Postal;
                ShippingLocationViewModelObj.SelectedCountryCombo =
                    ShippingLocationViewModelObj.AllCountries.Where(x => x.CountryName == SelectedShippingLocation.Country).FirstOrDefault();

                ShippingLocationViewModelObj.SelectedProvince =
                ShippingLocationViewModelObj.AllProvinces.Where(x => x.Province == SelectedShippingLocation.Province).FirstOrDefault();
                ShippingLocationViewModelObj.SelectedDelRoute =
                ShippingLocationViewModelObj.AllDelRoutes.Where(x => x.DelRouteCode == SelectedShippingLocation.DelRouteCode).FirstOrDefault();
                ShippingLocationViewModelObj.SelectedSalesPersonsCombo =
                ShippingLocationViewModelObj.AllSalesPersons.Where(x => x.SalesName == SelectedShippingLocation.SalesName).FirstOrDefault();
                ShippingLocationViewModelObj.SelectedDeliveryMethodsCombo = SelectedShippingLocation.DelMethodCode;
                ShippingLocationViewModelObj.Distance = SelectedShippingLocation.Distance;
                EventOpenShippingLocationForm?.Invoke();
            }
        }

        /// <summary>
        /// Removes the location from the in-memory collection only; no database call is made here.
        /// </summary>
        public void DeleteShippingLocation()
        {
            if (SelectedShippingLocation != null)
            {
                AllShippingLocations.Remove(SelectedShippingLocation);
            }
        }


        #endregion

        #region Customer items


        /// <summary>
        /// Asks the view to open the inventory picker in grid-find mode; the chosen parts come back
        /// through PopulateResultsToGrid.
        /// </summary>
        public void NewCustomerItems()
        {
            try
            {
                EventOpenInventoryPickerForm?.Invoke(InventoryTypeFind.FindToGrid, true);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Deletes the selected customer item after a Yes/No confirmation. The row leaves the grid
        /// only after the database delete succeeds, so a failed delete keeps it visible.
        /// </summary>
        public async void DeleteCustomerItems()
        {
            try
            {
                if (SelectedCustomerItem == null) return;
                MessageBoxResult res = MessageBox.Show(Deleteconfirmation, ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                if (res == MessageBoxResult.No) return;
                await _customerDB.DeleteCustomerItem(SelectedCustomerItem.ID);
                CustomerItemsEntities.Remove(SelectedCustomerItem);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Appends each picked inventory part as a new customer item with empty customer code and
        /// description, to be filled in on the grid. New rows get no ID here.
        /// </summary>
        public void PopulateResultsToGrid(InventoryPickerViewModel inventoryPickerViewModel)
        {
            try
            {
                // If you already have the Part Number in the Items Grid, do not add it again.
                foreach (InventoryEntity item in inventoryPickerViewModel.PickedInventoryList)
                {
                    // Duplicates are matched by part number against the grid as it grows, so a
                    // part picked twice in one pass is added only once.
                    if (CustomerItemsEntities.Any(x => x.PartNumber == item.PartNumber))
                    {
                        continue;
                    }
                    else
                    {
                        InvCustomerEntity customerTradGridItem = new InvCustomerEntity();
                        customerTradGridItem.PartNumber = item.PartNumber;
                        customerTradGridItem.Desc = item.Description;
                        customerTradGridItem.ItemCode = string.Empty;
                        customerTradGridItem.ItemDesc = string.Empty;
                        CustomerItemsEntities.Add(customerTradGridItem);
                    }

                }//End loop
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Merges the items stored for CustomerNumber into the grid. A row whose part number
        /// already exists is updated in place, keeping its own ID. Unknown parts are appended with
        /// the stored ID. Grid rows that are missing from the stored list are left as they are.
        /// </summary>
        public async void UpdateCustomerItemToGrid(CustomersImportExportItemsViewModel custImportExportItemsViewModel)
        {
            try
            {
                var itemsList = new ObservableCollection<InvCustomerEntity>(await _customerDB.GetCustomersImportItems(CustomerNumber));
                foreach (var item in itemsList)
                {
                    var existingItem = CustomerItemsEntities.FirstOrDefault(x => x.PartNumber == item.PartNumber);
                    if (existingItem != null)
                    {
                        existingItem.PartNumber = item.PartNumber;
                        existingItem.Desc = item.Desc;
                        existingItem.ItemCode = item.ItemCode;
                        existingItem.ItemDesc = item.ItemDesc;
                    }
                    else
                    {
                        InvCustomerEntity customerTradGridItem = new InvCustomerEntity();
                        customerTradGridItem.PartNumber = item.PartNumber;
                        customerTradGridItem.Desc = item.Desc;
                        customerTradGridItem.ItemCode = item.ItemCode;
                        customerTradGridItem.ItemDesc = item.ItemDesc;
                        customerTradGridItem.ID = item.ID;
                        CustomerItemsEntities.Add(customerTradGridItem);
                    }
                }//End loop
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }

        }

        #endregion

        #region Category
        /// <summary>
        /// Loads the customer categories, drops those marked inactive (a null Inactive counts as
        /// active), sorts them by name and preselects the first. It then revalidates so the
        /// category warning clears. An empty result leaves the previous selection untouched.
        /// </summary>
        public async void BindCategories()
        {
            try
            {
                var aRAccessBuilder = await _importPastelConvWizardDB.GetCustomersCatList();
                CustCategories = new ObservableCollection<UtilityCustomerCatEntity>(aRAccessBuilder.Where(x => x.Inactive != true).OrderBy(x => x.CustCategory));


                if (CustCategories != null && CustCategories.Count > 0)
                {
                    SelectedCustCategoriesCombo = CustCategories[0];
                }

                ValidationProcess();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }
        #endregion

        #region Methods Buttons Commands

        public async void OpenGoogleMap()
        {
        }

        /// <summary>
        /// Starts Internet Explorer on the Facebook profile address built by appending the Facebook
        /// field to the site's base address; a failure to start the process is shown as an error.
        /// </summary>
        public void OpenFacebbok()
        {
            try
            {
                System.Diagnostics.Process.Start("iexplore.exe", "http://www.facebook.com/" + Facebook);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Passes LinkedIn to Internet Explorer as a complete address, with no prefix added.
        /// </summary>
        public void OpenLinkedIn()
        {
            try
            {
                System.Diagnostics.Process.Start("iexplore.exe", LinkedIn);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        #endregion

        #region auto formatting EndUser/Repair

        /// <summary>
        /// Reformats the phone number when its box loses focus. Writing the formatted value back
        /// can trigger this handler again, so LossForcusPhone makes the following call only reset
        /// the flag instead of formatting a second time. Nothing happens while the form is loading.
        /// </summary>
        public void PhoneNumberLostFocus()
        {
            if (!LoadingForm)
            {
                if (LossForcusPhone)
                {
                    // Do not raise the propertychanged event loop if was raised because of the change on true/false of the property.
                    LossForcusPhone = false;
                }
                else
                {
                    // Get an International Format
                    string res = PhoneNumberFormatting(PhoneText);

                    // The formatter reports failure with the string "Error". In that case the raw
                    // text is kept and the phone warning is shown without revalidating.
                    if (res != "Error")
                    {
                        LossForcusPhone = true;
                        PhoneText = res;
                        ValidationProcess();
                    }
                    else
                    {
                        IsRequiredPhoneVisible = true;
                    }
                }
            }

        }

        /// <summary>
        /// Fax counterpart of PhoneNumberLostFocus, guarded by its own LossForcusFax flag. A failed
        /// format turns on the phone warning flag.
        /// </summary>
        public void FaxNumberLostFocus()
        {
            if (!LoadingForm)
            {
                if (LossForcusFax)
                {
                    // Do not raise the propertychanged event loop if was raised because of the change on true/false of the property.
                    LossForcusFax = false;
                }
                else
                {
                    // Get an International Format
                    string res = PhoneNumberFormatting(FaxText);

                    if (res != "Error")
                    {
                        LossForcusFax = true;
                        FaxText = res;
                        ValidationProcess();
                    }
                    else
                    {
                        IsRequiredPhoneVisible = true;
                    }
                }
            }

        }

        #endregion

        #region customerName Number

        /// <summary>
        /// For a new customer whose number is generated rather than typed, builds the number from
        /// the first CustNameSeg1Count characters of the name with spaces removed. For example,
        /// "Ace Tools" with a count of 3 becomes "AceTools" and then "Ace". A shorter name leaves
        /// the number unchanged. A null name throws inside the try, and the error is shown.
        /// </summary>
        public async void CustomerNameChanged()
        {
            try
            {
                if (!IsEdit && IsCustomerNumberVisible && !IsCustomerNumberEnable && CustomerName.Replace(" ", "").Length >= CustNameSeg1Count)
                {
                    CustomerNumber = await GeneratedCustNumber(CustomerName.Replace(" ", "").Substring(0, CustNameSeg1Count));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        #endregion
    }

}
