/*
 * Loads reserved invoices from SalesReserveUseDB into a bindable list when constructed, holds the
 * user's selection, and raises EventCloseSalesReserveUsePicker with whatever flag OkClickCommand
 * is given.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class SalesReserveUseViewModel : BaseViewModel
    {
        public delegate void dlgtCloseSalesReserveUsePicker(bool isOk);
        public event dlgtCloseSalesReserveUsePicker EventCloseSalesReserveUsePicker;

        private ObservableCollection<InvoiceDocEntity> _reservedInvoiceEntities;
        private SalesReserveUseDB _salesReserveUseDB;
        private InvoiceDocEntity _selectedReservedInvoiceEntity;

        #region Properties

        public ObservableCollection<InvoiceDocEntity> ReservedInvoiceEntities
        {
            get
            {
                return _reservedInvoiceEntities;
            }

            set
            {
                this._reservedInvoiceEntities = value;
                RaisePropertyChanged(() => this.ReservedInvoiceEntities);
            }
        }

        public InvoiceDocEntity SelectedReservedInvoiceEntity
        {
            get
            {
                return _selectedReservedInvoiceEntity;
            }

            set
            {
                this._selectedReservedInvoiceEntity = value;
                RaisePropertyChanged(() => this.SelectedReservedInvoiceEntity);
            }
        }
        #endregion

        #region Commands

        public RelayCommand<bool> OkClickCommand { get; set; }
        #endregion

        #region Construction

        public SalesReserveUseViewModel()
        {
            this.ReservedInvoiceEntities = new ObservableCollection<InvoiceDocEntity>();
            this._salesReserveUseDB = new SalesReserveUseDB();

            OkClickCommand = new RelayCommand<bool>(this.OkClick);
            // Starts the load without awaiting it (async void), so ReservedInvoiceEntities stays
            // the empty collection from the line above until the query completes.
            this.LoadResevedInvoice();
        }
        #endregion

        #region methods

        private async void LoadResevedInvoice()
        {
            try
            {
                IEnumerable<InvoiceDocEntity> invoices =
                    await this._salesReserveUseDB.GetSalesReserveUseInvoiceData();

                // The whole collection is replaced rather than filled item by item, so bindings
                // are notified once through the property setter.
                this.ReservedInvoiceEntities =
                  new ObservableCollection<InvoiceDocEntity>(invoices);
            }
            catch (Exception exception)
            {
                // On failure the empty list stays and only an error dialog is shown.
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        private void OkClick(bool isOk)
        {
            if (this.EventCloseSalesReserveUsePicker != null)
            {
                // The flag from the command is passed through unchanged; with no subscriber, the
                // click does nothing.
                this.EventCloseSalesReserveUsePicker(isOk);
            }
        }
        #endregion
    }
}
