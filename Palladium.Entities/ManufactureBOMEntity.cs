/*
 * One flat row type carries every kind of line on a bill-of-materials sheet, and Type picks the
 * kind. Nothing in the class ties a column to a Type value, so every column exists on every row,
 * and an unset column keeps its default: 0, false, null, or DateTime.MinValue for BOMRevDate.
 * Every property writes through Set, passing its backing field by reference, and no member
 * computes anything from the others.
 */
using System;

namespace Palladium.Entities
{
    /// <summary>
    /// One row of the manufacturing BOM import/export sheet (Palladium Enterprise's frmManufactureBOMImportExport
    /// columns): Type 0 the BOM itself, 1 an operation, 2 a component or by-product item, 3 labour,
    /// 4 a machine, 5 an overhead.
    /// </summary>
    public partial class ManufactureBOMEntity
    {
        /// <summary>
        /// Type is an int, not an enum, so values outside 0–5 are stored without complaint; code
        /// that switches on it needs its own branch for those values.
        /// </summary>
        private int _type;
        public int Type { get => _type; set => Set(ref _type, value); }
        private string _bOMPartDesc;
        public string BOMPartDesc { get => _bOMPartDesc; set => Set(ref _bOMPartDesc, value); }
        private string _bOMLocation;
        public string BOMLocation { get => _bOMLocation; set => Set(ref _bOMLocation, value); }
        /// <summary>
        /// BOMRevDate is a non-nullable DateTime, so a row that never sets it reads
        /// DateTime.MinValue rather than null, and an export that writes it without a check outputs
        /// that date.
        /// </summary>
        private DateTime _bOMRevDate;
        public DateTime BOMRevDate { get => _bOMRevDate; set => Set(ref _bOMRevDate, value); }
        /// <summary>
        /// BOMQty and ByProdCompInvQty are decimals, so fractional quantities such as 0.25 are kept
        /// exactly.
        /// </summary>
        private decimal _bOMQty;
        public decimal BOMQty { get => _bOMQty; set => Set(ref _bOMQty, value); }
        private bool _bOMInactive;
        public bool BOMInactive { get => _bOMInactive; set => Set(ref _bOMInactive, value); }
        private bool _bOMPrintInv;
        public bool BOMPrintInv { get => _bOMPrintInv; set => Set(ref _bOMPrintInv, value); }
        private bool _bOMPrintSO;
        public bool BOMPrintSO { get => _bOMPrintSO; set => Set(ref _bOMPrintSO, value); }
        private bool _bOMPrintDN;
        public bool BOMPrintDN { get => _bOMPrintDN; set => Set(ref _bOMPrintDN, value); }
        /// <summary>
        /// LineNo is a plain int; nothing here keeps it unique or in sequence within a BOM.
        /// </summary>
        private int _lineNo;
        public int LineNo { get => _lineNo; set => Set(ref _lineNo, value); }
        private string _byProdCompInvLocation;
        public string ByProdCompInvLocation { get => _byProdCompInvLocation; set => Set(ref _byProdCompInvLocation, value); }
        private decimal _byProdCompInvQty;
        public decimal ByProdCompInvQty { get => _byProdCompInvQty; set => Set(ref _byProdCompInvQty, value); }
        private string _wCCode;
        public string WCCode { get => _wCCode; set => Set(ref _wCCode, value); }
        private string _notes;
        public string Notes { get => _notes; set => Set(ref _notes, value); }
        private string _labMachCode;
        public string LabMachCode { get => _labMachCode; set => Set(ref _labMachCode, value); }
        /// <summary>
        /// The cost columns come as hours/rate pairs for variable, setup and breakdown work. The
        /// class stores the six numbers but no product of them, so 2.5 variable hours at a rate of
        /// 40 gives 100 only where a caller multiplies them.
        /// </summary>
        private decimal _variableHours;
        public decimal VariableHours { get => _variableHours; set => Set(ref _variableHours, value); }
        private decimal _variableRate;
        public decimal VariableRate { get => _variableRate; set => Set(ref _variableRate, value); }
        private decimal _setupHours;
        public decimal SetupHours { get => _setupHours; set => Set(ref _setupHours, value); }
        private decimal _setupRate;
        public decimal SetupRate { get => _setupRate; set => Set(ref _setupRate, value); }
        private decimal _breakdownHours;
        public decimal BreakdownHours { get => _breakdownHours; set => Set(ref _breakdownHours, value); }
        private decimal _breakdownRate;
        public decimal BreakdownRate { get => _breakdownRate; set => Set(ref _breakdownRate, value); }
        private string _gLNumber;
        public string GLNumber { get => _gLNumber; set => Set(ref _gLNumber, value); }
        /// <summary>
        /// Dept is an int that defaults to 0, so "no department" and department 0 cannot be told
        /// apart, while Center is a string and is null when unset.
        /// </summary>
        private int _dept;
        public int Dept { get => _dept; set => Set(ref _dept, value); }
        private string _center;
        public string Center { get => _center; set => Set(ref _center, value); }
        private decimal _amount;
        public decimal Amount { get => _amount; set => Set(ref _amount, value); }
    }
}
