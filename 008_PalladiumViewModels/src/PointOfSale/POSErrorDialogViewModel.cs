/*
 * Holds the state of a point-of-sale error or success dialog: the message, a document number, a
 * refund flag, and which button set is visible. Each of the four button commands stores a fixed
 * word in Type and then invokes EventCloseForm. Whoever shows the dialog can read Type after it
 * closes to learn which button was pressed.
 */
using Palladium.Entities;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using System.Windows;

namespace Palladium.ViewModels.PointOfSale
{
    public class POSErrorDialogViewModel : BaseViewModel
    {
        #region Delegates
        public delegate void DlgtManualButtonEvent();
        public event DlgtManualButtonEvent EventManualButtonClick;

        public delegate void DlgtRetryButtonEvent();
        public event DlgtRetryButtonEvent EventRetryButtonClick;

        public delegate void DlgtCancelButtonEvent();
        public event DlgtCancelButtonEvent EventCancelButtonClick;

        public delegate void dlgtCloseForm();
        /// <summary>
        /// A public delegate field rather than an event, so outside code can both assign and invoke
        /// it directly. Each click handler calls it only when it is set.
        /// </summary>
        public dlgtCloseForm EventCloseForm;
        #endregion

        #region Message
        string _message;
        public string Message
        {
            get
            {
                return _message;
            }
            set
            {
                _message = value;
                RaisePropertyChanged(() => Message);
            }
        }
        #endregion

        #region DocNumber
        string _docNumber;
        public string DocNumber
        {
            get { return _docNumber; }
            set
            {
                _docNumber = value;
                RaisePropertyChanged(() => DocNumber);
            }
        }
        #endregion

        #region IsRefund
        bool _isRefund = false;
        public bool IsRefund
        {
            get
            {
                return _isRefund;
            }
            set
            {
                _isRefund = value;
                RaisePropertyChanged(() => IsRefund);
            }
        }
        #endregion

        #region Type
        /// <summary>
        /// Set to "Manual", "Retry", "Cancel" or "OK" by the matching click handler, before the
        /// close callback runs.
        /// </summary>
        string _type;
        public string Type
        {
            get
            {
                return _type;
            }
            set
            {
                _type = value;
                RaisePropertyChanged(() => Type);
            }
        }
        #endregion

        #region IsErrorDialogVisible
        /// <summary>
        /// Starts false, and no member of this class changes it.
        /// </summary>
        bool _isErrorDialogVisible = false;
        public bool IsErrorDialogVisible
        {
            get
            {
                return _isErrorDialogVisible;
            }
            set
            {
                _isErrorDialogVisible = value;
                RaisePropertyChanged(() => IsErrorDialogVisible);
            }
        }
        #endregion

        #region Button Visibility
        /// <summary>
        /// Both Visibility fields start at Visible, the enum's default value, until the owner sets
        /// them.
        /// </summary>
        Visibility _isSuccessDigalog;
        public Visibility IsSuccessDigalog
        {
            get
            {
                return _isSuccessDigalog;
            }
            set
            {
                _isSuccessDigalog = value;
                RaisePropertyChanged(() => IsSuccessDigalog);
            }
        }

        Visibility _isErrorDigalog;
        public Visibility IsErrorDigalog
        {
            get
            {
                return _isErrorDigalog;
            }
            set
            {
                _isErrorDigalog = value;
                RaisePropertyChanged(() => IsErrorDigalog);
            }
        }
        #endregion

        #region COMMANDS
        /// <summary>
        /// CancleCommand is spelled this way, and it is the name a view binds to in order to reach
        /// CancelButtonClick.
        /// </summary>
        public RelayCommand ManualCommand { get; set; }
        public RelayCommand RetryCommand { get; set; }
        public RelayCommand CancleCommand { get; set; }
        public RelayCommand OKCommand { get; set; }
        #endregion

        #region Constructor
        public POSErrorDialogViewModel()
        {
            ManualCommand = new RelayCommand(ManualButtonClick);
            RetryCommand = new RelayCommand(RetryButtonClick);
            CancleCommand = new RelayCommand(CancelButtonClick);
            OKCommand = new RelayCommand(OKClick);
        }
        #endregion

        #region Button Click
        /// <summary>
        /// If EventCloseForm is null, the click still records Type but nothing closes the dialog.
        /// </summary>
        public void ManualButtonClick()
        {
            Type = "Manual";
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }
        public void RetryButtonClick()
        {
            Type = "Retry";
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }
        public void CancelButtonClick()
        {
            Type = "Cancel";
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }
        public void OKClick()
        {
            Type = "OK";
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }
        #endregion
    }
}
