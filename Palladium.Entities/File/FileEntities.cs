/*
 * Holds one update of a sales document's dispatch: who dispatched it, when, its status, the
 * document number and a transaction type. UpdateSalesOrderDispatchesEntity derives from
 * BaseEntity, and each of its five properties stores through Set into its own backing field.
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

namespace Palladium.Entities.File
{
    public partial class UpdateSalesOrderDispatchesEntity : BaseEntity
    {
        private string _dispatcherName;
        public string DispatcherName { get => _dispatcherName; set => Set(ref _dispatcherName, value); }
        /// <summary>
        /// DispatchedD is a non-nullable DateTime, so an unset value reads DateTime.MinValue rather
        /// than null.
        /// </summary>
        private DateTime _dispatchedD;
        public DateTime DispatchedD { get => _dispatchedD; set => Set(ref _dispatchedD, value); }
        private string _status;
        public string Status { get => _status; set => Set(ref _status, value); }
        private string _salesDocNumber;
        public string SalesDocNumber { get => _salesDocNumber; set => Set(ref _salesDocNumber, value); }
        /// <summary>
        /// TransactionType is a bare int with no enum bound in this class, and it starts at 0.
        /// </summary>
        private int _transactionType;
        public int TransactionType { get => _transactionType; set => Set(ref _transactionType, value); }
    }
}
