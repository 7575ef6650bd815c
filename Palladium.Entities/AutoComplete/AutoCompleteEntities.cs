/*
 * Plain data holders for views and view models to bind to. Two of them carry a document or user
 * change as one string beside an integer key, one also carries an integer document type, and one
 * holds three decimal receipt amounts. Every property stores its value through BaseEntity.Set. Set
 * assigns the field and then raises PropertyChanged with the property's own name, so bound
 * controls refresh on each assignment, even when the new value equals the old one.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Palladium.Entities;
using Palladium.Entities.AccountsPayable;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.AutoComplete;
using Palladium.Entities.Business;
using Palladium.Entities.Commands;
using Palladium.Entities.CommonAccessTools;
using Palladium.Entities.CommonEntity;
using Palladium.Entities.CommonEntity.GAAP;
using Palladium.Entities.ControlPanel;
using Palladium.Entities.DataFields;
using Palladium.Entities.File;
using Palladium.Entities.HelperEntities;
using Palladium.Entities.Inventory;
using Palladium.Entities.LogIn;
using Palladium.Entities.PartialEntities;
using Palladium.Entities.PointOfSale;
using Palladium.Entities.Project;
using Palladium.Entities.Sales;
using Palladium.Entities.VisualAid;
using Palladium.Entities.Workshop;
using Palladium.Entities.Yodlee;
using Palladium.Entities.YodleeEntities;

namespace Palladium.Entities.AutoComplete
{
    public partial class OfflineChangeUserEntity : BaseEntity
    {
        /// <summary>
        /// The change data is kept as one string that nothing here parses or checks, so null and
        /// empty text are stored as given.
        /// </summary>
        private string _changeUserData;
        public string ChangeUserData { get => _changeUserData; set => Set(ref _changeUserData, value); }
        private int _id;
        public int Id { get => _id; set => Set(ref _id, value); }
    }

    public partial class OfflineInvoiceDTEntity : BaseEntity
    {
        private int _id;
        public int Id { get => _id; set => Set(ref _id, value); }
        /// <summary>
        /// Like ChangeUserData, the invoice data is a single unparsed string, and it is null on a
        /// new instance until a caller assigns it.
        /// </summary>
        private string _invoiceData;
        public string InvoiceData { get => _invoiceData; set => Set(ref _invoiceData, value); }
    }

    public partial class OfflineOrderAndQuoteDTEntity : BaseEntity
    {
        private int _id;
        public int Id { get => _id; set => Set(ref _id, value); }
        /// <summary>
        /// DocumentType is a bare int with no enum or range check, so any number is stored, and it
        /// reads 0 until set.
        /// </summary>
        private int _documentType;
        public int DocumentType { get => _documentType; set => Set(ref _documentType, value); }
        private string _invoiceData;
        public string InvoiceData { get => _invoiceData; set => Set(ref _invoiceData, value); }
    }

    public partial class ReceiptAmountDetailsEntity : BaseEntity
    {
        /// <summary>
        /// The three amounts are independent fields. Setting ReceiptAmount or DepositAmount does
        /// not recompute BalanceDue, so the code that fills this entity must keep them consistent.
        /// </summary>
        private decimal _receiptAmount;
        public decimal ReceiptAmount { get => _receiptAmount; set => Set(ref _receiptAmount, value); }
        private decimal _depositAmount;
        public decimal DepositAmount { get => _depositAmount; set => Set(ref _depositAmount, value); }
        private decimal _balanceDue;
        public decimal BalanceDue { get => _balanceDue; set => Set(ref _balanceDue, value); }
    }
}
