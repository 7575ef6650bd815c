/*
 * Collects a tax identification number for a customer and saves it when OK is pressed. OkClick
 * refuses an empty TPIN with a message box and leaves the form open; otherwise it records the
 * number against CustomerNumber through the dashboard repository and raises eventCloseform with
 * true.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using System.Windows;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using System.Windows.Forms;
using Palladium.DataAccess.Repository.PointOfSale;

namespace Palladium.ViewModels.ViewModels.PointOfSale
{
    public class POSCustomerTPINViewModel: BaseViewModel
    {
        #region Delegates

        public delegate void DlgtEventCloseForm(bool isOk);

        #endregion

        #region Properties

        string customerTpin = string.Empty;

        public string CustomerTPIN
        {
            get
            {
                return customerTpin;
            }

            set
            {
                customerTpin = value;
                base.RaisePropertyChanged(() => this.CustomerTPIN);
            }
        }

        /// <summary>
        /// Defaults to empty and is passed to RecordCustomerTPIN unchanged; nothing in this class
        /// checks it.
        /// </summary>
        public string customerNumber = string.Empty;

        public string CustomerNumber
        {
            get
            {
                return customerNumber;
            }

            set
            {
                customerNumber = value;
                base.RaisePropertyChanged(() => this.CustomerNumber);
            }
        }

        #endregion


        #region Commands

        public RelayCommand OkCommand { get; set; }

        #endregion

        #region Events

        public event DlgtEventCloseForm eventCloseform;

        #endregion

        #region Fields

        public POSDashboardDB pOSDashboardDB;

        #endregion

        #region Constructor

        public POSCustomerTPINViewModel()
        {
            OkCommand = new RelayCommand(OkClick);

            pOSDashboardDB = new POSDashboardDB();
        }

        #endregion

        #region Commands

        /// <summary>
        /// A whitespace-only TPIN passes the empty check and is saved. eventCloseform is invoked
        /// without a null check, so a handler must be attached before the command runs.
        /// </summary>
        public void OkClick()
        {
            if (string.IsNullOrEmpty(this.CustomerTPIN))
            {
                CustomMessageBoxPOS.Show(SystemVariables.AddCustomerTPIN, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return;
            }
            pOSDashboardDB.RecordCustomerTPIN(this.CustomerNumber, CustomerTPIN);
            eventCloseform(true);
        }
        #endregion
       
    }
}
