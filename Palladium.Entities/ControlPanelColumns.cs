/*
 * Declares one part each of four partial entity classes, adding string, decimal, int and DateTime
 * properties that each store through Set with their own backing field. AcctHistEntity and
 * CRMActivityTaskEntity also have parts in Entities.A-C.cs that give them BaseEntity as their base
 * class. There AcctHistEntity gains IsChecked and YearID, so one object carries the fiscal-year
 * bounds together with the selection flag and the year key.
 */
using System;

namespace Palladium.Entities
{
    /// <summary>An item whose quantity on hand differs from that of its locations (the history-close check).</summary>
    public partial class InvClearHistoryEntity
    {
        private string _partNumber;
        public string PartNumber { get => _partNumber; set => Set(ref _partNumber, value); }
        private string _description;
        public string Description { get => _description; set => Set(ref _description, value); }
        /// <summary>
        /// OnHand and LocationOnHand are decimal, so equal quantities written with different scales
        /// still compare equal; 2.5m == 2.50m is true.
        /// </summary>
        private decimal _onHand;
        public decimal OnHand { get => _onHand; set => Set(ref _onHand, value); }
        private decimal _locationOnHand;
        public decimal LocationOnHand { get => _locationOnHand; set => Set(ref _locationOnHand, value); }
    }
}

namespace Palladium.Entities
{
    /// <summary>What a customer owes by age, for debt collection by SMS.</summary>
    public partial class SMSDebtCollectionDisplayEntity
    {
        /// <summary>
        /// CustomerName and CustomerDesc are plain strings with no initializer, so both read null
        /// until assigned.
        /// </summary>
        private string _customerName;
        public string CustomerName { get => _customerName; set => Set(ref _customerName, value); }
        private string _customerDesc;
        public string CustomerDesc { get => _customerDesc; set => Set(ref _customerDesc, value); }
    }
}

namespace Palladium.Entities
{
    /// <summary>A closed year in history (tblAcctHist), for clearing.</summary>
    public partial class AcctHistEntity
    {
        private int _fiscalYear;
        public int FiscalYear { get => _fiscalYear; set => Set(ref _fiscalYear, value); }
        /// <summary>
        /// YearStart and YearEnd are non-nullable, so a row that was never loaded reads
        /// DateTime.MinValue rather than null. Nothing here checks that the start comes before the
        /// end.
        /// </summary>
        private DateTime _yearStart;
        public DateTime YearStart { get => _yearStart; set => Set(ref _yearStart, value); }
        private DateTime _yearEnd;
        public DateTime YearEnd { get => _yearEnd; set => Set(ref _yearEnd, value); }
    }
}

namespace Palladium.Entities
{
    /// <summary>A CRM task (an action of an activity) as the CRM reports list it.</summary>
    public partial class CRMActivityTaskEntity
    {
        /// <summary>
        /// ActivityActionID is a long here but an int in CRMActivityActionEntity, so copying it
        /// there needs an explicit cast. DueDate is nullable here but not there, so copying it
        /// there needs a rule for null, such as GetValueOrDefault().
        /// </summary>
        private long _activityActionID;
        public long ActivityActionID { get => _activityActionID; set => Set(ref _activityActionID, value); }
        private long _activityID;
        public long ActivityID { get => _activityID; set => Set(ref _activityID, value); }
        private string _activityName;
        public string ActivityName { get => _activityName; set => Set(ref _activityName, value); }
        private string _actionDescription;
        public string ActionDescription { get => _actionDescription; set => Set(ref _actionDescription, value); }
        private string _assignTo;
        public string AssignTo { get => _assignTo; set => Set(ref _assignTo, value); }
        private DateTime? _dueDate;
        public DateTime? DueDate { get => _dueDate; set => Set(ref _dueDate, value); }
    }
}
