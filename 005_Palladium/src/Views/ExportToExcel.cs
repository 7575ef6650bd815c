using System.IO;
using ClosedXML.Excel;
using DevExpress.Xpf.Grid;

namespace Palladium.Views
{
    /// <summary>
    /// Exports grid views to Excel files: a view is written to its own .xlsx, and such files are
    /// merged into one workbook, a worksheet each.
    /// </summary>
    public static class ExportToExcel
    {
        public static void ExportToXlsx(DataViewBase view, string path)
        {
            view.ExportToXlsx(path);
        }

        /// <summary>Writes the worksheets of the given workbooks, in order, into one new workbook at path.</summary>
        public static void MergeXlsxFiles(string path, string[] files)
        {
            using (var target = new XLWorkbook())
            {
                foreach (var file in files)
                {
                    using (var source = new XLWorkbook(file))
                    {
                        foreach (var sheet in source.Worksheets)
                        {
                            string name = sheet.Name;
                            for (int i = 2; target.Worksheets.Contains(name); i++) name = sheet.Name + " (" + i + ")";
                            sheet.CopyTo(target, name);
                        }
                    }
                }
                target.SaveAs(path);
            }
        }

        public static void DeleteFileIfExist(string path)
        {
            if (File.Exists(path)) File.Delete(path);
        }
    }
}
