/*
 * A WPF editing form for one customer contact, built on MVVM Light. The constructor loads job
 * titles and provinces from the database. Bound setters keep required-field markers and the OK
 * button state current through ValidationProcess. Commands open the contact's Skype, Facebook,
 * LinkedIn or mail links, pick a picture, or ask the view (through events) to show the province
 * and job-title pickers. CustomerContactSave turns the bound fields into a CustomerContactsEntity,
 * writes it through CustomerDB, and then raises EventCloseCustomerContactForm so the view can
 * close, whether the save ran or not.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Threading.Tasks;
using System.Drawing;
using System.Windows.Media.Imaging;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using Palladium.Common.Helpers;
using System.Windows;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Holds every field of the contact form as a bindable property; the view subscribes to the
    /// three events to open pickers and to close itself.
    /// </summary>
    public class CustomerContactViewModel : BaseViewModel
    {
        #region Public Properties
        private ObservableCollection<ProvinceEntity> _allProvinces;
        private ProvinceEntity _selectedProvince;
        private ObservableCollection<JobTitleEntity> _allJobTitles;
        private JobTitleEntity _selectedJobTitles;
        private string _provinceLabelText;
        private string _postalLabelText;
        private string _facebookText;
        private string _linkedinText;
        private string _skypeText;
        private bool _isFacebookEnabled;
        private bool _isLinkedinEnabled;
        private bool _isSkypeEnabled;
        private string _nameText;
        private bool _isOKButtonEnabled;
        private bool _isEmailEnabled;
        private string _emailText;
        private string _requiredLabelText;
        private string _postalText;
        /// <summary>
        /// Raw picture bytes exactly as saved to the contact entity; the displayed image is kept
        /// separately in _customerContactImageToBind.
        /// </summary>
        private byte[] _customerContactImage;
        /// <summary>
        /// The image the view shows; it starts as the bundled default icon and is replaced whenever
        /// non-null picture bytes arrive.
        /// </summary>
        private BitmapImage _customerContactImageToBind;
        private string _phoneText;
        private string _mobileText;
        private string _faxText;
        private string _street1Text;
        private string _street2Text;
        private string _cityText;
        private string _notes;
        private long _id;

        #region Database Handlers
        private ProvinceDB _provinceDB;
        private JobTitleDB _jobTitleDB;
        private CustomerDB _customerDB;
        #endregion Database Handlers

        /// <summary>
        /// Chooses the CustomerName written on save: true uses CustNameInDB, false uses
        /// GuidTempNumber.
        /// </summary>
        public bool IsEdit = false;
        /// <summary>
        /// Copied as-is into the saved entity's IsEdit flag, separate from IsEdit above.
        /// </summary>
        public bool IsEditCustomerContacts = false;
        public string CustNameInDB;
        /// <summary>
        /// Replaced with a new instance each time OpenJobTitle runs, just before
        /// EventOpenJobTitlePickerForm is raised, so a subscriber can use it.
        /// </summary>
        public JobTitleViewModel JobTitleViewModelObj;

        public ObservableCollection<ProvinceEntity> AllProvinces
        {
            get { return _allProvinces; }
            set
            {
                _allProvinces = value;
                RaisePropertyChanged(() => AllProvinces);
            }
        }

        public ProvinceEntity SelectedProvince
        {
            get { return _selectedProvince; }
            set
            {
                _selectedProvince = value;
                RaisePropertyChanged(() => SelectedProvince);
                // Revalidates on every assignment, including the reset to null done by
                // RefreshProvince.
                ValidationProcess();
            }
        }

        public ObservableCollection<JobTitleEntity> AllJobTitles
        {
            get { return _allJobTitles; }
            set
            {
                _allJobTitles = value;
                RaisePropertyChanged(() => AllJobTitles);
            }
        }
        public JobTitleEntity SelectedJobTitles
        {
            get { return _selectedJobTitles; }
            set
            {
                _selectedJobTitles = value;
                RaisePropertyChanged(() => SelectedJobTitles);
                ValidationProcess();
            }
        }

        public string PostalLabelText
        {
            get { return _postalLabelText; }
            set
            {
                _postalLabelText = value;
                RaisePropertyChanged(() => PostalLabelText);
            }
        }

        public string ProvinceLabelText
        {
            get { return _provinceLabelText; }
            set
            {
                _provinceLabelText = value;
                RaisePropertyChanged(() => ProvinceLabelText);
            }
        }

        public string FacebookText
        {
            get { return _facebookText; }
            set
            {
                _facebookText = value;
                // Sets the link-enabled flag before raising this property's own change, so an
                // empty or null handle disables the Facebook link at once; LinkedIn, Skype and
                // Email follow the same pattern.
                IsFacebookEnabled = !string.IsNullOrEmpty(value);
                RaisePropertyChanged(() => FacebookText);
            }
        }

        public string LinkedinText
        {
            get { return _linkedinText; }
            set
            {
                _linkedinText = value;
                IsLinkedinEnabled = !string.IsNullOrEmpty(value);
                RaisePropertyChanged(() => LinkedinText);
            }
        }

        public string SkypeText
        {
            get { return _skypeText; }
            set
            {
                _skypeText = value;
                IsSkypeEnabled = !string.IsNullOrEmpty(value);
                RaisePropertyChanged(() => SkypeText);
            }
        }

        public bool IsFacebookEnabled
        {
            get { return _isFacebookEnabled; }
            set
            {
                _isFacebookEnabled = value;
                RaisePropertyChanged(() => IsFacebookEnabled);
            }
        }

        public bool IsLinkedinEnabled
        {
            get { return _isLinkedinEnabled; }
            set
            {
                _isLinkedinEnabled = value;
                RaisePropertyChanged(() => IsLinkedinEnabled);
            }
        }

        public bool IsSkypeEnabled
        {
            get { return _isSkypeEnabled; }
            set
            {
                _isSkypeEnabled = value;
                RaisePropertyChanged(() => IsSkypeEnabled);
            }
        }

        public string NameText
        {
            get { return _nameText; }
            set
            {
                _nameText = value;
                RaisePropertyChanged(() => NameText);
                // Name is required, so each change recomputes the markers and the OK button.
                ValidationProcess();
            }
        }

        public bool IsOKButtonEnabled
        {
            get { return _isOKButtonEnabled; }
            set
            {
                _isOKButtonEnabled = value;
                RaisePropertyChanged(() => IsOKButtonEnabled);
            }
        }

        public bool IsEmailEnabled
        {
            get { return _isEmailEnabled; }
            set
            {
                _isEmailEnabled = value;
                RaisePropertyChanged(() => IsEmailEnabled);
            }
        }

        public string EmailText
        {
            get { return _emailText; }
            set
            {
                _emailText = value;
                IsEmailEnabled = !string.IsNullOrEmpty(value);
                RaisePropertyChanged(() => EmailText);
            }
        }

        public string RequiredLabelText
        {
            get { return _requiredLabelText; }
            set
            {
                _requiredLabelText = value;
                RaisePropertyChanged(() => RequiredLabelText);
            }
        }

        /// <summary>
        /// Starts true so the name marker shows before the first validation; the other
        /// required-marker flags below also default to true.
        /// </summary>
        private bool _isNameRequiredLabel = true;
        public bool IsNameRequiredLabel
        {
            get { return _isNameRequiredLabel; }
            set
            {
                _isNameRequiredLabel = value;
                RaisePropertyChanged(() => IsNameRequiredLabel);
            }
        }

        public string PostalText
        {
            get { return _postalText; }
            set
            {
                _postalText = value;
                RaisePropertyChanged(() => PostalText);
                // Postal is only checked when PL_PostalMandatory is set, but validation runs on
                // every change either way.
                ValidationProcess();
            }
        }

        private bool _isPostalRequiredLabel = true;
        public bool IsPostalRequiredLabel
        {
            get { return _isPostalRequiredLabel; }
            set
            {
                _isPostalRequiredLabel = value;
                RaisePropertyChanged(() => IsPostalRequiredLabel);
            }
        }

        private bool _isRequiredFieldsLabelVisible = true;
        public bool IsRequiredFieldsLabelVisible
        {
            get { return _isRequiredFieldsLabelVisible; }
            set
            {
                _isRequiredFieldsLabelVisible = value;
                RaisePropertyChanged(() => IsRequiredFieldsLabelVisible);
            }
        }

        private bool _isRequiredProvinceVisible = true;
        public bool IsRequiredProvinceVisible
        {
            get { return _isRequiredProvinceVisible; }
            set
            {
                _isRequiredProvinceVisible = value;
                RaisePropertyChanged(() => IsRequiredProvinceVisible);
            }
        }

        public byte[] CustomerContactImage
        {
            get { return _customerContactImage; }
            set
            {
                _customerContactImage = value;
                // Assigning null clears the stored bytes but leaves the previously shown image in
                // place.
                if (value != null)
                {
                    // The bytes are turned into a displayable BitmapImage through
                    // CommonFunctions.GetBitmapImage.
                    CustomerContactImageToBind = CommonFunctions.GetBitmapImage(value);
                }
                RaisePropertyChanged(() => CustomerContactImage);
            }
        }

        public BitmapImage CustomerContactImageToBind
        {
            get { return _customerContactImageToBind; }
            set
            {
                _customerContactImageToBind = value;
                RaisePropertyChanged(() => CustomerContactImageToBind);
            }
        }

        private bool _isCustomImageChk = true;
        public bool IsCustomImageChk
        {
            get { return _isCustomImageChk; }
            set
            {
                _isCustomImageChk = value;
                RaisePropertyChanged(() => IsCustomImageChk);
            }
        }

        private bool _isJobTitleRequiredLabel = true;
        public bool IsJobTitleRequiredLabel
        {
            get { return _isJobTitleRequiredLabel; }
            set
            {
                _isJobTitleRequiredLabel = value;
                RaisePropertyChanged(() => IsJobTitleRequiredLabel);
            }
        }

        public string PhoneText
        {
            get { return _phoneText; }
            set
            {
                _phoneText = value;
                RaisePropertyChanged(() => PhoneText);
            }
        }

        public string MobileText
        {
            get { return _mobileText; }
            set
            {
                _mobileText = value;
                RaisePropertyChanged(() => MobileText);
            }
        }

        public string FaxText
        {
            get { return _faxText; }
            set
            {
                _faxText = value;
                RaisePropertyChanged(() => FaxText);
            }
        }

        public string Street1Text
        {
            get { return _street1Text; }
            set
            {
                _street1Text = value;
                RaisePropertyChanged(() => Street1Text);
            }
        }

        public string Street2Text
        {
            get { return _street2Text; }
            set
            {
                _street2Text = value;
                RaisePropertyChanged(() => Street2Text);
            }
        }

        public string CityText
        {
            get { return _cityText; }
            set
            {
                _cityText = value;
                RaisePropertyChanged(() => CityText);
            }
        }

        public string Notes
        {
            get { return _notes; }
            set
            {
                _notes = value;
                RaisePropertyChanged(() => Notes);
            }
        }

        public long ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged(() => ID);
            }
        }
        #endregion

        #region Relay Commands
        public RelayCommand OpenProvincePickerCommand { get; set; }
        public RelayCommand LinkedInCommand { get; set; }
        public RelayCommand FacebookCommand { get; set; }
        public RelayCommand SkypeCommand { get; set; }
        public RelayCommand OpenEmailCommand { get; set; }
        public RelayCommand ChangePictureCommand { get; set; }
        public RelayCommand OpenJobTitleCommand { get; set; }
        public RelayCommand<bool> CustomerContactSaveCommand { get; set; }
        #endregion

        #region Delegates
        /// <summary>
        /// The province picker handler returns true when the provinces may have changed, which
        /// triggers a reload.
        /// </summary>
        public delegate bool DlgtOpenProvincePickerForm();
        public delegate void DlgtOpenJobTitlePickerForm();
        /// <summary>
        /// isOk tells the view whether the form is closing after OK or after cancel.
        /// </summary>
        public delegate void DlgtCloseCustomerContactForm(bool isOk);
        #endregion

        #region Events
        public event DlgtOpenProvincePickerForm EventOpenProvincePickerForm;
        public event DlgtOpenJobTitlePickerForm EventOpenJobTitlePickerForm;
        public event DlgtCloseCustomerContactForm EventCloseCustomerContactForm;
        #endregion

        /// <summary>
        /// Temporary customer key used as CustomerName when saving while IsEdit is false; it is
        /// empty unless a caller sets it.
        /// </summary>
        public string GuidTempNumber = string.Empty;

        /// <summary>
        /// The database handlers must be created before LoadInitialData, because the refresh calls
        /// in it use them straight away.
        /// </summary>
        public CustomerContactViewModel()
        {
            _provinceDB = new ProvinceDB();
            _customerDB = new CustomerDB();
            _jobTitleDB = new JobTitleDB();

            OpenProvincePickerCommand = new RelayCommand(OpenProvincePicker);
            SkypeCommand = new RelayCommand(SkypeClickProcess);
            FacebookCommand = new RelayCommand(FacebookClickProcess);
            LinkedInCommand = new RelayCommand(LinkedInClickProcess);
            OpenEmailCommand = new RelayCommand(OpenEmail);
            ChangePictureCommand = new RelayCommand(ChangePicture);
            OpenJobTitleCommand = new RelayCommand(OpenJobTitle);
            // The bool parameter carries whether the user confirmed (OK) or cancelled.
            CustomerContactSaveCommand = new RelayCommand<bool>(CustomerContactSave);
            LoadInitialData();
        }

        #region Public Functions
        /// <summary>
        /// Resets the form's lookup lists, labels and enabled states; the constructor calls it, and
        /// it can be called again.
        /// </summary>
        public void LoadInitialData()
        {
            // Neither load is awaited (RefreshJobTitles is async void, and the Task of
            // RefreshProvince is discarded), so both finish after this method returns and
            // ValidationProcess below runs before the lists arrive.
            RefreshJobTitles();
            RefreshProvince();

            // Labels take their wording from system settings, for example a configured name
            // followed by a colon.
            ProvinceLabelText = SystemVariables.PL_NameStateProv + ":";
            PostalLabelText = SystemVariables.PL_NamePostal + ":";
            ValidationProcess();

            // Relative pack URI into the Palladium.Assets assembly, used as the placeholder
            // picture until real bytes are assigned.
            CustomerContactImageToBind = new BitmapImage(new Uri("/Palladium.Assets;component/AccountsReceivable/User Male Blue.png", UriKind.Relative));
            if (!string.IsNullOrEmpty(FacebookText))
            {
                IsFacebookEnabled = true;
            }
            IsLinkedinEnabled = !string.IsNullOrEmpty(LinkedinText);
            // Overrides the OK state that ValidationProcess just set so that it depends on the
            // name alone; the next validation (for example when RefreshProvince resets the
            // province) sets it again from all rules.
            IsOKButtonEnabled = !string.IsNullOrEmpty(NameText);
            IsEmailEnabled = !string.IsNullOrEmpty(EmailText);
            IsSkypeEnabled = !string.IsNullOrEmpty(SkypeText);
        }

        /// <summary>
        /// Downloads an image from a URL, re-encodes it as GIF, and stores it as the contact
        /// picture; any failure inside the try is shown in the error dialog.
        /// </summary>
        public void LoadWebImageToPictureBox(string imageURL)
        {
            // Trim runs before the try, so a null URL throws to the caller instead of reaching the
            // error dialog.
            string src = imageURL.Trim();
            try
            {
                if (!src.ToLower().StartsWith("http://") && !src.ToLower().StartsWith("https://"))
                {
                    src = "http://" + src;
                }

                WebClient wc = new WebClient();
                byte[] bytes = wc.DownloadData(src);
                MemoryStream ms = new MemoryStream(bytes);

                // System.Drawing decodes whatever format was downloaded, so the stored bytes are
                // always GIF no matter what the source format was.
                Image img = Image.FromStream(ms);
                MemoryStream gifStream = new MemoryStream();
                img.Save(gifStream, System.Drawing.Imaging.ImageFormat.Gif);

                // Assigning through the property also refreshes the displayed BitmapImage.
                CustomerContactImage = gifStream.ToArray();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Checks the required fields in a fixed order (name, job title, province, postal). Each
        /// failing field sets its own marker, but RequiredLabelText shows only the first failure.
        /// For example, with an empty name and no job title the label reads "* Contact Name
        /// Required", both markers are true and OK is disabled.
        /// </summary>
        public void ValidationProcess()
        {
            var isValid = true;
            var isAnyError = false;
            // Whitespace-only names count as empty because non-null names are trimmed before the
            // test.
            if (string.IsNullOrEmpty(NameText == null ? NameText : NameText.Trim()))
            {
                // isAnyError keeps a later failure from overwriting the message of an earlier one.
                if (!isAnyError)
                {
                    RequiredLabelText = "* Contact Name Required";
                    isAnyError = true;
                }
                IsNameRequiredLabel = true;
                isValid = false;
            }
            else
            {
                IsNameRequiredLabel = false;
            }

            if (SelectedJobTitles == null)
            {
                if (!isAnyError)
                {
                    RequiredLabelText = "* Job Title Required";
                    isAnyError = true;
                }
                IsJobTitleRequiredLabel = true;
                isValid = false;
            }
            else
            {
                IsJobTitleRequiredLabel = false;
            }

            // When province is optional its marker is left as it was, which is its initial true or
            // the last value set here.
            if (SystemVariables.PL_StateProvMandatory)
            {
                if (SelectedProvince == null)
                {
                    if (!isAnyError)
                    {
                        RequiredLabelText = "* " + SystemVariables.PL_NameStateProv + " Required";
                        isAnyError = true;
                    }
                    IsRequiredProvinceVisible = true;
                    isValid = false;
                }
                else
                {
                    IsRequiredProvinceVisible = false;
                }
            }

            if (SystemVariables.PL_PostalMandatory)
            {
                // Unlike the name, the postal code is not trimmed, so a space-only value passes.
                if (string.IsNullOrEmpty(PostalText))
                {
                    if (!isAnyError)
                    {
                        RequiredLabelText = "* " + SystemVariables.PL_NamePostal + " Required";
                        isAnyError = true;
                    }
                    IsPostalRequiredLabel = true;
                    isValid = false;
                }
                else
                {
                    IsPostalRequiredLabel = false;
                }
            }

            // The job title selection is part of this result, so OK stays disabled while
            // SelectedJobTitles is null, and CustomerContactSave reads SelectedJobTitles.ID.
            if (isValid)
            {
                RequiredLabelText = string.Empty;
                IsRequiredFieldsLabelVisible = false;
                IsOKButtonEnabled = true;
            }
            else
            {
                IsRequiredFieldsLabelVisible = true;
                IsOKButtonEnabled = false;
            }
        }

        /// <summary>
        /// Reloads the province list from the database and clears the current selection; errors are
        /// shown rather than rethrown.
        /// </summary>
        public async Task RefreshProvince()
        {
            try
            {
                if (AllProvinces != null)
                {
                    // Emptying the existing collection first means any view still bound to the old
                    // instance shows no stale entries while the query runs.
                    AllProvinces.Clear();
                }
                IEnumerable<ProvinceEntity> lsit = await _provinceDB.GetAllProvinces();
                AllProvinces = new ObservableCollection<ProvinceEntity>(lsit);
                // Clearing the selection re-runs ValidationProcess through the setter, so a
                // mandatory province shows as missing after every reload.
                SelectedProvince = null;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Raises the province picker event and reloads the provinces only when the handler reports
        /// success; with no subscriber nothing is reloaded.
        /// </summary>
        public async void OpenProvincePicker()
        {
            bool isSuccessOperation = false;
            if (EventOpenProvincePickerForm != null)
            {
                // The handler is invoked synchronously, so the picker form has closed by the time
                // the result is checked.
                isSuccessOperation = EventOpenProvincePickerForm();
            }

            if (isSuccessOperation)
            {
                await RefreshProvince();
                // After a successful reload the selection is null, so when the province is
                // mandatory this shows the marker.
                if (SystemVariables.PL_StateProvMandatory)
                {
                    IsRequiredProvinceVisible = SelectedProvince == null;
                }
            }

        }

        /// <summary>
        /// Hands a skype: URI to the shell, which opens the handler registered for that scheme;
        /// launch failures are shown in the error dialog.
        /// </summary>
        public void SkypeClickProcess()
        {
            try
            {
                Process.Start("skype:" + SkypeText);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void FacebookClickProcess()
        {
            Uri profileUri;
            if (TryGetWebUri("http://www.facebook.com/" + (FacebookText ?? string.Empty).Trim(), out profileUri))
            {
                // The URI is quoted so that it arrives as one command-line argument.
                Process.Start("iexplore.exe", "\"" + profileUri.AbsoluteUri + "\"");
            }
        }

        /// <summary>
        /// Opens the LinkedIn text as a full URL; empty text or a non-web scheme opens nothing and
        /// shows nothing.
        /// </summary>
        public void LinkedInClickProcess()
        {
            Uri profileUri;
            if (TryGetWebUri(LinkedinText, out profileUri))
            {
                Process.Start("iexplore.exe", "\"" + profileUri.AbsoluteUri + "\"");
            }
        }

        /// <summary>
        /// Normalises free text into an absolute http or https URI; returns false with uri null for
        /// blank text.
        /// </summary>
        private static bool TryGetWebUri(string text, out Uri uri)
        {
            uri = null;
            if (string.IsNullOrWhiteSpace(text))
            {
                return false;
            }

            string value = text.Trim();
            if (!value.Contains("://"))
            {
                value = "http://" + value;
            }

            return Uri.TryCreate(value, UriKind.Absolute, out uri)
                && (uri.Scheme == Uri.UriSchemeHttp || uri.Scheme == Uri.UriSchemeHttps);
        }

        /// <summary>
        /// Shows the standard email error message when the mail client cannot be started.
        /// </summary>
        public void OpenEmail()
        {
            if (!OpenMailProcess(EmailText))
            {
                MessageBox.Show(ExceptionMessage.OpenEmailError, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
        }

        /// <summary>
        /// Builds a mailto URI and lets the shell start the default mail client; it returns false
        /// only if Process.Start throws. emailAddress must not be null, because ToLower runs
        /// outside the try.
        /// </summary>
        public bool OpenMailProcess(string emailAddress, string subject = "", string body = "")
        {
            bool isValid = true;
            string mail_str = emailAddress;
            if (!mail_str.ToLower().StartsWith("mailto:"))
            {
                mail_str = "mailto:" + mail_str;
            }

            if (!string.IsNullOrEmpty(subject))
            {
                mail_str += "?subject=" + subject;
            }

            if (!string.IsNullOrEmpty(body))
            {
                mail_str += string.IsNullOrEmpty(subject) ? "?" : "+";
                mail_str += "body=" + body;
            }

            try
            {
                Process.Start(mail_str);
            }
            catch
            {
                isValid = false;
            }

            return isValid;
        }

        /// <summary>
        /// Lets the user pick an image file from the desktop folder and stores its raw bytes, which
        /// are not re-encoded, unlike the web image path.
        /// </summary>
        public void ChangePicture()
        {
            System.Windows.Forms.OpenFileDialog openFileDialog = new System.Windows.Forms.OpenFileDialog();
            openFileDialog.Filter = "All Files|*.*|Bitmaps|*.bmp|GIFs|*.gif|JPEGs|*.jpg";
            // FilterIndex is one-based, so 4 selects the fourth filter pair, JPEGs.
            openFileDialog.FilterIndex = 4;
            openFileDialog.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop);
            try
            {
                if (openFileDialog.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                {
                    // Reading the whole file assigns through the property, so the displayed image
                    // updates at once.
                    CustomerContactImage = File.ReadAllBytes(openFileDialog.FileName);
                }
                openFileDialog.Dispose();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Creates a fresh JobTitleViewModel, raises the picker event, then reloads the job titles
        /// so that any additions made in the picker appear.
        /// </summary>
        public void OpenJobTitle()
        {
            JobTitleViewModelObj = new JobTitleViewModel();
            if (EventOpenJobTitlePickerForm != null)
            {
                EventOpenJobTitlePickerForm();
            }
            // Runs whether or not a subscriber handled the event, and is not awaited.
            RefreshJobTitles();
        }

        /// <summary>
        /// Replaces AllJobTitles with a new collection built from the database; the current
        /// SelectedJobTitles is not touched, and errors are shown rather than rethrown.
        /// </summary>
        public async void RefreshJobTitles()
        {
            try
            {
                IEnumerable<JobTitleEntity> lstJobTitles = await _jobTitleDB.GetJobTitlesList();
                AllJobTitles = new ObservableCollection<JobTitleEntity>(lstJobTitles);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// When isOk is true, maps the form onto a CustomerContactsEntity and writes it through
        /// InsertUpdateCustomerContacts. In every case it then raises the close event, so a failed
        /// save shows its error and still closes the form.
        /// </summary>
        public async void CustomerContactSave(bool isOk)
        {
            if (isOk)
            {
                try
                {
                    CustomerContactsEntity objCustomerCont = new CustomerContactsEntity();
                    objCustomerCont.ID = ID;
                    objCustomerCont.Name = NameText;
                    // IsEdit decides which customer key the contact is attached to: the stored
                    // customer name or the temporary GuidTempNumber.
                    objCustomerCont.CustomerName = IsEdit ? CustNameInDB : GuidTempNumber;
                    // Only the job title's ID is stored, not the entity.
                    objCustomerCont.JobTitle = SelectedJobTitles.ID;
                    objCustomerCont.Email = EmailText;
                    objCustomerCont.Telephone = PhoneText;
                    objCustomerCont.Fax = FaxText;
                    objCustomerCont.CellPhone = MobileText;
                    objCustomerCont.Street1 = Street1Text;
                    objCustomerCont.Street2 = Street2Text;
                    objCustomerCont.City = CityText;
                    // With no province selected, an empty string is stored instead of null.
                    objCustomerCont.Province = SelectedProvince != null ? SelectedProvince.Province : string.Empty;
                    objCustomerCont.Postal = PostalText;
                    objCustomerCont.Notes = Notes;
                    objCustomerCont.Facebook = FacebookText;
                    objCustomerCont.LinkedIn = LinkedinText;
                    objCustomerCont.Skype = SkypeText;
                    objCustomerCont.IsEdit = IsEditCustomerContacts;
                    // Null if no picture was ever chosen or downloaded, even though the default
                    // icon is being shown.
                    objCustomerCont.Picture = CustomerContactImage;
                    // Awaited so that the close event below fires only after the database call
                    // finishes or fails.
                    await _customerDB.InsertUpdateCustomerContacts(objCustomerCont);
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }

            // The view receives isOk unchanged, including after a save error.
            if (EventCloseCustomerContactForm != null)
            {
                EventCloseCustomerContactForm(isOk);
            }
        }
        #endregion
    }
}
