// Stand-in for ComponentOne C1.Win.C1FlexGrid: SaveExcel / LoadExcel of the C1FlexGrid control,
// handed on to ClosedXML. The forms write several grids into one file, each on a sheet named
// after its tab (SaveExcel(file, sheetName, flags) keeps the file's other sheets), and read
// spreadsheets (and .csv files) back into a grid. Content is xlsx whatever the file's extension.
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using ClosedXML.Excel;

namespace C1.Win.C1FlexGrid
{
    public partial class C1FlexGrid
    {
        public void SaveExcel(string fileName) => SaveExcel(fileName, null, FileFlags.None);
        public void SaveExcel(string fileName, FileFlags flags) => SaveExcel(fileName, null, flags);

        public void SaveExcel(string fileName, string sheetName, FileFlags flags)
        {
            EndEditing(false);
            XLWorkbook book = null;
            try
            {
                if (!string.IsNullOrEmpty(sheetName) && File.Exists(fileName))
                {
                    // ClosedXML reads the loaded stream again when saving, so it stays open till then
                    try { book = new XLWorkbook(new MemoryStream(File.ReadAllBytes(fileName))); }
                    catch (Exception ex) when (ex is InvalidDataException || ex is FormatException || ex is IOException && !(ex is FileNotFoundException)) { book = null; }
                }
                if (book == null) book = new XLWorkbook();
                var name = SheetName(string.IsNullOrEmpty(sheetName) ? (string.IsNullOrEmpty(Name) ? "Sheet1" : Name) : sheetName);
                if (book.TryGetWorksheet(name, out var old)) old.Delete();
                var ws = book.AddWorksheet(name);
                bool fixedToo = (flags & FileFlags.IncludeFixedCells) != 0;
                bool visibleOnly = (flags & FileFlags.VisibleOnly) != 0;
                bool asDisplayed = (flags & FileFlags.AsDisplayed) != 0;
                EnsureLayout();
                int xr = 0;
                for (int r = fixedToo ? 0 : Rows.Fixed; r < Rows.Count; r++)
                {
                    if (visibleOnly && _rowTop[r] < 0) continue;
                    xr++;
                    int xc = 0;
                    for (int c = fixedToo ? 0 : Cols.Fixed; c < Cols.Count; c++)
                    {
                        if (visibleOnly && !Cols[c].Visible) continue;
                        xc++;
                        var v = GetData(r, c);
                        var cell = ws.Cell(xr, xc);
                        if (v == null || v is System.Drawing.Image) continue;
                        if (asDisplayed || Cols[c].DataMap != null) cell.Value = GetDataDisplay(r, c);
                        else if (IsNumber(v)) { cell.Value = Convert.ToDouble(v, CultureInfo.InvariantCulture); if (!string.IsNullOrEmpty(Cols[c].Format)) cell.Style.NumberFormat.Format = ExcelFormat(Cols[c].Format); }
                        else if (v is DateTime d) { cell.Value = d; cell.Style.DateFormat.Format = "yyyy-mm-dd"; }
                        else if (v is bool b) cell.Value = b;
                        else cell.Value = Convert.ToString(v, CultureInfo.CurrentCulture);
                        if (r < Rows.Fixed) cell.Style.Font.Bold = true;
                    }
                }
                using (var ms = new MemoryStream())
                {
                    book.SaveAs(ms);
                    File.WriteAllBytes(fileName, ms.ToArray());
                }
            }
            finally { book?.Dispose(); }
        }

        private static string SheetName(string s)
        {
            foreach (var ch in new[] { ':', '\\', '/', '?', '*', '[', ']' }) s = s.Replace(ch, ' ');
            s = s.Trim();
            return s.Length > 31 ? s.Substring(0, 31) : (s.Length == 0 ? "Sheet1" : s);
        }

        /// <summary>The .NET number formats the forms use, in Excel's terms.</summary>
        private static string ExcelFormat(string f)
        {
            switch (f.ToUpperInvariant())
            {
                case "N0": return "#,##0";
                case "N2": return "#,##0.00";
                case "N3": return "#,##0.000";
                case "N4": return "#,##0.0000";
                case "C": case "C2": return "#,##0.00";
                case "P": case "P2": return "0.00%";
                case "F2": return "0.00";
                default: return f.Length > 0 && !char.IsLetter(f[0]) ? f : "General";
            }
        }

