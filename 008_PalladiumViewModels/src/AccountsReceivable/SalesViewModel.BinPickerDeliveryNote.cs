/*
 * Manages bin-location picking for sales order and return lines by keeping two lists in step:
 * _listInvBinExtRowid holds each grid row's bin assignments, and _listInvBinExt holds available
 * quantity per location, part and bin. OpenInvLocationBinPicker passes this row's slices of both
 * lists to a picker view model, then writes the chosen bins back onto the row and into the
 * assignment list. AdjustPreviousLocationQty and AdjustQtyOnRowDelete add assigned quantities back
 * into Avail, and PrepareBinForDAConversion rebuilds the assignments from stored delivery advice
 * bin lines. The same partial class also prints the delivery note after offering to record,
 * collects a customer's allowed delivery days for the month, and refreshes the receipt, CRM and
 * upsell counters.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Mvvm;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Inventory;
using System.Collections.ObjectModel;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.Inventory;
using Newtonsoft.Json;
using System.Windows;
using Palladium.DataAccess.Repository.CRM;
using System.Net.Http;
using Newtonsoft.Json.Linq;
using System.Data;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.Entities.CommonEntity;
using NorreLio.Palladium.Common.Settings;
using System.Collections.Concurrent;
using System.Windows.Documents;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.CRM;
using System.Windows.Controls;
using System.Security.Cryptography;
using System.IO;
using Palladium.Common;
using System.Threading.Tasks;
using Palladium.Common.Helpers;
using Palladium.Model;
using Palladium.ViewModels.Inventory;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, System.ComponentModel.IDataErrorInfo
    {
        #region EventHandler
        /// <summary>
        /// Open Inventory Binlocation window
        /// </summary>
        /// <param name="row"></param>
        private async void OpenInvLocationBinPicker(int row)
        {
            try
            {
                // Rows without a part number have nothing to pick bins for, so the method stops
                // before touching either list.
                if (string.IsNullOrEmpty(SalesEntities.ElementAt(row).Number))
                    return;

                // Only rows whose Type is 1 open the picker; every other row type is left
                // unchanged.
                if (SalesEntities.ElementAt(row).Type == 1)
                {
                    // These values are captured before the picker opens. Qty later becomes OldQty,
                    // and BinCode is compared with the newly built bin list to detect a bin
                    // change.
                    string LocName = SalesEntities.ElementAt(row).Location;
                    string Part = SalesEntities.ElementAt(row).Number;
                    decimal Qty = SalesEntities.ElementAt(row).Qty;
                    string BinCode = SalesEntities.ElementAt(row).BinLocation;
                    string BinId = Convert.ToString(SalesEntities.ElementAt(row).BinId);

                    string lbincode = string.Empty;
                    string lbinid = string.Empty;

                    InvLocBinPickerViewModel objPickerVM = null;

                    // Sales orders open the picker in CallOff mode and pass IsConvertingDA
                    // through. Returns use SalesReturn mode and always pass false in that slot.
                    // Both receive only this row's assignments and availability, filtered by
                    // RowId.
                    if (this._transactionType == ARSalesType.SalesOrder)
                    {
                        objPickerVM = new InvLocBinPickerViewModel(
                            InvLocationBinPickerModuleType.CallOff, Part, LocName, Qty,
                            _listInvBinExtRowid.Where(x => x.RowId == SalesEntities.ElementAt(row).RowId).ToList(),
                            _listInvBinExt.Where(x => x.RowId == SalesEntities.ElementAt(row).RowId).ToList(),
                            false, "", "", false, false, this.IsConvertingDA);
                    }
                    else if (this._transactionType == ARSalesType.Returns)
                    {
                        objPickerVM = new InvLocBinPickerViewModel(InvLocationBinPickerModuleType.SalesReturn, Part, LocName, Qty,
                            _listInvBinExtRowid.Where(x => x.RowId == SalesEntities.ElementAt(row).RowId).ToList(),
                            _listInvBinExt.Where(x => x.RowId == SalesEntities.ElementAt(row).RowId).ToList(),
                            false, "", "", false, false, false);
                    }

                    bool update = false;
                    // With no subscriber, update stays false and the else branch restores the
                    // previous quantity, exactly as if the picker had been cancelled.
                    if (EventOpenInvLocBinPickForm != null)
                    {
                        update = this.EventOpenInvLocBinPickForm(objPickerVM);
                    }

                    if (update)
                    {
                        // When the location differs from the one last picked, all of the row's
                        // earlier assignments are dropped first, so bins from the old location
                        // cannot survive alongside the new picks.
                        if (LocName != SalesEntities.ElementAt(row).OldLocation)
                        {
                            _listInvBinExtRowid.RemoveAll(x => x.RowId == SalesEntities.ElementAt(row).RowId);
                        }

                        for (int i = 0; i < objPickerVM.LocationBinEntities.Count; i++)
                        {
                            if (this._transactionType == ARSalesType.SalesOrder)
                            {
                                // Each bin line from the picker is passed to
                                // UpdateBinQtyAssignList with its IssueQty. Positive quantities
                                // are then added to the row's comma-separated bin code and bin id
                                // strings.
                                UpdateBinQtyAssignList(row, Part, objPickerVM.LocationBinEntities.ElementAt(i).BinCode,
                                    objPickerVM.LocationBinEntities.ElementAt(i).IssueQty, objPickerVM.LocationBinEntities.ElementAt(i).BinId);

                                if (objPickerVM.LocationBinEntities.ElementAt(i).IssueQty > 0)
                                {
                                    // Example: bins A (IssueQty 3), B (0) and C (2) build ",A,C"
                                    // here, which the Trim below turns into "A,C".
                                    lbincode = lbincode + "," + objPickerVM.LocationBinEntities.ElementAt(i).BinCode;
                                    lbinid = lbinid + "," + objPickerVM.LocationBinEntities.ElementAt(i).BinId;
                                }
                                else
                                {
                                    // A bin left at zero quantity has its assignment entry
                                    // searched for by row, location, bin and a case-insensitive
                                    // part number, and removed if one is found.
                                    int nIndex = _listInvBinExtRowid.FindIndex(mem => mem.RowId.Equals(row) &&
                                                  mem.LocName.Equals(objPickerVM.LocationBinEntities.ElementAt(i).LocName) &&
                                                  mem.PartNumber.ToLower().Equals(objPickerVM.LocationBinEntities.ElementAt(i).PartNumber.ToLower()) &&
                                                  mem.BinCode.Equals(objPickerVM.LocationBinEntities.ElementAt(i).BinCode));

                                    if (nIndex > -1)
                                    {
                                        _listInvBinExtRowid.Remove(_listInvBinExtRowid[nIndex]);
                                    }
                                }
                            }
                            else if (this._transactionType == ARSalesType.Returns)
                            {
                                // Returns store the picked quantity negated, so return assignments
                                // carry negative IssueQty, the same sign PrepareBinForDAConversion
                                // gives them.
                                UpdateBinQtyAssignList(row, Part, objPickerVM.LocationBinEntities.ElementAt(i).BinCode,
                                    objPickerVM.LocationBinEntities.ElementAt(i).IssueQty * (-1), objPickerVM.LocationBinEntities.ElementAt(i).BinId);

                                // Returns test for non-zero rather than positive, so a bin with
                                // any picked quantity is listed on the row.
                                if (objPickerVM.LocationBinEntities.ElementAt(i).IssueQty != 0)
                                {
                                    lbincode = lbincode + "," + objPickerVM.LocationBinEntities.ElementAt(i).BinCode;
                                    lbinid = lbinid + "," + objPickerVM.LocationBinEntities.ElementAt(i).BinId;
                                }
                                else
                                {
                                    int nIndex = _listInvBinExtRowid.FindIndex(mem => mem.RowId.Equals(row) &&
                                                  mem.LocName.Equals(objPickerVM.LocationBinEntities.ElementAt(i).LocName) &&
                                                  mem.PartNumber.ToLower().Equals(objPickerVM.LocationBinEntities.ElementAt(i).PartNumber.ToLower()) &&
                                                  mem.BinCode.Equals(objPickerVM.LocationBinEntities.ElementAt(i).BinCode));

                                    if (nIndex > -1)
                                    {
                                        _listInvBinExtRowid.Remove(_listInvBinExtRowid[nIndex]);
                                    }
                                }
                            }
                        }

                        // Trimming removes the leading comma left by the concatenation. If no bin
                        // had a quantity, both strings end up empty.
                        lbincode = lbincode.Trim(',');
                        lbinid = lbinid.Trim(',');

                        SalesEntities.ElementAt(row).BinLocation = lbincode;
                        // One bin shows its own code; more than one shows "<Multiple>", while
                        // BinLocation keeps the full list.
                        SalesEntities.ElementAt(row).BinCode = lbincode.Contains(',') ? "<Multiple>" : lbincode;
                        SalesEntities.ElementAt(row).BinId = lbinid;
                        // This must be computed before OldQty is overwritten on the next line, or
                        // the comparison would always be false.
                        bool qtyChanged = SalesEntities.ElementAt(row).Qty != SalesEntities.ElementAt(row).OldQty;
                        SalesEntities.ElementAt(row).OldQty = Qty;
                        SalesEntities.ElementAt(row).OldLocation = LocName;

                        // This sweeps zero-quantity entries from every row's assignments, not just
                        // this row's.
                        _listInvBinExtRowid.RemoveAll(x => x.IssueQty == 0);

                        // For serial-tracked items, a quantity change resets the serial/lot
                        // assignment to "Unassigned". If the quantity is unchanged but the bins
                        // changed, the BinLocation after-edit logic runs instead.
                        if (SalesEntities.ElementAt(row).IsInventorySerial && qtyChanged)
                        {
                            SalesEntities.ElementAt(row).SerialOrLot = "Unassigned";
                        }
                        else if (SalesEntities.ElementAt(row).IsInventorySerial && BinCode != lbincode)
                        {
                            GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.BinLocation, true), row);
                        }
                    }
                    else
                    {
                        // Picker cancelled or not shown: the quantity reverts to OldQty, and for
                        // returns the restored value is negated.
                        SalesEntities.ElementAt(row).Qty = SalesEntities.ElementAt(row).OldQty;

                        if (_transactionType == ARSalesType.Returns)
                        {
                            SalesEntities.ElementAt(row).Qty = SalesEntities.ElementAt(row).Qty * (-1);
                        }

                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception is shown in the error dialog and stops here; being async void, the
                // method has no task a caller could observe.
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Adds back into Avail every assigned IssueQty for the row's old location and part.
        /// Matching is by location, bin and case-insensitive part only, not by RowId, and the
        /// assignments are left in place.
        /// </summary>
        private void AdjustPreviousLocationQty(int row)
        {
            try
            {
                string LocName = SalesEntities.ElementAt(row).OldLocation;
                string PartNumber = SalesEntities.ElementAt(row).Number;

                List<InvExtBinEntity> AssignListRows =
                    _listInvBinExtRowid.Where(x => x.LocName.Equals(LocName) && x.PartNumber.ToLower().Equals(PartNumber.ToLower())).ToList();

                if (AssignListRows != null)
                {
                    foreach (InvExtBinEntity item in AssignListRows)
                    {
                        int AvailIndex = _listInvBinExt.FindIndex(mem => mem.LocName.Equals(item.LocName) &&
                                         mem.PartNumber.ToLower().Equals(item.PartNumber.ToLower()) && mem.BinCode.Equals(item.BinCode));
                        if (AvailIndex > -1)
                        {
                            // Example: Avail 10 plus an assigned IssueQty of 4 gives 14. A
                            // negative return quantity lowers Avail instead.
                            _listInvBinExt[AvailIndex].Avail += item.IssueQty;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Works on SelectedSalesItem as the row being deleted, so it has to run while that row is
        /// still selected.
        /// </summary>
        private void AdjustQtyOnRowDelete()
        {
            try
            {
                List<InvExtBinEntity> AssignListRows =
                    _listInvBinExtRowid.Where(x => x.RowId == SelectedSalesItem.RowId).ToList();

                //Adjust Row Delete Qty to Avail
                if (AssignListRows != null)
                {
                    foreach (InvExtBinEntity item in AssignListRows)
                    {
                        int AvailIndex = _listInvBinExt.FindIndex(mem => mem.LocName.Equals(item.LocName) &&
                                         mem.PartNumber.ToLower().Equals(item.PartNumber.ToLower()) && mem.BinCode.Equals(item.BinCode));
                        if (AvailIndex > -1)
                        {
                            // Each quantity the row had taken from a bin is added back to that
                            // bin's availability.
                            _listInvBinExt[AvailIndex].Avail += item.IssueQty;
                        }
                    }
                }

                // The row's assignments are removed only after their quantities have been added
                // back; reversing the order would leave nothing to restore.
                _listInvBinExtRowid.RemoveAll(x => x.RowId == SelectedSalesItem.RowId);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        ///     Prepare bin assignments for delivery advice conversion
        /// </summary>
        private async void PrepareBinForDAConversion()
        {
            try
            {
                // Assignments are cleared first so the rebuilt list holds only what the stored
                // delivery advice recorded.
                this._listInvBinExtRowid.Clear();

                // Loads every stored bin line for _existingDANumber once; the loop below then
                // splits them by row.
                List<InvDocDTBinEntity> list_serial_lot = new List<InvDocDTBinEntity>(await _commonAccessDB.ListOrderDocDADTBin(_existingDANumber));

                for (int i = 0; i < SalesEntities.Count; i++)
                {
                    List<InvDocDTBinEntity> listLot = new List<InvDocDTBinEntity>();
                    // Lines are matched to a grid row by line number and delivery advice document
                    // number.
                    listLot = list_serial_lot.Where(o => o.LineNo == SalesEntities[i].LineNumber && o.DocId == SalesEntities[i].DADocNum).ToList();
                    if (listLot != null && listLot.Count > 0)
                    {
                        foreach (var lot in listLot)
                        {
                            if (lot.DocId == SalesEntities[i].DADocNum)
                            {
                                var itemLB = new InvExtBinEntity();
                                itemLB.RowId = SalesEntities[i].RowId;
                                itemLB.PartNumber = SalesEntities[i].Number;
                                itemLB.LocName = SalesEntities[i].Location;
                                itemLB.BinCode = lot.BinCode;
                                itemLB.BinId = lot.BinId;

                                if (this._transactionType == ARSalesType.Returns)
                                {
                                    // Returns get negative IssueQty, matching the sign
                                    // OpenInvLocationBinPicker uses for returns.
                                    itemLB.IssueQty = lot.Qty * -1;
                                }
                                else
                                {
                                    itemLB.IssueQty = lot.Qty;
                                }

                                // Unlike the other lookups, this one also matches on RowId. When
                                // no availability entry is found, Avail keeps its default value.
                                int nIndex = _listInvBinExt.FindIndex(mem => mem.LocName.Equals(itemLB.LocName) &&
                                              mem.PartNumber.ToLower().Equals(itemLB.PartNumber.ToLower()) && mem.BinCode.Equals(itemLB.BinCode) && mem.RowId == itemLB.RowId);

                                if (nIndex > -1)
                                {
                                    itemLB.Avail = _listInvBinExt[nIndex].Avail;
                                }

                                this._listInvBinExtRowid.Add(itemLB);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Opens the inventory enquiries form for the selected part through reflection. It returns
        /// silently when no part is selected, the form type cannot be resolved, or the method is
        /// missing.
        /// </summary>
        private void ItemEnquiriesClick()
        {
            try
            {
                string partNumber = string.Empty;
                if (this.SelectedSalesItem != null)
                    partNumber = this.SelectedSalesItem.Number;
                if (partNumber.Length == 0)
                    return;
                Type cType = HelperClasses.CommonFunction.GetPalladiumWinForm("clWPFOptions");
                if (cType == null)
                    return;
                // The type is created with its parameterless constructor, and
                // OpenInventoryEnquiriesForm is looked up by name and called with the part number
                // and customer name.
                object cInstance = Activator.CreateInstance(cType);
                System.Reflection.MethodInfo MI = cType.GetMethod("OpenInventoryEnquiriesForm");
                if (MI != null)
                {
                    MI.Invoke(cInstance, new object[] { partNumber, CustName });
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        ///     Whether Upsell exits for the current Part Number
        /// </summary>
        /// <param name="number"></param>
        /// <returns></returns>
        public async Task GetPartItemUpsell(string number)
        {
            // Stores whatever count the sales repository returns for this part number in
            // UpsellCount.
            UpsellCount = await _salesDB.GetPartItemUpsell(number);
        }

        /// <summary>
        /// Delivery Note Print
        /// </summary>
        private async void DeliveryNoteClick()
        {
            // Delivery notes print only for sales orders and returns.
            if (this._transactionType != ARSalesType.SalesOrder && this._transactionType != ARSalesType.Returns)
            {
                return;
            }
            // Prevents re-entry while a record operation is running; RecordbtnText is set to
            // "Record" for exactly that period below.
            if (_isRecordInProgress || RecordbtnText == "Record")
            {
                return;
            }
            // An unposted document is offered for recording first. Answering No cancels the print,
            // while Yes records and then carries on to print.
            if (!this.IsPosted)
            {
                try
                {
                    if (System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.TransactionRecordWithContinue), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.No)
                    {
                        return;
                    }
                    // The flags mark a record in progress while FileRecord runs. Errors from
                    // recording are swallowed, and the finally block always clears the flags so
                    // printing can continue.
                    _isRecordInProgress = true;
                    RecordbtnText = "Record";
                    FileRecord();
                }
                catch (Exception)
                {
                    //Ignore
                }
                finally
                {
                    _isRecordInProgress = false;
                    RecordbtnText = string.Empty;
                }
                this.IsPosted = false;
            }
            try
            {
                // An amended tax code stops printing by throwing; the outer catch shows the
                // message.
                if (_isTaxCodeChanged)
                {
                    throw new InvalidUserOperationException(ExceptionMessage.TaxCodeAmended);
                }

                string reportFilePath = String.Empty;
                String formPrinter = String.Empty;

                // The forms settings are loaded only to read the delivery note printer name.
                FormsSets _objGetFormsList = new FormsSets(false, "");
                await _objGetFormsList.LoadData();

                // The report layout is read from a Reports folder next to the executing assembly.
                reportFilePath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) + @"\Reports\Ent_DeliveryNote.rdlx";

                formPrinter = _objGetFormsList.PrinterDN;

                GrapeCity.ActiveReports.PageReport activeReport = new GrapeCity.ActiveReports.PageReport(new System.IO.FileInfo(reportFilePath));
                activeReport.ResourceLocator = new CustomSubreportLocator();
                this.report = new GrapeCity.ActiveReports.Document.PageDocument(activeReport);
                // The report's first data source is pointed at the current connection, so it
                // queries the same database as the application.
                this.report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                //Validation that company info setup must be required
                CompanyEntity _objComInfoFtr = await _contractBillingDB.GetCompanyData();
                // Printing is refused when no company information record exists.
                if (_objComInfoFtr == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }
                                   
                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue reportFooter = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                reportFooter.Value = SystemVariables.PL_ReportFooter;
                // Footer text, document number and the customer stock code option are passed as
                // report parameters; each name must exist in the report layout.
                this.report.Parameters["ReportFooter"].Values.Add(reportFooter);

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue Val_DocNumber = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                Val_DocNumber.Value = DocNumber;
                this.report.Parameters["DocNumber"].Values.Add(Val_DocNumber);

                _defaultCompanyOptions = await _deliveryAdviceDB.GetCompanyInformation();

                GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue isCustCode = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                isCustCode.Value = _defaultCompanyOptions.IsCustStockCodes;
                this.report.Parameters["IsCustStockCodes"].Values.Add(isCustCode);
                // A printer name is set only when one is configured. If it cannot be applied, the
                // error is rethrown as InvalidPrinterException carrying that name.
                if (!String.IsNullOrEmpty(formPrinter))
                {
                    try
                    {
                        this.report.Printer.PrinterName = formPrinter;
                    }
                    catch (System.Exception)
                    {
                        throw new InvalidPrinterException(formPrinter);
                    }
                }
                // One print call is made per configured copy, so a NoOfSalesCopy of 0 or less
                // prints nothing.
                int checkCopies = this.NoOfSalesCopy;
                for (int i = 0; i < checkCopies; i++)
                {
                    GrapeCity.ActiveReports.PrintExtension.Print(this.report, false, false);
                }
                try
                {
                    // The report reference is dropped and a collection is forced after printing.
                    // Errors from this cleanup are ignored so they cannot mask a successful print.
                    if (this.report != null)
                    {
                        this.report = null;
                    }
                    GC.WaitForPendingFinalizers();
                    GC.Collect();
                }
                catch (Exception)
                {
                    // Do Nothing
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Highlight customer specified weekdays on calendar
        /// </summary>
        /// <param name="currentDate"></param>
        public async void HighlightDays(DateTime currentDate)
        {
            // Nothing is done without a customer name or while inventory is loading.
            if (string.IsNullOrWhiteSpace(this._customerName)) return;
            if (this.IsLoadingInv)
                return;
            if (_isDeliveryAdvice)
            {
                // Loads the customer's enabled days for delivery advice. _lstAllowDeliveryDays is
                // replaced only when that list is non-empty; otherwise the previous list is kept.
                List<CustomerTradingTimesEntity> _lst_CustomerTrdTms =
                        new List<CustomerTradingTimesEntity>(await _customerTradingTimesDB.GetCustomerEnabledDaysByEnquiryType(this._customerName, EnquiryType.DeliveryAdvice.ToString()));
                if (_lst_CustomerTrdTms != null && _lst_CustomerTrdTms.Count > 0)
                    this._lstAllowDeliveryDays = _lst_CustomerTrdTms.Select(x => x.Day.ToLower()).ToList();

                // Walks every day of currentDate's month and keeps the dates whose lower-case
                // weekday name is allowed. Example: with only "monday" allowed, a month with four
                // Mondays yields four dates.
                DateTime actualMonth = new DateTime(currentDate.Year, currentDate.Month, 1);
                int days = DateTime.DaysInMonth(currentDate.Year, currentDate.Month);
                List<DateTime> _LstDay = new List<DateTime>();

                for (int i = 1; i <= days; i++)
                {
                    var d = new DateTime(currentDate.Year, currentDate.Month, i);
                    if (this._lstAllowDeliveryDays.Contains(d.DayOfWeek.ToString().ToLower()))
                        _LstDay.Add(d);
                }
            }
        }

        /// <summary>
        /// For sales orders and returns, the receipt button is shown and its count reset before the
        /// payment documents for docnumber are counted. Other types hide the button and show the
        /// plain label.
        /// </summary>
        private async void GetReceiptDetails(string docnumber)
        {
            try
            {
                if (_transactionType == ARSalesType.Returns || _transactionType == ARSalesType.SalesOrder)
                {
                    IsVisibleReceipt = true;
                    IsEnabledReceipt = true;
                    ReceiptCount = 0;
                    ReceiptLabel = "Allocated Receipts";
                    var _PaymentList = new ObservableCollection<DocumentViewEntity>(await new CommonAccessDB().GetPaymentDocuments(docnumber));
                    if (_PaymentList != null)
                    {
                        if (_PaymentList.Count > 0)
                        {
                            // Example: three payment documents give the label "Allocated Receipts
                            // (3)" and ReceiptCount 3.
                            ReceiptLabel = _PaymentList.Count.ToString() == "0" ? "Allocated Receipts" : "Allocated Receipts (" + _PaymentList.Count.ToString() + ")";
                            ReceiptCount = _PaymentList.Count;
                        }
                    }
                }
                else
                {
                    IsVisibleReceipt = false;
                    ReceiptCount = 0;
                    ReceiptLabel = "Allocated Receipts";
                }
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }                        
        }
        /// <summary>
        /// Opens the document viewer for the current document, then recounts receipts so the label
        /// reflects changes made in the viewer. Nothing happens without a subscriber.
        /// </summary>
        private void OpenAllocatedReceiptDocument()
        {
            try
            {
                if (EventOpenDocumentViewer != null)
                {
                    this.EventOpenDocumentViewer(DocNumber);
                    GetReceiptDetails(DocNumber);
                }
            }
            catch(Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }            
        }
        /// <summary>
        /// A blank customer disables the CRM button. Otherwise the count string from the CRM
        /// repository sets the label, "0" giving plain "CRM" and, for example, "5" giving "CRM
        /// (5)".
        /// </summary>
        private async void GetCustomerCRMdetails(string customerName)
        {
            if (string.IsNullOrWhiteSpace(customerName))
            {
                IsCRMEnabled = false;
                CRMLabel = "CRM";
                return;
            }
            var cnt = await new CRMActivityDB().GetCRMCustomerDetails(customerName);
            CRMLabel = cnt == "0" ? "CRM" : "CRM (" + cnt + ")";
            IsCRMEnabled = true;
        }
        #endregion
    }
}
