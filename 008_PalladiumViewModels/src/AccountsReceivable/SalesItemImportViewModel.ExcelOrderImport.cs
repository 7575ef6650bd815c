namespace Palladium.ViewModels.AccountsReceivable
{
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.IO;
    using System.Linq;
    using System.Threading.Tasks;

    using Entities;
    using Common.Helpers;
    using Common.Shared;

    using CustomControls;
    using Excel = Microsoft.Office.Interop.Excel;

    public partial class SalesItemImportViewModel
    {
        /// <summary>
        /// Imports the lines of an Excel order form, laid out as 001's frmSalesItemImport reads it:
        /// an .xlsm file's "Order Form" sheet holds the account in the named cell TLNo (its name in
        /// TeamLeader), the order number in OrderNo and the reference in RefNo, and the "Stock"
        /// sheet may hold an ExpiryDate; an .xlsx file's "E-mail sheet" holds the account in D5 (its
        /// name in D3), the order number in D7 and the reference in D9. Items are in column A and
        /// quantities in column B from row 19 to row 360, up to the first blank item cell (on the
        /// E-mail sheet also up to a "Total" row). A form of another customer or an expired form
        /// sets IsExcelOrderFormInvalid, and LoadData then closes the import as cancelled.
        /// </summary>
        public async Task ExcelOrderImport()
        {
            try
            {
                if (EventOpenOrderItemImportForm != null)
                {
                    EventOpenOrderItemImportForm(this.IsExcelOrderImport);
                }

                var fileName = this.FileName;
                if (string.IsNullOrWhiteSpace(fileName))
                {
                    return;
                }

                string sheetName;
                if (fileName.ToUpper().Contains(".XLSM"))
                {
                    sheetName = "Order Form";
                }
                else if (fileName.ToUpper().Contains(".XLSX"))
                {
                    sheetName = "E-mail sheet";
                }
                else
                {
                    throw new ImportArgumentException("Error. Invalid file selected.");
                }

                var lines = new List<KeyValuePair<string, string>>();
                Excel.Application oXl = new Excel.Application();
                Excel.Workbook oWb = null;
                Excel.Worksheet oSheet = null;
                try
                {
                    oXl.DisplayAlerts = false;
                    oWb = oXl.Workbooks.Open(fileName);
                    oXl.Visible = false;
                    oSheet = (Excel.Worksheet)oWb.Worksheets[sheetName];

                    bool isOrderForm = sheetName == "Order Form";
                    string accountNumber = Convert.ToString(oSheet.Range[isOrderForm ? "TLNo" : "D5"].Value);
                    if (!string.IsNullOrEmpty(accountNumber) && !string.Equals(CustomerAccountNumber, accountNumber, StringComparison.OrdinalIgnoreCase))
                    {
                        IsExcelOrderFormInvalid = true;
                        string expectedAccount = Convert.ToString(oSheet.Range[isOrderForm ? "TeamLeader" : "D3"].Value);
                        string selectedCustomer = await _salesItemImportDB.GetCustomerName(CustomerAccountNumber);
                        throw new InvalidUserOperationException("The " + SystemVariables.PL_NameCustomer + " selected (" + selectedCustomer + ") does not match the " +
                            SystemVariables.PL_NameCustomer + " on the Excel Order Form (" + expectedAccount + ") and cannot be imported.");
                    }

                    ExcelOrderNumber = Convert.ToString(oSheet.Range[isOrderForm ? "OrderNo" : "D7"].Value);
                    OrderReferenceNumber = Convert.ToString(oSheet.Range[isOrderForm ? "RefNo" : "D9"].Value);

                    if (isOrderForm)
                    {
                        // The form is still accepted on its expiry date; it fails from the next day.
                        object expiry = ((Excel.Worksheet)oWb.Sheets["Stock"]).Range["ExpiryDate"].Value;
                        if (!string.IsNullOrEmpty(Convert.ToString(expiry)) && Convert.ToDateTime(expiry) < DateTime.Now.Date)
                        {
                            IsExcelOrderFormInvalid = true;
                            throw new InvalidUserOperationException("The Excel Order Form has Expired.");
                        }
                    }

                    for (int i = 19; i <= 360; i++)
                    {
                        object item = ((Excel.Range)oSheet.Cells[i, 1]).Value;
                        if (item == null || (!isOrderForm && Convert.ToString(item) == "Total"))
                        {
                            break;
                        }
                        lines.Add(new KeyValuePair<string, string>(Convert.ToString(item), Convert.ToString(((Excel.Range)oSheet.Cells[i, 2]).Value)));
                    }
                    oWb.Close();
                    oXl.Quit();
                }
                catch (InvalidUserOperationException)
                {
                    // The form is not the customer's or has expired: shown, and nothing is imported.
                    oXl.Quit();
                    throw;
                }
                catch (Exception)
                {
                    oXl.Quit();
                    throw new ImportArgumentException("Error in loading data from selected file.");
                }
                finally
                {
                    ReleaseObject(oSheet);
                    ReleaseObject(oWb);
                    ReleaseObject(oXl);
                }

                foreach (var fileToDelete in LstFilesPath ?? new List<string>())
                {
                    if (File.Exists(fileToDelete))
                    {
                        File.Delete(fileToDelete);
                    }
                }

                HasFile = true;
                if (lines.Count == 0)
                {
                    HasFile = false;
                    throw new ImportArgumentException(ExceptionMessage.ImportBlankFileMessage);
                }

                _inventoryList = new List<InvEntity>(await _salesItemImportDB.GetInvDataForSalesImport());
                ImportData = new ObservableCollection<SalesItemImportEntity>();
                decimal qtyData;
                int lineNumber = 0;
                foreach (var line in lines.Where(l => !string.IsNullOrEmpty(l.Key)))
                {
                    var salesData = new SalesItemImportEntity();
                    salesData.LineNumber = ++lineNumber;
                    salesData.PartNumber = line.Key;
                    salesData.IsMatched = _inventoryList.Any(i => i.PartNumber == salesData.PartNumber || i.BarCode == salesData.PartNumber || i.BarCode2 == salesData.PartNumber);
                    decimal.TryParse(line.Value, out qtyData);
                    salesData.Quantity = qtyData;
                    ImportData.Add(salesData);
                }

                MatchedCount = ImportData.Count(i => i.IsMatched);
                UnmatchedCount = ImportData.Count(i => !i.IsMatched);
                TotalCount = MatchedCount + UnmatchedCount;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
