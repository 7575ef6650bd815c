/*
 * Reserves the next invoice or credit-note number for a sales document. On Reserve it fetches the
 * next numbers from SalesDB, formats a document ID from them, and saves an InvoiceDocEntity
 * carrying that ID and the notes through SalesReserveDB. After a successful save the form locks
 * its inputs and the Cancel button becomes Close. CancelClick raises EventCloseSalesReservePicker
 * with true only in that locked state.
 */
using System;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using NorreLio.Palladium.Common.Settings;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Shared;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class SalesReserveViewModel : BaseViewModel
    {
        public delegate void dlgtCloseSalesReservePicker(bool isOk);
        public event dlgtCloseSalesReservePicker EventCloseSalesReservePicker;

        /// <summary>
        /// Both numbers are reset to 0 at the start of each ReserveClick and then set from
        /// GetNextDocNumbersSales; after a failed save they keep the fetched values.
        /// </summary>
        public long NextInvoiceNumber = 0;
        public long NextCreditNoteNumber = 0;
        /// <summary>
        /// Copied as is into the saved entity's IsNoPODRequired.
        /// </summary>
        public bool IsPODRequired = false;

        private SalesReserveDB _salesReserveDB;
        private SalesDB _salesDB;
        private bool _isCheckedInvoice;
        private string _notesText;
        private string _documentNumberText;
        private bool _isEnabledRadioButtons;
        private bool _isReadonlyNameText;
        private bool _isEnabledReserveButton;
        private string _cancelButtonText;
        /// <summary>
        /// Guard for ReserveClick: set at the start and cleared only on failure, so it stays true
        /// after a successful reservation.
        /// </summary>
        private bool _isReserving;

        #region Properties
        public bool IsCheckedInvoice
        {
            get
            {
                return this._isCheckedInvoice;
            }

            set
            {
                this._isCheckedInvoice = value;
                RaisePropertyChanged(() => this.IsCheckedInvoice);
            }
        }

        public bool IsEnabledRadioButtons
        {
            get
            {
                return this._isEnabledRadioButtons;
            }

            set
            {
                this._isEnabledRadioButtons = value;
                RaisePropertyChanged(() => this.IsEnabledRadioButtons);
            }
        }

        public bool IsReadonlyNameText
        {
            get
            {
                return _isReadonlyNameText;
            }

            set
            {
                this._isReadonlyNameText = value;
                RaisePropertyChanged(() => this.IsReadonlyNameText);
            }
        }

        public bool IsEnabledReserveButton
        {
            get
            {
                return _isEnabledReserveButton;
            }

            set
            {
                this._isEnabledReserveButton = value;
                RaisePropertyChanged(() => this.IsEnabledReserveButton);
            }
        }

        public string DocumentNumberText
        {
            get
            {
                return this._documentNumberText;
            }

            set
            {
                this._documentNumberText = value;
                RaisePropertyChanged(() => this.DocumentNumberText);
            }
        }

        public string NotesText
        {
            get
            {
                return this._notesText;
            }

            set
            {
                this._notesText = value;
                RaisePropertyChanged(() => this.NotesText);
            }
        }

        public string CancelButtonText
        {
            get
            {
                return _cancelButtonText;
            }

            set
            {
                this._cancelButtonText = value;
                RaisePropertyChanged(() => this.CancelButtonText);
            }
        }
        #endregion

        #region Commands
        public RelayCommand ReserveClickCommand { get; set; }
        public RelayCommand CancelClickCommand { get; set; }
        #endregion

        #region Construction
        /// <summary>
        /// Initial state: invoice selected and every input enabled; nothing is fetched until
        /// Reserve is clicked.
        /// </summary>
        public SalesReserveViewModel()
        {
            this.IsCheckedInvoice = true;
            this.IsEnabledRadioButtons = true;
            this.IsReadonlyNameText = false;
            this.IsEnabledReserveButton = true;
            this.CancelButtonText = "Cancel";      
            this._salesDB = new SalesDB();
            this._salesReserveDB = new SalesReserveDB();

            ReserveClickCommand = new RelayCommand(this.ReserveClick);
            CancelClickCommand = new RelayCommand(this.CancelClick);
        }
        #endregion

        #region methods

        /// <summary>
        /// Runs again on each click until a reservation succeeds; clicks made while a reservation
        /// is still in progress are ignored.
        /// </summary>
        private async void ReserveClick()
        {
            if (this._isReserving)
            {
                return;
            }

            // Set before the first await, so a second click arriving while the repository calls
            // run returns at the guard.
            this._isReserving = true;
            this.NextInvoiceNumber = 0;
            this.NextCreditNoteNumber = 0;

            try
            {
                LastIDEntity documentNumbers =
                    await this._salesDB.GetNextDocNumbersSales();

                NextInvoiceNumber = documentNumbers.InvNumber;

                NextCreditNoteNumber = documentNumbers.CNNumber;

                if (this.IsCheckedInvoice)
                {
                    string padding = string.Empty;
                    // Invoice numbers are padded to nine digits: 1234 has 4 digits, so the
                    // inclusive loop adds 5 zeros, giving "000001234". Numbers of nine or more
                    // digits get no zeros.
                    int noZeros = 9 - NextInvoiceNumber.ToString().Length;

                    for (int index = 1; index <= noZeros; index++)
                    {
                        padding = padding + "0";
                    }

                    if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.InvNumber))
                    {
                        // A user prefix goes before the zeros; for example, prefix P and number
                        // 1234 give "IN-P-000001234".
                        padding = CommonProperties.PL_oCurrentUser.InvNumber + "-" + padding;
                    }

                    this.DocumentNumberText = "IN-" + padding + NextInvoiceNumber;
                }
                else
                {
                    string padding = string.Empty;
                    int noZeros = 9 - NextCreditNoteNumber.ToString().Length;
                    // This loop stops before noZeros, so credit notes get one zero fewer than
                    // invoices: 1234 gets 4 zeros, giving "CN-00001234", eight digits in all.
                    for (int index = 1; index < noZeros; index++)
                    {
                        padding = padding + "0";
                    }

                    if (!string.IsNullOrEmpty(CommonProperties.PL_oCurrentUser.CNNumber))
                    {
                        padding = CommonProperties.PL_oCurrentUser.CNNumber + "-" + padding;
                    }

                    this.DocumentNumberText = "CN-" + padding + NextCreditNoteNumber;
                }

                // Term and tender types are fetched on every attempt, after the document number is
                // already on screen.
                string term = await this._salesReserveDB.GetTerm();
                string tenderTypes = await this._salesReserveDB.GetTenderTypes();

                InvoiceDocEntity invoiceEntity = new InvoiceDocEntity();
                invoiceEntity.InvDocID = this.DocumentNumberText;
                invoiceEntity.SystemDate = DateTime.Today;
                // JournalDate, Required, Field13 and Field14 all take the session date, while
                // SystemDate takes the machine's current date.
                invoiceEntity.JournalDate = mSysVariables.dteSessionDate;
                invoiceEntity.Required = mSysVariables.dteSessionDate;
                invoiceEntity.UserName = CommonProperties.PL_oCurrentUser.UserName;
                invoiceEntity.Notes = this.NotesText;
                invoiceEntity.Currency = Common.Shared.SystemVariables.PL_HomeCurrencyCode;
                invoiceEntity.Term = term;
                invoiceEntity.Field13 = mSysVariables.dteSessionDate;
                invoiceEntity.Field14 = mSysVariables.dteSessionDate;
                invoiceEntity.PaidByText = tenderTypes;
                invoiceEntity.IsNoPODRequired = this.IsPODRequired;

                // The numeric value saved matches the one embedded in DocumentNumberText for the
                // chosen document type.
                long documentNumber =
                    this.IsCheckedInvoice ? this.NextInvoiceNumber : this.NextCreditNoteNumber;

                await this._salesReserveDB.SaveSalesReserve(invoiceEntity, this.IsCheckedInvoice,
                    documentNumber);

                // Reached only when the save succeeds; disabling Reserve here is also what makes
                // CancelClick report true.
                this.IsEnabledRadioButtons = false;
                this.IsReadonlyNameText = true;
                this.IsEnabledReserveButton = false;
                this.CancelButtonText = "Close";
            }
            catch (Exception exception)
            {
                // Clearing the shown number and resetting the guard lets the user click Reserve
                // again, which fetches fresh numbers.
                this.DocumentNumberText = string.Empty;
                this._isReserving = false;
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        private void CancelClick()
        {
            // IsEnabledReserveButton goes false only after a successful save, so closing before
            // reserving, or after a failed attempt, reports false.
            bool isOk = this.IsEnabledReserveButton == false;

            if (this.EventCloseSalesReservePicker != null)
            {
                this.EventCloseSalesReservePicker(isOk);
            }
        }
        #endregion
    }
}
