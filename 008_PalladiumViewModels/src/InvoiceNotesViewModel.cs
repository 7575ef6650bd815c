namespace Palladium.ViewModels {
    using GalaSoft.MvvmLight;
    using GalaSoft.MvvmLight.Command;

    /// <summary>
    /// Invoice notes view model.
    /// </summary>
    public class InvoiceNotesViewModel : BaseViewModel {
        #region Declarations . . .
        /// <summary>
        /// The view closes the form on this; isOk tells whether InvoiceNotes should be kept.
        /// </summary>
        public delegate void DlgtCloseInvoiceNotesForm(bool isOk);

        /// <summary>
        /// The invoice notes.
        /// </summary>
        private string _invoiceNotes;
        #endregion

        #region Event Handlers
        /// <summary>
        /// Occurs when event close invoice notes form.
        /// </summary>
        public event DlgtCloseInvoiceNotesForm EventCloseInvoiceNotesForm;
        #endregion

        #region Properties . . .  
        /// <summary>
        /// Gets or sets the invoice notes.
        /// </summary>
        /// <value>The invoice notes.</value>
        public string InvoiceNotes {
            get {
                return this._invoiceNotes;
            }

            set {
                this._invoiceNotes = value;
                this.RaisePropertyChanged(() => this.InvoiceNotes);
            }
        }

        /// <summary>
        /// Gets or sets the cancel command.
        /// </summary>
        /// <value>The cancel command.</value>
        public RelayCommand<bool> CancelCommand { get; set; }
        #endregion

        #region Functions . . .  
        /// <summary>
        /// Initializes a new instance of the <see cref="InvoiceNotesViewModel"/> class.
        /// </summary>
        public InvoiceNotesViewModel() {
            // There is only one command; the view passes true or false as its parameter, so it
            // serves both OK and Cancel.
            this.CancelCommand = new RelayCommand<bool>(this.CloseInterestBillingForm);
        }

        /// <summary>
        /// Closes the interest billing form.
        /// </summary>
        /// <param name="isOk">If set to <c>true</c> is ok.</param>
        public void CloseInterestBillingForm(bool isOk) {
            // With no subscriber the call does nothing and the form stays open.
            if (this.EventCloseInvoiceNotesForm != null) {
                this.EventCloseInvoiceNotesForm(isOk);
            }
        }
        #endregion
    }
}
