/*
 * Lists the activations recorded for one key code and lets an administrator deactivate the
 * selected one. The constructor creates DeactivateCommand, stores the key code and loads the list
 * through getDetails, which fills dtDetails from SyreRexWPF.GetActivatedUserDetails. Selecting a
 * row sets SelectedUserDetails, whose setter recomputes IsDeactivateEnabled from the current
 * user's rights. DeactivateUser reads fields from the selected row by position, asks for
 * confirmation and calls the deactivation on clProdSet. It then reloads the list and raises
 * UserActivationList so the bound view sees the new table.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.Linq.Expressions;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using GalaSoft.MvvmLight.Command;
using NorreLio.Palladium.Common.Settings.PalladiumWeb;

namespace Palladium.ViewModels.ViewModels.Help.SoftwareLicensing
{
    public class UserActivationDetailsViewModel : BaseViewModel
    {
        #region Class Methods

        public UserActivationDetailsViewModel(string KeyCode)
        {
            // The command is created with no can-execute predicate, so it can always run.
            // DeactivateUser repeats its own checks before acting.
            DeactivateCommand = new RelayCommand(DeactivateUser);
            keyCode = KeyCode;
            dtDetails = new DataTable();
            getDetails();
        }

        #endregion

        #region class Implementation

        private DataTable dtDetails;
        #endregion

        #region Public Properties

        /// <summary>
        /// Returns the table itself, which getDetails replaces on each reload. Bindings see a new
        /// table only after the UserActivationList change notification, and the value is null if
        /// the service returned null.
        /// </summary>
        public DataTable UserActivationList
        {
            get
            {
                return dtDetails;
            }
        }
        
        private string keyCode = string.Empty;

        #endregion

        #region Private Fields

        private bool showLoadingPanel;
        private string loadingPanelContent = "Loading...";
        private DataRowView _selectedUserDetails;
        private bool _isDeactivateEnabled;

        #endregion

        #region Public Members

        public bool ShowLoadingPanel
        {
            get { return showLoadingPanel; }
            set
            {
                showLoadingPanel = value;
                RaisePropertyChanged("ShowLoadingPanel");
            }
        }

        public string LoadingPanelContent
        {
            get { return loadingPanelContent; }
            set
            {
                if (!string.IsNullOrEmpty(value))
                    loadingPanelContent = value;
                else
                    loadingPanelContent = "Loading...";
                RaisePropertyChanged("LoadingPanelContent");
            }
        }

        public DataRowView SelectedUserDetails
        {
            get { return _selectedUserDetails; }
            set 
            { 
                _selectedUserDetails = value;
                RaisePropertyChanged(() => SelectedUserDetails);

                // Deactivation is enabled only when a row is selected and the current user is an
                // administrator but not the default user. Clearing the selection disables it
                // again.
                if (_selectedUserDetails != null && CommonProperties.PL_oCurrentUser.IsAdmin && !CommonProperties.PL_oCurrentUser.IsDefaultUser)
                {
                    IsDeactivateEnabled = true;
                }
                else
                {
                    IsDeactivateEnabled = false;
                }
            }
        }

        public bool IsDeactivateEnabled 
        {
            get { return _isDeactivateEnabled; }
            set 
            { 
                _isDeactivateEnabled = value;
                RaisePropertyChanged(() => IsDeactivateEnabled);
            }        
        }

        #endregion

        #region Commands

        public RelayCommand DeactivateCommand { get; set; }

        #endregion

        #region Private Methods

        private void getDetails()
        {
            ShowLoadingPanel = true;
            LoadingPanelContent = "Please wait..." + Environment.NewLine + "Loading Activation Details.";
            try
            {
                SyreRexWPF SyreRex = new SyreRexWPF();
                dtDetails = SyreRex.GetActivatedUserDetails(keyCode);
            }
            catch (Exception)
            {
            }
            LoadingPanelContent = string.Empty;
            ShowLoadingPanel = false;
        }

        public void DeactivateUser()
        {
            try
            {
                //Check if the user is admin, the selected user details is not null and it has more than 7 items in the itemarray
                if (CommonProperties.PL_oCurrentUser.IsAdmin && SelectedUserDetails != null && SelectedUserDetails.Row != null && SelectedUserDetails.Row.ItemArray != null && SelectedUserDetails.Row.ItemArray.Count() > 7)
                {
                    // Columns are read by position, not by name. Indexes 0 to 4 fill strKeyCode
                    // through strActKey and index 7 fills strActivationCodeHID; indexes 5 and 6
                    // are skipped. The count check above guarantees that index 7 exists.
                    object[] objUserDetails = SelectedUserDetails.Row.ItemArray;
                    string strKeyCode = objUserDetails[0].ToString();
                    string strCompName = objUserDetails[1].ToString();
                    string strHostID = objUserDetails[2].ToString();
                    string strSerial = objUserDetails[3].ToString();
                    string strActKey = objUserDetails[4].ToString();
                    string strActivationCodeHID = objUserDetails[7].ToString();

                    // Cancel leaves everything unchanged; only OK goes on to the deactivation
                    // call.
                    if (MessageBox.Show("Software deactivation allows you to free up an additional license for use on another machine. Once the deactivation is completed, this machine " +
                                        " will no longer be licensed for use. Deactivation can only be performed once in a 30 day period per license." + Environment.NewLine +
                                        "Please ensure you are connected to the internet and press OK.", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk) == DialogResult.OK)
                    {
                        ShowLoadingPanel = true;
                        LoadingPanelContent = "Please wait..." + Environment.NewLine + "Deactivating User (" + strSerial + ").";

                        //Consume the "deactivate" method of the registration web service.
                        clProdSet objProdSet = new clProdSet(clProdSet.PalladiumApplication.Palladium);
                        // If this throws, the catch below hides the panel and shows the error, and
                        // the list is not reloaded.
                        objProdSet.DeactivateUser(strKeyCode, strCompName, strHostID, strSerial, strActKey, strActivationCodeHID);

                        LoadingPanelContent = string.Empty;
                        ShowLoadingPanel = false;

                        //Refresh the Activations List
                        getDetails();
                        // getDetails reassigns dtDetails without raising any notification, so this
                        // raise is what makes the view pick up the reloaded table. If the reload
                        // call throws, getDetails swallows the exception and the previous table
                        // stays in place.
                        RaisePropertyChanged("UserActivationList");
                    }
                }
            }
            catch (Exception ex)
            {
                // The panel must be reset here because an exception from the deactivation call
                // skips the reset inside the try block.
                LoadingPanelContent = string.Empty;
                ShowLoadingPanel = false;
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion
    }
}
