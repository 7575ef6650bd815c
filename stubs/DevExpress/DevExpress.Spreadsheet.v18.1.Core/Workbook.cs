// Stand-in for DevExpress.Spreadsheet (DevExpress.Spreadsheet.v18.1.Core): a workbook loaded from an
// Excel file (read with ClosedXML), its worksheets, the used range and cell values, as the sales
// import reads them. Row and column indexes of a range are 0-based.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using ClosedXML.Excel;

namespace DevExpress.Spreadsheet
{
    public interface IWorkbook
    {
        WorksheetCollection Worksheets { get; }
        bool LoadDocument(string fileName);
    }

    public class Workbook : IWorkbook, IDisposable
    {
        XLWorkbook book;

        public WorksheetCollection Worksheets { get; } = new WorksheetCollection();

        /// <summary>Reads the file's worksheets; false when the file cannot be read as a workbook.</summary>
        public bool LoadDocument(string fileName)
        {
            book?.Dispose();
            book = new XLWorkbook(fileName);
            Worksheets.Reset(book.Worksheets.Select(s => new Worksheet(s)));
            return true;
        }

        public void Dispose() => book?.Dispose();
    }

    public class WorksheetCollection : IEnumerable<Worksheet>
    {
        readonly List<Worksheet> sheets = new List<Worksheet>();
        internal void Reset(IEnumerable<Worksheet> items) { sheets.Clear(); sheets.AddRange(items); }
        public int Count => sheets.Count;
        public Worksheet this[int index] => sheets[index];
        public Worksheet this[string name] => sheets.FirstOrDefault(s => s.Name == name);
        public IEnumerator<Worksheet> GetEnumerator() => sheets.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => sheets.GetEnumerator();
    }

    public class Worksheet
    {
        readonly IXLWorksheet sheet;
        internal Worksheet(IXLWorksheet sheet) { this.sheet = sheet; }
        public string Name => sheet.Name;

        /// <summary>The block from A1 (as Excel does) to the last cell holding a value.</summary>
        public Range GetUsedRange()
        {
            var used = sheet.RangeUsed();
            if (used == null) return new Range(sheet, 1, 1, 0, 0);
            var last = used.LastCell().Address;
            return new Range(sheet, 1, 1, last.RowNumber, last.ColumnNumber);
        }
    }

    public class Range
    {
        readonly IXLWorksheet sheet;
        readonly int firstRow, firstColumn;

        internal Range(IXLWorksheet sheet, int firstRow, int firstColumn, int lastRow, int lastColumn)
        {
            this.sheet = sheet; this.firstRow = firstRow; this.firstColumn = firstColumn;
            RowCount = Math.Max(0, lastRow - firstRow + 1);
            ColumnCount = Math.Max(0, lastColumn - firstColumn + 1);
        }

        public int RowCount { get; }
        public int ColumnCount { get; }

        public Cell this[int rowOffset, int columnOffset] => new Cell(sheet.Cell(firstRow + rowOffset, firstColumn + columnOffset));
    }

    public class Cell
    {
        readonly IXLCell cell;
        internal Cell(IXLCell cell) { this.cell = cell; }
        public CellValue Value => new CellValue(cell.Value);
    }

    /// <summary>A cell's value: text, number, boolean, date or empty.</summary>
    public class CellValue
    {
        readonly object value;

        internal CellValue(XLCellValue v)
        {
            switch (v.Type)
            {
                case XLDataType.Blank: value = null; break;
                case XLDataType.Boolean: value = v.GetBoolean(); break;
                case XLDataType.Number: value = v.GetNumber(); break;
                case XLDataType.DateTime: value = v.GetDateTime(); break;
                case XLDataType.TimeSpan: value = v.GetTimeSpan(); break;
                case XLDataType.Error: value = v.GetError().ToString(); break;
                default: value = v.GetText(); break;
            }
        }

        public bool IsEmpty => value == null;
        public object ToObject() => value;
        public override string ToString() => value == null ? string.Empty : Convert.ToString(value, System.Globalization.CultureInfo.CurrentCulture);
    }
}
