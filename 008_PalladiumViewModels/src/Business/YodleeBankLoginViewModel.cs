/*
 * Holds the user name, password and token for a login dialog, and records in IsValidUser whether
 * the dialog was confirmed or cancelled. Both commands set the flag first and then raise
 * eventCloseAddForm, so a handler that closes the form can read IsValidUser right away.
 */
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Business;
using Palladium.Entities.Business;
using GalaSoft.MvvmLight.Command;
using System.Linq.Expressions;
using System.Windows.Forms;

namespace Palladium.ViewModels.Business
{
    public class YodleeBankLoginViewModel : BaseViewModel
    {
        #region Properties

        private string _userName;
        public string UserName
        {
            get
            {
                return _userName;
            }
            set
            {
                _userName = value;
                // Raising the change notification lets the bound text box and any other binding
                // pick up the new value.
                RaisePropertyChanged(() => UserName);
            }
        }

        private string _password;
        public string Password
        {
            get
            {
                return _password;
            }
            set
            {
                _password = value;
                RaisePropertyChanged(() => Password);
            }
        }

        private string _encryptedToken;
        public string EncryptedToken
        {
            get
            {
                return _encryptedToken;
            }
            set
            {
                _encryptedToken = value;
                RaisePropertyChanged(() => EncryptedToken);
            }
        }

        public RelayCommand OkCommand { get; set; }
        public RelayCommand CloseCommand { get; set; }
        #endregion

        #region Events

        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;
        #endregion

        /// <summary>
        /// Plain public field with no change notification; it is false until a command runs, and OK
        /// sets it true without looking at the user name or password.
        /// </summary>
        public bool IsValidUser;

        #region Constructor

        public YodleeBankLoginViewModel()
        {
            OkCommand  = new RelayCommand(this.okClick);
            CloseCommand = new RelayCommand(this.CloseClick);
        }

        #endregion

        #region Methods

        private void CloseClick()
        {
            IsValidUser = false;
            // The null check covers the case where no form has subscribed yet; the flag is still
            // updated.
            if (eventCloseAddForm != null)
                eventCloseAddForm();
        }
        private void okClick()
        {
            // The flag is set before the event so that the closing handler sees the final answer.
            IsValidUser = true;
            if (eventCloseAddForm != null)
                eventCloseAddForm();
        }
        #endregion
    }
}
