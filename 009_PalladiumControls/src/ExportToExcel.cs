using Microsoft.Office.Interop.Excel;
using Palladium.Controls;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Input;

/// <summary>
/// This class is to Create an reporting utility for the excel export
/// functionality with the tabular format
/// </summary>
/// <typeparam name="T"></typeparam>
/// <typeparam name="U"></typeparam>
public partial class ExportToExcel<T, U> 
    where T : class
    where U : ObservableCollection<T>
{
    /// <summary>
    /// Formats every data row when constructed; Excel is only started by GenerateReport.
    /// </summary>
    private ObservableCollection<T> _data = new ObservableCollection<T>();
    private GridDisplayColumnList _gridDisplayColumns = new GridDisplayColumnList();
    private object[,] _formattedData;
    #region Excel object variable
    private Microsoft.Office.Interop.Excel.Application _excelApp;
    private Workbooks _books;
    private _Workbook _book;
    private Sheets _sheets;
    private _Worksheet _sheet;
    private Range _range;
    private Microsoft.Office.Interop.Excel.Font _font;
    private object _optionalValue = Missing.Value;
    #endregion
    /// <summary>
    /// This will create the datarows to be exported to excel based upon 
    /// data and gridColumns
    /// </summary>
    /// <param name="Data"></param>
    /// <param name="GridDisplayColumns"></param>
    public ExportToExcel(ObservableCollection<T> Data,
        GridDisplayColumnList GridDisplayColumns)
    {
        _data = Data;
        _gridDisplayColumns = GridDisplayColumns;
       // Columns of width 0 are hidden and left out, so the output has one column per visible
       // field.
       int total = GridDisplayColumns.FindAll(p => p.Width > 0).Count;
        _formattedData = new object[_data.Count, total];
        //loop for data row(s)
        for (int ctr_rows = 0; ctr_rows < _data.Count; ctr_rows++)
        {
            T w = _data[ctr_rows];
            int x_coordinates = 0;

            //loop for grid columns
           for(int ctr_columns = 0;ctr_columns<GridDisplayColumns.Count;ctr_columns++)
            {
                if (GridDisplayColumns[ctr_columns].Width > 0)
                {
                    // Reads the property named by FieldName through reflection; a missing property
                    // throws.
                    object v = typeof(T).InvokeMember(GridDisplayColumns[ctr_columns].FieldName,
                        BindingFlags.GetProperty, null, w, null);

                    if(GridDisplayColumns[ctr_columns].ColumnDataType ==
                        GridDisplayColumn.eColumnDataType.Numeric)
                    {
                        // Numeric columns must hold decimal values, or the cast throws. Null
                        // becomes an empty cell, e.g. 1234.5 shows as "1,234.50".
                        decimal amt = v == null ? 0m : (decimal)v;

                        _formattedData[ctr_rows, x_coordinates] = v == null ? "" : amt.ToString("N2");
                    }else if (GridDisplayColumns[ctr_columns].ColumnDataType ==
                       GridDisplayColumn.eColumnDataType.Image)
                    {
                        // Image columns give no cell, so the output column index does not move
                        // forward.
                        x_coordinates--;
                    } else
                    {
                        _formattedData[ctr_rows, x_coordinates] = v == null ? "" : v.ToString();
                    }
                }else
                {
                    x_coordinates--;
                }
                x_coordinates++;
            }
        }
    }

    /// <summary>
    /// This will dump the values to Excel
    /// </summary>
    public void GenerateReport()
    {
        try
        {
            // With no rows, no Excel instance is started, but the finally block still runs.
            if (_data != null && _data.Count>0)
            {
                Mouse.SetCursor(Cursors.Wait);
                //This will create the excel object and populate the data to
                //Excel based upon the table
                CreateExcelRef();

                //This will export the data to the open Excel report
                FillSheet();

                //This will open the excel report for the use
                OpenReport();

                // Only restored on success; after an exception the wait cursor is left set.
                Mouse.SetCursor(Cursors.Arrow);
            }
        }
        catch (Exception ex)
        {
            throw ex;
        }
        finally
        {
            // COM references are released from child to parent, so Excel does not keep running in
            // the background.
            ReleaseObject(_sheet);
            ReleaseObject(_sheets);
            ReleaseObject(_book);
            ReleaseObject(_books);
            ReleaseObject(_excelApp);
        }
    }

    /// <summary>
    /// This will bring the focus to the created excel report
    /// </summary>
    private void OpenReport()
    {            
        _excelApp.Visible = true;
    }
    /// <summary>
    /// This will export the grid data to the Excel Report
    /// </summary>
    private void FillSheet()
    {            
        object[] _headers = CreateHeader();
        WriteData(_headers);
    }

    /// <summary>
    /// This will add the values to the excel rows and based upon its current
    /// position
    /// </summary>
    /// <param name="_headers"></param>
    private void WriteData(object[] _headers)
    {
        // Data starts at row 2 below the header row; AutoFit then covers the header plus every
        // data row.
        AddExcelRows("A" + 2, _data.Count,_headers.Length, _formattedData);

        AutoFitColumns("A" + 1, _data.Count+1, _headers.Length);
    }
    /// <summary>
    /// This will export the grid headers to Excel
    /// </summary>
    /// <returns></returns>
    private object[] CreateHeader()
    {
        // Headers come from the column list in column order, one per visible non-image column,
        // matching the data columns.
        var headerInfo = typeof(T).GetProperties();
        List<object> headercells = new List<object>();

        //loop thru each of the grid columns
        for (int i = 0; i < _gridDisplayColumns.Count; i++)
        {
            GridDisplayColumn obj = _gridDisplayColumns[i];

            if (obj.Width > 0 &&
                obj.ColumnDataType != GridDisplayColumn.eColumnDataType.Image)
            {
                headercells.Add(obj.DisplayName);
            }
        }

        object[] cells = headercells.ToArray();

        AddExcelRows("A" + 1, 1, cells.Length, cells);
        SetHeaderStyle();

        return cells;
    }
    /// <summary>
    /// This will Format the Header to be Bold
    /// </summary>
    private void SetHeaderStyle()
    {
        // Applies to _range, which holds the range that AddExcelRows last wrote, here the header
        // row.
        _font = _range.Font;
        _font.Bold = true;
    }
    /// <summary>
    /// This will Release the Application Object
    /// </summary>
    /// <param name="obj"></param>
    private void ReleaseObject(object obj)
    {
        try
        {
            if (obj != null)
            {
                Marshal.ReleaseComObject(obj);
            }
            obj = null;
        }
        catch (Exception ex)
        {
            obj = null;
            MessageBox.Show(ex.Message.ToString());
        }
        finally
        {
            // Collecting after each release lets the runtime callable wrappers finalize, so Excel
            // can exit.
            GC.Collect();
        }
    }

  
}
