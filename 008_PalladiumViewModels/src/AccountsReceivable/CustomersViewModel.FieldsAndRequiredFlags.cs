/*
 * Holds the bindable state of the customer editor: custom field captions and values, social links,
 * panel and group-box enable flags, budget captions and amounts, and the required-field
 * indicators. Most properties only store the value and then raise a change notification through
 * RaisePropertyChanged, in that order. A few setters go further. The address, postal, registration
 * and phone texts skip unchanged values and then call ValidationProcess, and the Facebook and
 * LinkedIn setters derive their command-enable flags. IsMatrixTypeChk clears IsFixedChecked, while
 * IsChkWithhold, IsOKButtonEnabled and the budget amounts each end by calling
 * ManageTaxPanelAndControls, OkEnableProcess or CalculateBudget.
 */
using System;
using System.Windows;

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using GalaSoft.MvvmLight.Views;
using GalaSoft.MvvmLight.Messaging;

using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Reports;
using Microsoft.Practices.ServiceLocation;
using DevExpress.Xpf.Grid;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class CustomersViewModel : BaseViewModel
    {
        /// <summary>
        /// Header text for one of the custom fields; these header setters only store and notify,
        /// with no validation or equality check.
        /// </summary>
        public string FieldTwoHeader
        {
            get { return _fieldTwoHeader; }
            set
            {
                _fieldTwoHeader = value;
                // The notification is raised even when the same text is assigned again, because
                // nothing compares old and new first; a bound header simply re-reads an unchanged
                // value.
                RaisePropertyChanged(() => FieldTwoHeader);
            }
        }

        /// <summary>
        /// Like every property here, the name sent with the notification comes from the lambda
        /// expression rather than a string literal, so renaming the property keeps the notification
        /// and the property in step.
        /// </summary>
        public string FieldThreeHeader
        {
            get { return _fieldThreeHeader; }
            set
            {
                _fieldThreeHeader = value;
                RaisePropertyChanged(() => FieldThreeHeader);
            }
        }

        /// <summary>
        /// A null caption is stored and announced like any other value; nothing here substitutes a
        /// default, so what appears for null is decided by whatever binds to it.
        /// </summary>
        public string FieldFourHeader
        {
            get { return _fieldFourHeader; }
            set
            {
                _fieldFourHeader = value;
                RaisePropertyChanged(() => FieldFourHeader);
            }
        }

        public string FieldFiveHeader
        {
            get { return _fieldFiveHeader; }
            set
            {
                _fieldFiveHeader = value;
                RaisePropertyChanged(() => FieldFiveHeader);
            }
        }

        public string FieldSixHeader
        {
            get { return _fieldSixHeader; }
            set
            {
                _fieldSixHeader = value;
                RaisePropertyChanged(() => FieldSixHeader);
            }
        }

        public string FieldSevenHeader
        {
            get { return _fieldSevenHeader; }
            set
            {
                _fieldSevenHeader = value;
                RaisePropertyChanged(() => FieldSevenHeader);
            }
        }

        public string FieldEightHeader
        {
            get { return _fieldEightHeader; }
            set
            {
                _fieldEightHeader = value;
                RaisePropertyChanged(() => FieldEightHeader);
            }
        }

        public string FieldNineHeader
        {
            get { return _fieldNineHeader; }
            set
            {
                _fieldNineHeader = value;
                RaisePropertyChanged(() => FieldNineHeader);
            }
        }

        /// <summary>
        /// Each caption is independent: setting one never touches another caption or any FieldN
        /// value, so changing a header cannot alter stored field data.
        /// </summary>
        public string FieldTenHeader
        {
            get { return _fieldTenHeader; }
            set
            {
                _fieldTenHeader = value;
                RaisePropertyChanged(() => FieldTenHeader);
            }
        }

        public string FieldElevenHeader
        {
            get { return _fieldElevenHeader; }
            set
            {
                _fieldElevenHeader = value;
                RaisePropertyChanged(() => FieldElevenHeader);
            }
        }

        public string FieldTwelveHeader
        {
            get { return _fieldTwelveHeader; }
            set
            {
                _fieldTwelveHeader = value;
                RaisePropertyChanged(() => FieldTwelveHeader);
            }
        }

        public string FieldThirteenHeader
        {
            get { return _fieldThirteenHeader; }
            set
            {
                _fieldThirteenHeader = value;
                RaisePropertyChanged(() => FieldThirteenHeader);
            }
        }

        public string FieldFourteenHeader
        {
            get { return _fieldFourteenHeader; }
            set
            {
                _fieldFourteenHeader = value;
                RaisePropertyChanged(() => FieldFourteenHeader);
            }
        }

        public string FieldFifteenHeader
        {
            get { return _fieldFifteenHeader; }
            set
            {
                _fieldFifteenHeader = value;
                RaisePropertyChanged(() => FieldFifteenHeader);
            }
        }

        public string FieldSixteenHeader
        {
            get { return _fieldSixteenHeader; }
            set
            {
                _fieldSixteenHeader = value;
                RaisePropertyChanged(() => FieldSixteenHeader);
            }
        }

        public string FieldSeventeenHeader
        {
            get { return _fieldSeventeenHeader; }
            set
            {
                _fieldSeventeenHeader = value;
                RaisePropertyChanged(() => FieldSeventeenHeader);
            }
        }

        public string FieldEighteenHeader
        {
            get { return _fieldEighteenHeader; }
            set
            {
                _fieldEighteenHeader = value;
                RaisePropertyChanged(() => FieldEighteenHeader);
            }
        }

        /// <summary>
        /// Custom field values: Field1 to Field12 hold text and Field13 to Field18 hold flags, each
        /// setter only stores and raises a change notification.
        /// </summary>
        public string Field1
        {
            get { return _field1; }
            set
            {
                _field1 = value;
                RaisePropertyChanged(() => Field1);
            }
        }

        /// <summary>
        /// The text fields accept null, empty or whitespace text as given; no setter here trims,
        /// converts or checks the value before storing it.
        /// </summary>
        public string Field2
        {
            get { return _field2; }
            set
            {
                _field2 = value;
                RaisePropertyChanged(() => Field2);
            }
        }

        public string Field3
        {
            get { return _field3; }
            set
            {
                _field3 = value;
                RaisePropertyChanged(() => Field3);
            }
        }

        public string Field4
        {
            get { return _field4; }
            set
            {
                _field4 = value;
                RaisePropertyChanged(() => Field4);
            }
        }

        public string Field5
        {
            get { return _field5; }
            set
            {
                _field5 = value;
                RaisePropertyChanged(() => Field5);
            }
        }

        public string Field6
        {
            get { return _field6; }
            set
            {
                _field6 = value;
                RaisePropertyChanged(() => Field6);
            }
        }

        public string Field7
        {
            get { return _field7; }
            set
            {
                _field7 = value;
                RaisePropertyChanged(() => Field7);
            }
        }

        /// <summary>
        /// With no equality check, reassigning the current text still raises a notification, which
        /// makes a binding read the value again but changes nothing else.
        /// </summary>
        public string Field8
        {
            get { return _field8; }
            set
            {
                _field8 = value;
                RaisePropertyChanged(() => Field8);
            }
        }

        public string Field9
        {
            get { return _field9; }
            set
            {
                _field9 = value;
                RaisePropertyChanged(() => Field9);
            }
        }

        public string Field10
        {
            get { return _field10; }
            set
            {
                _field10 = value;
                RaisePropertyChanged(() => Field10);
            }
        }

        public string Field11
        {
            get { return _field11; }
            set
            {
                _field11 = value;
                RaisePropertyChanged(() => Field11);
            }
        }

        public string Field12
        {
            get { return _field12; }
            set
            {
                _field12 = value;
                RaisePropertyChanged(() => Field12);
            }
        }

        /// <summary>
        /// Being bool, the flag fields can never hold null, unlike Field1 to Field12; a binding
        /// that tries to push a null value into one cannot store it.
        /// </summary>
        public bool Field13
        {
            get { return _field13; }
            set
            {
                _field13 = value;
                RaisePropertyChanged(() => Field13);
            }
        }

        /// <summary>
        /// Assigning a flag affects only that flag; unlike IsMatrixTypeChk, none of these setters
        /// clears or sets any other property.
        /// </summary>
        public bool Field14
        {
            get { return _field14; }
            set
            {
                _field14 = value;
                RaisePropertyChanged(() => Field14);
            }
        }

        public bool Field15
        {
            get { return _field15; }
            set
            {
                _field15 = value;
                RaisePropertyChanged(() => Field15);
            }
        }

        public bool Field16
        {
            get { return _field16; }
            set
            {
                _field16 = value;
                RaisePropertyChanged(() => Field16);
            }
        }

        public bool Field17
        {
            get { return _field17; }
            set
            {
                _field17 = value;
                RaisePropertyChanged(() => Field17);
            }
        }

        public bool Field18
        {
            get { return _field18; }
            set
            {
                _field18 = value;
                RaisePropertyChanged(() => Field18);
            }
        }

        /// <summary>
        /// Loading a link through this property keeps IsFacebookCmdEnable in step, but writing the
        /// backing field directly would skip that update and leave the command state unchanged.
        /// </summary>
        public string Facebook
        {
            get { return _facebook; }
            set
            {
                _facebook = value;
                // The command is enabled only for a non-null, non-empty value; whitespace-only
                // text still counts as present and enables it.
                this.IsFacebookCmdEnable = !String.IsNullOrEmpty(value);
                // The enable flag is updated before this notification, so a listener reacting to
                // the Facebook change already sees the matching command state; for example,
                // assigning null or "" turns the command off.
                RaisePropertyChanged(() => Facebook);
            }
        }

        /// <summary>
        /// For example, clearing the box to an empty string sets IsLinkedInCmdEnable to false, and
        /// typing any character sets it back to true on the next set.
        /// </summary>
        public string LinkedIn
        {
            get { return _linkedIn; }
            set
            {
                _linkedIn = value;
                // Same rule as Facebook: the LinkedIn command is enabled exactly when the stored
                // value is neither null nor empty, and it is recomputed on every set.
                this.IsLinkedInCmdEnable = !String.IsNullOrEmpty(value);
                RaisePropertyChanged(() => LinkedIn);
            }
        }

        /// <summary>
        /// Panel and group-box enable flags are plain state; the shown setters raise notifications
        /// but never change other controls.
        /// </summary>
        public bool IsWithholdPanelEnable
        {
            // The withhold checkbox setter does not assign this flag itself; it calls
            // ManageTaxPanelAndControls, so any change to this panel's state goes through other
            // code.
            get { return _isWithholdPanelEnable; }
            set
            {
                _isWithholdPanelEnable = value;
                RaisePropertyChanged(() => IsWithholdPanelEnable);
            }
        }

        /// <summary>
        /// DateTime is a value type, so this property cannot hold null; a bound date picker has to
        /// supply a concrete date for anything to be stored here.
        /// </summary>
        public DateTime DtpDate
        {
            get { return _dtpDate; }
            set
            {
                _dtpDate = value;
                RaisePropertyChanged(() => DtpDate);
            }
        }

        public bool IsCredControlGroupboxEnable
        {
            get { return _isCredControlGroupboxEnable; }
            set
            {
                _isCredControlGroupboxEnable = value;
                RaisePropertyChanged(() => IsCredControlGroupboxEnable);
            }
        }

        public bool IsPayTermsGroupboxEnable
        {
            get { return _isPayTermsGroupboxEnable; }
            set
            {
                _isPayTermsGroupboxEnable = value;
                RaisePropertyChanged(() => IsPayTermsGroupboxEnable);
            }
        }

        /// <summary>
        /// This flag ends in "Enabled" where its neighbours end in "Enable"; a binding path must
        /// use the exact spelling, since the notification is tied to this name.
        /// </summary>
        public bool IsCategoryPickerBtnEnabled
        {
            get { return _isCategoryPickerBtnEnabled; }
            set
            {
                _isCategoryPickerBtnEnabled = value;
                RaisePropertyChanged(() => IsCategoryPickerBtnEnabled);
            }
        }

        public bool IsNAPrintMethodEnable
        {
            get { return _isNAPrintMethodEnable; }
            set
            {
                _isNAPrintMethodEnable = value;
                RaisePropertyChanged(() => IsNAPrintMethodEnable);
            }
        }

        /// <summary>
        /// Captions for the monthly budget boxes; setting them does not affect the totals.
        /// </summary>
        public string Budget1Label
        {
            get { return _budget1Label; }
            set
            {
                _budget1Label = value;
                RaisePropertyChanged(() => Budget1Label);
            }
        }

        /// <summary>
        /// Twelve captions follow the same pattern, each raising its own notification so that only
        /// the matching label refreshes; null and empty captions are stored as given.
        /// </summary>
        public string Budget2Label
        {
            get { return _budget2Label; }
            set
            {
                _budget2Label = value;
                RaisePropertyChanged(() => Budget2Label);
            }
        }

        public string Budget3Label
        {
            get { return _budget3Label; }
            set
            {
                _budget3Label = value;
                RaisePropertyChanged(() => Budget3Label);
            }
        }

        public string Budget4Label
        {
            get { return _budget4Label; }
            set
            {
                _budget4Label = value;
                RaisePropertyChanged(() => Budget4Label);
            }
        }

        public string Budget5Label
        {
            get { return _budget5Label; }
            set
            {
                _budget5Label = value;
                RaisePropertyChanged(() => Budget5Label);
            }
        }

        public string Budget6Label
        {
            get { return _budget6Label; }
            set
            {
                _budget6Label = value;
                RaisePropertyChanged(() => Budget6Label);
            }
        }

        public string Budget7Label
        {
            get { return _budget7Label; }
            set
            {
                _budget7Label = value;
                RaisePropertyChanged(() => Budget7Label);
            }
        }

        public string Budget8Label
        {
            get { return _budget8Label; }
            set
            {
                _budget8Label = value;
                RaisePropertyChanged(() => Budget8Label);
            }
        }

        public string Budget9Label
        {
            get { return _budget9Label; }
            set
            {
                _budget9Label = value;
                RaisePropertyChanged(() => Budget9Label);
            }
        }

        public string Budget10Label
        {
            get { return _budget10Label; }
            set
            {
                _budget10Label = value;
                RaisePropertyChanged(() => Budget10Label);
            }
        }

        public string Budget11Label
        {
            get { return _budget11Label; }
            set
            {
                _budget11Label = value;
                RaisePropertyChanged(() => Budget11Label);
            }
        }

        public string Budget12Label
        {
            get { return _budget12Label; }
            set
            {
                _budget12Label = value;
                RaisePropertyChanged(() => Budget12Label);
            }
        }

        /// <summary>
        /// Only visibility is stored here; toggling it leaves PasswordText unchanged, so the
        /// entered text is kept while it is hidden or shown.
        /// </summary>
        public bool IsPasswordTextVisible
        {
            get { return _isPasswordTextVisible; }
            set
            {
                _isPasswordTextVisible = value;
                RaisePropertyChanged(() => IsPasswordTextVisible);
            }
        }

        /// <summary>
        /// Unlike the address and phone setters, this one has neither an equality guard nor a
        /// ValidationProcess call, so a password change never recomputes required-field state here.
        /// </summary>
        public string PasswordText
        {
            get { return _passwordText; }
            set
            {
                _passwordText = value;
                RaisePropertyChanged(() => PasswordText);
            }
        }

        public bool IsLocationbtnEnable
        {
            get { return _isLocationbtnEnable; }
            set
            {
                _isLocationbtnEnable = value;
                RaisePropertyChanged(() => IsLocationbtnEnable);
            }
        }

        public string Street1Text
        {
            get { return _street1Text; }
            set
            {
                // Equal values return before anything else, so re-assigning the same street raises
                // no change notification and skips ValidationProcess; the reference comparison
                // treats null and empty as different, so switching between them does revalidate.
                if (_street1Text == value) return;
                // Storing before raising the notification matters because handlers read
                // Street1Text back through the getter; the reverse order would show them the old
                // street.
                _street1Text = value;
                RaisePropertyChanged(() => Street1Text);
                // Validation runs after the new value is stored and announced, so
                // ValidationProcess sees the new street when it recomputes the required-field
                // flags.
                ValidationProcess();
            }
        }

        public string CityText
        {
            get { return _cityText; }
            set
            {
                // Same early return as the street setter: an unchanged city causes neither a
                // notification nor a validation pass, which keeps repeated binding updates from
                // re-running the checks.
                if (_cityText == value) return;
                _cityText = value;
                RaisePropertyChanged(() => CityText);
                // The city is one of the inputs ValidationProcess reads, so it has to be called
                // after the field is assigned, not before.
                ValidationProcess();
            }
        }

        /// <summary>
        /// Changing this caption does not show or hide any required indicator; those are the
        /// separate IsRequired flags, set independently of this text.
        /// </summary>
        public string RequiredLabel
        {
            get { return _requiredLabel; }
            set
            {
                _requiredLabel = value;
                RaisePropertyChanged(() => RequiredLabel);
            }
        }

        /// <summary>
        /// Required-field indicators are plain flags that raise notifications only; nothing in
        /// these setters triggers a revalidation.
        /// </summary>
        public bool IsRequiredCustomerNumberVisible
        {
            get { return _isRequiredCustomerNumberVisible; }
            set
            {
                _isRequiredCustomerNumberVisible = value;
                RaisePropertyChanged(() => IsRequiredCustomerNumberVisible);
            }
        }

        public bool IsRequiredCustomerNameVisible
        {
            get { return _isRequiredCustomerNameVisible; }
            set
            {
                _isRequiredCustomerNameVisible = value;
                RaisePropertyChanged(() => IsRequiredCustomerNameVisible);
            }
        }

        public bool IsRequiredProvinceVisible
        {
            get { return _isRequiredProvinceVisible; }
            set
            {
                _isRequiredProvinceVisible = value;
                RaisePropertyChanged(() => IsRequiredProvinceVisible);
            }
        }

        public bool IsRequiredCityVisible
        {
            get { return _isRequiredCityVisible; }
            set
            {
                _isRequiredCityVisible = value;
                RaisePropertyChanged(() => IsRequiredCityVisible);
            }
        }

        public string PostalText
        {
            get { return _postalText; }
            set
            {
                // Guard against redundant sets; without it every binding refresh of the postal box
                // would re-run ValidationProcess.
                if (_postalText == value) return;
                _postalText = value;
                RaisePropertyChanged(() => PostalText);
                // Revalidate after storing the postal code so the required-postal indicator
                // reflects the current entry.
                ValidationProcess();
            }
        }

        public bool IsRequiredPostalVisible
        {
            get { return _isRequiredPostalVisible; }
            set
            {
                _isRequiredPostalVisible = value;
                RaisePropertyChanged(() => IsRequiredPostalVisible);
            }
        }

        public string CoRegText
        {
            get { return _coRegText; }
            set
            {
                // Unchanged registration text returns early, so no notification and no validation
                // for a no-op assignment.
                if (_coRegText == value) return;
                _coRegText = value;
                RaisePropertyChanged(() => CoRegText);
                // Runs after the new value is in place, which lets the required-registration
                // indicator update as the user types.
                ValidationProcess();
            }
        }

        public bool IsRequiredCoRegVisible
        {
            get { return _isRequiredCoRegVisible; }
            set
            {
                _isRequiredCoRegVisible = value;
                RaisePropertyChanged(() => IsRequiredCoRegVisible);
            }
        }

        /// <summary>
        /// The combo indicators from here on change only when assigned: each set updates its own
        /// visibility and raises one notification, with no revalidation and no effect on the
        /// selected values.
        /// </summary>
        public bool IsRequiredTermsComboVisible
        {
            get { return _isRequiredTermsComboVisible; }
            set
            {
                _isRequiredTermsComboVisible = value;
                RaisePropertyChanged(() => IsRequiredTermsComboVisible);
            }
        }

        public bool IsRequiredSalesPersonComboVisible
        {
            get { return _isRequiredSalesPersonComboVisible; }
            set
            {
                _isRequiredSalesPersonComboVisible = value;
                RaisePropertyChanged(() => IsRequiredSalesPersonComboVisible);
            }
        }

        public bool IsRequiredDeliveryMethodComboVisible
        {
            get { return _isRequiredDeliveryMethodComboVisible; }
            set
            {
                _isRequiredDeliveryMethodComboVisible = value;
                RaisePropertyChanged(() => IsRequiredDeliveryMethodComboVisible);
            }
        }

        public bool IsRequiredCategoryComboVisible
        {
            get { return _isRequiredCategoryComboVisible; }
            set
            {
                _isRequiredCategoryComboVisible = value;
                RaisePropertyChanged(() => IsRequiredCategoryComboVisible);
            }
        }

        public bool IsRequiredCurrencyComboVisible
        {
            get { return _isRequiredCurrencyComboVisible; }
            set
            {
                _isRequiredCurrencyComboVisible = value;
                RaisePropertyChanged(() => IsRequiredCurrencyComboVisible);
            }
        }

        public bool IsRequiredPricelistComboVisible
        {
            get { return _isRequiredPricelistComboVisible; }
            set
            {
                _isRequiredPricelistComboVisible = value;
                RaisePropertyChanged(() => IsRequiredPricelistComboVisible);
            }
        }

        public bool IsRequiredDepartmentComboVisible
        {
            get { return _isRequiredDepartmentComboVisible; }
            set
            {
                _isRequiredDepartmentComboVisible = value;
                RaisePropertyChanged(() => IsRequiredDepartmentComboVisible);
            }
        }

        public bool IsRequiredContractPricingComboVisible
        {
            get { return _isRequiredContractPricingComboVisible; }
            set
            {
                _isRequiredContractPricingComboVisible = value;
                RaisePropertyChanged(() => IsRequiredContractPricingComboVisible);
            }
        }

        public bool IsRequiredInvDocFormComboVisible
        {
            get { return _isRequiredInvDocFormComboVisible; }
            set
            {
                _isRequiredInvDocFormComboVisible = value;
                RaisePropertyChanged(() => IsRequiredInvDocFormComboVisible);
            }
        }

        public bool IsRequiredOrderDocFormComboVisible
        {
            get { return _isRequiredOrderDocFormComboVisible; }
            set
            {
                _isRequiredOrderDocFormComboVisible = value;
                RaisePropertyChanged(() => IsRequiredOrderDocFormComboVisible);
            }
        }

        public bool IsRequiredMatrixTypeComboVisible
        {
            get { return _isRequiredMatrixTypeComboVisible; }
            set
            {
                _isRequiredMatrixTypeComboVisible = value;
                RaisePropertyChanged(() => IsRequiredMatrixTypeComboVisible);
            }
        }

        public bool IsMatrixTypeChk
        {
            get { return _isMatrixTypeChk; }
            set
            {
                // For example, with IsFixedChecked true, assigning true here leaves this flag true
                // and IsFixedChecked false; assigning false afterwards leaves both false, since
                // nothing turns IsFixedChecked back on.
                _isMatrixTypeChk = value;

                // Checking this option clears IsFixedChecked, so both cannot stay checked through
                // this setter; unchecking it leaves IsFixedChecked as it is.
                if (value)
                {
                    this.IsFixedChecked = false;
                }

                // The notification comes after IsFixedChecked is cleared, so listeners reacting to
                // this change already see the other option off.
                RaisePropertyChanged(() => IsMatrixTypeChk);
            }
        }

        public bool IsRequiredTaxCodeComboVisible
        {
            get { return _isRequiredTaxCodeComboVisible; }
            set
            {
                _isRequiredTaxCodeComboVisible = value;
                RaisePropertyChanged(() => IsRequiredTaxCodeComboVisible);
            }
        }

        public bool IsChkWithhold
        {
            get { return this._isChkWithhold; }
            set
            {
                // The new value is stored before ManageTaxPanelAndControls is called, which lets
                // that method read the current checkbox state rather than the previous one.
                _isChkWithhold = value;
                RaisePropertyChanged(() => IsChkWithhold);

                // Every assignment, even one repeating the current value, re-runs
                // ManageTaxPanelAndControls after the change is announced, so the tax panels
                // follow the checkbox state.
                ManageTaxPanelAndControls();
            }
        }

        public bool IsRequiredWTTaxCodeComboVisible
        {
            get { return _isRequiredWTTaxCodeComboVisible; }
            set
            {
                _isRequiredWTTaxCodeComboVisible = value;
                RaisePropertyChanged(() => IsRequiredWTTaxCodeComboVisible);
            }
        }

        public bool IsRequiredStreet1Visible
        {
            get { return _isRequiredStreet1Visible; }
            set
            {
                _isRequiredStreet1Visible = value;
                RaisePropertyChanged(() => IsRequiredStreet1Visible);
            }
        }

        public bool IsRequiredPhoneVisible
        {
            get { return _isRequiredPhoneVisible; }
            set
            {
                _isRequiredPhoneVisible = value;
                RaisePropertyChanged(() => IsRequiredPhoneVisible);
            }
        }

        public string PhoneText
        {
            get { return _phoneText; }
            set
            {
                // Unchanged phone text returns early; a real change stores, notifies, then
                // revalidates, in that order.
                if (_phoneText == value) return;
                _phoneText = value;
                RaisePropertyChanged(() => PhoneText);
                // Phone changes feed ValidationProcess like the address fields, so the
                // required-phone indicator is recomputed on every edit.
                ValidationProcess();
            }
        }

        /// <summary>
        /// A single flag for the shared required-fields caption, set separately from the per-field
        /// indicators; nothing in this setter keeps it in step with them.
        /// </summary>
        public bool IsRequiredFieldsLabelVisible
        {
            get { return _isRequiredFieldsLabelVisible; }
            set
            {
                _isRequiredFieldsLabelVisible = value;
                RaisePropertyChanged(() => IsRequiredFieldsLabelVisible);
            }
        }

        public bool IsOKButtonEnabled
        {
            get { return _isOKButtonEnabled; }
            set
            {
                // For example, assigning false stores false, notifies, then still calls
                // OkEnableProcess; if that method assigns this property, its value replaces the
                // caller's and the setter runs again.
                _isOKButtonEnabled = value;
                RaisePropertyChanged(() => IsOKButtonEnabled);
                // OkEnableProcess runs on every assignment, including when the value does not
                // change, because this setter has no equality guard; any code it runs that sets
                // IsOKButtonEnabled again will re-enter this setter.
                OkEnableProcess();
            }
        }

        /// <summary>
        /// Holds the total that CalculateBudget writes; setting it directly only stores and
        /// notifies, and the next edit to a budget amount overwrites it.
        /// </summary>
        public decimal TotalBudget
        {
            get { return _totalBudget; }
            set
            {
                _totalBudget = value;
                RaisePropertyChanged(() => TotalBudget);
            }
        }

        /// <summary>
        /// Decimal keeps the amounts in base-ten arithmetic, so adding values such as 0.10 and 0.20
        /// gives exactly 0.30 with no binary rounding drift in the total.
        /// </summary>
        public decimal Budget1
        {
            get { return _budget1; }
            set
            {
                _budget1 = value;
                RaisePropertyChanged(() => Budget1);
                // Each monthly amount recomputes the total right after it is stored, so
                // TotalBudget follows the edit; these setters have no equality guard, so
                // re-entering the same amount still recalculates.
                CalculateBudget();
            }
        }

        /// <summary>
        /// Budget2 to Budget4 follow Budget1's sequence exactly: store, notify, then
        /// CalculateBudget, so the amount change is announced before any total update that method
        /// makes.
        /// </summary>
        public decimal Budget2
        {
            get { return _budget2; }
            set
            {
                _budget2 = value;
                RaisePropertyChanged(() => Budget2);
                // Recalculated after the value changes, so the total includes the new second-month
                // amount.
                CalculateBudget();
            }
        }

        public decimal Budget3
        {
            get { return _budget3; }
            set
            {
                _budget3 = value;
                RaisePropertyChanged(() => Budget3);
                // Recalculated after the value changes, so the total includes the new third-month
                // amount.
                CalculateBudget();
            }
        }

        public decimal Budget4
        {
            get { return _budget4; }
            set
            {
                // Storing before CalculateBudget is what lets the new fourth-month amount reach
                // the total; an added amount property needs all three steps, or TotalBudget will
                // omit it.
                _budget4 = value;
                RaisePropertyChanged(() => Budget4);
                // Recalculated after the value changes, so the total includes the new fourth-month
                // amount.
                CalculateBudget();
            }
        }
    }
}
