/*
 * Builds the data behind the About screen: the registered company name, the product ID, the
 * version and date of each bundled library file found beside the executable, and licensed and
 * activated user counts taken from a web service. The constructor fills everything once. It reads
 * library details from disk, wires the commands, derives CompanyName and ProductID from system
 * settings, and then calls getDetails, which needs ProductID. The registration commands check the
 * current user's rights and raise events carrying the dash-free product ID.
 * OpenUserRegistrationDetails then reloads the counts.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Windows.Forms;

namespace Palladium.ViewModels.Help
{
    public class AboutViewModel : BaseViewModel
    {
        /// <summary>
        /// Raised by OpenRegistrationDetails only when a handler is attached; the argument is
        /// ProductID with every dash removed.
        /// </summary>
        public delegate void DlgtRegistrationDetails(string KeyCode);
        public event DlgtRegistrationDetails EventOpenRegistrationDetails;

        public delegate void DlgtUserRegistrationDetails(string KeyCode);
        public event DlgtUserRegistrationDetails EventOpenUserRegistrationDetails;

        public RelayCommand ObberenClickCommand { get; set; }

        public RelayCommand SupportClickCommand { get; set; }

        public RelayCommand SalesClickCommand { get; set; }

        public RelayCommand UserRegistrationCommand { get; set; }

        public RelayCommand RegistrationDetailsCommand { get; set; }

        public RelayCommand EmailAddressCommand { get; set; }

        /// <summary>
        /// Backing field for AllLibrariesDetails; the setter raises a change notification so a
        /// replaced collection reaches the view.
        /// </summary>
        private ObservableCollection<LibraryDetails> _allLibrariesDetails;
        public string CompanyName { get; set; }
        public string ProductID { get; set; }
        public string HelpSupport { get; set; }
        public ObservableCollection<LibraryDetails> AllLibrariesDetails {
            get { return _allLibrariesDetails; }
            set { _allLibrariesDetails = value;
                RaisePropertyChanged(() => AllLibrariesDetails);
            }
        }
        /// <summary>
        /// Reads LicensedUserCount from the first row of the table getDetails loaded, and returns
        /// "0" when that table is null or has no rows, for example after the service call threw.
        /// </summary>
        public string UserCount
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count>0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["LicensedUserCount"]);
                }
                else {
                    return "0";
                }
            }
        }
        public string ActivationCount
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["ActivatedUserCount"]);
                }
                else
                {
                    return "0";
                }

            }
        }

        /// <summary>
        /// Returns "-" when no registration row exists; EmailAddressClick treats that value as
        /// meaning there is no address to open.
        /// </summary>
        public string EmailID
        {
            get
            {
                if (dtRegistrationDetails != null && dtRegistrationDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtRegistrationDetails.Rows[0]["strEmail"]);
                }
                else
                {
                    return "-";
                }

            }
        }
        /// <summary>
        /// Replaced by getDetails on each refresh; the constructor first sets it to an empty table,
        /// so if the service call throws, the count properties still return "0".
        /// </summary>
        DataTable dtDetails;

        DataTable dtRegistrationDetails;

        /// <summary>
        /// Display names paired by index with DLLs: entry i here labels file i there, so both lists
        /// must keep the same order and GetLibraryDetails needs DLLs to be at least as long as this
        /// list.
        /// </summary>
        List<string> libraries = new List<string> { "Obberen Accounting Tax Library", 
                                                    "Obberen Accounting Databse Library",
                                                    "Obberen Accounting Common Library",
                                                    "Obberen Accounting Software Updater",
                                                    "Obberen Accounting Image Control",
                                                    "Obberen Accounting Controls",
                                                    "Obberen Accounting Data Access Layer",
                                                    "Obberen Accounting Data Importer"};

        List<string> DLLs = new List<string> {"PallComLibTx.dll",
                                              "PallComLibDB.dll",
                                              "PallComLibSt.dll",
                                              "ObberenUpdaterPremium.exe",
                                              "ObberenControls.dll",
                                              "Obberen.Controls.exe",
                                              "Obberen.DAL.dll",
                                              "ObberenDataImporterPremium.exe"
        }; 

        /// <summary>
        /// ProductID must be set before getDetails runs, because the service queries use it as
        /// their key.
        /// </summary>
        public AboutViewModel()
        {

           AllLibrariesDetails = new ObservableCollection<LibraryDetails>(GetLibraryDetails());
            ObberenClickCommand = new RelayCommand(ObberenLinkClick);
            SupportClickCommand = new RelayCommand(SupportLinkClick);
            SalesClickCommand = new RelayCommand(SalesLinkClick);
            RegistrationDetailsCommand= new RelayCommand(OpenRegistrationDetails);
            UserRegistrationCommand= new RelayCommand(OpenUserRegistrationDetails);
            EmailAddressCommand = new RelayCommand(EmailAddressClick);
            if (string.IsNullOrEmpty(mSysVariables.PL_RegisteredCompanyName))
            {
                CompanyName = "Evaluation Version";
            }
            else
            {
                  string registeredcompanyname = mSysVariables.PL_RegisteredCompanyName;
                  // Each ampersand is doubled, so "A & B" becomes "A && B". A label that treats
                  // '&' as an access-key marker then shows one literal ampersand.
                  CompanyName = registeredcompanyname.Replace("&", "&&");

            }
            // An empty install key makes ProductID "Evaluation Version". That text then goes to
            // the service unchanged, since it contains no dashes.
            if (mSysVariables.PL_InstallKey.Length > 0)
            {
                ProductID = mSysVariables.PL_InstallKey;
            }
            else
            {
                ProductID = "Evaluation Version";
            }
            HelpSupport = "Help & Support Contacts:";

            dtDetails = new DataTable();
            getDetails();

        }

        private void EmailAddressClick()
        {
            try
            {
                // Compares against the "-" sentinel from EmailID; errors from starting the mail
                // handler are caught and dropped.
                if (EmailID != "-")
                {
                    Process.Start("mailto:" + EmailID);
                }
                
            }
            catch (Exception er)
            {
                string m = er.Message;
            }
        }

        /// <summary>
        /// Builds one entry per name in libraries and looks up the matching file in the
        /// application's startup folder; a missing file leaves version and date as "Not Found"
        /// instead of throwing.
        /// </summary>
        public List<LibraryDetails> GetLibraryDetails()
        {
            List<LibraryDetails> _libraryDetails = new List<LibraryDetails>();
            for (int i = 0; i < libraries.Count; i++)
            {
                LibraryDetails _libraryDetail = new LibraryDetails();
                FileInfo _fileLocation = new FileInfo(Application.StartupPath + "\\" + DLLs[i]);

                _libraryDetail.LibraryName = libraries[i];
                _libraryDetail.LibraryVersion = "Not Found";
                _libraryDetail.LibraryDate = "Not Found";
                if (_fileLocation.Exists)
                {
                    FileVersionInfo _libraryVersion = FileVersionInfo.GetVersionInfo(Application.StartupPath + "\\" + DLLs[i]);
                    _libraryDetail.LibraryVersion = _libraryVersion.FileMajorPart + "." + _libraryVersion.FileMinorPart + "." + _libraryVersion.FileBuildPart;

                    DateTime _lastWriteDate = _fileLocation.LastWriteTime;
                    // Uses the last write time of the file, formatted with the current culture's
                    // short date pattern, so the same file can read 03/04/2024 or 04/03/2024
                    // depending on locale.
                    string _dateFormat = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern;
                    _libraryDetail.LibraryDate = _lastWriteDate.ToString(_dateFormat);

                }

                
                _libraryDetails.Add(_libraryDetail);
            }

            return _libraryDetails;
        }
     
        /// <summary>
        /// Hands the target to the shell through Process.Start. Any exception is caught and only
        /// its message read, so a failure shows nothing to the user.
        /// </summary>
        public void ObberenLinkClick()
        {
            try
            {
                Process.Start("www.vendor.example/");
            }
            catch (Exception er)
            {
                string m = er.Message;
            }
        }

        public void SupportLinkClick()
        {
            try
            {
                Process.Start("mailto:support@vendor.example");
            }
            catch (Exception er)
            {
                string m = er.Message;
            }
        }

        public void SalesLinkClick()
        {
            try
            {
                Process.Start("mailto:sales@vendor.example");
            }
            catch (Exception er)
            {
                string m = er.Message;
            }
        }

        public void OpenRegistrationDetails()
        {
            try
            {
                // Access is allowed in tools mode or when the current user's UserRegDetails flag
                // is true; every other user gets a warning box and no event.
                if (SystemVariables.IsBPToolsMode || CommonProperties.PL_oCurrentUser.UserRegDetails==true)
                {
                    if (EventOpenRegistrationDetails != null)
                    {
                        // Dashes are removed before raising the event, so an ID such as "AB-CD-EF"
                        // arrives as "ABCDEF".
                        EventOpenRegistrationDetails(ProductID.Replace("-", string.Empty));
                    }
                }
                else
                {
                    MessageBox.Show("You do not have User Rights to Access this Information." + Environment.NewLine +"Please contact your Administrator.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
            }
            catch (Exception _exception)
            {
                ErrorDialog.ShowDialog(_exception, false);
            }
        }

        public void OpenUserRegistrationDetails()
        {
            try
            {
                if (SystemVariables.IsBPToolsMode || CommonProperties.PL_oCurrentUser.UserRegDetails == true)
                {
                    if (EventOpenUserRegistrationDetails != null)
                    {
                        EventOpenUserRegistrationDetails(ProductID.Replace("-", string.Empty));
                        // Runs only after the event handler returns, because handlers are invoked
                        // synchronously. A handler that shows a modal dialog therefore has the
                        // counts reloaded once that dialog closes.
                        getDetails();
                    }
                }
                else
                {
                    MessageBox.Show("You do not have User Rights to Access this Information." + Environment.NewLine +"Please contact your Administrator.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
            }
            catch (Exception _exception)
            {
                ErrorDialog.ShowDialog(_exception, false);
            }

            
        }
        /// <summary>
        /// Queries the service twice with the dash-free ProductID: once for the usage counts and
        /// once for the registration row. Any exception is swallowed, so a table keeps its earlier
        /// value if its call fails.
        /// </summary>
        private void getDetails()
        {
            try
            {
                NorreLio.Palladium.Common.Settings.PalladiumWeb.SyreRexWPF palweb = new NorreLio.Palladium.Common.Settings.PalladiumWeb.SyreRexWPF();
                dtDetails = palweb.GetUsersCount(ProductID.Replace("-", string.Empty));
                dtRegistrationDetails = palweb.GetRegisteredUserDetails(ProductID.Replace("-", string.Empty));
                // Only the two count properties are announced; the view reads EmailID again only
                // when something else asks for it.
                RaisePropertyChanged("UserCount");
                RaisePropertyChanged("ActivationCount");
            }

            catch(Exception)
            {
            }

            
        }

    }

    /// <summary>
    /// One row of the About screen's library list; LibraryVersion and LibraryDate hold "Not Found"
    /// when the file is absent.
    /// </summary>
    public class LibraryDetails
    {
        public string LibraryName { get; set; }
        public string LibraryVersion { get; set; }

        public string LibraryDate { get; set; }
    }

}
