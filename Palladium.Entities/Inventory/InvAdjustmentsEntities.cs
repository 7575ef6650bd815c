/*
 * Shapes an inventory adjustment or requisition for recording. InvAdjustmentsHelperEntity wraps
 * one InvAdjustmentsEntity header and a list of InvAdjustmentsDocEntity lines, together with the
 * document type as an int, the next document number and the returned journal ID. The BaseEntity
 * base of all three classes, and the lines' Number, are declared in their partial parts in
 * InventoryEntities.cs.
 */
using System;
using System.Collections.Generic;

namespace Palladium.Entities.Inventory
{
    /// <summary>A line of an inventory adjustment or requisition (tblInvAdjDocDT, tblInvIntReqDocDT, tblInvIssReqDocDT); Number is the item.</summary>
    public partial class InvAdjustmentsDocEntity
    {
        /// <summary>
        /// LineNo starts at 0 when unset. Nothing here numbers the lines, so list order and LineNo
        /// can differ.
        /// </summary>
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        private decimal _qty;
        public decimal Qty { get => _qty; set => Set(ref _qty, value); }
        private decimal _unitCost;
        public decimal UnitCost { get => _unitCost; set => Set(ref _unitCost, value); }
        /// <summary>
        /// Amount is stored, not computed from Qty and UnitCost in this class, so whoever fills a
        /// line sets all three. For Qty 2 and UnitCost 15.50, a consistent Amount is 31.00.
        /// </summary>
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        /// <summary>
        /// BinId is a long, unlike the string BinID of CustomDASerialNumberEntity.
        /// </summary>
        private long _binId;
        public long BinId { get => _binId; set => Set(ref _binId, value); }
    }

    /// <summary>The header of an inventory adjustment or requisition (tblInvAdjDoc, tblInvIntReqDoc, tblInvIssReqDoc).</summary>
    public partial class InvAdjustmentsEntity
    {
        private string _docNumber;
        public string DocNumber { get => _docNumber; set => Set(ref _docNumber, value); }
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _locName;
        public string LocName { get => _locName; set => Set(ref _locName, value); }
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
        private string _acctNumber;
        public string AcctNumber { get => _acctNumber; set => Set(ref _acctNumber, value); }
        /// <summary>
        /// Dept is a non-nullable int, so "no department" reads as 0. InvRepackDocEntity.Dept is
        /// int? and can be null.
        /// </summary>
        private int _dept;
        public int Dept { get => _dept; set => Set(ref _dept, value); }
        private string _empNumber;
        public string EmpNumber { get => _empNumber; set => Set(ref _empNumber, value); }
        /// <summary>
        /// The header's JournalID and the helper's JournalID are separate fields; filling one
        /// leaves the other at 0.
        /// </summary>
        private long _journalID;
        public long JournalID { get => _journalID; set => Set(ref _journalID, value); }
        /// <summary>
        /// Total is a stored decimal and is not derived from the lines in this class.
        /// </summary>
        private decimal _total;
        public decimal Total { get => _total; set => Set(ref _total, value); }
        private bool _isCleared;
        public bool IsCleared { get => _isCleared; set => Set(ref _isCleared, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
    }

    /// <summary>A document to record: its kind (PL_AdjustmentDocType), number, header and lines; the journal comes back.</summary>
    public partial class InvAdjustmentsHelperEntity
    {
        /// <summary>
        /// AdjustmentType is stored as an int, so a PL_AdjustmentDocType value is cast in and out,
        /// and any int is accepted here.
        /// </summary>
        private int _adjustmentType;
        public int AdjustmentType { get => _adjustmentType; set => Set(ref _adjustmentType, value); }
        /// <summary>
        /// NextDocNumber is a long while the header's DocNumber is a string, so turning one into
        /// the other needs a conversion.
        /// </summary>
        private long _nextDocNumber;
        public long NextDocNumber { get => _nextDocNumber; set => Set(ref _nextDocNumber, value); }
        private InvAdjustmentsEntity _invAdjustments;
        public InvAdjustmentsEntity InvAdjustments { get => _invAdjustments; set => Set(ref _invAdjustments, value); }
        /// <summary>
        /// The line list is null until assigned, not empty, so check it before iterating.
        /// </summary>
        private List<InvAdjustmentsDocEntity> _invAdjustmentsDocEntities;
        public List<InvAdjustmentsDocEntity> InvAdjustmentsDocEntities { get => _invAdjustmentsDocEntities; set => Set(ref _invAdjustmentsDocEntities, value); }
        private long _journalID;
        public long JournalID { get => _journalID; set => Set(ref _journalID, value); }
    }
}
