using System;

namespace Palladium.Entities.PointOfSale
{
    /// <summary>The header of a general ledger entry that GLEntryDB.Commit posts (as clGLEntry's journal).</summary>
    public partial class GLEntryEntity
    {
        private DateTime _journalDate;
        public DateTime JournalDate { get => _journalDate; set => Set(ref _journalDate, value); }
        private string _source;
        public string Source { get => _source; set => Set(ref _source, value); }
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
        private int _module;
        public int Module { get => _module; set => Set(ref _module, value); }
        private int _entryType;
        public int EntryType { get => _entryType; set => Set(ref _entryType, value); }
    }

    /// <summary>What a committed GL entry gives back: the journal's number.</summary>
    public partial class GLEntryReturnEntity
    {
        private long _journalID;
        public long JournalID { get => _journalID; set => Set(ref _journalID, value); }
    }

    /// <summary>A user's access to a secured account (tblAccountsSec).</summary>
    public partial class AccountsSecEntity
    {
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
    }

    /// <summary>One line of a GL entry: an amount (not negative) on the debit or credit side of an account.</summary>
    public class JournalEntry : BaseEntity
    {
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
        private bool _isCredit;
        public bool IsCredit { get => _isCredit; set => Set(ref _isCredit, value); }
        private int _department;
        public int Department { get => _department; set => Set(ref _department, value); }
        private string _comment;
        public string Comment { get => _comment; set => Set(ref _comment, value); }
    }
}
