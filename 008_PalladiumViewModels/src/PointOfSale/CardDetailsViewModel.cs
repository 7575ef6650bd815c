/*
 * Collects card details from the form, normalises them and runs one card payment or refund through
 * EFTTransaction on a background task. The four card field setters re-run DoValidation on each
 * change, and DoValidation turns the OK button on only when all four hold text. OkClick strips the
 * hyphens from the card number, reorders the expiry parts, and then starts ProcessTransaction
 * without awaiting it. ProcessTransaction reports progress, result dialogs and close requests
 * through delegate events. After each dialog event, the string in ButtonClick decides whether to
 * close the form, retry or stop.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Net.Sockets;
using System.Threading.Tasks;

namespace Palladium.ViewModels.PointOfSale
{
    public class CardDetailsViewModel : BaseViewModel
    {
        #region Fields

        private bool _isOkVisible;
        private string _expDate;
        private string _cardNumber;
        private string _cvvNumber;
        private string _docNumber;
        private bool _isRefund;
        private string _cardHolderName;
        public bool isManual;
        /// <summary>
        /// Charge amount that OkClick hands to ProcessTransaction, so it must be set before OK is
        /// pressed.
        /// </summary>
        public decimal Amount;
        /// <summary>
        /// Becomes true only when the terminal approves and ButtonClick is "OK", just before the
        /// form is asked to close, so a caller can read it after the close.
        /// </summary>
        public bool _isEFTSucessful = false;
        private string _posDrawer;
        private string _buttonClick;
        private string _date;

        #endregion Fields

        #region Properties

        /// <summary>
        /// Replaced by a new EFTTransaction on every ProcessTransaction run, retries included.
        /// </summary>
        public EFTTransaction eFTTransaction;

        public string CardHolderName
        {
            get
            {
                return _cardHolderName;
            }
            set
            {
                _cardHolderName = value;
                RaisePropertyChanged(() => CardHolderName);
                // Each of the four card fields re-checks OK visibility on every change, including
                // the normalising assignment OkClick makes to CardNumber.
                DoValidation();
            }
        }

        public string CVVNumber
        {
            get
            {
                return _cvvNumber;
            }
            set
            {
                _cvvNumber = value;
                RaisePropertyChanged(() => CVVNumber);
                DoValidation();
            }
        }

        public string CardNumber
        {
            get { return _cardNumber; }
            set
            {
                _cardNumber = value;
                RaisePropertyChanged(() => CardNumber);
                DoValidation();
            }
        }

        public string ExpDate
        {
            get { return _expDate; }
            set
            {
                _expDate = value;
                RaisePropertyChanged(() => ExpDate);
                DoValidation();
            }
        }

        public string Date
        {
            get { return _date; }
            set
            {
                _date = value;
                RaisePropertyChanged(() => Date);
            }
        }

        public bool IsOkVisible
        {
            get { return _isOkVisible; }
            set
            {
                _isOkVisible = value;
                RaisePropertyChanged(() => IsOkVisible);
            }
        }

        public string DocNumber
        {
            get { return _docNumber; }
            set
            {
                _docNumber = value;
                RaisePropertyChanged(() => DocNumber);
            }
        }

        public bool IsRefund
        {
            get { return _isRefund; }
            set
            {
                _isRefund = value;
                RaisePropertyChanged(() => IsRefund);
            }
        }

        public string PosDrawer
        {
            get { return _posDrawer; }
            set
            {
                _posDrawer = value;
                RaisePropertyChanged(() => PosDrawer);
            }
        }

        /// <summary>
        /// Compared with "OK", "Retry" and "Cancel" right after a dialog event returns; any other
        /// value ends the run with the form left open.
        /// </summary>
        public string ButtonClick
        {
            get { return _buttonClick; }
            set
            {
                _buttonClick = value;
                RaisePropertyChanged(() => ButtonClick);
            }
        }

        #endregion Properties

        #region Commands

        public RelayCommand OkCommand { get; set; }

        public RelayCommand CancleCommand { get; set; }

        #endregion Commands

        #region Events

        public delegate void dlgtCloseForm();

        /// <summary>
        /// Plain delegate field rather than an event; it is invoked on cancel, on approval with
        /// "OK", and on "Cancel" after a decline or failure.
        /// </summary>
        public dlgtCloseForm EventCloseForm;

        public delegate void DlgtOpenProgressStatus();

        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        public delegate void DlgtOpenProgressStatusUpdate(String i);

        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        public delegate void DlgtOpenErrorDialogEvent(String message, bool isError);

        public event DlgtOpenErrorDialogEvent EventOpenErrorDialog;

        #endregion Events

        #region Constructor

        public CardDetailsViewModel()
        {
            CancleCommand = new RelayCommand(CancleClick);
            OkCommand = new RelayCommand(OkClick);
        }

        #endregion Constructor

        public string CardNo = "";
        public string ExDate = "";

        #region Methods

        private void CancleClick()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }

        /// <summary>
        /// Normalises the typed card number and expiry, then starts the transaction; this catch
        /// only sees failures in the parsing steps, because ProcessTransaction catches its own
        /// errors.
        /// </summary>
        private async void OkClick()
        {
            try
            {
                // Example: "07/26" gives s = ["07","26"], then Date = ["26","07"] and Date1 =
                // "2607". Without a '/' s[1] throws IndexOutOfRangeException, and a null ExpDate
                // throws NullReferenceException; both land in the catch.
                string[] s = ExpDate.Split('/');
                string[] Date = new string[2] { s[1], s[0] };
                // Example: "1234-5678" splits into ["1234","5678"] and rejoins as "12345678".
                string[] CardNo = CardNumber.Split('-');
                string CardNumber1 = string.Empty;
                string Date1 = string.Empty;
                foreach (string s2 in CardNo) { CardNumber1 += s2; }
                foreach (string s22 in Date) { Date1 += s22; }
                CardNumber = CardNumber1;
                // "this." is required because the local array named Date hides the Date property
                // here.
                this.Date = Date1;
                // Not awaited: ProcessTransaction is async void, so OkClick returns as soon as the
                // background work starts.
                ProcessTransaction(Amount, true);
            }
            catch (Exception ex)
            {
                if (EventOpenErrorDialog != null)
                {
                    EventOpenErrorDialog(Common.Shared.ExceptionMessage.EFTDeclined + ex, true);
                }
                // Runs OkClick again with the current field values when the error dialog leaves
                // ButtonClick at "Retry".
                if (ButtonClick == "Retry")
                {
                    OkClick();
                }
            }
        }
        #endregion Methods
        /// <summary>
        /// While any of the four fields is still null, IsOkVisible keeps its earlier value (false
        /// at start). Once all four are non-null, OK shows only if none is empty; for example,
        /// clearing the CVV to "" hides it again.
        /// </summary>
        private void DoValidation()
        {
            if (CVVNumber != null && ExpDate != null && CardNumber != null && CardHolderName != null)
            {

                if (string.IsNullOrEmpty(CVVNumber) || string.IsNullOrEmpty(ExpDate) || string.IsNullOrEmpty(CardNumber) || string.IsNullOrEmpty(CardHolderName))
                {
                    IsOkVisible = false;
                }
                else
                {
                    IsOkVisible = true;
                }
            }
        }

        private void CloseForm()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm();
            }
        }

        /// <summary>
        /// Opens the progress display, then on a pool thread builds the transaction, waits for the
        /// terminal and branches on the result code. Every outcome is reported through the events,
        /// and a retry starts a fresh run.
        /// </summary>
        public async void ProcessTransaction(decimal amount, bool isManual)
        {
            try
            {
                if (EvenOpenProgressStatus != null)
                {
                    EvenOpenProgressStatus();
                }
                // Everything raised inside this lambda runs on a thread-pool thread, so
                // subscribers that touch UI elements have to marshal to the UI thread themselves.
                await Task.Run(async () =>
                {
                    if (EventUpdateProgressStatus != null)
                    {
                        EventUpdateProgressStatus("Awaiting Cardholder....");
                    }
                    // Uses the hyphen-free CardNumber and the reordered Date that OkClick wrote
                    // before this call.
                    eFTTransaction = new EFTTransaction(CardNumber, Date, CVVNumber, DocNumber, isManual, amount, IsRefund, PosDrawer);
                    // .Result blocks this pool thread until the terminal answers; any failure
                    // comes back wrapped in an AggregateException.
                    string[] res = eFTTransaction.eftTransact().Result;
                    if (EventUpdateProgressStatus != null)
                    {
                        EventUpdateProgressStatus("");
                    }
                    // A code of "0" in res[0] means approved; any other code shows the decline
                    // message with res[1] appended.
                    if (res[0] == "0")
                    {
                        if (EventOpenErrorDialog != null)
                        {
                            EventOpenErrorDialog("Approved", false);
                        }
                        if (ButtonClick == "OK")
                        {
                            _isEFTSucessful = true;
                            if (EventCloseForm != null)
                            {
                                EventCloseForm();
                            }
                        }
                    }
                    else
                    {
                        if (EventOpenErrorDialog != null)
                        {
                            EventOpenErrorDialog(Common.Shared.ExceptionMessage.EFTDeclined + res[1], true);
                        }
                        if (ButtonClick == "Retry")
                        {
                            // Starts a new, unawaited run with the same amount; this run then
                            // finishes.
                            ProcessTransaction(amount, true);
                        }
                        else if (ButtonClick == "Cancel")
                        {
                            if (EventCloseForm != null)
                            {
                                EventCloseForm();
                            }
                        }
                    }
                }
                );
            }
            catch (Exception ex)
            {
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
                if (EventOpenErrorDialog != null)
                {
                    // Since .Result wraps failures, a terminal timeout shows up as a
                    // SocketException inside InnerException and gets its own message.
                    SocketException err = ex.InnerException as SocketException;
                    if (err != null && err.SocketErrorCode == SocketError.TimedOut)
                    {
                        EventOpenErrorDialog(Common.Shared.ExceptionMessage.EFTTimeout, true);
                    }
                    else
                    {
                        EventOpenErrorDialog(Common.Shared.ExceptionMessage.EFTDeclined + ex, true);
                    }
                }

                if (ButtonClick == "Retry")
                {
                    ProcessTransaction(amount, true);
                }
                else if (ButtonClick == "Cancel")
                {
                    if (EventCloseForm != null)
                    {
                        EventCloseForm();
                    }
                }
            }
            finally
            {
                // Clears the status text on every path, success included, even though the catch
                // has already cleared it.
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
            }
        }
    }
}
