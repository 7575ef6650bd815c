// Stand-in for Microsoft Office Excel automation (Microsoft.Office.Interop.Excel): an "Excel" without COM
// that opens, changes and saves workbooks through ClosedXML. Written from the callers in this repository.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlSheetVisibility { xlSheetVisible = -1, xlSheetHidden = 0, xlSheetVeryHidden = 2 }
    public enum XlFixedFormatType { xlTypePDF = 0, xlTypeXPS = 1 }

    public enum XlHAlign { xlHAlignCenter = -4108, xlHAlignGeneral = 1, xlHAlignLeft = -4131, xlHAlignRight = -4152 }
    public enum XlVAlign { xlVAlignBottom = -4107, xlVAlignCenter = -4108, xlVAlignTop = -4160 }
    public enum XlLineStyle { xlContinuous = 1, xlDash = -4115, xlDot = -4118, xlDouble = -4119, xlLineStyleNone = -4142 }
    public enum XlFileFormat { xlExcel8 = 56, xlOpenXMLWorkbook = 51 }
    public enum XlSaveAsAccessMode { xlExclusive = 3 }
    public enum XlReferenceStyle { xlA1 = 1 }

    public interface _Application
    {
        Application Application { get; }
        Workbooks Workbooks { get; }
        bool Visible { get; set; }
        bool DisplayAlerts { get; set; }
        Workbook ActiveWorkbook { get; }
        Worksheet ActiveSheet { get; }
        Range Cells { get; }
        void Activate();
        void Quit();
    }

    /// <summary>`New Excel.Application` makes an ApplicationClass, as with the real interop types.</summary>
    [ComImport, Guid("6A4F1B2E-3C5D-4E7F-8A9B-0C1D2E3F4A5B"), CoClass(typeof(ApplicationClass))]
    public interface Application : _Application { }

    [ProgId("Excel.Application")]
    public class ApplicationClass : Application
    {
        public ApplicationClass() { Workbooks = new Workbooks(this); }

        public Application Application => this;
        public Workbooks Workbooks { get; }
        /// <summary>
        /// Visible only stores the flag and no window appears, where Excel shows or hides its
        /// window.
        /// </summary>
        public bool Visible { get; set; }
        public bool DisplayAlerts { get; set; } = true;
        public Workbook ActiveWorkbook { get; internal set; }
        public Worksheet ActiveSheet => ActiveWorkbook?.ActiveSheet;

        /// <summary>The cells of the active sheet.</summary>
        public Range Cells => ActiveSheet?.Cells;

        public void Activate() { }

        /// <summary>
        /// Closes every open workbook without saving or asking, whatever DisplayAlerts holds, where
        /// Excel asks about unsaved changes while DisplayAlerts is true.
        /// </summary>
        public void Quit()
        {
            foreach (var wb in Workbooks.ToList()) wb.Close(false);
        }
    }

    public class Workbooks : IEnumerable<Workbook>
    {
        private readonly List<Workbook> _items = new List<Workbook>();
        private readonly ApplicationClass _app;
        internal Workbooks(ApplicationClass app) { _app = app; }

        public int Count => _items.Count;
        public Workbook this[int index] => _items[index - 1];

        /// <summary>
        /// Only Filename is used, so ReadOnly, Password and the rest are ignored. The file is read
        /// into memory and released, so it stays unlocked while open, unlike in Excel.
        /// </summary>
        public Workbook Open(string Filename, object UpdateLinks = null, object ReadOnly = null, object Format = null, object Password = null,
            object WriteResPassword = null, object IgnoreReadOnlyRecommended = null, object Origin = null, object Delimiter = null,
            object Editable = null, object Notify = null, object Converter = null, object AddToMru = null, object Local = null, object CorruptLoad = null)
        {
            if (!File.Exists(Filename)) throw new COMException("Sorry, we couldn't find " + Filename + ".");
            XLWorkbook book;
            using (var fs = new FileStream(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)) book = new XLWorkbook(fs);
            return Added(new Workbook(_app, book, Filename));
        }

        public Workbook Add(object Template = null)
        {
            var book = new XLWorkbook();
            book.Worksheets.Add("Sheet1");
            return Added(new Workbook(_app, book, null));
        }

        private Workbook Added(Workbook wb)
        {
            _items.Add(wb);
            _app.ActiveWorkbook = wb;
            return wb;
        }

        public void Close()
        {
            foreach (var wb in _items.ToList()) wb.Close(false);
        }

        internal void Closed(Workbook wb)
        {
            _items.Remove(wb);
            if (_app.ActiveWorkbook == wb) _app.ActiveWorkbook = _items.LastOrDefault();
        }

        public IEnumerator<Workbook> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => _items.GetEnumerator();
    }

    public interface _Workbook { }
    public interface _Worksheet { }

    public class Workbook : _Workbook
    {
        private readonly ApplicationClass _app;
        internal readonly XLWorkbook Book;
        private string _path;

        internal Workbook(ApplicationClass app, XLWorkbook book, string path)
        {
            _app = app;
            Book = book;
            _path = path;
            Worksheets = new Sheets(this);
        }

        public Application Application => _app;
        public Sheets Worksheets { get; }
        public Sheets Sheets => Worksheets;
        public string FullName => _path ?? "Book1";
        public string Password { get; set; }
        public Worksheet ActiveSheet => Worksheets.Active;

        public void Activate() => _app.ActiveWorkbook = this;

        public void Save()
        {
            if (_path == null) throw new COMException("The workbook has no file name yet; use SaveAs.");
            SaveAs(_path);
        }

        /// <summary>
        /// Only Filename and Password are used. The file is always written as an Open XML workbook,
        /// even for xlExcel8. Password protects the workbook's structure through ClosedXML, where
        /// Excel uses it to encrypt the file.
        /// </summary>
        public void SaveAs(object Filename, object FileFormat = null, object Password = null, object WriteResPassword = null,
            object ReadOnlyRecommended = null, object CreateBackup = null, object AccessMode = null, object ConflictResolution = null,
            object AddToMru = null, object TextCodepage = null, object TextVisualLayout = null, object Local = null)
        {
            var path = Convert.ToString(Filename);
            if (Password != null && Password != Type.Missing) this.Password = Convert.ToString(Password);
            if (!string.IsNullOrEmpty(this.Password)) Book.Protect(this.Password);
            Book.SaveAs(path);
            _path = path;
        }

        /// <summary>
        /// When SaveChanges is left out or is not a bool, the workbook closes unsaved, without the
        /// prompt Excel shows for unsaved changes.
        /// </summary>
        public void Close(object SaveChanges = null, object Filename = null, object RouteWorkbook = null)
        {
            if (SaveChanges is bool save && save)
            {
                if (Filename != null && Filename != Type.Missing) SaveAs(Filename); else Save();
            }
            _app.Workbooks.Closed(this);
        }

        /// <summary>PDF needs Excel's own page layout, which this stand-in does not have.</summary>
        public void ExportAsFixedFormat(XlFixedFormatType Type, object Filename = null, object Quality = null, object IncludeDocProperties = null,
            object IgnorePrintAreas = null, object From = null, object To = null, object OpenAfterPublish = null)
        {
            throw new NotSupportedException("Exporting a workbook as " + Type + " needs Microsoft Excel, which is not installed.");
        }
    }

    public class Sheets : IEnumerable<Worksheet>
    {
        private readonly Workbook _wb;
        private readonly Dictionary<IXLWorksheet, Worksheet> _wrappers = new Dictionary<IXLWorksheet, Worksheet>();
        internal Worksheet Active;

        internal Sheets(Workbook wb) { _wb = wb; Active = _wb.Book.Worksheets.Count > 0 ? Wrap(_wb.Book.Worksheet(1)) : null; }

        internal Worksheet Wrap(IXLWorksheet ws)
        {
            if (!_wrappers.TryGetValue(ws, out var w)) _wrappers[ws] = w = new Worksheet(_wb, ws);
            return w;
        }

        public int Count => _wb.Book.Worksheets.Count;

        /// <summary>A sheet by position (from 1) or by name.</summary>
        public Worksheet this[object index] =>
            index is string name ? Wrap(_wb.Book.Worksheet(name)) : Wrap(_wb.Book.Worksheet(Convert.ToInt32(index)));

        /// <summary>
        /// After, Count and Type are ignored, and with no Before the sheet goes last, whereas Excel
        /// puts it before the active sheet.
        /// </summary>
        public Worksheet Add(object Before = null, object After = null, object Count = null, object Type = null)
        {
            int n = _wb.Book.Worksheets.Count + 1;
            string name = "Sheet" + n;
            while (_wb.Book.Worksheets.Contains(name)) name = "Sheet" + (++n);
            var ws = _wb.Book.Worksheets.Add(name);
            if (Before is Worksheet b) ws.Position = b.Sheet.Position;
            Active = Wrap(ws);
            return Active;
        }

        public IEnumerator<Worksheet> GetEnumerator() => _wb.Book.Worksheets.Select(Wrap).ToList().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class Worksheet : _Worksheet
    {
        private readonly Workbook _wb;
        internal readonly IXLWorksheet Sheet;

        internal Worksheet(Workbook wb, IXLWorksheet sheet) { _wb = wb; Sheet = sheet; Shapes = new Shapes(this); PageSetup = new PageSetup(sheet); }

        public string Name { get => Sheet.Name; set => Sheet.Name = value; }
        public Shapes Shapes { get; }
        public PageSetup PageSetup { get; }

        public XlSheetVisibility Visible
        {
            get => Sheet.Visibility == XLWorksheetVisibility.Visible ? XlSheetVisibility.xlSheetVisible
                : Sheet.Visibility == XLWorksheetVisibility.Hidden ? XlSheetVisibility.xlSheetHidden : XlSheetVisibility.xlSheetVeryHidden;
            set => Sheet.Visibility = value == XlSheetVisibility.xlSheetVisible ? XLWorksheetVisibility.Visible
                : value == XlSheetVisibility.xlSheetHidden ? XLWorksheetVisibility.Hidden : XLWorksheetVisibility.VeryHidden;
        }

        /// <summary>All cells; Cells(row, column) is one cell.</summary>
        public Range Cells => new Range(Sheet, Sheet.Range(1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber));
        public Range Columns => Cells.Columns;
        public Range Rows => Cells.Rows;

        /// <summary>The block from the first to the last cell in use.</summary>
        public Range UsedRange
        {
            get
            {
                var used = Sheet.RangeUsed();
                return new Range(Sheet, used ?? Sheet.Range(1, 1, 1, 1));
            }
        }

        /// <summary>Range("A1"), Range("A1", "E1") or Range(cell, cell).</summary>
        public RangeAccessor Range => new RangeAccessor(this);

        public Range get_Range(object Cell1, object Cell2 = null) => RangeOf(Cell1, Cell2);

        internal Range RangeOf(object Cell1, object Cell2)
        {
            string a = Cell1 is Range r1 ? r1.get_Address(false, false) : Convert.ToString(Cell1);
            if (Cell2 == null) return new Range(Sheet, Sheet.Range(a));
            string b = Cell2 is Range r2 ? r2.get_Address(false, false) : Convert.ToString(Cell2);
            return new Range(Sheet, Sheet.Range(a + ":" + b));
        }

        public void Activate() { _wb.Worksheets.Active = this; _wb.Activate(); }
        public void Unprotect(object Password = null) { if (Sheet.IsProtected) Sheet.Unprotect(Convert.ToString(Password)); }
        public void Protect(object Password = null) => Sheet.Protect(Convert.ToString(Password));
    }

    public class RangeAccessor
    {
        private readonly Worksheet _ws;
        internal RangeAccessor(Worksheet ws) { _ws = ws; }
        public Range this[object Cell1, object Cell2 = null] => _ws.RangeOf(Cell1, Cell2);
    }

    public class PageSetup
    {
        private readonly IXLWorksheet _ws;
        internal PageSetup(IXLWorksheet ws) { _ws = ws; }

        public string PrintArea
        {
            get => _ws.PageSetup.PrintAreas.FirstOrDefault()?.RangeAddress.ToString();
            set { _ws.PageSetup.PrintAreas.Clear(); if (!string.IsNullOrEmpty(value)) _ws.PageSetup.PrintAreas.Add(value.Replace("$", "")); }
        }
    }

    /// <summary>A block of cells. Value reads and writes its first cell, or every cell when it is set.</summary>
    public class Range : IEnumerable
    {
        private readonly IXLWorksheet _ws;
        internal readonly IXLRange Block;

        internal Range(IXLWorksheet ws, IXLRange block) { _ws = ws; Block = block; }

        /// <summary>
        /// This is ClosedXML's form of the address, which has no "$" signs for blocks built from
        /// row and column numbers. Excel's Address defaults to absolute ($A$1), as get_Address()
        /// does here.
        /// </summary>
        public string Address => Block.RangeAddress.ToString();

        /// <summary>The block's A1 address, "$" before the row and/or column when asked absolute (so "$G$14:$G$33", or "A1" for one cell).</summary>
        public string get_Address(object RowAbsolute = null, object ColumnAbsolute = null, XlReferenceStyle ReferenceStyle = XlReferenceStyle.xlA1, object External = null, object RelativeTo = null)
        {
            bool row = !(RowAbsolute is bool r) || r, column = !(ColumnAbsolute is bool c) || c;
            string Cell(IXLAddress a) => (column ? "$" : "") + a.ColumnLetter + (row ? "$" : "") + a.RowNumber;
            var first = Block.RangeAddress.FirstAddress;
            var last = Block.RangeAddress.LastAddress;
            return Cell(first) + (first.RowNumber == last.RowNumber && first.ColumnNumber == last.ColumnNumber ? "" : ":" + Cell(last));
        }
        public int Row => Block.RangeAddress.FirstAddress.RowNumber;
        public int Column => Block.RangeAddress.FirstAddress.ColumnNumber;
        public int Count => _part == Part.Rows ? Block.RowCount() : _part == Part.Columns ? Block.ColumnCount() : Block.RowCount() * Block.ColumnCount();
        public Font Font => new Font(Block.Style.Font);
        public Borders Borders => new Borders(Block);

        /// <summary>The whole rows that the block spans.</summary>
        public Range EntireRow => new Range(_ws, _ws.Range(Block.RangeAddress.FirstAddress.RowNumber, 1, Block.RangeAddress.LastAddress.RowNumber, XLHelper.MaxColumnNumber));

        /// <summary>
        /// The getter reads only the first row, where Excel gives null when the rows differ in
        /// height.
        /// </summary>
        public double RowHeight
        {
            get => _ws.Row(Row).Height;
            set { for (int r = Block.RangeAddress.FirstAddress.RowNumber; r <= Block.RangeAddress.LastAddress.RowNumber; r++) _ws.Row(r).Height = value; }
        }

        public bool MergeCells
        {
            get => Block.IsMerged();
            set { if (value) Block.Merge(); else Block.Unmerge(); }
        }

        /// <summary>
        /// Across is ignored, so the whole block becomes one merged cell, where Excel with Across
        /// true merges each row on its own.
        /// </summary>
        public void Merge(object Across = null) => Block.Merge();

        /// <summary>
        /// The getter returns an XLAlignmentHorizontalValues, not an XlHAlign number as Excel does,
        /// so it never equals an XlHAlign constant.
        /// </summary>
        public object HorizontalAlignment
        {
            get => Block.Style.Alignment.Horizontal;
            set
            {
                switch ((XlHAlign)Convert.ToInt32(value))
                {
                    case XlHAlign.xlHAlignCenter: Block.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Center; break;
                    case XlHAlign.xlHAlignLeft: Block.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Left; break;
                    case XlHAlign.xlHAlignRight: Block.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Right; break;
                    default: Block.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.General; break;
                }
            }
        }

        public object VerticalAlignment
        {
            get => Block.Style.Alignment.Vertical;
            set
            {
                switch ((XlVAlign)Convert.ToInt32(value))
                {
                    case XlVAlign.xlVAlignCenter: Block.Style.Alignment.Vertical = XLAlignmentVerticalValues.Center; break;
                    case XlVAlign.xlVAlignTop: Block.Style.Alignment.Vertical = XLAlignmentVerticalValues.Top; break;
                    default: Block.Style.Alignment.Vertical = XLAlignmentVerticalValues.Bottom; break;
                }
            }
        }

        public object get_Value(object RangeValueDataType = null) => Value;
        public void set_Value(object RangeValueDataType, object value) => Value = value;

        public Range Cells => this;
        public Range Rows => new Range(_ws, Block) { _part = Part.Rows };
        public Range Columns => new Range(_ws, Block) { _part = Part.Columns };
        private enum Part { All, Rows, Columns }
        private Part _part;

        /// <summary>Cells(row, column), counted from 1 within the block.</summary>
        public dynamic this[object row, object column = null]
        {
            get => CellAt(row, column);
            set
            {
                var target = CellAt(row, column);
                if (value is Range r) target.Value = r.Value; else target.Value = value;
            }
        }

        private Range CellAt(object row, object column)
        {
            if (column == null)
            {
                if (_part == Part.Columns) return new Range(_ws, Block.Column(Convert.ToInt32(row)).AsRange());
                if (_part == Part.Rows) return new Range(_ws, Block.Row(Convert.ToInt32(row)).AsRange());
                int i = Convert.ToInt32(row) - 1, w = Block.ColumnCount();
                return new Range(_ws, Block.Cell(i / w + 1, i % w + 1).AsRange());
            }
            int c = column is string letters ? XLHelper.GetColumnNumberFromLetter(letters) : Convert.ToInt32(column);
            return new Range(_ws, Block.Cell(Convert.ToInt32(row), c).AsRange());
        }

        public object Value
        {
            get
            {
                if (_part == Part.Rows) return null;
                var v = Block.FirstCell().Value;
                if (v.IsBlank) return null;
                if (v.IsNumber) return v.GetNumber();
                if (v.IsBoolean) return v.GetBoolean();
                if (v.IsDateTime) return v.GetDateTime();
                if (v.IsTimeSpan) return v.GetTimeSpan();
                if (v.IsError) return v.GetError().ToString();
                return v.GetText();
            }
            set
            {
                XLCellValue cv;
                switch (value)
                {
                    case null: cv = Blank.Value; break;
                    case DBNull _: cv = Blank.Value; break;
                    case string f when f.StartsWith("=") && f.Length > 1: foreach (var cell in Each()) cell.FormulaA1 = f.Substring(1); return;
                    case string s: cv = s; break;
                    case bool b: cv = b; break;
                    case DateTime d: cv = d; break;
                    case TimeSpan t: cv = t; break;
                    case decimal m: cv = (double)m; break;
                    case IConvertible n when IsNumber(n): cv = Convert.ToDouble(n); break;
                    // Anything else, an array included, is written as its string form in every
                    // cell, where Excel spreads a two-dimensional array over the block.
                    default: cv = Convert.ToString(value); break;
                }
                foreach (var cell in Each()) cell.Value = cv;
            }
        }

        /// <summary>
        /// Value2 is the same as Value here, so dates come back as DateTime, where Excel's Value2
        /// gives them as serial numbers.
        /// </summary>
        public object Value2 { get => Value; set => Value = value; }
        public string Text => Block.FirstCell().GetFormattedString();
        public string Formula { get => Block.FirstCell().FormulaA1; set { foreach (var c in Each()) c.FormulaA1 = value.TrimStart('='); } }

        private IEnumerable<IXLCell> Each()
        {
            for (int r = 1; r <= Block.RowCount(); r++)
                for (int c = 1; c <= Block.ColumnCount(); c++)
                    yield return Block.Cell(r, c);
        }

        private static bool IsNumber(IConvertible n)
        {
            switch (n.GetTypeCode())
            {
                case TypeCode.Byte: case TypeCode.SByte: case TypeCode.Int16: case TypeCode.UInt16: case TypeCode.Int32:
                case TypeCode.UInt32: case TypeCode.Int64: case TypeCode.UInt64: case TypeCode.Single: case TypeCode.Double:
                    return true;
                default: return false;
            }
        }

        /// <summary>Widens the columns (or heightens the rows) of the block to their contents.</summary>
        public void AutoFit()
        {
            // A block that is neither Rows nor Columns has its columns widened, where Excel raises
            // an error.
            if (_part == Part.Rows) _ws.Rows(Block.RangeAddress.FirstAddress.RowNumber, Block.RangeAddress.LastAddress.RowNumber).AdjustToContents();
            else
            {
                int first = Block.RangeAddress.FirstAddress.ColumnNumber, last = Block.RangeAddress.LastAddress.ColumnNumber;
                var used = _ws.RangeUsed();
                if (used != null) last = Math.Min(last, used.RangeAddress.LastAddress.ColumnNumber);
                if (last >= first) _ws.Columns(first, last).AdjustToContents();
            }
        }

        public void Clear() => Block.Clear();
        /// <summary>
        /// Select does nothing, where Excel selects the range.
        /// </summary>
        public void Select() { }

        public IEnumerator GetEnumerator() => Each().Select(c => new Range(_ws, c.AsRange())).GetEnumerator();
    }

    public class Borders
    {
        private readonly IXLRange _block;
        internal Borders(IXLRange block) { _block = block; }

        /// <summary>xlContinuous draws thin lines around and inside the block; xlLineStyleNone removes them.</summary>
        public object LineStyle
        {
            get => _block.Style.Border.TopBorder;
            set
            {
                var style = (XlLineStyle)Convert.ToInt32(value) == XlLineStyle.xlLineStyleNone ? XLBorderStyleValues.None
                    : (XlLineStyle)Convert.ToInt32(value) == XlLineStyle.xlDash ? XLBorderStyleValues.Dashed
                    : (XlLineStyle)Convert.ToInt32(value) == XlLineStyle.xlDot ? XLBorderStyleValues.Dotted
                    : (XlLineStyle)Convert.ToInt32(value) == XlLineStyle.xlDouble ? XLBorderStyleValues.Double : XLBorderStyleValues.Thin;
                _block.Style.Border.OutsideBorder = style;
                _block.Style.Border.InsideBorder = style;
            }
        }
    }

    public class Font
    {
        private readonly IXLFont _font;
        internal Font(IXLFont font) { _font = font; }

        /// <summary>Excel's colour number: 0xBBGGRR.</summary>
        public object Color
        {
            get { var c = _font.FontColor.Color; return c.B << 16 | c.G << 8 | c.R; }
            set { int v = Convert.ToInt32(value); _font.FontColor = XLColor.FromArgb(v & 0xFF, (v >> 8) & 0xFF, (v >> 16) & 0xFF); }
        }
        public bool Bold { get => _font.Bold; set => _font.Bold = value; }
        public bool Italic { get => _font.Italic; set => _font.Italic = value; }
        public double Size { get => _font.FontSize; set => _font.FontSize = value; }
        public string Name { get => _font.FontName; set => _font.FontName = value; }
    }

    public class Shapes
    {
        private readonly Worksheet _ws;
        internal Shapes(Worksheet ws) { _ws = ws; }

        /// <summary>Places a picture file at left/top with width/height, in points.</summary>
        public Shape AddPicture(string Filename, Core.MsoTriState LinkToFile, Core.MsoTriState SaveWithDocument, float Left, float Top, float Width, float Height)
        {
            // LinkToFile and SaveWithDocument are ignored and the picture is always embedded. A
            // Width or Height of -1, which Excel takes as the picture's own size, is used here as
            // given.
            var pic = _ws.Sheet.AddPicture(Filename);
            const double px = 96.0 / 72.0;
            pic.MoveTo((int)(Left * px), (int)(Top * px));
            pic.WithSize((int)(Width * px), (int)(Height * px));
            return new Shape(pic);
        }
    }

    public class Shape
    {
        private readonly ClosedXML.Excel.Drawings.IXLPicture _pic;
        internal Shape(ClosedXML.Excel.Drawings.IXLPicture pic) { _pic = pic; }
        public string Name { get => _pic.Name; set => _pic.Name = value; }
    }
}

namespace Microsoft.Office.Core
{
    public enum MsoTriState { msoTrue = -1, msoFalse = 0, msoCTrue = 1, msoTriStateToggle = -3, msoTriStateMixed = -2 }
}