        public void LoadExcel(string fileName) => LoadExcel(fileName, null, FileFlags.None);
        public void LoadExcel(string fileName, FileFlags flags) => LoadExcel(fileName, null, flags);

        public void LoadExcel(string fileName, string sheetName, FileFlags flags)
        {
            EndEditing(true);
            if (string.Equals(Path.GetExtension(fileName), ".csv", StringComparison.OrdinalIgnoreCase))
            {
                LoadCsv(fileName, flags);
                return;
            }
            using (var fs = File.Open(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (var book = new XLWorkbook(fs))
            {
                IXLWorksheet ws;
                if (string.IsNullOrEmpty(sheetName)) ws = book.Worksheets.First();
                else if (!book.TryGetWorksheet(sheetName, out ws)) throw new ArgumentException("No sheet named '" + sheetName + "'.", nameof(sheetName));
                var used = ws.RangeUsed();
                int nr = used == null ? 0 : used.LastRow().RowNumber();
                int nc = used == null ? 0 : used.LastColumn().ColumnNumber();
                bool fixedToo = (flags & FileFlags.IncludeFixedCells) != 0;
                int r0 = fixedToo ? 0 : Rows.Fixed, c0 = fixedToo ? 0 : Cols.Fixed;
                var values = new object[nr, nc];
                for (int r = 1; r <= nr; r++)
                    for (int c = 1; c <= nc; c++)
                    {
                        var v = ws.Cell(r, c).Value;
                        values[r - 1, c - 1] = v.IsBlank ? null : v.IsNumber ? (object)v.GetNumber() : v.IsBoolean ? v.GetBoolean() : v.IsDateTime ? v.GetDateTime() : (object)v.ToString();
                    }
                Fill(values, nr, nc, r0, c0);
            }
        }

        /// <summary>Reads a comma-separated text file into the grid's scrollable cells.</summary>
        public void LoadGrid(string fileName, FileFormatEnum format)
        {
            EndEditing(true);
            // The format argument is ignored: every file is read as comma-separated UTF-8 text,
            // whereas the real LoadGrid follows the FileFormatEnum it is given, such as
            // tab-separated text.
            LoadCsv(fileName, FileFlags.None);
        }

        private void LoadCsv(string fileName, FileFlags flags)
        {
            var lines = File.ReadAllLines(fileName, Encoding.UTF8).Select(ParseCsvLine).ToList();
            int nc = lines.Count == 0 ? 0 : lines.Max(l => l.Length);
            var values = new object[lines.Count, nc];
            for (int r = 0; r < lines.Count; r++) for (int c = 0; c < lines[r].Length; c++) values[r, c] = lines[r][c];
            bool fixedToo = (flags & FileFlags.IncludeFixedCells) != 0;
            Fill(values, lines.Count, nc, fixedToo ? 0 : Rows.Fixed, fixedToo ? 0 : Cols.Fixed);
        }

        private static string[] ParseCsvLine(string line)
        {
            var cells = new System.Collections.Generic.List<string>();
            var sb = new StringBuilder();
            bool q = false;
            for (int i = 0; i < line.Length; i++)
            {
                char ch = line[i];
                if (q) { if (ch == '"') { if (i + 1 < line.Length && line[i + 1] == '"') { sb.Append('"'); i++; } else q = false; } else sb.Append(ch); }
                else if (ch == '"') q = true;
                else if (ch == ',') { cells.Add(sb.ToString()); sb.Clear(); }
                else sb.Append(ch);
            }
            cells.Add(sb.ToString());
            return cells.ToArray();
        }

        private void Fill(object[,] values, int nr, int nc, int r0, int c0)
        {
            bool wasBinding = _binding;
            _binding = true;
            try
            {
                Rows.Count = Math.Max(Rows.Fixed, r0 + nr);
                Cols.Count = Math.Max(Cols.Fixed, c0 + nc);
                foreach (Row row in Rows) { row.Cells.Clear(); row.DataSource = null; }
                for (int r = 0; r < nr; r++)
                    for (int c = 0; c < nc; c++)
                        if (values[r, c] != null) SetData(r0 + r, c0 + c, values[r, c], false);
            }
            finally { _binding = wasBinding; }
            StructureChanged();
        }
    }
}
