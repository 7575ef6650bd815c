/*
 * Loads the registration record for one key code and exposes its fields as read-only strings for
 * display. The constructor stores the key code and calls getDetails. getDetails asks
 * SyreRexWPF.GetRegisteredUserDetails for a DataTable and toggles the loading-panel properties
 * around the call. Each field property reads a named column from the first row of that table. When
 * there is no table or no row, it returns an empty string, or "0" for UserCount. Nothing reloads
 * the data after construction, so the values stay fixed for the object's lifetime.
 */
using System;
using System.Data;
using NorreLio.Palladium.Common.Settings.PalladiumWeb;

namespace Palladium.ViewModels.ViewModels.Help.SoftwareLicensing
{
    public class RegistrationDetailsViewModel : BaseViewModel
    {
        #region Class Methods

        /// <summary>
        /// The lookup runs synchronously inside the constructor, so the caller receives the object
        /// only after the service call has finished or failed.
        /// </summary>
        public RegistrationDetailsViewModel(string KeyCode)
        {
            keyCode = KeyCode;
            // Starting with an empty table means that if the service call throws, the getters see
            // zero rows and return their defaults instead of failing.
            dtDetails = new DataTable();
            getDetails();
        }

        #endregion

        #region class Implementation

        /// <summary>
        /// Holds whatever the service returned. Only row 0 is ever read, so any extra rows are
        /// ignored. It may also be null if the service returns null, which every getter checks for.
        /// </summary>
        private DataTable dtDetails;
        #endregion

        #region Public Properties

        public string CompanyName
        {
            get
            {
                // Every getter uses the same guard: with a null table or zero rows it returns its
                // default instead of indexing row 0.
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    // The column must exist in the returned table or the indexer throws. A DBNull
                    // cell converts to an empty string through Convert.ToString.
                    return Convert.ToString(dtDetails.Rows[0]["strCoName"]);
                }
                else
                {
                    return string.Empty;
                }
            }
        }

        public string Contact
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["strContact"]);
                }
                else
                {
                    return string.Empty;
                }
            }
        }

        public string Address
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["strAddress"]);
                }
                else
                {
                    return string.Empty;
                }
            }
        }

        public string City
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["strCity"]);
                }
                else
                {
                    return string.Empty;
                }
            }
        }

        public string Province
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["strProvince"]);
                }
                else
                {
                    return string.Empty;
                }
            }
        }

        public string Postal
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["strPostal"]);
                }
                else
                {
                    return string.Empty;
                }
            }
        }

        public string Country
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["strCountry"]);
                }
                else
                {
                    return string.Empty;
                }
            }
        }

        public string Phone
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["strPhone"]);
                }
                else
                {
                    return string.Empty;
                }
            }
        }

        public string Fax
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["strFax"]);
                }
                else
                {
                    return string.Empty;
                }
            }
        }

        public string Email
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["strEmail"]);
                }
                else
                {
                    return string.Empty;
                }
            }
        }

        public string Password
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["strPwd"]);
                }
                else
                {
                    return string.Empty;
                }
            }
        }

        public string UserCount
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["intUserCount"]);
                }
                else
                {
                    // Unlike the other properties, the default here is "0", so a missing record
                    // still reads as a count. The value stays a string whatever the column's type.
                    return "0";
                }
            }
        }

        public string MobileSalesKey
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["strKeyCodeMobiSales"]);
                }
                else
                {
                    return string.Empty;
                }
            }
        }

        public string UpgradeKey
        {
            get
            {
                if (dtDetails != null && dtDetails.Rows.Count > 0)
                {
                    return Convert.ToString(dtDetails.Rows[0]["strUpKeyCode"]);
                }
                else
                {
                    return string.Empty;
                }                
            }
        }

        /// <summary>
        /// The constructor overwrites this initial value with its argument, and the getter below
        /// turns a null argument into an empty string.
        /// </summary>
        private string keyCode = string.Empty;
        public string KeyCode
        {
            get { return keyCode ?? string.Empty; }
        }

        #endregion

        #region Private Fields

        private bool showLoadingPanel;
        private string loadingPanelContent = "Loading...";

        #endregion

        #region Public Members

        public bool ShowLoadingPanel
        {
            get { return showLoadingPanel; }
            set
            {
                showLoadingPanel = value;
                // The change notification is raised on every set, even when the value is
                // unchanged.
                RaisePropertyChanged("ShowLoadingPanel");
            }
        }

        public string LoadingPanelContent
        {
            get { return loadingPanelContent; }
            set
            {
                // Null or empty input resets the text to "Loading...". So the string.Empty written
                // at the end of getDetails leaves "Loading..." rather than a blank label.
                if (!string.IsNullOrEmpty(value))
                    loadingPanelContent = value;
                else
                    loadingPanelContent = "Loading...";
                RaisePropertyChanged("LoadingPanelContent");
            }
        }

        #endregion

        #region Private Methods

        private void getDetails()
        {
            // The panel is shown before the call and hidden afterwards whether the call succeeded
            // or not. Because this runs in the constructor, these notifications fire before the
            // caller holds the object.
            ShowLoadingPanel = true;
            LoadingPanelContent = "Please wait..." + Environment.NewLine + "Loading Registration Details.";
            try
            {
                SyreRexWPF SyreRex = new SyreRexWPF();
                // If this call throws, the assignment is skipped and dtDetails keeps the empty
                // table set in the constructor. The exception is discarded, so a failed lookup
                // shows up only as blank fields.
                dtDetails = SyreRex.GetRegisteredUserDetails(keyCode);
            }
            catch (Exception)
            {
            }
            LoadingPanelContent = string.Empty;
            ShowLoadingPanel = false;
        }

        #endregion
    }
}
