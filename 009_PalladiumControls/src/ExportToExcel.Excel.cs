// The part of ExportToExcel that talks to Excel: it starts Excel with a
// new workbook and writes the header and data cells that GenerateReport asks for.
using Microsoft.Office.Interop.Excel;
using System.Collections.ObjectModel;

public partial class ExportToExcel<T, U>
    where T : class
    where U : ObservableCollection<T>
{
    /// <summary>
    /// Starts Excel with one new workbook and keeps its first sheet for the export.
    /// </summary>
    private void CreateExcelRef()
    {
        _excelApp = new Microsoft.Office.Interop.Excel.Application();
        _books = _excelApp.Workbooks;
        Workbook book = _books.Add(_optionalValue);
        _book = book;
        _sheets = book.Worksheets;
        _sheet = (Worksheet)_sheets[1];
    }

    /// <summary>
    /// Writes rowCount rows of colCount values from the cell startRange down; values is one row
    /// (object[]) or a block (object[,]). _range is left on the cells written.
    /// </summary>
    private void AddExcelRows(string startRange, int rowCount, int colCount, object values)
    {
        Worksheet sheet = (Worksheet)_sheet;
        Range start = sheet.get_Range(startRange);
        int row = start.Row, col = start.Column;
        object[,] block = values as object[,];
        object[] line = values as object[];
        for (int r = 0; r < rowCount; r++)
            for (int c = 0; c < colCount; c++)
                ((Range)sheet.Cells[row + r, col + c]).Value2 = block != null ? block[r, c] : line[c];
        _range = sheet.get_Range(sheet.Cells[row, col], sheet.Cells[row + rowCount - 1, col + colCount - 1]);
    }

    /// <summary>
    /// Fits the width of the colCount columns from startRange to the rowCount rows below it.
    /// </summary>
    private void AutoFitColumns(string startRange, int rowCount, int colCount)
    {
        Worksheet sheet = (Worksheet)_sheet;
        Range start = sheet.get_Range(startRange);
        _range = sheet.get_Range(start, sheet.Cells[start.Row + rowCount - 1, start.Column + colCount - 1]);
        _range.Columns.AutoFit();
    }
}
