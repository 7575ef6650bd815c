// Stand-in for GrapeCity ActiveReports 7: Excel export of a report document
// (GrapeCity.ActiveReports.Export.Excel.Section.XlsExport), handing on to ClosedXML: each distinct text
// position on a page becomes a row and column of one worksheet.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using ClosedXML.Excel;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Document.Section;

namespace GrapeCity.ActiveReports.Export.Excel.Section
{
    public class XlsSecurity
    {
        public string Password { get; set; }
    }

    public enum FileFormat { Xls95, Xls97Plus, Xlsx }

    public class XlsExport
    {
        /// <summary>
        /// FileFormat, UseCellMerging, RemoveVerticalSpace and AutoRowHeight are never read in this
        /// stub, which always writes an .xlsx workbook through ClosedXML and never merges cells;
        /// ActiveReports writes binary .xls for Xls95 and Xls97Plus and merges cells when
        /// UseCellMerging is set.
        /// </summary>
        public FileFormat FileFormat { get; set; } = FileFormat.Xls97Plus;
        public bool UseCellMerging { get; set; } = true;
        public bool RemoveVerticalSpace { get; set; }
        public bool DisplayGridLines { get; set; } = true;
        public bool AutoRowHeight { get; set; }

        /// <summary>A password given here protects the workbook's structure (ClosedXML writes no encrypted file).</summary>
        public XlsSecurity Security { get; } = new XlsSecurity();

        public void Export(SectionDocument document, string filePath)
        {
            using (var fs = File.Create(filePath)) Export(document, fs);
        }

        public void Export(SectionDocument document, Stream stream)
        {
            using (var wb = new XLWorkbook())
            {
                var ws = wb.Worksheets.Add("Sheet1");
                ws.ShowGridLines = DisplayGridLines;
                var texts = document.Pages.SelectMany((p, i) => p.Items.OfType<TextItem>().Where(t => !string.IsNullOrEmpty(t.Text))
                    .Select(t => new { Page = i, Item = t })).ToList();
                var lefts = texts.Select(t => Math.Round(t.Item.Bounds.Left, 2)).Distinct().OrderBy(x => x).ToList();
                int row = 0;
                foreach (var line in texts.GroupBy(t => new { t.Page, Top = Math.Round(t.Item.Bounds.Top, 2) }).OrderBy(g => g.Key.Page).ThenBy(g => g.Key.Top))
                {
                    row++;
                    foreach (var t in line.OrderBy(x => x.Item.Bounds.Left))
                    {
                        var cell = ws.Cell(row, lefts.IndexOf(Math.Round(t.Item.Bounds.Left, 2)) + 1);
                        var s = t.Item.Text;
                        if (decimal.TryParse(s, NumberStyles.Number | NumberStyles.AllowCurrencySymbol, CultureInfo.CurrentCulture, out var n)) cell.Value = n;
                        else cell.Value = s;
                        cell.Style.Font.Bold = t.Item.Style.Bold;
                        cell.Style.Font.FontSize = t.Item.Style.FontSize;
                        if (t.Item.Style.Align == System.Drawing.StringAlignment.Far) cell.Style.Alignment.Horizontal = XLAlignmentHorizontalValues.Right;
                    }
                }
                ws.Columns().AdjustToContents();
                if (!string.IsNullOrEmpty(Security.Password)) wb.Protect(Security.Password);
                wb.SaveAs(stream);
            }
        }
    }
}
