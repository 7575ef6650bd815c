/*
 * Handles the save, load, navigation and helper actions of the customer maintenance screen's view
 * model. Add and edit saves both pass the IsOKButtonEnabled gate and then call
 * ExecuteAddUpdateCmd. An add then empties the form with ClearForm, while previous/next navigation
 * uses the edit save's result to decide whether to move along CustomerGridData and reopen the edit
 * form. Trading and delivery hours are kept as fourteen rows per customer: one per weekday for
 * each type. These rows are rewritten as a whole on save and mapped back onto the per-day checkbox
 * and time properties on load. Renumbering, item import and the image viewer are opened by raising
 * the view model's events, which the view handles.
 */
using System;
using System.Linq;
using System.Drawing;
using System.Windows;
using System.Collections.Generic;
using System.Windows.Forms;
using GalaSoft.MvvmLight.CommandWpf;
using DevExpress.Data;
using Palladium.Entities;
using Palladium.Common.Helpers;
using NorreLio.Palladium.Common.Settings;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Threading.Tasks;
using System.Net.Mail;
using System.Drawing.Imaging;
using System.IO;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using DevExpress.Xpf.Charts;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class CustomersViewModel : BaseViewModel
    {
        #region Save Custumer Methods

        /// <summary>
        /// Adds a new customer from the form through the screen's save (ExecuteAddUpdateCmd). Returns
        /// false when the screen's checks have not enabled OK or the save fails.
        /// </summary>
        public async Task<bool> SaveAddCommonDetails()
        {
            // OK is the screen's own gate: when its checks have left it disabled, nothing is saved
            // and the caller gets false without any dialog being shown.
            if (!IsOKButtonEnabled)
            {
                return false;
            }

            // An empty fax is replaced by the blank masked pattern before saving, so the stored
            // value matches what an unfilled masked fax box holds; ClearForm empties FaxText, so
            // every fresh add passes through here.
            if (string.IsNullOrEmpty(FaxText))
            {
                FaxText = "_(___)___-____";
            }
            // ClearForm sets the category to null, so an add made without picking a category still
            // saves with an empty category entity rather than null.
            if (SelectedCustCategoriesCombo == null)
            {
                SelectedCustCategoriesCombo = new UtilityCustomerCatEntity();
            }

           
            try
            {
                // ExecuteAddUpdateCmd performs the actual add; its bool result is returned
                // unchanged, and the only extra step is the form reset on success.
                var result = await ExecuteAddUpdateCmd();

                // A saved customer leaves an empty form for the next one.
                if (result)
                {
                    ClearForm();
                }
                return result;
            }
            catch (Exception ex)
            {
                // Any exception from the save is reported to the user here and turned into false,
                // so callers only ever see true or false and never the exception.
                ErrorDialog.ShowDialog(ex);
                return false;
            }
        }
        #region Save Enquriry Day
        /// <summary>
        /// Rewrites the customer's trading and delivery hours as fourteen rows keyed by
        /// CustomerNumber, one per weekday for each enquiry type, holding the two picker times and
        /// the day's checkbox. Being async void, callers cannot await it or observe its exceptions,
        /// so they continue while the delete and add may still be running.
        /// </summary>
        public async void SaveCustomerEnquiryDayAndTimeInformation()
        {
            List<CustomerTradingTimesEntity> custEnq = new List<CustomerTradingTimesEntity>();

            ////Customer Enquiry Trading Day Time Information
           await _customerTradingTimesDB.DeleteCustomerTradingTimes(CustomerNumber);
             
              // Only the time of day is stored: a picker holding today at 08:30 saves FromTime
              // 08:30:00 and the date part is dropped. A day whose checkbox is off is still saved,
              // with its times and IsEnabled false.
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Sunday.ToString(), FromTime = TradingFromSun.TimeOfDay, ToTime = TradingToSun.TimeOfDay, EnqType = EnquiryType.Trading.ToString(), IsEnabled = chkTradSun });
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Monday.ToString(), FromTime = TradingFromMon.TimeOfDay, ToTime = TradingToMon.TimeOfDay, EnqType = EnquiryType.Trading.ToString(), IsEnabled = chkTradMon });
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Tuesday.ToString(), FromTime = TradingFromTue.TimeOfDay, ToTime = TradingToTue.TimeOfDay, EnqType = EnquiryType.Trading.ToString(), IsEnabled = chkTradTue });
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Wednesday.ToString(), FromTime = TradingFromWed.TimeOfDay, ToTime = TradingToWed.TimeOfDay, EnqType = EnquiryType.Trading.ToString(), IsEnabled = chkTradWed });
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Thursday.ToString(), FromTime = TradingFromThu.TimeOfDay, ToTime = TradingToThu.TimeOfDay, EnqType = EnquiryType.Trading.ToString(), IsEnabled = chkTradThu });
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Friday.ToString(), FromTime = TradingFromFri.TimeOfDay, ToTime = TradingToFri.TimeOfDay, EnqType = EnquiryType.Trading.ToString(), IsEnabled = chkTradFri });
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Saturday.ToString(), FromTime = TradingFromSat.TimeOfDay, ToTime = TradingToSat.TimeOfDay, EnqType = EnquiryType.Trading.ToString(), IsEnabled = chkTradSat });
                               
              // Delivery rows mirror the trading rows day for day and differ only in EnqType and
              // in reading the Del pickers and checkboxes.
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Sunday.ToString(), FromTime = DelFromSun.TimeOfDay, ToTime = DelToSun.TimeOfDay, EnqType = EnquiryType.Delivery.ToString(), IsEnabled = chkDelSun });
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Monday.ToString(), FromTime = DelFromMon.TimeOfDay, ToTime = DelToMon.TimeOfDay, EnqType = EnquiryType.Delivery.ToString(), IsEnabled = chkDelMon });
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Tuesday.ToString(), FromTime = DelFromTue.TimeOfDay, ToTime = DelToTue.TimeOfDay, EnqType = EnquiryType.Delivery.ToString(), IsEnabled = chkDelTue });
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Wednesday.ToString(), FromTime = DelFromWed.TimeOfDay, ToTime = DelToWed.TimeOfDay, EnqType = EnquiryType.Delivery.ToString(), IsEnabled = chkDelWed });
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Thursday.ToString(), FromTime = DelFromThu.TimeOfDay, ToTime = DelToThu.TimeOfDay, EnqType = EnquiryType.Delivery.ToString(), IsEnabled = chkDelThu });
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Friday.ToString(), FromTime = DelFromFri.TimeOfDay, ToTime = DelToFri.TimeOfDay, EnqType = EnquiryType.Delivery.ToString(), IsEnabled = chkDelFri });
              custEnq.Add(new CustomerTradingTimesEntity { CustName = CustomerNumber, Day = EnquiryDays.Saturday.ToString(), FromTime = DelFromSat.TimeOfDay, ToTime = DelToSat.TimeOfDay, EnqType = EnquiryType.Delivery.ToString(), IsEnabled = chkDelSat });

              // The whole week, both types, is added in a single call once the list is complete.
              await _customerTradingTimesDB.AddCustomerTradingTimes(custEnq);
     
        }
        #endregion Save Enquriry Day
        /// <summary>
        /// Maps stored trading and delivery rows back onto the screen's per-day checkbox, time and
        /// picker-enabled properties. The CustomerNumber parameter hides the view model's property
        /// of the same name, so the lookup uses the passed number. As async void, the properties
        /// fill in after the call has already returned to the caller.
        /// </summary>
        public async void LoadCustomerEnquiryDayAndTimeInformation(string CustomerNumber)
        {
            // The found rows are copied into a new list before being walked.
            List<CustomerTradingTimesEntity> lstCustomerEnquiryDayAndTimeInformation = new List<CustomerTradingTimesEntity>(await _customerTradingTimesDB.FindCustomerTradingTimes(CustomerNumber));

            if (lstCustomerEnquiryDayAndTimeInformation != null && lstCustomerEnquiryDayAndTimeInformation.Count > 0)
            {              
                foreach (CustomerTradingTimesEntity eachCustEnq in lstCustomerEnquiryDayAndTimeInformation)
                {
                    // Stored times are placed on today's date for the pickers, keeping only hours,
                    // minutes and seconds: a stored 17:45:30.250 becomes today at 17:45:30.
                    DateTime f = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, eachCustEnq.FromTime.Hours, eachCustEnq.FromTime.Minutes, eachCustEnq.FromTime.Seconds);
                    DateTime t = new DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, eachCustEnq.ToTime.Hours, eachCustEnq.ToTime.Minutes, eachCustEnq.ToTime.Seconds);

                    //Trade
                    if (eachCustEnq.EnqType.Equals(EnquiryType.Trading.ToString()))
                    {
                        // Day and EnqType are compared with the enum names exactly as the save
                        // method writes them, so a row with any other text in either column
                        // changes nothing on the form.
                        if (eachCustEnq.Day == EnquiryDays.Sunday.ToString())
                        {
                            // Only an enabled row copies its checkbox and times onto the form; a
                            // disabled row leaves the checkbox and both times as they already
                            // were.
                            if (eachCustEnq.IsEnabled)
                            {
                                chkTradSun = eachCustEnq.IsEnabled;
                                TradingFromSun = f;
                                TradingToSun = t;
                            }
                            // Both pickers' enabled state follows the stored flag in every case,
                            // so a disabled day's pickers cannot be edited. If a customer has two
                            // rows for the same day and type, the later row decides.
                            IsTradingFromSunEnabled = eachCustEnq.IsEnabled;
                            IsTradingToSunEnabled = eachCustEnq.IsEnabled;
                        }
                        else if (eachCustEnq.Day == EnquiryDays.Monday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkTradMon = eachCustEnq.IsEnabled;
                                TradingFromMon = f;
                                TradingToMon = t;
                            }
                            IsTradingFromMonEnabled = eachCustEnq.IsEnabled;
                            IsTradingToMonEnabled = eachCustEnq.IsEnabled;
                        }
                        else if (eachCustEnq.Day == EnquiryDays.Tuesday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkTradTue = eachCustEnq.IsEnabled;
                                TradingFromTue = f;
                                TradingToTue = t;
                            }
                            IsTradingFromTueEnabled = eachCustEnq.IsEnabled;
                            IsTradingToTueEnabled = eachCustEnq.IsEnabled;
                        }
                        else if (eachCustEnq.Day == EnquiryDays.Wednesday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkTradWed = eachCustEnq.IsEnabled;
                                TradingFromWed = f;
                                TradingToWed = t;
                            }
                            IsTradingFromWedEnabled = eachCustEnq.IsEnabled;
                            IsTradingToWedEnabled = eachCustEnq.IsEnabled;
                        }
                        else if (eachCustEnq.Day == EnquiryDays.Thursday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkTradThu = eachCustEnq.IsEnabled;
                                TradingFromThu = f;
                                TradingToThu = t;
                            }
                            IsTradingFromThuEnabled = eachCustEnq.IsEnabled;
                            IsTradingToThuEnabled = eachCustEnq.IsEnabled;
                        }
                        else if (eachCustEnq.Day == EnquiryDays.Friday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkTradFri = eachCustEnq.IsEnabled;
                                TradingFromFri = f;
                                TradingToFri = t;
                            }
                            IsTradingFromFriEnabled = eachCustEnq.IsEnabled;
                            IsTradingToFriEnabled = eachCustEnq.IsEnabled;
                        }
                        else if (eachCustEnq.Day == EnquiryDays.Saturday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkTradSat = eachCustEnq.IsEnabled;
                                TradingFromSat = f;
                                TradingToSat = t;
                            }
                            IsTradingFromSatEnabled = eachCustEnq.IsEnabled;
                            IsTradingToSatEnabled = eachCustEnq.IsEnabled;
                        }
                    }

                    //Delivery
                    if (eachCustEnq.EnqType.Equals(EnquiryType.Delivery.ToString()))
                    {
                        // Delivery rows are applied the same way as trading rows, against the Del
                        // checkbox, time and picker-enabled properties.
                        if (eachCustEnq.Day == EnquiryDays.Sunday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkDelSun = eachCustEnq.IsEnabled;
                                DelFromSun = f;
                                DelToSun = t;
                            }
                            IsDelFromSunEnabled = eachCustEnq.IsEnabled;
                            IsDelToSunEnabled = eachCustEnq.IsEnabled;
                        }
                        else if (eachCustEnq.Day == EnquiryDays.Monday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkDelMon = eachCustEnq.IsEnabled;
                                DelFromMon = f;
                                DelToMon = t;
                            }
                            IsDelFromMonEnabled = eachCustEnq.IsEnabled;
                            IsDelToMonEnabled = eachCustEnq.IsEnabled;
                        }
                        else if (eachCustEnq.Day == EnquiryDays.Tuesday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkDelTue = eachCustEnq.IsEnabled;
                                DelFromTue = f;
                                DelToTue = t;
                            }
                            IsDelFromTueEnabled = eachCustEnq.IsEnabled;
                            IsDelToTueEnabled = eachCustEnq.IsEnabled;
                        }
                        else if (eachCustEnq.Day == EnquiryDays.Wednesday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkDelWed = eachCustEnq.IsEnabled;
                                DelFromWed = f;
                                DelToWed = t;
                            }
                            IsDelFromWedEnabled = eachCustEnq.IsEnabled;
                            IsDelToWedEnabled = eachCustEnq.IsEnabled;
                        }
                        else if (eachCustEnq.Day == EnquiryDays.Thursday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkDelThu = eachCustEnq.IsEnabled;
                                DelFromThu = f;
                                DelToThu = t;
                            }
                            IsDelFromThuEnabled = eachCustEnq.IsEnabled;
                            IsDelToThuEnabled = eachCustEnq.IsEnabled;
                        }
                        else if (eachCustEnq.Day == EnquiryDays.Friday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkDelFri = eachCustEnq.IsEnabled;
                                DelFromFri = f;
                                DelToFri = t;
                            }
                            IsDelFromFriEnabled = eachCustEnq.IsEnabled;
                            IsDelToFriEnabled = eachCustEnq.IsEnabled;
                        }
                        else if (eachCustEnq.Day == EnquiryDays.Saturday.ToString())
                        {
                            if (eachCustEnq.IsEnabled)
                            {
                                chkDelSat = eachCustEnq.IsEnabled;
                                DelFromSat = f;
                                DelToSat = t;
                            }
                            IsDelFromSatEnabled = eachCustEnq.IsEnabled;
                            IsDelToSatEnabled = eachCustEnq.IsEnabled;
                        }
                    }
                }
            }
            
        }

        /// <summary>
        /// Amends the current customer through the screen's save (ExecuteAddUpdateCmd). Navigation
        /// relies on this result to decide whether to move on.
        /// </summary>
        public async Task<bool> SaveEditCommonDetails()
        {
            // Same OK gate as the add path; when it is closed the method returns false quietly.
            if (!IsOKButtonEnabled)
            {
                return false;
            }

            // Same blank fax pattern as on add. Unlike the add path, the category is not defaulted
            // here, and on success the form is left filled so the amended customer stays on
            // screen.
            if (string.IsNullOrEmpty(FaxText))
            {
                FaxText = "_(___)___-____";
            }
            try
            {
                

                 // NavigateNextPrev moves on only when this returns true, so a failed save,
                 // including an exception turned into false below, keeps the user on the current
                 // customer.
                 return await ExecuteAddUpdateCmd();
               
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return false;
            }
        }
       
        #endregion

        #region Customer Renumber

        /// <summary>
        /// Prepares the renumber dialog: the current number is copied in as the starting value and
        /// the title is built from the configured customer name PL_NameCustomer plus "
        /// Renumbering". The view opens the dialog through the event; when no handler is attached
        /// nothing is opened.
        /// </summary>
        public async void CustomerRenumberCommandClick()
        {
            CustomerRenumberNumber = CustomerNumber;
            CustomerRenumberTitle = SystemVariables.PL_NameCustomer + " Renumbering";
            if (EventOpenCustomerRenumberForm != null) EventOpenCustomerRenumberForm();
        }

        /// <summary>
        /// The new number in CustomerRenumberRename replaces CustomerNumber only on OK; the close
        /// event is raised for both OK and Cancel and carries the choice. Nothing is saved here, so
        /// the change reaches storage only through a later save.
        /// </summary>
        public async void CustomerRenumberOKCancelClick(bool isOK)
        {
            if (isOK) CustomerNumber = CustomerRenumberRename;
            if (EventCloseCustomerRenumberForm != null) EventCloseCustomerRenumberForm(isOK);
        }

        #endregion

        #region Common Methods

        /// <summary>
        /// Picks the phone input mask from the length of PhoneText after StripCharsFromNumber and
        /// trimming: exactly ten characters gives the grouped mask, while nine or eleven, for
        /// example, give the plain twenty-position mask. The result goes to CellNoMask; an empty
        /// PhoneText leaves the mask as it was.
        /// </summary>
        public void SetMask()
        {
            if (!string.IsNullOrEmpty(PhoneText))
            {
                if (mSysFunctions.StripCharsFromNumber(PhoneText).Trim().Length == 10)
                {

                    CellNoMask = "(####) ###-####";
                }
                else
                {
                    CellNoMask = "####################";
                }
            }
        }

        /// <summary>
        /// Same rule as SetMask, applied to FaxText and FaxNoMask. The blank pattern the save
        /// methods store for an empty fax is not empty, so it also goes through the length check.
        /// </summary>
        public void SetFaxNoMask()
        {
            if (!string.IsNullOrEmpty(FaxText))
            {
                if (mSysFunctions.StripCharsFromNumber(FaxText).Trim().Length == 10)
                {

                    FaxNoMask = "(####) ###-####";
                }
                else
                {
                    FaxNoMask = "####################";
                }
            }
        }

        /// <summary>
        /// Resets the form for entering a new customer: texts and labels become empty, budgets and
        /// history totals zero, and each switch gets its add-mode default. OK, next, previous and
        /// add-another are enabled, while renumbering, trends, website and send-email are turned
        /// off. Collections are emptied in place, not replaced, so anything bound to them keeps the
        /// same instances.
        /// </summary>
        public void ClearForm()
        {
            LastUpdatedLabel = Contact2Label = ProvinceLabel = PostalLabel = CityLabel = CoRegLabel = DelMethodLabel = CustSinceLabel = CustomerName = CustomerNumber = NationalAccountLabel = 
           DeptGroupToolTip = SalesPersonGroupToolTip = ContactLabel = CustomerRenumberRename = CustomerRenumberNumber = CustomerRenumberTitle = CustInfoTabHeader =
            ItemCodeColGridHeader = ItemDescColGridHeader = PricesTabHeader = LinkedTabHeader = ChkInactiveText = ChkTargetText = InvWorkflowGroupboxHeader = string.Empty;
            Field1 = Field2 = Field3 = Field4 = Field5 = Field6 = Field7 = Field8 = Field9 = Field10 = Field11 = Field12 = FieldOneHeader =
            FieldTwoHeader = FieldThreeHeader = FieldFourHeader = FieldFiveHeader = FieldSixHeader = FieldSevenHeader = FieldEightHeader =
            FieldNineHeader = FieldTenHeader = FieldElevenHeader = FieldTwelveHeader = string.Empty;
            Field13 = Field14 = Field15 = Field16 = Field17 = Field18 = false;
            PasswordText = Budget12Label = Budget11Label = Budget10Label = Budget9Label = Budget8Label = Budget7Label = Budget6Label = Budget5Label = Budget4Label = Budget3Label = Budget2Label = Budget1Label = NotesText = ContactText = MobileNumber = FaxText = Street2Text = ProfitCenters = SelectedExempt = SelectedWTExempt = PhoneText = CoRegText =
           PostalText = RequiredLabel = CityText = Street1Text = ChartFooter = XAxisValue = InvoiceDocNumber = WebSiteText = Contact1Text = VATRegText = EmailOQText = EmailStatementsText = EmailInvoiceText = EmailText = SuburbText = Contact2Text = RSTTerminalSyncText = LinkedIn = Facebook = string.Empty;
            TotalFHistory = TotalHistory = 0;
            Budget12 = Budget11 = Budget10 = Budget9 = Budget8 = Budget7 = Budget6 = Budget5 = Budget4 = Budget3 = Budget2 = Budget1 = 0;
            IsChkForTargetPanel = false;
            // OK is re-enabled here, which reopens the gate that both save methods check before
            // saving.
            IsNAPrintMethodEnable = IsRequiredCustomerNumberVisible = IsCategoryPickerBtnEnabled = IsPayTermsGroupboxEnable = IsCredControlGroupboxEnable = IsDeptGrpboxVisible = IsCurrencyGrpboxVisible =
                IsCurrencyGrpboxEnable = IsCurrencyComboEnable = IsProvinceLabelVisible = IsAddAnotherEnable = IsNextEnable = IsPreviousEnable = IsOKButtonEnabled = true;
            IsAddAnotherBtnVisible = 
                IsWithholdChkBoxEnable = IsForeignHistoryVisible = IsChkBackordersWarning = IsExcludeFromCommission = IsPanelBudgetEnable = IsChkForTargetPanel = IsChkWithhold = IsMatrixTypeChk = IsLocationbtnEnable = IsPasswordTextVisible = IsWithholdPanelEnable = false;
            // Backorders default to allowed, with the warning and cancel choices set to false
            // above.
            IsChkBackordersAllow = true;
            IsLinkedCustomerTabVisible = true;
            IsCustomerRenumberVisible = IsCustomerRenumberEnable = IsWebSiteCmdEnable = IsTrendsTabVisible = IsSendEmailEnable = IsChkInActive = IsPreviousVisible = IsNextVisible = IsChkBackordersCancel = false;

            // Each collection is cleared only when it exists and has items, so a null collection
            // stays null and an empty one is left untouched.
            if (CustomerItemsEntities != null && CustomerItemsEntities.Count > 0)
            {
                CustomerItemsEntities.Clear();
            }

            if (AllCustomerContacts != null && AllCustomerContacts.Count > 0)
            {
                AllCustomerContacts.Clear();
            }
            if (AllShippingLocations != null && AllShippingLocations.Count > 0)
            {
                AllShippingLocations.Clear();
            }
            if (SalesHistoryEntity != null && SalesHistoryEntity.Count > 0)
            {
                SalesHistoryEntity.Clear();
            }
            if (FilesList != null && FilesList.Count > 0)
            {
                FilesList.Clear();
            }
            if (LinkedCustomerData != null && LinkedCustomerData.Count > 0)
            {
                LinkedCustomerData.Clear();
            }
            if (Exempt != null && Exempt.Count > 0)
            {
                Exempt.Clear();
            }
            if (WTExempt != null && WTExempt.Count > 0)
            {
                WTExempt.Clear();
            }
            if (SalesHistoryEntityNewAdded != null && SalesHistoryEntityNewAdded.Count > 0)
            {
                SalesHistoryEntityNewAdded.Clear();
            }
            if (SalesHistoryEntityDB != null && SalesHistoryEntityDB.Count > 0)
            {
                SalesHistoryEntityDB.Clear();
            }

            // Category and province go back to null; SaveAddCommonDetails substitutes an empty
            // category entity if the next add is saved without one.
            SelectedCustCategoriesCombo = null;
            SelectedProvince = null;
        }

        #endregion

        #region  Add Customer
        /// <summary>
        /// SaveCustomerDetails runs before AddCustomerClick, so the entry on screen is handed to
        /// the save before the form is set up for another customer.
        /// </summary>
        public void AddAnotherClick()
        {
            SaveCustomerDetails();
            AddCustomerClick();
        }

        #endregion

        #region Next Previous Customer

        /// <summary>
        /// Saves the customer being edited and, only if that succeeds, closes the edit form and
        /// reopens it on the row before or after the current one in CustomerGridData. PL_VPNModeOn
        /// is set to false both before and after. As async void, the caller continues before the
        /// save finishes.
        /// </summary>
        public async void NavigateNextPrev(bool isPrevious)
        {
              mSysVariables.PL_VPNModeOn = false;
            try
            {
                if (await SaveEditCommonDetails())
                {
                    CloseAddEditCustomerForm();
                    // The position is looked up again on every move: with the current customer at
                    // index 5, previous opens index 4 and next opens index 6. Stepping before the
                    // first row or past the last makes ElementAt throw, and the catch below
                    // reports it.
                    int index = CustomerGridData.IndexOf(SelectedCustomerEntity);
                    SelectedCustomerEntity = isPrevious ? CustomerGridData.ElementAt(--index) : CustomerGridData.ElementAt(++index);
                    EditCustomerClick();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            mSysVariables.PL_VPNModeOn = false;

        }

        #endregion


        #region Cust Item

        /// <summary>
        /// Passes the current customer number to whichever handler opens the item import/export
        /// form; an exception thrown by that handler is shown in an error dialog instead of
        /// reaching the caller.
        /// </summary>
        public void ImportCustItemsClick()
        {
            try
            {
                if (EventOpenCustItemImportExportForm != null) EventOpenCustItemImportExportForm(CustomerNumber);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion Cust Item

        #region Customer Files
        public void CustomerOpenFileDialog()
        {
            // Lets the user pick a JPEG, PNG, JPG or GIF file, reads it whole into CustomerImg,
            // then rebuilds the bound image from those bytes.
            OpenFileDialog f = new OpenFileDialog();

            f.DefaultExt = ".png";
            f.Filter = "JPEG Files (*.jpeg)|*.jpeg|PNG Files (*.png)|*.png|JPG Files (*.jpg)|*.jpg|GIF Files (*.gif)|*.gif";
            try
            {
                if (f.ShowDialog() == DialogResult.OK)
                {
                    CustomerImg = File.ReadAllBytes(f.FileName);

                }
                f.Dispose();

                // When the dialog is cancelled CustomerImg keeps its earlier bytes, so an image
                // already loaded is rebuilt again here; a null or empty buffer leaves
                // CustomerImgToBind unchanged.
                if (CustomerImg != null && CustomerImg.Length != 0)
                {
                    CustomerImgToBind = CommonFunctions.GetBitmapImage(CustomerImg);
                }
            }
            catch (Exception ex)
            {
                // Errors from reading the file or converting its bytes are shown to the user
                // rather than thrown to the caller.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion Customer Files

        #region Customer Image Viewer

        /// <summary>
        /// The viewer model is built only when a handler is attached; it shows the image already
        /// bound on the form, which is null if no image has been loaded.
        /// </summary>
        public void openImageViewer()
        {
            if (EventOpenImageViewer != null)
            {
                CommonImageViewerViewModel imgViewerViewModel = new CommonImageViewerViewModel();

                imgViewerViewModel.PageTitle = "Customer Image";
                imgViewerViewModel.ImageSource = CustomerImgToBind;
                EventOpenImageViewer(imgViewerViewModel);
            }
        }

        #endregion Customer Image Viewer

        #region Private Methods (Check for terminal)
        private bool IsTerminal()
        {
            bool isTerm = false;
            // Looks for TerminalSetup.xml in a Palladium folder under the user's roaming
            // application data folder; only whether the file exists decides the result, and its
            // contents are never read.
            string Path = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\TerminalSetup.xml";
            if (System.IO.File.Exists(Path))
            {
                isTerm = true;
            }
            return isTerm;
        }
        #endregion Private Methods
    }
}
